' Manages plugins on the main form: it opens, creates and saves plugin files, runs their function
' rows against the loaded drawings, and saves those drawings. A plugin is a grid of function rows
' in DataGridView_Dev. The Save column of each row holds the parameter string that a function form
' receives through Load_save before Play runs it. Open and New first call Save_Plugin, which asks
' about unsaved changes tracked by bool_modification_fichier_dranero_en_cours. The current file
' path lives in str_Fichier_DRANERO_en_cours, and reset_logiciel clears it, so callers set it
' again after open_fonction. The toolbar save and each method that writes a plugin file then
' rebuild the plugin list through Class_Outils.Lister_les_Plugins_DEV.
Imports System.IO.Compression
Imports LanraRel.DataBase_Access
Imports Teigha.GraphicsSystem
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports office = Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Teigha.BoundaryRepresentation
Imports Teigha.Geometry
Imports LanraRel.Form_DRANERO_BrasaNix
Imports System.ComponentModel
Imports System.Security.Principal
Imports Microsoft.Office.Interop
Imports System.Security.Permissions
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Drawing.Text
Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' My_form is typed Object, so Load_save, ShowDialog and Str_save are bound at run time. The
    ''' form starts from the row's saved parameter string. Only OK copies its new Str_save back into
    ''' the Save cell of Int_row, and any other result leaves the row unchanged.
    ''' </summary>
    Private Sub Ouvrir_Parametre(My_form As Object, Str_save_fonction As String, Int_row As Integer)

        My_form.Load_save(Str_save_fonction)
        If My_form.ShowDialog = Windows.Forms.DialogResult.OK Then
            DataGridView_Dev.Item(Column_Save.Index, Int_row).Value = My_form.Str_save


        End If

    End Sub

    ''' <summary>
    ''' Runs one function row. An empty parameter string is refused before the form is touched.
    ''' Otherwise the row's Fct cell is coloured by the outcome: green when Play returns True, coral
    ''' when it returns False, and salmon when the parameters are missing. A matching line is
    ''' written to the information log.
    ''' </summary>
    Private Sub Executer_fonction(My_form_fonction As Object, Str_save_fonction As String, Int_ligne As Integer)

        If Not Str_save_fonction = "" Then

            ' The form must receive the saved parameters before Play, because Play works with
            ' whatever Load_save has set up.
            My_form_fonction.Load_save(Str_save_fonction)

            If My_form_fonction.Play = True Then

                DataGridView_Dev.Item(Column_Fct.Index, Int_ligne).Style.BackColor = Color.LightGreen

                Maj_texte_information_logiciel("Plugin exécuté : " & DataGridView_Dev.Item(Column_Fct.Index, Int_ligne).Value, Type_Couleur_texte.Vert)

            Else

                DataGridView_Dev.Item(Column_Fct.Index, Int_ligne).Style.BackColor = Color.LightCoral

                Maj_texte_information_logiciel("Erreur dans l’exécution du plugin : " & DataGridView_Dev.Item(Column_Fct.Index, Int_ligne).Value, Type_Couleur_texte.Rouge)


            End If

        Else
            DataGridView_Dev.Item(Column_Fct.Index, Int_ligne).Style.BackColor = Color.LightSalmon
            ' The form's own Text names the function in the message, because the Fct cell may be
            ' empty on an unconfigured row.
            Maj_texte_information_logiciel(My_form_fonction.Text & " - Merci de compléter les paramètres de la fonction", Type_Couleur_texte.Rouge)
        End If

    End Sub

    ''' <summary>
    ''' Every click on a content cell marks the plugin as modified, whatever the column and even
    ''' when a deletion is cancelled. Each column index is tested separately, so only the branch for
    ''' the clicked column runs.
    ''' </summary>
    Private Sub DataGridView_Dev_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Dev.CellContentClick
        bool_modification_fichier_dranero_en_cours = True
        If e.ColumnIndex = Column_Sup.Index Then
            ' All Fct colours go back to white before rows are deleted or moved, because the
            ' green, coral or salmon colours from a previous run would no longer match the rows.
            For Short_i_1 = 0 To DataGridView_Dev.Rows.Count - 1
                DataGridView_Dev.Item(Column_Fct.Index, Short_i_1).Style.BackColor = Color.White
            Next
            If MsgBox("Confirmer la suppression ? ", vbOKCancel, "DRANERO-BrasaNix") = MsgBoxResult.Ok Then

                DataGridView_Dev.Rows.RemoveAt(e.RowIndex)

            End If

        End If

        If e.ColumnIndex = Column_Up.Index Then
            For Short_i_1 = 0 To DataGridView_Dev.Rows.Count - 1
                DataGridView_Dev.Item(Column_Fct.Index, Short_i_1).Style.BackColor = Color.White
            Next
            Dim Mes_outils As New Class_Outils
            Mes_outils.Datagridview_UP_Click(DataGridView_Dev)
        End If

        If e.ColumnIndex = Column_Down.Index Then
            For Short_i_1 = 0 To DataGridView_Dev.Rows.Count - 1
                DataGridView_Dev.Item(Column_Fct.Index, Short_i_1).Style.BackColor = Color.White
            Next
            Dim Mes_outils As New Class_Outils
            Mes_outils.Datagridview_DOWN_Click(DataGridView_Dev)
        End If

        If e.ColumnIndex = Column_parametre.Index Then
            ' The settings button and the play button both go through Liste_BD_plugin_a_executer
            ' for the clicked row, and only the execution type differs.
            Liste_BD_plugin_a_executer(Type_Execution_plugin.PARAMETRES, e.RowIndex)
        End If

        If e.ColumnIndex = Column_Play.Index Then
            Liste_BD_plugin_a_executer(Type_Execution_plugin.EXECUTER, e.RowIndex)
        End If


    End Sub


    ''' <summary>
    ''' Adds one row to DataGridView_DWG_1 for each dropped file whose path contains .DWG. Other
    ''' dropped files are ignored.
    ''' </summary>
    Private Sub DataGridView_DWG_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView_DWG_1.DragDrop

        ' e.Data.GetData() returns an object, so we ...
        ' cast the object to the type which originally ...
        ' stored the data, in our case string ...
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim MyFiles() As String
            ' Assign the files to an array.

            MyFiles = e.Data.GetData(DataFormats.FileDrop)
            ' Loop through the array and add the files to the list.
            For i = 0 To MyFiles.Length - 1
                ' The path is upper-cased before the test, so .dwg, .Dwg and .DWG all match. The
                ' test looks anywhere in the full path, not only at the end.
                If MyFiles(i).ToString.ToUpper.Contains(".DWG") Then
                    Dim Int_row = DataGridView_DWG_1.Rows.Add()
                    DataGridView_DWG_1.Item(Column_DWG_1.Index, Int_row).Value = MyFiles(i)

                End If

            Next

        End If

    End Sub

    Private Sub DataGridView_DWG_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView_DWG_1.DragEnter
        ' When the drag carries no file list, Effect stays at its default and the drop is refused,
        ' so DragDrop only ever receives file drops.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If


    End Sub

    ''' <summary>
    ''' Returns True when the caller may go on to replace the current plugin. That covers no file
    ''' name, no pending change, Yes or No. Only Cancel returns False. Yes writes to
    ''' str_Fichier_DRANERO_en_cours, not to the name shown in TextBox_nom_fichier.
    ''' </summary>
    Private Function Save_Plugin() As Boolean

        ' Starts as False, but every branch below assigns it, so the default never reaches the
        ' Return.
        Dim Bool_cloturer As Boolean = False
        If TextBox_nom_fichier.Text <> "" Then


            If bool_modification_fichier_dranero_en_cours = True Then

                Dim Msg_rep As MsgBoxResult
                Msg_rep = MsgBox("Souhaitez vous sauvegarder le plugin " & TextBox_nom_fichier.Text & " ?", MsgBoxStyle.YesNoCancel, "DRANERO-BrasaNix")
                If Msg_rep = MsgBoxResult.Yes Then

                    Dim ini As New Class_Fichier_Ini
                    ini.Creer_fichier_MY_PLUGIN(str_Fichier_DRANERO_en_cours, TextBox_nom_plugin.Text, RichTextBox_commentaire.Text, DataGridView_Dev, DataGridView_les_variables, int_image_en_cours, TextBox_HTML.Text)
                    Maj_texte_information_logiciel("Plugin Sauvegardé", Type_Couleur_texte.Vert)
                    Bool_cloturer = True
                    ' The flag is cleared only after the file is written, so answering No leaves
                    ' the plugin still marked as modified.
                    bool_modification_fichier_dranero_en_cours = False
                End If


                If Msg_rep = MsgBoxResult.No Then
                    Bool_cloturer = True
                End If

                If Msg_rep = MsgBoxResult.Cancel Then
                    Bool_cloturer = False
                End If
            Else
                Bool_cloturer = True
            End If
        Else
            Bool_cloturer = True
        End If


        Return Bool_cloturer

    End Function

    ''' <summary>
    ''' No check is done here: the function always returns True, so open_fonction always takes its
    ''' loading branch.
    ''' </summary>
    Private Function Analyse_et_réparer_fichier_DRANERO(Str_addresse_complete As String) As Boolean
        Dim RET_Bool_Fonctionne As Boolean = False

        '//////////////////// Analyse du fichier DRANERO ////////////////////

        RET_Bool_Fonctionne = True
        Return RET_Bool_Fonctionne
    End Function

    ''' <summary>
    ''' After a plugin is loaded, each row's displayed Fct text is replaced by the current text that
    ''' Form_Les_Fonctions gives for the row's node name. Rows already in step are left alone.
    ''' Creer_fonction is called first, because Récupérer_texte_fonction looks the name up in what
    ''' it builds.
    ''' </summary>
    Private Sub Analyse_et_réparer_DEV_apres_ouverture()
        'Mise a jour des noms de fonctions apres ouverture
        Dim Class_fonctions As New Form_Les_Fonctions
        Class_fonctions.Creer_fonction()


        For int_I = 0 To DataGridView_Dev.Rows.Count - 1
            Dim Str_Nom_de_la_fonction As String = DataGridView_Dev.Item(Column_Noeud.Index, int_I).Value
            Dim Str_Nom_de_la_fonction_texte As String = Class_fonctions.Récupérer_texte_fonction(Str_Nom_de_la_fonction)
            Dim Str_texte_colonne_fonction As String = DataGridView_Dev.Item(Column_Fct.Index, int_I).Value
            Dim Str_save As String = DataGridView_Dev.Item(Column_Save.Index, int_I).Value

            If Not Str_Nom_de_la_fonction_texte = Str_texte_colonne_fonction Then
                DataGridView_Dev.Item(Column_Fct.Index, int_I).Value = Str_Nom_de_la_fonction_texte
                ' The Save value read before the Fct cell changed is written back, so the row
                ' keeps its parameter string next to the new text.
                DataGridView_Dev.Item(Column_Save.Index, int_I).Value = Str_save
            End If
        Next


    End Sub

    ''' <summary>
    ''' Clears the whole form, including the plugin grids and the path, then fills the name,
    ''' description, both grids, icon index and HTML from the file's keys.
    ''' </summary>
    Private Sub open_fonction(Str_addresse_complete As String, Str_nom_du_fichier As String)

        reset_logiciel(True)

        If Analyse_et_réparer_fichier_DRANERO(Str_addresse_complete) = True Then

            Dim ini As New Class_Fichier_Ini

            TextBox_nom_fichier.Text = Str_nom_du_fichier

            TextBox_nom_plugin.Text = ini.Function_Read_Valeur_Fichier_DRANERO(Str_addresse_complete, "NOM")

            RichTextBox_commentaire.Text = ini.Function_Read_Valeur_Fichier_DRANERO(Str_addresse_complete, "Description")

            ini.Function_Open_DATAGRDIVEIW_Fichier_DRANERO(Str_addresse_complete, "TABLEAU-DEV", DataGridView_Dev)

            ini.Function_Open_DATAGRDIVEIW_Fichier_DRANERO(Str_addresse_complete, "TABLEAU-VARIABLES", DataGridView_les_variables)

            ' The icon index is read as text and converted on assignment. It then selects both the
            ' picture and the category label, so a value outside the image list makes the two
            ' lines below fail.
            int_image_en_cours = ini.Function_Read_Valeur_Fichier_DRANERO(Str_addresse_complete, "IMAGE")

            TextBox_HTML.Text = ini.Function_Read_Valeur_Fichier_DRANERO(Str_addresse_complete, "HTML")


            PictureBox_Icone.Image = ImageList_Icone.Images(int_image_en_cours)

            Label_Catégorie.Text = ImageList_Icone.Images.Keys(int_image_en_cours).ToString


            Analyse_et_réparer_DEV_apres_ouverture()
        Else
            MsgBox("Erreur dans votre fichier DRANERO, merci de prendre contact avec l'équipe DRANERO BRASANIX. Ou de recréer un fichier", vbCritical, "DRANERO-BrasaNix")
        End If

        ' The flag is cleared after loading in both branches, so a freshly opened plugin, or a
        ' failed one, is not reported as unsaved.
        bool_modification_fichier_dranero_en_cours = False

    End Sub

    ''' <summary>
    ''' Always empties both result grids. With Bool_Aussi_DEV it also clears the plugin: its grids,
    ''' texts, path and icon. The drawing boxes are cleared only for a drawing that is not loaded.
    ''' </summary>
    Private Sub reset_logiciel(Bool_Aussi_DEV As Boolean)

        DataGridView_BD2.Columns.Clear()
        DataGridView_BD1.Columns.Clear()
        DataGridView_BD2.Rows.Clear()
        DataGridView_BD1.Rows.Clear()

        If Bool_Aussi_DEV Then
            DataGridView_les_variables.Rows.Clear()
            DataGridView_Dev.Rows.Clear()
            TextBox_nom_fichier.Text = ""
            TextBox_nom_plugin.Text = ""
            TextBox_HTML.Text = ""
            RichTextBox_commentaire.Text = ""

            ' Ten empty rows are added, so row 0 always exists after a full reset. The
            ' save-from-function methods write straight into row 0.
            DataGridView_Dev.Rows.Add(10)
            bool_modification_fichier_dranero_en_cours = False
            str_Fichier_DRANERO_en_cours = ""

            ' Only the picture is reset. int_image_en_cours keeps its old value, and that value is
            ' what a later save writes.
            PictureBox_Icone.Image = ImageList_Icone.Images(0)
        End If


        ' A loaded drawing keeps its name and Tag across a reset, and only an empty slot has its
        ' text, Tag and DWG change flag cleared.
        If DWG1 = Nothing Then
            TextBox_fichier_dwg1.Text = ""
            TextBox_fichier_dwg1.Tag = ""
            bool_modification_fichier_dwg_en_cours = False
        End If
        If DWG2 = Nothing Then
            TextBox_fichier_dwg2.Text = ""
            TextBox_fichier_dwg2.Tag = ""
            bool_modification_fichier_dwg_en_cours = False
        End If

    End Sub


    ''' <summary>
    ''' Runs rows 0 through Int_sarreter_a_la_ligne inclusive. For example, with 10 rows the caller
    ''' passes 9 and all ten rows run. Nothing runs unless at least one drawing box has a non-empty
    ''' Tag. The result is True whenever the rows were run, whatever each plugin returned.
    ''' </summary>
    Private Function executer_pour_test(Int_sarreter_a_la_ligne As Integer, Bool_afficher_message As Boolean) As Boolean
        Dim RET_Bool_test_Fonctionne As Boolean = False

        Maj_texte_information_logiciel("", Type_Couleur_texte.Noir)
        Maj_texte_information_logiciel("", Type_Couleur_texte.Noir)
        Maj_texte_information_logiciel("//////////////////////  Execution //////////////////////", Type_Couleur_texte.Noir)

        '//////////////////// Lancer le plugi avec les variables prevues ////////////////////

        Dim Bool_cloturer = False

        '///////////Controle
        If (Not TextBox_fichier_dwg1.Tag = "") Or (Not TextBox_fichier_dwg2.Tag = "") Then
            DataGridView_BD2.Columns.Clear()
            DataGridView_BD1.Columns.Clear()
            DataGridView_BD2.Rows.Clear()
            DataGridView_BD1.Rows.Clear()
            ' Save_variable runs before the rows and Reset_variable after them, so the variables
            ' are set up for this run only.
            Save_variable()
            For int_I = 0 To Int_sarreter_a_la_ligne


                Liste_BD_plugin_a_executer(Type_Execution_plugin.EXECUTER, int_I)


            Next
            RET_Bool_test_Fonctionne = True
            Maj_texte_information_logiciel(Date.Now & " - Traitement effectué", Type_Couleur_texte.A_DEFINIR)
            Reset_variable()
        Else
            Maj_texte_information_logiciel("Merci d'ouvrir un fichier DWG", Type_Couleur_texte.Rouge)
        End If


        Return RET_Bool_test_Fonctionne

    End Function

    Private Sub OuvrirToolStripButton_Click(sender As Object, e As EventArgs) Handles OuvrirToolStripButton.Click


        If Save_Plugin() = True Then
            '///// Enregistrer la commande en cours
            Dim old_direction As String = OpenFileDialog_DRANERO.InitialDirectory
            Dim ini As New Class_Fichier_Ini
            OpenFileDialog_DRANERO.InitialDirectory = ini.Path_Myplugin
            Me.bool_use_path_dossier_fct = True
            '//////
            '// Récupérer le path en cours
            If STR_InitialDIRECTION() <> "" Then OpenFileDialog_DRANERO.InitialDirectory = STR_InitialDIRECTION()

            If OpenFileDialog_DRANERO.ShowDialog = Windows.Forms.DialogResult.OK Then

                str_Fichier_DRANERO_en_cours = OpenFileDialog_DRANERO.FileName
                ' Replace removes every occurrence of ".dranero", case-sensitively, not only the
                ' extension.
                open_fonction(str_Fichier_DRANERO_en_cours, OpenFileDialog_DRANERO.SafeFileName.ToString.Replace(".dranero", ""))
                ' open_fonction calls reset_logiciel, which empties str_Fichier_DRANERO_en_cours,
                ' so the path is set again after the call. Without this line, a later Save_Plugin
                ' would write to an empty path.
                str_Fichier_DRANERO_en_cours = OpenFileDialog_DRANERO.FileName
            End If
            OpenFileDialog_DRANERO.InitialDirectory = old_direction
        End If

    End Sub

    Private Sub EnregistrerToolStripButton_Click(sender As Object, e As EventArgs) Handles EnregistrerToolStripButton.Click

        ' The return value is ignored, so the plugin list is rebuilt even when the user cancels
        ' the save prompt.
        Save_Plugin()

        '////////////////////////// Lancer la modularisation /////////////////////////////

        Using Class_DRANERO As New Class_Outils
            Class_DRANERO.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
        End Using


    End Sub

    ''' <summary>
    ''' Gives the folder of DWG1 only. DWG2 is not considered, and with no DWG1 the result is an
    ''' empty string.
    ''' </summary>
    Public Function STR_InitialDIRECTION() As String


        If Not Me.DWG1 = Nothing Then
            Return System.IO.Path.GetDirectoryName(Me.DWG1.Filename)
        Else


            Return ""
        End If

    End Function

    ''' <summary>
    ''' The new file is written with whatever the form holds at that moment and is then reopened.
    ''' The editor therefore shows the new name and path, and the new plugin starts as a copy of the
    ''' current content.
    ''' </summary>
    Private Sub NouveauToolStripButton_Click(sender As Object, e As EventArgs) Handles NouveauToolStripButton.Click

        If Save_Plugin() = True Then
            '///// Enregistrer la commande en cours
            Dim old_direction As String = SaveFileDialog_DRANERO.InitialDirectory
            '// Récupérer le path en cours
            Dim ini As New Class_Fichier_Ini
            SaveFileDialog_DRANERO.InitialDirectory = ini.Path_Myplugin
            ' As in the Open handler, the folder of DWG1 replaces Path_Myplugin when a drawing is
            ' open.
            If STR_InitialDIRECTION() <> "" Then SaveFileDialog_DRANERO.InitialDirectory = STR_InitialDIRECTION()
            '//////
            '// Récupérer le path en cours

            If SaveFileDialog_DRANERO.ShowDialog = Windows.Forms.DialogResult.OK Then

                str_Fichier_DRANERO_en_cours = SaveFileDialog_DRANERO.FileName
                ini.Creer_fichier_MY_PLUGIN(str_Fichier_DRANERO_en_cours, TextBox_nom_plugin.Text, RichTextBox_commentaire.Text, DataGridView_Dev, DataGridView_les_variables, int_image_en_cours, TextBox_HTML.Text)

                Dim String_nom_du_fichier = System.IO.Path.GetFileName(SaveFileDialog_DRANERO.FileName)
                ' As in the Open handler, this removes every case-sensitive occurrence of .dranero
                ' to build the displayed name.
                String_nom_du_fichier = String_nom_du_fichier.Replace(".dranero", "")
                open_fonction(str_Fichier_DRANERO_en_cours, String_nom_du_fichier)
                str_Fichier_DRANERO_en_cours = SaveFileDialog_DRANERO.FileName

                '////////////////////////// Lancer la modularisation /////////////////////////////
                Using Class_DRANERO As New Class_Outils
                    Class_DRANERO.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
                End Using
            End If
            SaveFileDialog_DRANERO.InitialDirectory = old_direction
        End If

    End Sub

    ''' <summary>
    ''' The form is reset only after the user confirms the dialog, so cancelling leaves the current
    ''' plugin untouched. The saved file then holds just one function in row 0, empty name,
    ''' description and HTML, and whatever icon index int_image_en_cours still holds.
    ''' </summary>
    Public Sub Save_AS_plugin_depuis_fonction(Str_Nom_fonction As String, Str_texte_fonction As String, Str_save As String)

        Dim ini As New Class_Fichier_Ini
        SaveFileDialog_DRANERO.InitialDirectory = ini.Path_Myplugin
        If SaveFileDialog_DRANERO.ShowDialog = Windows.Forms.DialogResult.OK Then
            reset_logiciel(True)

            str_Fichier_DRANERO_en_cours = SaveFileDialog_DRANERO.FileName

            DataGridView_Dev.Item(Column_Fct.Index, 0).Value = Str_texte_fonction
            DataGridView_Dev.Item(Column_Noeud.Index, 0).Value = Str_Nom_fonction
            DataGridView_Dev.Item(Column_Save.Index, 0).Value = Str_save


            ini.Creer_fichier_MY_PLUGIN(str_Fichier_DRANERO_en_cours, TextBox_nom_plugin.Text, RichTextBox_commentaire.Text, DataGridView_Dev, DataGridView_les_variables, int_image_en_cours, TextBox_HTML.Text)

            '////////////////////////// Lancer la modularisation /////////////////////////////

            Using Class_DRANERO As New Class_Outils
                Class_DRANERO.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
            End Using


        End If

    End Sub

    ''' <summary>
    ''' Keeps the current plugin and only updates the parameters before writing it to a chosen file.
    ''' Every row whose Fct text equals Str_texte_fonction gets Str_save. For example, if rows 0 and
    ''' 3 both show that text, both receive the new parameters.
    ''' </summary>
    Public Sub Save_AS_plugin_depuis_fonction_EN_CONSERVANT_LA_STRCTURE(Str_Nom_fonction As String, Str_texte_fonction As String, Str_save As String)

        Dim ini As New Class_Fichier_Ini
        SaveFileDialog_DRANERO.InitialDirectory = ini.Path_Myplugin
        If SaveFileDialog_DRANERO.ShowDialog = Windows.Forms.DialogResult.OK Then

            str_Fichier_DRANERO_en_cours = SaveFileDialog_DRANERO.FileName

            '//// Tout les éléments identiques
            For int_i = 0 To DataGridView_Dev.Rows.Count - 1
                If DataGridView_Dev.Item(Column_Fct.Index, int_i).Value = Str_texte_fonction Then

                    DataGridView_Dev.Item(Column_Save.Index, int_i).Value = Str_save

                End If
            Next

            ini.Creer_fichier_MY_PLUGIN(str_Fichier_DRANERO_en_cours, TextBox_nom_plugin.Text, RichTextBox_commentaire.Text, DataGridView_Dev, DataGridView_les_variables, int_image_en_cours, TextBox_HTML.Text)

            '////////////////////////// Lancer la modularisation /////////////////////////////

            Using Class_DRANERO As New Class_Outils
                Class_DRANERO.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
            End Using


        End If

    End Sub

    ''' <summary>
    ''' reset_logiciel clears str_Fichier_DRANERO_en_cours, so the test below always finds it
    ''' empty. The path then comes from the selected row of DataGridView_traitement_a_effectuer. If
    ''' no cell is selected, the Catch hides the failure and the save dialog is shown instead.
    ''' Cancelling that dialog returns with the grid already reduced to this one function.
    ''' </summary>
    Public Sub Save_plugin_depuis_fonction(Str_Nom_fonction As String, Str_texte_fonction As String, Str_save As String)
        Dim ini As New Class_Fichier_Ini
        reset_logiciel(True)


        '//// Tout les éléments identiques
        DataGridView_Dev.Item(Column_Fct.Index, 0).Value = Str_texte_fonction
        DataGridView_Dev.Item(Column_Noeud.Index, 0).Value = Str_Nom_fonction
        DataGridView_Dev.Item(Column_Save.Index, 0).Value = Str_save
        '/////// En fonction si la fonction est chez les utilisateurs ou chez DRANERO
        Try
            If str_Fichier_DRANERO_en_cours = "" Then
                ' The path comes from the Adresse column of the row that holds the first selected
                ' cell of the plugin list.
                str_Fichier_DRANERO_en_cours = DataGridView_traitement_a_effectuer.Item(Column_Adresse.Index, DataGridView_traitement_a_effectuer.SelectedCells.Item(0).RowIndex).Value
            End If

        Catch
        End Try
        '/////////////////////////////////////////////////////////////
        If str_Fichier_DRANERO_en_cours = "" Then
            SaveFileDialog_DRANERO.InitialDirectory = ini.Path_Myplugin
            If SaveFileDialog_DRANERO.ShowDialog = Windows.Forms.DialogResult.OK Then

                str_Fichier_DRANERO_en_cours = SaveFileDialog_DRANERO.FileName
            Else
                Return

            End If
        End If

        ini.Creer_fichier_MY_PLUGIN(str_Fichier_DRANERO_en_cours, TextBox_nom_plugin.Text, RichTextBox_commentaire.Text,
                                    DataGridView_Dev, DataGridView_les_variables, int_image_en_cours,
                                    TextBox_HTML.Text)

        Me.Maj_texte_information_logiciel("Sauvegarde plugin " & str_Fichier_DRANERO_en_cours, Type_Couleur_texte.Noir)

        '////////////////////////// Lancer la modularisation /////////////////////////////
        Using Class_DRANERO As New Class_Outils
            Class_DRANERO.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)
        End Using
    End Sub

    ''' <summary>
    ''' Returns True when the caller may go on: no database, No, or a successful save. It returns
    ''' False on Cancel or a failed save. With the combo box on index 1, no prompt is shown, Msg_rep
    ''' stays Yes and the drawing is saved directly.
    ''' </summary>
    Public Function Save_DWG(db As Database, Bool_message As Boolean) As Boolean
        Dim Bool_cloturer As Boolean

        If ToolStripComboBox_Save.SelectedIndex = 1 Then
            Bool_message = False
        End If

        If Not db = Nothing Then


            Dim Msg_rep As MsgBoxResult = MsgBoxResult.Yes
            If Bool_message = True Then
                Msg_rep = MsgBox("Souhaitez vous sauvegarder le fichier " & db.Filename & " ?", MsgBoxStyle.YesNoCancel, "DRANERO-BrasaNix")
            End If


            If Msg_rep = MsgBoxResult.Yes Then

                Using Class_teigha As New Class_DRANERO_Teigha
                    Dim Bool_etat_save = False
                    ' Save_DB reports its result through Bool_etat_save rather than a return
                    ' value. The DWG change flag is cleared only when that flag comes back True.
                    Class_teigha.Save_DB(db, Bool_etat_save, Nothing)
                    If Bool_etat_save = True Then
                        Maj_texte_information_logiciel("↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓", Type_Couleur_texte.Vert)
                        Maj_texte_information_logiciel("Fichier " & db.Filename & " sauvegardé", Type_Couleur_texte.Vert)
                        Maj_texte_information_logiciel("↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑", Type_Couleur_texte.Vert)
                        Bool_cloturer = True
                        bool_modification_fichier_dwg_en_cours = False
                    Else

                        Maj_texte_information_logiciel("↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓", Type_Couleur_texte.Rouge)
                        Maj_texte_information_logiciel("ERREUR sauvegarde " & db.Filename, Type_Couleur_texte.Rouge)
                        Maj_texte_information_logiciel("↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑", Type_Couleur_texte.Rouge)
                    End If
                End Using

            End If
            If Msg_rep = MsgBoxResult.No Then
                Bool_cloturer = True
            End If
            If Msg_rep = MsgBoxResult.Cancel Then
                Bool_cloturer = False
            End If


        Else
            Bool_cloturer = True
        End If



        Return Bool_cloturer
    End Function


    Private Sub Form_DRANERO_BrasaNix_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Using Class_teigha As New Class_DRANERO_Teigha
            ' The Teigha shutdown is given both drawings and both layout managers, so everything
            ' opened for DWG1 and DWG2 is released when the form closes.
            Class_teigha.Arret_Teigha(Nothing, DWG1, DWG2, lm1, lm2, services)
        End Using

    End Sub


    Private Sub DataGridView_DWG_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridView_DWG_1.RowsAdded
        ' The counter is refreshed on both add and remove, so it follows drops, deletions and
        ' clears.
        ToolStripLabel_nbre_fichier_DWG_1.Text = "Nbre de fichier " & DataGridView_DWG_1.Rows.Count
    End Sub

    Private Sub DataGridView_DWG_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridView_DWG_1.RowsRemoved
        ToolStripLabel_nbre_fichier_DWG_1.Text = "Nbre de fichier " & DataGridView_DWG_1.Rows.Count
    End Sub

    Private Sub ToolStripButton_Les_fonctions_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Les_fonctions.Click
        ' The form is hidden rather than closed, so the same instance, and its state, is reused
        ' the next time it is shown. The flag is the only record of whether it is visible.
        If Bool_affichage_My_Form_Les_Fonctions Then
            My_Form_Les_Fonctions.Hide()
            Bool_affichage_My_Form_Les_Fonctions = False
        Else
            My_Form_Les_Fonctions.Show()
            Bool_affichage_My_Form_Les_Fonctions = True
        End If

    End Sub

    Private Sub ToolStripButton_BD1_UP_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD1_UP.Click
        Dim Mes_outils As New Class_Outils
        Mes_outils.Datagridview_UP_Click(DataGridView_BD1)
    End Sub

    Private Sub ToolStripButton_BD1_DOWN_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD1_DOWN.Click
        Dim Mes_outils As New Class_Outils
        Mes_outils.Datagridview_DOWN_Click(DataGridView_BD1)
    End Sub

    Private Sub ToolStripButton_ATTRIBUTS_BD2_UP_Click(sender As Object, e As EventArgs) Handles ToolStripButton_ATTRIBUTS_BD2_UP.Click
        Dim Mes_outils As New Class_Outils
        Mes_outils.Datagridview_UP_Click(DataGridView_BD2)
    End Sub

    Private Sub ToolStripButton_ATTRIBUTS_BD2_DOWN_Click(sender As Object, e As EventArgs) Handles ToolStripButton_ATTRIBUTS_BD2_DOWN.Click
        Dim Mes_outils As New Class_Outils
        Mes_outils.Datagridview_DOWN_Click(DataGridView_BD2)
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        DataGridView_Dev.Rows.Add()
    End Sub

    ''' <summary>
    ''' Clears both result grids, then runs every plugin row. executer_pour_test clears the grids
    ''' again itself, but only when a drawing is open.
    ''' </summary>
    Private Sub ToolStripButton_exe_dev_Click(sender As Object, e As EventArgs) Handles ToolStripButton_exe_dev.Click
        DataGridView_BD2.Rows.Clear()
        DataGridView_BD1.Rows.Clear()
        DataGridView_BD2.Columns.Clear()
        DataGridView_BD1.Columns.Clear()
        DataGridView_BD1.Refresh()
        DataGridView_BD2.Refresh()
        executer_pour_test(DataGridView_Dev.Rows.Count - 1, True)
    End Sub
End Class
