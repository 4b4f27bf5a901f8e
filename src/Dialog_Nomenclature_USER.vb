' Shows and edits a parts list built from the main form's block table BD1. Three checked lists
' pick the block-name column, the attribute that tells blocks apart, and the column whose values
' are summed; each change rebuilds the grid through Relancer_traitement. Rows can be moved,
' copied, pasted, cleared and given extra columns, and block images can be shown. The grid can be
' exported to Excel or passed to other classes that write drawing files. A second path copies a
' template drawing next to the main drawing, blanks its parts-list block attributes, inserts the
' main drawing into it and opens the result, with Ouvrir_fichier_dwg_verification filling DWG_TEMP
' before Inserer_DWG1_dans_fichier_verification uses it.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.GraphicsSystem
Imports Teigha.Colors
Imports Microsoft.Office.Interop
Public Class Dialog_Nomenclature_USER
    ''' <summary>
    ''' Public flag raised before grid reorders and rebuilds. The up and down handlers lower it
    ''' again afterwards, but Relancer_traitement and the trimmed-name rebuild leave it True.
    ''' </summary>
    Public Bool_importation_nomenclature As Boolean = True
    Public Str_adresse_fichier_excel As String
    Public Str_adresse_fichier_DWG As String


    ''' <summary>
    ''' Copy buffer and its count, handed to both the copy and the paste helpers so a copy made from
    ''' the menu can be pasted from the keyboard and the other way round.
    ''' </summary>
    Private liste_copier As Object
    Private colonne_copier As Object
    Private nbre_de_copie As Integer
    ''' <summary>
    ''' Template drawing opened by Ouvrir_fichier_dwg_verification and consumed by
    ''' Inserer_DWG1_dans_fichier_verification, which disposes it and sets it back to Nothing after
    ''' saving.
    ''' </summary>
    Private DWG_TEMP As Database
    Private lm_TEMP As LayoutManager
    ''' <summary>
    ''' Set after the first image generation so that later clicks only show the column and write
    ''' missing files, without rebuilding the bitmaps.
    ''' </summary>
    Dim bool_image_creer As Boolean = False
    ''' <summary>
    ''' Limits the dynamic-property import to one run per dialog instance.
    ''' </summary>
    Dim bool_import_dynamique As Boolean = False


    Private Sub ToolStripButton_Nomenclature_UP_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Nomenclature_UP.Click
        ' The flag stays True for the duration of the move and is lowered once the helper returns.
        Bool_importation_nomenclature = True
        Dim TEIGA As New Class_Outils
        TEIGA.Datagridview_UP_Click(DataGridView_Nomenclature)
        Bool_importation_nomenclature = False
    End Sub

    Private Sub ToolStripButton_Nomenclature_DOWN_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Nomenclature_DOWN.Click
        Bool_importation_nomenclature = True
        Dim TEIGA As New Class_Outils
        TEIGA.Datagridview_DOWN_Click(DataGridView_Nomenclature)
        Bool_importation_nomenclature = False
    End Sub

    Private Sub ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_Effacer_bloc_sans_description.Click
        ' Runs only on a non-empty grid; rows are judged empty by the visible description column
        ' alone.
        If DataGridView_Nomenclature.RowCount > 0 Then
            Dim TEIGA As New Class_Outils
            TEIGA.Delete_row_vide(DataGridView_Nomenclature, "Column_Nomenclature_Description_Visible")
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Suppression des lignes vides", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            DataGridView_Nomenclature.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Packs the visible description and every extra column of one row into a single tagged string
    ''' in the hidden description column. For example, description "Vanne" plus a column named "A_X"
    ''' holding "12" gives the prefix marker, then "#DESC#Vanne#FIN#", then "#A_X#12#FIN#". If the
    ''' description and every extra cell are empty, the hidden cell is set to "" instead.
    ''' </summary>
    Private Sub Mise_en_forme_description_bloc(Int_Row As Integer)
        Dim vide As Boolean = False
        Dim str_text_description As String = ""
        ' A Nothing cell value compares equal to "" under VB string comparison, so an empty cell
        ' and a missing value are both treated as no text.
        str_text_description = DataGridView_Nomenclature.Item("Column_Nomenclature_Description_Visible", Int_Row).Value

        ' The flag is raised as soon as any text is found, either here or in an extra column
        ' below.
        If str_text_description <> "" Then vide = True
        Dim str_text_final As String
        str_text_final = "#DRANERO#" & "#DESC#" & str_text_description & "#FIN#"
        If DataGridView_Nomenclature.Columns.Count > 8 Then
            ' Every column from index 8 onward counts as an extra field; its Name, not its header,
            ' becomes the tag in the packed string.
            For i = 8 To DataGridView_Nomenclature.Columns.Count - 1
                Dim str_min As String = ""
                str_min = DataGridView_Nomenclature.Item(DataGridView_Nomenclature.Columns.Item(i).Name, Int_Row).Value
                If str_min <> "" Then
                    str_text_final = str_text_final & "#" & DataGridView_Nomenclature.Columns.Item(i).Name & "#" & str_min & "#FIN#"
                    vide = True
                End If

            Next
        End If
        If vide = True Then
            DataGridView_Nomenclature.Item("Column_Nomenclature_Description", Int_Row).Value = str_text_final
        Else
            DataGridView_Nomenclature.Item("Column_Nomenclature_Description", Int_Row).Value = ""
        End If

    End Sub

    ''' <summary>
    ''' Sends the main form's information messages to this dialog's rich text box until FormClosing
    ''' resets it. It then fills the three choice lists with the BD1 column names, in column order.
    ''' </summary>
    Private Sub Dialog_Nomenclature_USER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Form_DRANERO_BrasaNix.RichTextBox_Externe = RichTextBox_info_commande_2
        Dim formul As New Dialog_Liste_box
        For i = 0 To Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Count - 1
            CheckedListBox_attributs_choix.Items.Add(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item(i).Name)
            CheckedListBox_add_quantite.Items.Add(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item(i).Name)
            CheckedListBox_nom_bloc.Items.Add(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item(i).Name)
        Next
        ' Pre-checks the default block-name column, so a first rebuild uses it even before the
        ' user picks anything.
        For i2 = 0 To CheckedListBox_nom_bloc.Items.Count - 1
            If CheckedListBox_nom_bloc.Items.Item(i2) = "DRANERO-NOM_BLOC" Then
                CheckedListBox_nom_bloc.SetItemChecked(i2, True)
                Exit For
            End If
        Next
    End Sub

    Private Sub DataGridView_Nomenclature_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Nomenclature.CellValueChanged
    End Sub

    Private Sub ToolStripMenuItem_export_exel_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_export_exel.Click
        Exporter_vers_excel(Str_adresse_fichier_excel)
    End Sub
    ''' <summary>
    ''' Copies the workbook at Str_fichier_excel over the chosen target, then has the Excel class
    ''' fill it from the grid and opens it with the shell. Images are written only when the image
    ''' column is visible. Any exception, including a failed copy, shows one message and the file is
    ''' not opened.
    ''' </summary>
    Private Sub Exporter_vers_excel(Str_fichier_excel As String)
        SaveFileDialog_Excel.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION
        If SaveFileDialog_Excel.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'Copie de la feuille
            Dim TEIGA As New Class_Outils
            ' A target already open elsewhere is refused before anything is copied.
            If TEIGA.FileInUse(SaveFileDialog_Excel.FileName) = False Then

                Try
                    Using TEIGHA = New Class_DRANERO_Teigha
                        ' The final True overwrites an existing file at the chosen path.
                        My.Computer.FileSystem.CopyFile(Str_fichier_excel, SaveFileDialog_Excel.FileName, True)
                        DataGridView_Nomenclature.Update()
                        DataGridView_Nomenclature.Refresh()
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Export excel " & SaveFileDialog_Excel.FileName, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                        'lignes graphiques
                        If Column_IMAGE.Visible = False Then
                            Using EXCEL = New Class_DRANERO_Excel
                                EXCEL.Nomenclature_dans_excel_SANS_IMAGE(DataGridView_Nomenclature, Form_DRANERO_BrasaNix.DWG1.Filename, SaveFileDialog_Excel, SaveFileDialog_Excel.FileName)
                            End Using
                        Else
                            Using EXCEL = New Class_DRANERO_Excel
                                EXCEL.Nomenclature_dans_excel_AVEC_IMAGE(DataGridView_Nomenclature, Form_DRANERO_BrasaNix.DWG1.Filename, SaveFileDialog_Excel, SaveFileDialog_Excel.FileName)
                            End Using

                        End If
                    End Using
                    Process.Start(SaveFileDialog_Excel.FileName)
                Catch ex As System.Exception
                    MsgBox("Erreur lors de la création du fichier excel" & vbCrLf & ex.Message, MsgBoxStyle.Information, "DRANERO-BrasaNix")
                End Try
            Else
                MsgBox("Fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")

            End If
        End If
    End Sub
    ''' <summary>
    ''' The two drawing-creation menu handlers differ only in the last Boolean passed to
    ''' Creation_Nomenclature_ou_Legende_DWG; both check first that the target file is not in use.
    ''' </summary>
    Private Sub ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_creation_DWG_Legende.Click
        SaveFileDialog_DWG.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
        If SaveFileDialog_DWG.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
        Else

            Dim TEIGA As New Class_Outils
            If TEIGA.FileInUse(SaveFileDialog_DWG.FileName) = False Then

                Dim DRANERO_TEIGA As New Class_DRANERO_Nomenclature
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création DWG" & Str_adresse_fichier_DWG, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                DRANERO_TEIGA.Creation_Nomenclature_ou_Legende_DWG(SaveFileDialog_DWG.FileName, Str_adresse_fichier_DWG, DataGridView_Nomenclature, False)

            Else
                MsgBox("Fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_NOMENCLATURE_creer_dwg_Nomenclature.Click
        SaveFileDialog_DWG.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
        If SaveFileDialog_DWG.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
        Else

            Dim TEIGA As New Class_Outils
            If TEIGA.FileInUse(SaveFileDialog_DWG.FileName) = False Then

                Dim DRANERO_TEIGA As New Class_DRANERO_Nomenclature
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création DWG" & Str_adresse_fichier_DWG, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                DRANERO_TEIGA.Creation_Nomenclature_ou_Legende_DWG(SaveFileDialog_DWG.FileName, Str_adresse_fichier_DWG, DataGridView_Nomenclature, True)


            Else
                MsgBox("Fichier en cours d'utilisation", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End If
        End If
    End Sub
    Private Sub ContextMenuStrip_nomenclature_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip_nomenclature.Opening

    End Sub

    Private Sub CopierToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CopierToolStripMenuItem2.Click
        Dim TEIGA As New Class_Outils
        ' Fills the shared buffer from the current selection; the paste handler and Ctrl+V read
        ' the same buffer.
        TEIGA.Copier_Datagridview(DataGridView_Nomenclature, nbre_de_copie, liste_copier)
    End Sub

    Private Sub CollerToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CollerToolStripMenuItem2.Click
        Dim TEIGA As New Class_Outils
        TEIGA.Coller_Datagridview(DataGridView_Nomenclature, nbre_de_copie, liste_copier)
    End Sub

    ''' <summary>
    ''' Handles the control characters sent by Ctrl+C (3), Ctrl+V (22) and Ctrl+X (24). On Error
    ''' Resume Next makes any failing helper call skip to the next statement instead of raising.
    ''' </summary>
    Private Sub DataGridView_Nomenclature_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_Nomenclature.KeyPress
        On Error Resume Next
        ' Commits the text being typed into the cell, so a copy sees the current value.
        DataGridView_Nomenclature.RefreshEdit()
        If e.KeyChar = ChrW(3) Then
            Dim TEIGA As New Class_Outils
            TEIGA.Copier_Datagridview(DataGridView_Nomenclature, nbre_de_copie, liste_copier)
        End If
        If e.KeyChar = ChrW(22) Then
            Dim TEIGA As New Class_Outils
            TEIGA.Coller_Datagridview(DataGridView_Nomenclature, nbre_de_copie, liste_copier)
        End If

        'coupé
        If e.KeyChar = ChrW(24) Then
            Dim TEIGA As New Class_Outils
            TEIGA.Copier_Datagridview(DataGridView_Nomenclature, nbre_de_copie, liste_copier)
            TEIGA.Suppresion_valeur_cellule_Datagridview(DataGridView_Nomenclature)
        End If
        If e.KeyChar = ChrW(24) Then
            Dim TEIGA As New Class_Outils
            TEIGA.Suppresion_valeur_cellule_Datagridview(DataGridView_Nomenclature)
        End If
    End Sub
    ''' <summary>
    ''' Exports the raw grid. The image column is hidden during the call and shown again afterwards
    ''' only if it was visible before, so an already hidden column stays hidden.
    ''' </summary>
    Private Sub ExporterVersExcelBRUTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExporterVersExcelBRUTToolStripMenuItem.Click
        Dim bool_supress_image As Boolean = False
        If DataGridView_Nomenclature.Columns(Column_IMAGE.Index).Visible() = True Then
            DataGridView_Nomenclature.Columns(Column_IMAGE.Index).Visible() = False
            bool_supress_image = True
        End If
        Using att = New Class_Attributs
            att.BD_DATAGRIDVIEW_EXPORT_excel(DataGridView_Nomenclature, True)
        End Using
        If bool_supress_image = True Then DataGridView_Nomenclature.Columns(Column_IMAGE.Index).Visible() = True
    End Sub

    Private Sub ImportExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportExcelToolStripMenuItem.Click
        Using att = New Class_Attributs
            att.BD_DATAGRIDVIEW_IMPORT_excel(DataGridView_Nomenclature, True)
        End Using
    End Sub


    Private Sub ToolStripDropDownButton7_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton7.Click

    End Sub

    ''' <summary>
    ''' Hides the image column and shrinks every row back to 20 pixels. The column width is still
    ''' set to 155, so it has that width when shown again.
    ''' </summary>
    Private Sub MasquerImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MasquerImageToolStripMenuItem.Click

        Using nomenclature = New Class_DRANERO_Nomenclature
            DataGridView_Nomenclature.Columns(Column_IMAGE.Index).Visible() = False
            For i = 0 To DataGridView_Nomenclature.Rows.Count - 1
                DataGridView_Nomenclature.Rows.Item(i).Height = 20
            Next
        End Using
        DataGridView_Nomenclature.Columns.Item("Column_IMAGE").Width = 155
    End Sub

    Private Sub EnregistrerToolStripButton_Click(sender As Object, e As EventArgs) Handles EnregistrerToolStripButton.Click
        'je sauvegarde le dwg pour ne pas solliciter l'utilisateur


        If Form_DRANERO_BrasaNix.DWG1 <> Nothing Then
            Call Form_DRANERO_BrasaNix.Save_DWG(Form_DRANERO_BrasaNix.DWG1, True)
        End If
    End Sub

    ''' <summary>
    ''' After a Yes answer, fills the image cells on the first run only, shows the image column at a
    ''' row height of 50, and writes each row's bitmap as a JPEG into an image subfolder next to the
    ''' main drawing, named after the row's block name.
    ''' </summary>
    Private Sub ToolStripButton_creer_image_Click(sender As Object, e As EventArgs) Handles ToolStripButton_creer_image.Click
        If MsgBox("Souhaitez vous créer les images des blocs ?", MsgBoxStyle.YesNo, "DRANERO-BrasaNix") = vbYes Then

            Using nomenclature = New Class_DRANERO_Nomenclature
                If bool_image_creer = False Then
                    nomenclature.Mise_a_jour_image_datagridview(DataGridView_Nomenclature)
                    bool_image_creer = True
                End If


                DataGridView_Nomenclature.Columns(Column_IMAGE.Index).Visible() = True
                For i = 0 To DataGridView_Nomenclature.Rows.Count - 1
                    DataGridView_Nomenclature.Rows.Item(i).Height = 50
                Next
                For i = 0 To DataGridView_Nomenclature.Rows.Count - 1
                    Dim Str_nom_bloc As String
                    ' Block "V1", for example, maps to V1.jpg in that subfolder of the drawing's
                    ' own folder.
                    Str_nom_bloc = Path.Combine(Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename), "_DRANERO_Images", DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value & ".jpg")
                    Dim image_bloc As Bitmap
                    image_bloc = DataGridView_Nomenclature.Item("Column_IMAGE", i).Value
                    ' Existing files are never overwritten. Save errors, such as a missing folder
                    ' or a cell holding no bitmap, are swallowed so the remaining rows are still
                    ' written.
                    If File.Exists(Str_nom_bloc) = False Then
                        Try
                            image_bloc.Save(Str_nom_bloc, System.Drawing.Imaging.ImageFormat.Jpeg)
                        Catch ex As System.Exception
                        End Try
                    End If

                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' After the import, BD1 may have more columns, so the attribute and quantity lists are rebuilt
    ''' from it. Their checks are lost; the block-name list is left as it was.
    ''' </summary>
    Private Sub ToolStripButton_additionner_att_Click(sender As Object, e As EventArgs) Handles ToolStripButton_additionner_att.Click
        If bool_import_dynamique = False Then
            Dim TEIGA_att As New Class_Attributs
            TEIGA_att.Importer_Information_Dynamique(Form_DRANERO_BrasaNix.DWG1, Form_DRANERO_BrasaNix.DataGridView_BD1)
            bool_import_dynamique = True
            CheckedListBox_add_quantite.Items.Clear()
            CheckedListBox_attributs_choix.Items.Clear()
            For i = 0 To Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Count - 1
                CheckedListBox_attributs_choix.Items.Add(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item(i).Name)
                CheckedListBox_add_quantite.Items.Add(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item(i).Name)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from BD1. A Dialog_Nomenclature is created only as a carrier of settings
    ''' and is never shown. Each list gives its setting only when exactly one item is checked;
    ''' otherwise a default is used: the default block-name column, or "" for the split and sum
    ''' columns.
    ''' </summary>
    Private Sub Relancer_traitement()
        Dim Dialog_Nomenclature As New Dialog_Nomenclature
        Dialog_Nomenclature.TextBox_fichier_excel.Text = Str_adresse_fichier_excel
        Dialog_Nomenclature.TextBox_fichier_DWG.Text = Str_adresse_fichier_DWG
        Dialog_Nomenclature.ComboBox_DWG.Text = "DWG 1"
        Dialog_Nomenclature.ComboBox_BD.Text = "BD 1"

        If CheckedListBox_nom_bloc.CheckedItems.Count = 1 Then
            Dialog_Nomenclature.ComboBox_Colonne.Text = CheckedListBox_nom_bloc.CheckedItems.Item(0)
        Else
            Dialog_Nomenclature.ComboBox_Colonne.Text = "DRANERO-NOM_BLOC"
        End If

        If CheckedListBox_attributs_choix.CheckedItems.Count = 1 Then
            Dialog_Nomenclature.ComboBox_Differencier_blocs.Text = CheckedListBox_attributs_choix.CheckedItems.Item(0)
        Else
            Dialog_Nomenclature.ComboBox_Differencier_blocs.Text = ""
        End If
        If CheckedListBox_add_quantite.CheckedItems.Count = 1 Then
            Dialog_Nomenclature.ComboBox_aditionner_colonne.Text = CheckedListBox_add_quantite.CheckedItems.Item(0)
        Else
            Dialog_Nomenclature.ComboBox_aditionner_colonne.Text = ""
        End If

        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création de la nomenclature paramétres : " & Dialog_Nomenclature.ComboBox_Differencier_blocs.Text & " " & Dialog_Nomenclature.ComboBox_aditionner_colonne.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

        ' Rows are cleared and auto-sizing is switched off on every column, so columns are not
        ' re-measured while the rows are added. One AutoResizeColumns after the build then sizes
        ' them.
        Bool_importation_nomenclature = True
        DataGridView_Nomenclature.Rows.Clear()
        For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
            DataGridView_Nomenclature.Columns.Item(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Next
        Using DRANERO_TEIGA = New Class_DRANERO_Nomenclature
            ' The builder receives this dialog as a back-reference, so it can reach this form's
            ' grid.
            DRANERO_TEIGA.My_Dialog_Nomenclature_USER = Me
            DRANERO_TEIGA.Creer_nomenclature_suivant_BD(Form_DRANERO_BrasaNix.DataGridView_BD1, Dialog_Nomenclature, False)
        End Using

        DataGridView_Nomenclature.AutoResizeColumns()
    End Sub
    ''' <summary>
    ''' Saves the main drawing before closing. If the save returns False the close is cancelled and
    ''' the message redirection is kept; otherwise the redirection is removed.
    ''' </summary>
    Private Sub Dialog_Nomenclature_USER_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Form_DRANERO_BrasaNix.DWG1 <> Nothing Then
            If Form_DRANERO_BrasaNix.Save_DWG(Form_DRANERO_BrasaNix.DWG1, True) = False Then
                e.Cancel = True
            Else
                Form_DRANERO_BrasaNix.RichTextBox_Externe = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid on a trimmed block name. A number N is asked for, and a new BD1 column
    ''' receives each block name shortened by N+1 characters, only for names longer than N. Rows
    ''' with shorter names keep whatever the new column holds. The split and sum settings come from
    ''' each list's selected text, not from its checked items.
    ''' </summary>
    Private Sub OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OptionChaqueBlocÀUnNomExemplePCA0S01O4NYPPLANCALNOVAToolStripMenuItem.Click
        Dim Class_Att As New Class_Attributs
        Dim Dialog_Nomenclature As New Dialog_Nomenclature
        Dialog_Nomenclature.TextBox_fichier_excel.Text = Str_adresse_fichier_excel
        Dialog_Nomenclature.TextBox_fichier_DWG.Text = Str_adresse_fichier_DWG
        Dialog_Nomenclature.ComboBox_DWG.Text = "DWG 1"
        Dialog_Nomenclature.ComboBox_Colonne.Text = "DRANERO-NOM_BLOC_NOVA"
        Dialog_Nomenclature.ComboBox_BD.Text = "BD 1"
        Dialog_Nomenclature.ComboBox_Differencier_blocs.Text = CheckedListBox_attributs_choix.Text
        Dialog_Nomenclature.ComboBox_aditionner_colonne.Text = CheckedListBox_add_quantite.Text
        Dim Dialog_Select_Nombre As New Dialog_Select_Nombre

        If Dialog_Select_Nombre.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'je créé une colonne supplementaire : 
            Using teigha = New Class_DRANERO_Teigha
                teigha.Ajouter_colonne_datagridview(Form_DRANERO_BrasaNix.DataGridView_BD1, "DRANERO-NOM_BLOC_NOVA", True, True)
            End Using
            Dim STR_nom_bloc As String
            For k = 0 To Form_DRANERO_BrasaNix.DataGridView_BD1.Rows.Count - 1
                STR_nom_bloc = Form_DRANERO_BrasaNix.DataGridView_BD1.Item("DRANERO-NOM_BLOC", k).Value
                ' Count here is the character count of the string. For example, name "ABCDEFGH"
                ' (8) with N=2 passes 8>2 and stores Substring(0, 5), which is "ABCDE".
                If STR_nom_bloc.Count > Dialog_Select_Nombre.NumericUpDown_Chiffre.Value Then
                    Form_DRANERO_BrasaNix.DataGridView_BD1.Item("DRANERO-NOM_BLOC_NOVA", k).Value = STR_nom_bloc.Substring(0, STR_nom_bloc.Count - 1 - Dialog_Select_Nombre.NumericUpDown_Chiffre.Value)
                End If
            Next

            ' The same rebuild sequence as Relancer_traitement, except that no AutoResizeColumns
            ' call follows.
            Bool_importation_nomenclature = True
            DataGridView_Nomenclature.Rows.Clear()
            For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
                DataGridView_Nomenclature.Columns.Item(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Next
            Using DRANERO_TEIGA = New Class_DRANERO_Nomenclature
                DRANERO_TEIGA.My_Dialog_Nomenclature_USER = Me
                DRANERO_TEIGA.Creer_nomenclature_suivant_BD(Form_DRANERO_BrasaNix.DataGridView_BD1, Dialog_Nomenclature, False)

            End Using
        End If


    End Sub

    Private Sub ToolStripButton_actu_tableau_Click(sender As Object, e As EventArgs) Handles ToolStripButton_actu_tableau.Click
        Relancer_traitement()
    End Sub
    Private Sub ToolStripButton_tailles_colonnes_Click(sender As Object, e As EventArgs) Handles ToolStripButton_tailles_colonnes.Click
        DataGridView_Nomenclature.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Makes the checked list behave as single choice: every item other than the selected one is
    ''' unchecked, and the grid is rebuilt.
    ''' </summary>
    Private Sub CheckedListBox_attributs_choix_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox_attributs_choix.SelectedIndexChanged
        'je décoche tout
        For i = 0 To CheckedListBox_attributs_choix.Items.Count - 1
            If CheckedListBox_attributs_choix.Items.Item(i) <> CheckedListBox_attributs_choix.SelectedItem Then
                CheckedListBox_attributs_choix.SetItemChecked(i, False)
            End If
        Next
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création de la nomenclature..", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        Relancer_traitement()
    End Sub

    ''' <summary>
    ''' Applies single choice to the quantity list only when the selected column is fully numeric.
    ''' Otherwise every item is unchecked, so the next rebuild sums nothing.
    ''' </summary>
    Private Sub CheckedListBox_add_quantite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox_add_quantite.SelectedIndexChanged

        If Vérifie_valeur_numeric() = True Then
            'je décoche tout
            For i = 0 To CheckedListBox_add_quantite.Items.Count - 1
                If CheckedListBox_add_quantite.Items.Item(i) <> CheckedListBox_add_quantite.SelectedItem Then
                    CheckedListBox_add_quantite.SetItemChecked(i, False)
                End If
            Next
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création de la nomenclature..", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            Relancer_traitement()
        Else
            For i = 0 To CheckedListBox_add_quantite.Items.Count - 1
                CheckedListBox_add_quantite.SetItemChecked(i, False)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Checks the column named by the list's selected text. Dots are turned into commas before
    ''' IsNumeric, so under a comma-decimal culture "2.5" passes as 2,5. Empty cells are skipped,
    ''' the scan stops at the first non-numeric value, and a rejection shows one message and returns
    ''' False.
    ''' </summary>
    Function Vérifie_valeur_numeric() As Boolean
        Dim Str_attribut_quantite As String = CheckedListBox_add_quantite.Text
        Dim bool_prise_en_compte As Boolean = True
        For i = 0 To Form_DRANERO_BrasaNix.DataGridView_BD1.Rows.Count - 1
            Dim Str_text_ligne As String = Form_DRANERO_BrasaNix.DataGridView_BD1.Item(Str_attribut_quantite, i).Value
            If Str_text_ligne <> Nothing Then
                Str_text_ligne = Str_text_ligne.Replace(".", ",")

                If IsNumeric(Str_text_ligne) = True Then
                    bool_prise_en_compte = True
                Else
                    bool_prise_en_compte = False
                    Exit For
                End If
            End If
        Next
        If bool_prise_en_compte = False Then MsgBox("La colonne " & Str_attribut_quantite & " ne contient pas que des valeurs numériques nous ne pouvons pas additionner les valeurs, fonction annulée", MsgBoxStyle.Information, "DRANERO-BrasaNix")
        Return bool_prise_en_compte
    End Function

    ''' <summary>
    ''' Imports group information into BD1, refills the attribute and quantity lists from its
    ''' columns, and then adds one extra group entry to the attribute list only.
    ''' </summary>
    Private Sub ToolStripButton_importer_info_groupe_Click(sender As Object, e As EventArgs) Handles ToolStripButton_importer_info_groupe.Click
        Dim TEIGA_att As New Class_Attributs
        TEIGA_att.Importer_Information_groupe(Form_DRANERO_BrasaNix.DWG1, Form_DRANERO_BrasaNix.DataGridView_BD1, True, True)
        CheckedListBox_add_quantite.Items.Clear()
        CheckedListBox_attributs_choix.Items.Clear()
        For i = 0 To Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Count - 1
            CheckedListBox_attributs_choix.Items.Add(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item(i).Name)
            CheckedListBox_add_quantite.Items.Add(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item(i).Name)
        Next
        CheckedListBox_attributs_choix.Items.Add("DRANERO-GROUPE")
    End Sub

    ''' <summary>
    ''' Shows the existing image cells at a row height of 50 and width 155, without generating any
    ''' images.
    ''' </summary>
    Private Sub ToolStripButton_aff_image_Click(sender As Object, e As EventArgs) Handles ToolStripButton_aff_image.Click
        Using nomenclature = New Class_DRANERO_Nomenclature
            DataGridView_Nomenclature.Columns(Column_IMAGE.Index).Visible() = True
            For i = 0 To DataGridView_Nomenclature.Rows.Count - 1
                DataGridView_Nomenclature.Rows.Item(i).Height = 50
            Next
        End Using
        DataGridView_Nomenclature.Columns.Item("Column_IMAGE").Width = 155
    End Sub

    Private Sub DataGridView_Nomenclature_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_Nomenclature.DataError
        ' Handling this event keeps the grid from showing its default error dialog when a cell
        ' value cannot be displayed or stored.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Adds a user column. Its Name is the fixed prefix plus the input upper-cased with spaces
    ''' turned into underscores, while its header is the prefix plus the raw input. For example,
    ''' "prix unit" gives the name suffix PRIX_UNIT, so "PRIX UNIT" later counts as a duplicate. A
    ''' cancelled or empty input adds nothing.
    ''' </summary>
    Private Sub AjouterUneColonneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AjouterUneColonneToolStripMenuItem.Click
        Dim str As String = ""
        str = InputBox("Nom de la colonne ", "DRANERO-BRASANIX - Nom de la colonne")
        If str <> "" Then
            Dim str_major As String = Replace(str.ToUpper, " ", "_")
            For i = 0 To DataGridView_Nomenclature.Columns.Count - 1
                If DataGridView_Nomenclature.Columns.Item(i).Name = "A_DRANERO_" & str_major Then
                    MsgBox("Colonne déja présente dans votre tableau", MsgBoxStyle.Information, "DRANERO-BRASANIX")
                    Exit Sub
                End If
            Next
            DataGridView_Nomenclature.Columns.Add("A_DRANERO_" & str_major, "A_DRANERO_" & str)
        End If

    End Sub

    Private Sub DataGridView_Nomenclature_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Nomenclature.CellContentClick

    End Sub

    ''' <summary>
    ''' The same single-choice logic for the block-name list, followed by a rebuild.
    ''' </summary>
    Private Sub CheckedListBox_nom_bloc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox_nom_bloc.SelectedIndexChanged
        'je décoche tout
        For i = 0 To CheckedListBox_nom_bloc.Items.Count - 1
            If CheckedListBox_nom_bloc.Items.Item(i) <> CheckedListBox_nom_bloc.SelectedItem Then
                CheckedListBox_nom_bloc.SetItemChecked(i, False)
            End If
        Next
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création de la nomenclature..", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        Relancer_traitement()
    End Sub
    ''' <summary>
    ''' Passes the grid and the chosen path to Generer_Dossier_Nomenclature. When the target is in
    ''' use, nothing happens and no message is shown.
    ''' </summary>
    Private Sub CréerDocumentDWGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CréerDocumentDWGToolStripMenuItem.Click

        SaveFileDialog_DWG.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
        If SaveFileDialog_DWG.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
        Else
            Dim TEIGA As New Class_Outils
            If TEIGA.FileInUse(SaveFileDialog_DWG.FileName) = False Then
                Dim DRANERO_TEIGA As New Class_DRANERO_Nomenclature
                DRANERO_TEIGA.Generer_Dossier_Nomenclature(DataGridView_Nomenclature, SaveFileDialog_DWG.FileName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the template drawing into a subfolder of the main drawing's folder, under a fixed
    ''' TEMP name, overwriting any previous copy, and then opens it. A failed copy returns False
    ''' before anything is opened.
    ''' </summary>
    Private Function Ouvrir_fichier_dwg_verification() As Boolean
        Dim bool_reponse As Boolean = True
        Dim Str_adresse_dossier_temp As String = Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename) & "\DRANERO-NOMENCLATURE\" & "DRANERO-BrasaNix - Dossier Nomenclature - TEMP.dwg"
        ' CreateDirectory does nothing when the folder already exists, so repeated runs reuse it.
        System.IO.Directory.CreateDirectory(Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename) & "\DRANERO-NOMENCLATURE\")
        Try
            System.IO.File.Copy("E:\OneDrive - DRANERO BRASANIX\12-Vérifications\DRANERO-BrasaNix - Dossier Nomenclature.dwg", Str_adresse_dossier_temp, True)

        Catch ex As System.Exception
            bool_reponse = False
            Exit Function
        End Try
        Dim lm As LayoutHelperDevice = Nothing

        Using TEIGHA = New Class_DRANERO_Teigha
            ' On success, the opened drawing is kept in DWG_TEMP and lm_TEMP for Inserer_DWG1_dans_fichier_verification.
            bool_reponse = bool_reponse = TEIGHA.Open_DWG(DWG_TEMP, Str_adresse_dossier_temp, lm_TEMP, False)
        End Using
        Return bool_reponse
    End Function
    ''' <summary>
    ''' Blanks every attribute of the model-space block references whose resolved name is one of
    ''' four fixed parts-list block names, inside one transaction committed at the end. Each entity
    ''' is wrapped in its own Try, so one unreadable object does not stop the rest.
    ''' </summary>
    Private Sub efface_all_valeur(db As Database)
        Using trans As Transaction = db.TransactionManager.StartTransaction
            Using table As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using model As BlockTableRecord = trans.GetObject(table.Item(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each oId As ObjectId In model
                        Try
                            Using obj As DBObject = trans.GetObject(oId, OpenMode.ForWrite, False, True)
                                Dim theType As String = ""
                                Try
                                    theType = obj.GetType().Name
                                Catch : End Try
                                If theType = "BlockReference" Then
                                    Using Bloc As BlockReference = obj
                                        Dim Str_nom_bloc_dynamique As String = ""
                                        ' The visible name is not used directly for dynamic blocks
                                        ' or for names containing "*", which mark anonymous
                                        ' definitions; the helpers resolve the underlying block
                                        ' name in those cases.
                                        If Bloc.IsDynamicBlock = False Then
                                            If Bloc.Name.Contains("*") Then
                                                Using ACAD = New Class_DRANERO_Teigha
                                                    Str_nom_bloc_dynamique = ACAD.Str_True_Name_Bloc_ANONYME(db, trans, Bloc)
                                                End Using
                                            Else
                                                Str_nom_bloc_dynamique = Bloc.Name
                                            End If
                                        Else
                                            Using ACAD = New Class_DRANERO_Teigha
                                                Str_nom_bloc_dynamique = ACAD.Str_True_Name_Bloc_Dynamique(trans, Bloc)
                                            End Using
                                        End If

                                        Dim Bool_bloc_nomenclature = False
                                        If Str_nom_bloc_dynamique = "DRANERO-NOMENCLATURE-ARTICLE" Then Bool_bloc_nomenclature = True
                                        If Str_nom_bloc_dynamique = "DRANERO-NOMENCLATURE-CABLE" Then Bool_bloc_nomenclature = True
                                        If Str_nom_bloc_dynamique = "DRANERO-NOMENCLATURE-CDC" Then Bool_bloc_nomenclature = True
                                        If Str_nom_bloc_dynamique = "DRANERO_CARNET_CABLES" Then Bool_bloc_nomenclature = True

                                        If Bool_bloc_nomenclature = True Then

                                            ' Re-opens the same object as a BlockReference for
                                            ' writing before its attributes are cleared.
                                            Using Bloc2 As BlockReference = oId.GetObject(OpenMode.ForWrite, False, True)

                                                For i = 0 To Bloc2.AttributeCollection.Count - 1
                                                    Using att As AttributeReference = Bloc2.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)


                                                        att.TextString = ""
                                                    End Using
                                                Next

                                            End Using

                                        End If
                                    End Using
                                End If
                            End Using
                        Catch : End Try
                    Next
                End Using
            End Using
            trans.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Builds the check drawing. It opens and blanks the template, copies BD1's layer column into a
    ''' new temporary column, clears BD2, and inserts the main drawing read from disk as a block
    ''' definition. It then saves, releases DWG_TEMP and opens the saved file with the shell.
    ''' </summary>
    Public Function Inserer_DWG1_dans_fichier_verification()
        If Ouvrir_fichier_dwg_verification() = True Then
            If DWG_TEMP <> Nothing Then
                efface_all_valeur(DWG_TEMP)
                ' Adds a new temporary column on every call and fills it row by row from the
                ' existing layer column.
                Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Add("DRANERO-LAYER-TEMP", "DRANERO-LAYER-TEMP")
                Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
                For j2 = 0 To Form_DRANERO_BrasaNix.DataGridView_BD1.Rows.Count - 1
                    Form_DRANERO_BrasaNix.DataGridView_BD1.Item("DRANERO-LAYER-TEMP", j2).Value = Form_DRANERO_BrasaNix.DataGridView_BD1.Item("DRANERO-LAYER", j2).Value
                Next
                Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Clear()
                Using dbSrc = New Database(False, False)
                    ' The drawing is read from its file on disk, so changes not yet saved there
                    ' are not part of the insert.
                    dbSrc.ReadDwgFile(Form_DRANERO_BrasaNix.DWG1.Filename, FileOpenMode.OpenForReadAndAllShare, False, "", False)
                    ' Database.Insert with a block name copies the whole source drawing into a
                    ' single block definition under that name; True keeps the source database
                    ' intact.
                    DWG_TEMP.Insert("DRANERO", dbSrc, True)
                End Using
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
                DWG_TEMP.Save()
                ' The file name is read before Dispose, because the object cannot be used after
                ' disposal.
                Dim Str_fichier_temp As String = DWG_TEMP.Filename
                DWG_TEMP.Dispose()
                DWG_TEMP = Nothing
                Process.Start(Str_fichier_temp)
            End If
        Else
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Annulation ouverture fichier", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        End If
    End Function
    ''' <summary>
    ''' Sorts BD1 by the block description column; a missing column is ignored through the empty
    ''' Catch.
    ''' </summary>
    Private Sub Création_Quantite_ARTICLE(ByRef DWG_Cible As Database)
        Try
            Form_DRANERO_BrasaNix.DataGridView_BD1.Sort(Form_DRANERO_BrasaNix.DataGridView_BD1.Columns.Item("DRANERO-DESCRIPTION-BLOC"), System.ComponentModel.ListSortDirection.Ascending)
        Catch
        End Try

        For i = 0 To DataGridView_Nomenclature.RowCount - 1

            ' The warning appears on each pass of the loop while BD2 holds exactly one row, so it
            ' can show as many times as the grid has rows.
            If Form_DRANERO_BrasaNix.DataGridView_BD2.Rows.Count - 1 = 0 Then
                MsgBox("Manque étiquette quantité ARTICLE , A RAJOUTER")
            End If

        Next
    End Sub
    ''' <summary>
    ''' Scans model space for the block reference whose handle text equals Str_handle and writes six
    ''' known attribute tags from the matching arguments. For example, tag QUANTITE receives
    ''' Str_Quantite; any other tag is left unchanged.
    ''' </summary>
    Private Sub Modifier_Bloc(ByRef db As Database, Str_handle As String, Str_description1 As String, Str_description2 As String, Str_Quantite As String, Str_nom_bloc As String, Str_Texte As String, Str_Plan As String)
        Using trans As Transaction = db.TransactionManager.StartTransaction
            Using table As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using model As BlockTableRecord = trans.GetObject(table.Item(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each oId As ObjectId In model
                        Try
                            Using obj As DBObject = trans.GetObject(oId, OpenMode.ForWrite, False, True)
                                Dim theType As String = ""
                                Try
                                    theType = obj.GetType().Name
                                Catch : End Try
                                If theType = "BlockReference" Then
                                    Using Bloc As BlockReference = obj

                                        ' Handle.ToString returns the handle as hexadecimal text,
                                        ' so Str_handle must be given in that same form to match.
                                        If Bloc.Handle.ToString = Str_handle Then
                                            'changement ou renommage du bloc

                                            For i = 0 To Bloc.AttributeCollection.Count - 1
                                                Using att As AttributeReference = Bloc.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)

                                                    If att.Tag = "DESCRIPTION-LIGNE1" Then
                                                        att.TextString = Str_description1
                                                    Else
                                                        If att.Tag = "DESCRIPTION-LIGNE2" Then
                                                            att.TextString = Str_description2
                                                        Else
                                                            If att.Tag = "QUANTITE" Then
                                                                att.TextString = Str_Quantite
                                                            Else
                                                                If att.Tag = "NOM_BLOC" Then
                                                                    att.TextString = Str_nom_bloc
                                                                Else
                                                                    If att.Tag = "TEXTE" Then
                                                                        att.TextString = Str_Texte
                                                                    Else
                                                                        If att.Tag = "PLAN" Then
                                                                            att.TextString = Str_Plan
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End Using
                                            Next

                                        End If
                                    End Using
                                End If
                            End Using
                        Catch : End Try
                    Next
                End Using
            End Using
            ' The commit runs even when no handle matched; the transaction then simply writes
            ' nothing.
            trans.Commit()
        End Using
    End Sub
End Class
