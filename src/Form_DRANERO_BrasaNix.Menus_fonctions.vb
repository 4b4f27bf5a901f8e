' Event handlers for the main form's menus, tool buttons and grids. Most of them are thin wrappers
' that pass the work to helper classes (ini file access, plugin listing, drawing attributes,
' layers, zones) and then refresh a grid or the status text through
' Maj_texte_information_logiciel. Several handlers share state with the rest of the form.
' bool_modification_fichier_dranero_en_cours marks unsaved edits, and Bool_en_cours_d_importation
' is raised before block imports. The plugin grid and path tree are rebuilt by
' Lister_les_Plugins_DEV after every change to the plugin folder. The row-deletion routines remove
' rows from DataGridView_BD1 while walking it, stepping the loop index back after each removal,
' and a timer re-checks the USB licence key and closes the form when the key is gone.
Imports Teigha.DatabaseServices
Imports System.Threading
Imports System.IO
Imports System.Runtime.InteropServices
Imports Teigha.Colors
Imports System.IO.Compression
Imports Teigha.Geometry


Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    '************************BLOC bloc dans TEIGHA***************************
    '************************BLOC bloc dans TEIGHA***************************

    'Obligatoire pour le concepteur Windows Forms

    Private Sub Button_image_gauche_Click(sender As Object, e As EventArgs) Handles Button_image_gauche.Click
        ' Changing the icon counts as an edit, so the unsaved-changes flag is raised before the
        ' image moves.
        bool_modification_fichier_dranero_en_cours = True
        ' Steps back through the image list and wraps around: with 5 images, index 0 goes to 4,
        ' and index 3 goes to 2.
        If int_image_en_cours = 0 Then
            int_image_en_cours = ImageList_Icone.Images.Count - 1
        Else
            int_image_en_cours = int_image_en_cours - 1
        End If
        PictureBox_Icone.Image = ImageList_Icone.Images(int_image_en_cours)
        ' The category label shows the key under which the current image is stored in the image
        ' list, so label and picture stay in step.
        Label_Catégorie.Text = ImageList_Icone.Images.Keys(int_image_en_cours).ToString

    End Sub

    ''' <summary>
    ''' permet de faire une filtres en cliquant sur l'element tree view 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TreeView_Path_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView_Path.AfterSelect

        ' Filters the plugin grid by the clicked node's text, then empties the search box so only
        ' the tree filter applies.
        Visiblite_plugin_suivant_treeview_path(TreeView_Path.SelectedNode.Text)
        ToolStripTextBox_rechercher.Text = ""

    End Sub
    ''' <summary>
    ''' A path starting with a backslash shows every row. Any other path keeps visible only the rows
    ''' whose Column_Treeview_Path value equals it exactly.
    ''' </summary>
    Private Sub Visiblite_plugin_suivant_treeview_path(Str_Name_path As String)

        If Str_Name_path.StartsWith("\") Then
            For w = 0 To DataGridView_traitement_a_effectuer.Rows.Count - 1
                DataGridView_traitement_a_effectuer.Rows(w).Visible = True
            Next

        Else
            For w = 0 To DataGridView_traitement_a_effectuer.Rows.Count - 1
                ' Exact, case-sensitive text compare: for path "A", a row with path "A" is shown
                ' and a row with path "A\B" is hidden.
                If DataGridView_traitement_a_effectuer(Column_Treeview_Path.Index, w).Value = Str_Name_path Then
                    DataGridView_traitement_a_effectuer.Rows(w).Visible = True
                Else
                    DataGridView_traitement_a_effectuer.Rows(w).Visible = False

                End If
            Next
        End If
    End Sub
    Private Sub ToolStripButton_open_DWG_1_Click(sender As Object, e As EventArgs) Handles ToolStripButton_open_DWG_1.Click
        ' Each file in FileNames becomes its own row of the first DWG grid; Rows.Add returns the
        ' new row's index, which is then used to fill the DWG column.
        OpenFileDialog_DWG.InitialDirectory = STR_InitialDIRECTION()
        If OpenFileDialog_DWG.ShowDialog = DialogResult.OK Then

            For w = 0 To OpenFileDialog_DWG.FileNames.Count - 1

                Dim Int_new_line As Integer = DataGridView_DWG_1.Rows.Add()
                DataGridView_DWG_1.Item(Column_DWG_1.Index, Int_new_line).Value = OpenFileDialog_DWG.FileNames(w)

            Next
        End If
    End Sub
    Private Sub OuvrirFonctionToolStripMenuItem_Click(sender As Object, e As EventArgs)


        Dim Fichier_ini As New Class_Fichier_Ini
        ' Opens the plugin folder through the shell, so Explorer shows it.
        Process.Start(Fichier_ini.Path_Myplugin)

    End Sub

    Private Sub ExporterLesFonctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExporterLesFonctionsToolStripMenuItem.Click

        SaveFileDialog_ZIP.InitialDirectory = STR_InitialDIRECTION()

        If SaveFileDialog_ZIP.ShowDialog = DialogResult.OK Then
            Dim Fichier_ini As New Class_Fichier_Ini
            ' ZipFile.CreateFromDirectory throws when the destination archive already exists, so a
            ' file at the chosen name is deleted first. The archive then holds the contents of the
            ' plugin folder.
            If File.Exists(SaveFileDialog_ZIP.FileName) Then File.Delete(SaveFileDialog_ZIP.FileName)
            ZipFile.CreateFromDirectory(Fichier_ini.Path_Myplugin, SaveFileDialog_ZIP.FileName)
            MsgBox("Export éffectué", vbInformation, "DRANERO-BrasaNix")
        End If
    End Sub

    Private Sub DataGridView_Dev_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_Dev.DataError
        ' Handling DataError keeps the grid from showing its default error dialog when a cell
        ' value cannot be parsed or formatted.
        e.Cancel = True
    End Sub
    Private Sub TextBox_HTML_TextChanged(sender As Object, e As EventArgs) Handles TextBox_HTML.TextChanged
        ' Any text change in the HTML box marks the document as modified, including changes made
        ' by code.
        bool_modification_fichier_dranero_en_cours = True
    End Sub

    Private Sub DataGridView_Dev_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_Dev.KeyPress
        ' A key press in the dev grid counts as a modification even if no cell value ends up
        ' changed.
        bool_modification_fichier_dranero_en_cours = True
    End Sub
    Private Sub DataGridView_traitement_a_effectuer_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView_traitement_a_effectuer.CellMouseClick
        If DataGridView_traitement_a_effectuer.SelectedCells.Count = 0 Then Exit Sub
        ' Uses the row of the first selected cell, not the clicked cell from e, and shows that
        ' row's plugin name followed by the Tag of its plugin cell. The early exit avoids indexing
        ' an empty selection.
        Maj_texte_information_logiciel("Double Clics pour exécuter la fonction : " & DataGridView_traitement_a_effectuer.Item("Column_Plugin", DataGridView_traitement_a_effectuer.SelectedCells(0).RowIndex).Value & " " & DataGridView_traitement_a_effectuer.Item("Column_Plugin", DataGridView_traitement_a_effectuer.SelectedCells(0).RowIndex).Tag, Type_Couleur_texte.Noir)
    End Sub

    Private Sub DataGridView_traitement_a_effectuer_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_traitement_a_effectuer.CellContentClick

    End Sub

    Private Sub ImporterFonctionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterFonctionToolStripMenuItem.Click

        OpenFileDialog_DRANERO.InitialDirectory = STR_InitialDIRECTION()
        If OpenFileDialog_DRANERO.ShowDialog = DialogResult.OK Then

            Dim Fichier_ini As New Class_Fichier_Ini
            ' The file name is appended directly, so Path_Myplugin must end with a directory
            ' separator. A function of the same name that already exists is kept, and the user is
            ' told why the copy failed.
            Try
                File.Copy(OpenFileDialog_DRANERO.FileName, Fichier_ini.Path_Myplugin & OpenFileDialog_DRANERO.SafeFileName)
            Catch ex As IOException
                MsgBox(ex.Message, vbCritical, "DRANERO-BrasaNix")
            End Try

            ' The plugin grid and path tree are rebuilt whether or not the copy succeeded, since
            ' the IOException is caught above.
            Using Class_1 As New Class_Outils

                Class_1.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)

            End Using


        End If
    End Sub

    Private Sub ActualiserLesFonctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualiserLesFonctionsToolStripMenuItem.Click

        Using Class_1 As New Class_Outils

            ' Rebuilds both the plugin grid and the path tree from the plugin folder; Using
            ' disposes the helper once the listing is done.
            Class_1.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)

        End Using

    End Sub

    Private Sub DataGridView_les_variables_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_les_variables.CellValueChanged

        ' A RowIndex of -1 is the header row, which carries no value to clean.
        If e.RowIndex <> -1 Then
            For w = 0 To DataGridView_les_variables.Rows.Count - 1
                ' Every row's variable name is rewritten, not only the edited one, and empty cells
                ' are skipped so ToString is not called on Nothing. For example "mon nom" becomes
                ' "mon_nom".
                If Not DataGridView_les_variables("Column_Variables", w).Value = Nothing Then
                    DataGridView_les_variables("Column_Variables", w).Value = DataGridView_les_variables("Column_Variables", w).Value.ToString.Replace(" ", "_")
                End If
            Next
        End If

    End Sub


    Private Sub Button_variable_PATH_Click(sender As Object, e As EventArgs) Handles Button_variable_PATH.Click

        ' The button's Tag holds the text to copy. Clipboard.SetText throws if that text is null
        ' or empty, so the Tag must be set before the click.
        Clipboard.SetText(Button_variable_PATH.Tag)
        Maj_texte_information_logiciel(Button_variable_PATH.Tag & " Valeur copier", Type_Couleur_texte.Noir)

    End Sub
    Private Sub Button_first_colonne_Click_1(sender As Object, e As EventArgs) Handles Button_first_colonne.Click

        ' Same rule as the path button: the Tag is both copied and echoed in the status text.
        Clipboard.SetText(Button_first_colonne.Tag)
        Maj_texte_information_logiciel(Button_first_colonne.Tag & " Valeur copier", Type_Couleur_texte.Noir)

    End Sub
    Private Sub ToolStripButton_Nouveau_DWG_1_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub ToolStripButton4_clear_DWG_1_Click(sender As Object, e As EventArgs) Handles ToolStripButton4_clear_DWG_1.Click
        ' Clears the first DWG file list only; the files on disk are untouched.
        DataGridView_DWG_1.Rows.Clear()
    End Sub

    Private Sub ToolStripButton4_clear_DWG_2_Click(sender As Object, e As EventArgs)
        DataGridView_DWG_2.Rows.Clear()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub Button_actu_info_usb_Click(sender As Object, e As EventArgs) Handles Button_actu_info_usb.Click

        ' The three labels are refreshed from one new Class_DRANERO instance: end date, dongle
        ' number and current date.
        Dim Class_DRANERO As New Class_DRANERO
        'récup information date
        Label_date_fin.Text = "Date de fin : " & Class_DRANERO.Str_date_fin()
        Label_HID_DONGLE.Text = "Numéro du Dongle USB : " & Class_DRANERO.Str_SID()
        Label_date_now.Text = "Dâte: " & Class_DRANERO.Str_Date_actuelle()

    End Sub

    Private Sub Button_importer_fichier_UPT_Click(sender As Object, e As EventArgs) Handles Button_importer_fichier_UPT.Click
        Dim Fichier_ini As New Class_Fichier_Ini
        MsgBox("en cours de dévellopement", vbInformation, "DRANERO-BrasaNix")

    End Sub

    Private Sub Timer_USB_Tick(sender As Object, e As EventArgs) Handles Timer_USB.Tick

        ' The licence check runs only while the USB key flag is on; Verification_key(False)
        ' returning False means the key is no longer found.
        If bool_KEY_USB Then

            Dim Class_DRANERO As New Class_DRANERO
            If Class_DRANERO.Verification_key(False) = False Then
                ' The timer is stopped before the message box, so further ticks cannot stack more
                ' prompts while the box is open.
                Timer_USB.Stop()
                MsgBox("Votre clef licence n'est pas trouvé : fermeture du logiciel", vbCritical, "DRANERO BRASANIX")
                'force la fermeture sans bypass
                bool_modification_fichier_dranero_en_cours = False
                ' The modified flag is cleared just before Close, so the close runs as if there
                ' were no pending changes.
                Close()

            End If

        End If
    End Sub


    Public Sub Definir_dossier_fonction()
        ' Cancelling the folder dialog leaves the label, the ini value and the plugin list
        ' unchanged. On OK the label is set, the path is saved, and then the plugin list is
        ' rebuilt from it.
        If FolderBrowserDialog_mon_dossier.ShowDialog = DialogResult.OK Then
            Label_mon_dossier.Text = FolderBrowserDialog_mon_dossier.SelectedPath

            Dim Fichier_ini As New Class_Fichier_Ini

            ' The value is stored under section SOCIETE, key MON_DOSSIER. "DRANERO.ini" is
            ' appended directly, so the base path must end with a separator.
            Fichier_ini.Function_Save_Valeur_Fichier_INI_XML("SOCIETE", "MON_DOSSIER", FolderBrowserDialog_mon_dossier.SelectedPath, Fichier_ini.Path_Myplugin_DRANERO_INI & "DRANERO.ini")

            Using Class_1 As New Class_Outils

                Class_1.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)

            End Using

        End If
    End Sub

    Private Sub OuvrirDossierMesFonctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OuvrirDossierMesFonctionsToolStripMenuItem.Click
        Dim Fichier_ini As New Class_Fichier_Ini
        ' Opens whatever folder path the label currently shows, normally the one last set by
        ' Definir_dossier_fonction.
        Process.Start(Label_mon_dossier.Text)

    End Sub

    Private Sub Button_definir_path_Click(sender As Object, e As EventArgs) Handles Button_definir_path.Click
        Definir_dossier_fonction()

    End Sub

    Private Sub RestaurerLesFonctionsParDéfautToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestaurerLesFonctionsParDéfautToolStripMenuItem.Click
        ' A failing delete or copy stops the handler and is reported to the user.
        Try
            ' Any answer other than OK leaves the folder untouched.
            If MsgBox("Confirmer la restauration des plugins pas défaut ( Ecrasement de vos plugins ) ?", vbOKCancel, "DRANERO-BrasaNix") = vbOK Then

                Dim Fichier_ini As New Class_Fichier_Ini
                'SUPRESSION
                If Directory.Exists(Label_mon_dossier.Text) Then My.Computer.FileSystem.DeleteDirectory(Label_mon_dossier.Text, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)

                'RECOPIE
                My.Computer.FileSystem.CopyDirectory(Fichier_ini.Path_Myplugin_MODEL_PLUGIN(), Label_mon_dossier.Text, True)

                Using Class_1 As New Class_Outils

                    ' Runs only after a confirmed restore; the CopyDirectory above overwrites
                    ' same-named files because its last argument is True.
                    Class_1.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)

                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "DRANERO-BrasaNix")
        End Try

    End Sub

    Private Sub RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestaurerLesFonctionsParDéfautEnConservantVosFonctionsToolStripMenuItem.Click
        ' A failing copy is reported to the user, and the list is still refreshed.
        Try
            'demander confimartion
            If MsgBox("Confirmer la restauration des plugins par défaut ( Conservations de vos plugins ) ?", vbOKCancel, "DRANERO-BrasaNix") = vbOK Then

                Dim Fichier_ini As New Class_Fichier_Ini
                'RECOPIE
                My.Computer.FileSystem.CopyDirectory(Fichier_ini.Path_Myplugin_MODEL_PLUGIN(), Label_mon_dossier.Text, True)

            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "DRANERO-BrasaNix")
        End Try
        ' The list is refreshed even when the user cancels the confirmation or the copy fails.
        Using Class_1 As New Class_Outils

            Class_1.Lister_les_Plugins_DEV(DataGridView_traitement_a_effectuer, TreeView_Path)

        End Using
    End Sub

    Private Sub OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OuvrirDossierArchivesPLSBRASANIXToolStripMenuItem.Click
        Dim Fichier_ini As New Class_Fichier_Ini
        Dim Class_Fichier_ini_2 As New Class_Fichier_Ini
        ' Opens the folder that holds DRANERO.ini through the shell.
        Process.Start(Class_Fichier_ini_2.Path_Myplugin_DRANERO_INI)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub Button_video_tuto_Click(sender As Object, e As EventArgs) Handles Button_video_tuto.Click
        ' Opens the tutorial video through the shell, which hands the address to the default
        ' browser.
        Process.Start("https://youtu.be/jGuHBM3YdZM")
    End Sub

    Private Sub ToolStripTextBox_rechercher_Click(sender As Object, e As EventArgs) Handles ToolStripTextBox_rechercher.Click

    End Sub

    Private Sub NePasAfficherLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NePasAfficherLToolStripMenuItem.Click
        ' Flips the check mark in code on each click.
        If NePasAfficherLToolStripMenuItem.Checked = False Then
            NePasAfficherLToolStripMenuItem.Checked = True
        Else
            NePasAfficherLToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ImporterInformationBlocsDynamiquesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterInformationBlocsDynamiquesToolStripMenuItem.Click
        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        ' Block commands need a DRANERO-NOM_BLOC column in DataGridView_BD1; without it only a red
        ' error message is shown.
        If Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC") Then
            Dim Class_1 As New Class_Attributs
            ' Reads dynamic block information from DWG1 into the grid, then resizes the columns to
            ' fit the new values.
            Class_1.Importer_Information_Dynamique(Me.DWG1, DataGridView_BD1)
            DataGridView_BD1.AutoResizeColumns()
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If

    End Sub


    Private Sub AfficherLaListeDesCalquesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AfficherLaListeDesCalquesToolStripMenuItem.Click
        Dim Dialog_calque_tableur11 As New Dialog_calque_tableur
        ' Show opens the dialog modelessly, so the main form stays usable, and each click creates
        ' a new instance.
        Dialog_calque_tableur11.Show()

    End Sub

    Private Sub CréerCalquesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CréerCalquesToolStripMenuItem.Click


        ' InputBox returns an empty string when cancelled, so Cancel and an empty name both do
        ' nothing.
        Dim str_nom_calque As String = InputBox("Définir le nom du calque ( Calque copier dans le presse papier )", "DRANERO-BrasaNix")

        If str_nom_calque <> "" Then

            Using Class_1 As New Class_DRANERO_Teigha

                ' Creates the layer in DWG1 under the entered name; the helper is disposed right
                ' after, and the name then goes to the clipboard.
                Class_1.Creer_layer(Me.DWG1, str_nom_calque, 1)

            End Using

            'copy dans le presse papier
            Clipboard.SetText(str_nom_calque)


        End If

    End Sub

    Private Sub AttributsDuGroupeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttributsDuGroupeToolStripMenuItem.Click

        'balayage de tout le tableau des blocs
        For w = 0 To DataGridView_BD1.Rows.Count - 1

            ' A new Class_Attributs is made for each row, and each call reads the group
            ' information of row w against DWG1.
            Dim Class_1 As New Class_Attributs
            Class_1.Récupérer_information_groupe(DataGridView_BD1, w, Me.DWG1)
        Next

        ' Columns are resized once, after every row has been filled.
        DataGridView_BD1.AutoResizeColumns()
    End Sub

    Private Sub ImporterLesDescriptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterLesDescriptionsToolStripMenuItem.Click

        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        If Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC") Then
            Using Class_1 As New Class_DRANERO_Teigha

                ' The two description columns are added before the nomenclature call fills the
                ' grid, which finds its blocks through the DRANERO-NOM_BLOC column.
                Class_1.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description", True, True)
                Class_1.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description_Visible", True, True)
            End Using


            Dim Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature

            Class_DRANERO_Nomenclature.Liste_Description_bloc_dans_Datagridview_nomenclature(DataGridView_BD1, Me.DWG1, "DRANERO-NOM_BLOC")

            DataGridView_BD1.AutoResizeColumns()
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)

        End If
    End Sub

    Private Sub NomDuGroupeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NomDuGroupeToolStripMenuItem.Click
        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        If Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC") Then

            Dim Class_1 As New Class_Attributs
            Class_1.Importer_Information_groupe(Me.DWG1, DataGridView_BD1, True, False)
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)

        End If
        ' The resize runs in both branches, including after the error message.
        DataGridView_BD1.AutoResizeColumns()
    End Sub

    Private Sub ExploserLesBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExploserLesBlocsToolStripMenuItem.Click
        MsgBox("En cours de dev")

    End Sub

    Private Sub RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem.Click
        MsgBox("En cours de dev")
    End Sub

    Private Sub EnregistrerDWGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnregistrerDWGToolStripMenuItem.Click
        Save_DWG(DWG1, False)

    End Sub

    Private Sub ToolStripButton_Tailes_colonne_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Tailes_colonne.Click


        DataGridView_BD1.AutoResizeColumns()


    End Sub

    Private Sub TableLayoutPanelAll_executer_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanelAll_executer.Paint

    End Sub

    Private Sub CréerUnDocumentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CréerUnDocumentsToolStripMenuItem.Click

        MsgBox("En cours de dev")

    End Sub
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs)
        'importation Dynamique 

        Bool_en_cours_d_importation = True

        ' The import flag is set before the anonymous-block import and is not reset in this
        ' handler.
        Dim Class_1 As New Class_Attributs
        Class_1.Importer_Datagrdiview_ANONYMOUS_BLOC(DWG1)

    End Sub
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs)
        'Injection des blocs sans changer les valeurs eux mêmes 
        Bool_en_cours_d_importation = True
        Dim Class_1 As New Class_Attributs

        ' Same flag rule as the handler above; this variant injects the blocks without changing
        ' their values.
        Class_1.Importer_Datagrdiview_ANONYMOUS_BLOC2(DWG1)


    End Sub
    Private Sub SupprimerLesLignesNonSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Click

        Supprimer_lignes_non_selectione(DataGridView_BD1)

    End Sub

    ''' <summary>
    ''' Keeps only rows that hold at least one selected cell. The For bound is fixed from the
    ''' starting row count, so the guard skips indexes past the shrinking grid, and w steps back
    ''' after a removal so the row that slid into index w is tested next.
    ''' </summary>
    Private Sub Supprimer_lignes_non_selectione(DataGridView_1 As DataGridView)

        For w = 0 To DataGridView_1.RowCount - 1
            If w >= 0 Then
                ' Example with rows 0 to 3 and row 2 selected: row 0 is removed and w stays 0, old
                ' row 1 is removed, old row 2 (now 0) is kept, and old row 3 (now 1) is removed.
                ' Then w 2 and 3 exceed the last index and are skipped.
                If w <= DataGridView_1.RowCount - 1 Then
                    Dim bool_test As Boolean = False
                    For v = 0 To DataGridView_1.SelectedCells.Count - 1

                        'test des lignes non sélectionner
                        If DataGridView_1.SelectedCells(v).RowIndex = w Then
                            bool_test = True
                            Exit For
                        End If
                    Next
                    If bool_test = False Then
                        DataGridView_1.Rows.RemoveAt(w)
                        w = w - 1
                    End If
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Mirror of Supprimer_lignes_non_selectione with the test inverted: rows holding a selected
    ''' cell are removed, using the same step-back and bound guard.
    ''' </summary>
    Private Sub Supprimer_lignes_selectione(DataGridView_1 As DataGridView)

        For w = 0 To DataGridView_1.RowCount - 1
            If w >= 0 Then
                If w <= DataGridView_1.RowCount - 1 Then
                    Dim bool_test As Boolean = False
                    For v = 0 To DataGridView_1.SelectedCells.Count - 1

                        'test des lignes sélectionner
                        If DataGridView_1.SelectedCells(v).RowIndex = w Then
                            bool_test = True
                            Exit For
                        End If
                    Next
                    If bool_test = True Then
                        DataGridView_1.Rows.RemoveAt(w)
                        w = w - 1
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Requires a column named "DRANERO-NOM_BLOC"; reading it by name fails if the column is
    ''' absent. The selected cell's value is copied to the same column of every other row with the
    ''' same block name.
    ''' </summary>
    Private Sub PropagerValeurAuxMemesBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropagerValeurAuxMemesBlocsToolStripMenuItem.Click

        'Verification si une seul cellule est sélectionner
        If DataGridView_BD1.SelectedCells.Count = 1 Then


            'recupération du nom et la valeur de l'attribut et le nom du bloc 
            Dim int_index_colonne_attribut As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex
            ' This row's block name is the key that other rows are matched on, and its cell value
            ' is the one copied.
            Dim int_index_ligne_attribut As Integer = DataGridView_BD1.SelectedCells(0).RowIndex
            Dim Str_NOM_BLOC As String = DataGridView_BD1.Item("DRANERO-NOM_BLOC", int_index_ligne_attribut).Value


            For w = 0 To DataGridView_BD1.RowCount - 1

                ' The source row is skipped, so only other rows of the same block are overwritten.
                If int_index_ligne_attribut <> w Then
                    If Str_NOM_BLOC = DataGridView_BD1.Item("DRANERO-NOM_BLOC", w).Value Then
                        'Recupère le même bloc
                        'copy 
                        DataGridView_BD1.Item(int_index_colonne_attribut, w).Value = DataGridView_BD1.Item(int_index_colonne_attribut, int_index_ligne_attribut).Value
                        ' After the copy both values in the message are equal, so it shows the
                        ' propagated value twice.
                        Maj_texte_information_logiciel("Mise à jour attribut : " & DataGridView_BD1.Item(int_index_colonne_attribut, w).Value & " = " & DataGridView_BD1.Item(int_index_colonne_attribut, int_index_ligne_attribut).Value, Type_Couleur_texte.Noir)

                    End If
                End If

            Next

        Else
            ' With zero or several selected cells nothing is copied.
            MsgBox("Merci de sélectionner une seul cellule", vbInformation, "DRANERO-BrasaNix")
        End If

    End Sub

    Private Sub SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Click

        ' At least one selected cell is required; with several, only the first entry of
        ' SelectedCells sets the searched value and column.
        If DataGridView_BD1.SelectedCells.Count - 1 <> -1 Then


            Dim str_valeur_recherche As String = ""
            str_valeur_recherche = DataGridView_BD1.SelectedCells(0).Value

            'index de la colonne
            Dim int_index_colonne As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex


            ' Each pass scans from row 0 and removes the first row whose value in that column
            ' equals the searched value, then steps w back so the pass repeats until no match is
            ' left. With 5 rows and 3 matches, three passes each remove a row, later passes find
            ' none, and indexes past the 2 remaining rows fail the guard. The selected row matches
            ' too, so it is removed as well.
            For w = 0 To DataGridView_BD1.RowCount - 1
                If w >= 0 Then
                    If w <= DataGridView_BD1.RowCount - 1 Then
                        For v = 0 To DataGridView_BD1.Rows.Count - 1
                            If DataGridView_BD1(int_index_colonne, v).Value = str_valeur_recherche Then
                                DataGridView_BD1.Rows.RemoveAt(v)
                                w = w - 1
                                Exit For
                            End If

                        Next
                    End If

                End If


            Next


        End If
    End Sub


    Private Sub SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Click
        If DataGridView_BD1.SelectedCells.Count - 1 <> -1 Then


            Dim str_valeur_recherche As String = ""
            str_valeur_recherche = DataGridView_BD1.SelectedCells(0).Value

            'index de la colonne
            Dim int_index_colonne As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex


            ' Same repeated scan as the handler above with the test inverted: each pass removes
            ' the first row whose value differs, so only rows equal to the selected value remain,
            ' the selected row included.
            For w = 0 To DataGridView_BD1.RowCount - 1
                If w >= 0 Then
                    If w <= DataGridView_BD1.RowCount - 1 Then
                        Dim bool_search_sans_egal As Boolean = False
                        For v = 0 To DataGridView_BD1.Rows.Count - 1
                            If Not DataGridView_BD1(int_index_colonne, v).Value = str_valeur_recherche Then
                                DataGridView_BD1.Rows.RemoveAt(v)
                                w = w - 1
                                Exit For
                            End If

                        Next
                    End If

                End If


            Next


        End If
    End Sub

    Private Sub SupprimerLesLignesSELECTIONNESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesSELECTIONNESToolStripMenuItem.Click
        'supprimer les lignes sélectionnées
        Supprimer_lignes_selectione(DataGridView_BD1)

    End Sub

    Private Sub TabControl_CAD_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl_CAD.Selecting
        ' Tab index 1 opens only when a key file exists at a fixed path. Otherwise an information
        ' message is shown and the selection is sent back to TabPage_exe.
        If e.TabPageIndex = 1 Then
            If File.Exists("E:\INFO-DRANERO-ORDI.KEY") = False Then
                MsgBox("Vous pouvez contacter exemple-logiciel.example pour développer vos applications spécifiques" & vbNewLine & vbNewLine & "DUPONT JEAN : 01.23.45.67.89 - contact@exemple-logiciel.example", vbInformation, "DRANERO-BrasaNix")
                TabControl_CAD.SelectedTab = TabPage_exe
            End If


        End If
    End Sub

    Private Sub ImporterInformationsZoneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterInformationsZoneToolStripMenuItem.Click
        Using Class_1 As New Class_Zone


            ' Passes DataGridView_BD1 to the zone helper, which is disposed as soon as the call
            ' returns.
            Class_1.Information_Bloc_dans_ZONE(DataGridView_BD1)

        End Using


    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are disposed only when disposing is True, and the base Dispose
            ' runs in Finally even if that step throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
