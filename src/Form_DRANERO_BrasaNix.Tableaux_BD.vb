' Event handlers for a Windows Forms window that edits CAD drawings through the Teigha libraries.
' It keeps two drawing slots, DWG1 and DWG2, and two attribute grids, BD1 and BD2, whose cell
' edits are written back to the drawing named in each row. It also holds a grid of functions that
' can be reordered, filtered and run, plus fields for editing plugin details. Several pieces of
' form state are shared: a dirty flag for the plugin file and one for the drawings, the old cell
' value that CellValidating captures and CellValueChanged then consumes, and
' Bool_en_cours_d_importation, which turns off write-back while a grid is filled. Any action that
' replaces or closes a drawing first calls Save_DWG and continues only when it returns True.
Imports Teigha.Runtime
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.DatabaseServices
Imports Teigha.BoundaryRepresentation
Imports Teigha.Customization
Imports Unikey
Partial Public Class Form_DRANERO_BrasaNix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing is cancelled when Save_DWG for DWG1 or DWG2 or Save_Plugin returns False. The form
    ''' therefore stays open until all report success.
    ''' </summary>
    Private Sub Form_DRANERO_BrasaNix_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Save_DWG is only asked for a drawing loaded in DWG1 or DWG2.
        If Not Me.DWG1 = Nothing Then
            ' The two drawings are checked independently, so a failure on DWG1 does not stop
            ' Save_DWG from also running for DWG2.
            If Me.Save_DWG(Me.DWG1, True) = False Then
                e.Cancel = True
            End If
        End If
        If Not Me.DWG2 = Nothing Then
            If Me.Save_DWG(Me.DWG2, True) = False Then
                e.Cancel = True
            End If
        End If

        ' Save_Plugin runs even when a drawing save has already cancelled the close, so every
        ' pending save is offered in a single closing attempt.
        If Save_Plugin() = False Then
            e.Cancel = True
        End If

    End Sub
    Private Sub OrganiserLesFonctionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrganiserLesFonctionsToolStripMenuItem.Click

        ' A fresh Class_Fichier_Ini is built only to read Path_Myplugin. Process.Start hands that
        ' path to the shell, which opens it with whatever the system associates with it.
        Dim c As New Class_Fichier_Ini
        Process.Start(c.Path_Myplugin)

    End Sub
    Private Sub TextBox_nom_plugin_TextChanged(sender As Object, e As EventArgs) Handles TextBox_nom_plugin.TextChanged

        ' This sets the shared plugin dirty flag. The comment box, the Dev grid and the icon
        ' button set the same flag.
        bool_modification_fichier_dranero_en_cours = True

    End Sub
    Private Sub RichTextBox_commentaire_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox_commentaire.TextChanged

        bool_modification_fichier_dranero_en_cours = True

    End Sub
    Private Sub DataGridView_Dev_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_Dev.CellValueChanged

        bool_modification_fichier_dranero_en_cours = True

        ' RowIndex -1 is the header row, which has no cell to look up.
        If e.RowIndex <> -1 Then

            If e.ColumnIndex = Column_Fct.Index Then

                ' A new Form_Les_Fonctions is built only to resolve the function chosen in
                ' Column_Fct into the name written to Column_Noeud. Creer_fonction is called
                ' before the lookup.
                Dim f As New Form_Les_Fonctions
                f.Creer_fonction()
                DataGridView_Dev.Item(Column_Noeud.Index, e.RowIndex).Value = f.Récupérer_name_fonction(DataGridView_Dev.Item(Column_Fct.Index, e.RowIndex).Value)
                ' Writing Column_Noeud and Column_Save raises this handler again. Only the
                ' Column_Fct branch writes cells, so the re-entry stops after one level as long as
                ' those columns are not Column_Fct.
                DataGridView_Dev.Item(Column_Save.Index, e.RowIndex).Value = ""

            End If

        End If


    End Sub
    Private Sub ToolStripButton_BD1_Export_Excel_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD1_Export_Excel.Click

        ' Class_Attributs is disposable, and the Using block disposes it as soon as the export
        ' returns.
        Using c As New Class_Attributs

            c.BD_DATAGRIDVIEW_EXPORT_excel(DataGridView_BD1, True)

        End Using

        ' A blank message goes first so the completion notice stands apart from earlier lines in
        ' the information area.
        Maj_texte_information_logiciel(" ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Exportation Excel Terminée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)

    End Sub
    Private Sub ToolStripButton_BD1_Effacer_tableau_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD1_Effacer_tableau.Click

        Using c As New Class_Attributs

            ' Clearing the grid does not set either dirty flag.
            c.effacer_DATAGRIDVIEW(DataGridView_BD1)

        End Using

    End Sub
    Private Sub ToolStripButton_BD1_Import_Excel_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD1_Import_Excel.Click

        Using c As New Class_Attributs

            c.BD_DATAGRIDVIEW_IMPORT_excel(DataGridView_BD1, True)

        End Using

        ' This is the same two-line notice as the export, with the import wording.
        Maj_texte_information_logiciel(" ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Importation Excel Terminée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)

    End Sub
    Private Sub ToolStripButton_BD2_Exporter_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD2_Exporter.Click

        Using c As New Class_Attributs

            ' BD2 uses the same export routine as BD1, with only the grid changed.
            c.BD_DATAGRIDVIEW_EXPORT_excel(DataGridView_BD2, True)

        End Using

        Maj_texte_information_logiciel(" ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Exportation Excel Terminée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)

    End Sub
    Private Sub ToolStripButton_BD2_Importer_Excel_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD2_Importer_Excel.Click

        Using c As New Class_Attributs

            c.BD_DATAGRIDVIEW_IMPORT_excel(DataGridView_BD2, True)

        End Using

        Maj_texte_information_logiciel(" ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Importation Excel Terminée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)

    End Sub
    Private Sub ToolStripButton_effacer_bd2_Click(sender As Object, e As EventArgs) Handles ToolStripButton_effacer_bd2.Click

        Using c As New Class_Attributs

            ' This is the BD2 counterpart of the BD1 clear button.
            c.effacer_DATAGRIDVIEW(DataGridView_BD2)

        End Using

    End Sub
    Private Sub DataGridView_BD2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_BD2.CellValueChanged

        ' While an import is filling the grid, Bool_en_cours_d_importation is True, so filled
        ' cells are not written back into a drawing.
        If Bool_en_cours_d_importation = False Then
            ' The DRANERO-DWG column of the row selects which drawing gets the edit. Rows holding
            ' any other value are not written to either drawing.
            If DataGridView_BD2.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 1" Then
                Using c As New Class_Attributs
                    ' str_BD2_value_save_temp holds the value the cell had before the edit, as
                    ' captured in DataGridView_BD2_CellValidating.
                    c.DataGridView_CellValueChanged(DataGridView_BD2, str_BD2_value_save_temp, DWG1, e.RowIndex, e.ColumnIndex)
                End Using
            End If
            ' A row's value cannot equal both "DWG 1" and "DWG 2", so at most one of the two
            ' write-backs runs per edit.
            If DataGridView_BD2.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 2" Then
                Using c As New Class_Attributs
                    c.DataGridView_CellValueChanged(DataGridView_BD2, str_BD2_value_save_temp, DWG2, e.RowIndex, e.ColumnIndex)
                End Using
            End If
        End If

    End Sub
    Private Sub DataGridView_BD1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_BD1.DataError
        ' Handling DataError stops the grid from showing its default error dialog when a value
        ' cannot be converted for a cell.
        e.Cancel = True
    End Sub
    Private Sub DataGridView_BD2_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_BD2.DataError
        e.Cancel = True
    End Sub
    Private Sub DataGridView_BD2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_BD2.KeyPress
        Using c As New Class_Attributs
            ' The copy count, copy list and saved value are separate fields for BD1 and BD2, so
            ' each grid keeps its own copy buffer.
            c.Key_press_Datagridview(DataGridView_BD2, e, nbre_de_copie_BD2, liste_copier_BD2, str_BD2_value_save_temp)
        End Using
    End Sub
    Private Sub DataGridView_BD1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_BD1.KeyPress
        Using c As New Class_Attributs
            c.Key_press_Datagridview(DataGridView_BD1, e, nbre_de_copie_BD1, liste_copier_BD1, str_BD1_value_save_temp)
        End Using
    End Sub
    Private Sub DataGridView_BD2_Sorted(sender As Object, e As EventArgs) Handles DataGridView_BD2.Sorted
        On Error Resume Next
    End Sub
    Private Sub DataGridView_BD1_Sorted(sender As Object, e As EventArgs) Handles DataGridView_BD1.Sorted
        On Error Resume Next
    End Sub
    Private Sub DataGridView_BD2_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_BD2.CellValidating
        ' CellValidating fires before the edited value is committed, so Value still holds the old
        ' content. For example, when a cell goes from "A" to "B", "A" is stored here and
        ' CellValueChanged then passes "A" as the previous value.
        str_BD2_value_save_temp = DataGridView_BD2.Item(e.ColumnIndex, e.RowIndex).Value
    End Sub
    Private Sub DataGridView_BD1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_BD1.CellValidating
        str_BD1_value_save_temp = DataGridView_BD1.Item(e.ColumnIndex, e.RowIndex).Value
    End Sub
    Private Sub DataGridView_BD1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_BD1.CellContentClick
    End Sub
    Private Sub DataGridView_BD1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_BD1.CellValueChanged

        If Bool_en_cours_d_importation = False Then
            ' The drawing dirty flag is raised for every BD1 edit made outside an import, before
            ' the edit is routed to a drawing.
            bool_modification_fichier_dwg_en_cours = True
            If DataGridView_BD1.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 1" Then
                Using c As New Class_Attributs
                    c.DataGridView_CellValueChanged(DataGridView_BD1, str_BD1_value_save_temp, DWG1, e.RowIndex, e.ColumnIndex)
                End Using
            End If
            If DataGridView_BD1.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 2" Then
                Using c As New Class_Attributs
                    c.DataGridView_CellValueChanged(DataGridView_BD1, str_BD1_value_save_temp, DWG2, e.RowIndex, e.ColumnIndex)
                End Using
            End If
        End If

    End Sub
    Private Sub Button_Open_DWG_1_Click(sender As Object, e As EventArgs) Handles Button_Open_DWG_1.Click

        ' Opening a file replaces whatever DWG1 holds, so that drawing goes through Save_DWG
        ' first. A False result abandons the open before the dialog is shown.
        If Save_DWG(DWG1, True) Then
            OpenFileDialog_DWG.InitialDirectory = STR_InitialDIRECTION()

            If OpenFileDialog_DWG.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim res As New Boolean
                res = False
                Using c As New Class_DRANERO_Teigha
                    ' Only a True result from Open_DWG updates the text box and resets the form.
                    ' On failure the text box keeps the previous file name.
                    res = c.Open_DWG(DWG1, OpenFileDialog_DWG.FileName, lm1, False)
                End Using
                If res = True Then
                    ' Tag keeps the full path, which the close and external-open buttons reuse.
                    ' Text shows only the file name from SafeFileName.
                    TextBox_fichier_dwg1.Tag = OpenFileDialog_DWG.FileName
                    TextBox_fichier_dwg1.Text = OpenFileDialog_DWG.SafeFileName

                    Maj_texte_information_logiciel("Fichier DWG 1 ouvert : " & OpenFileDialog_DWG.FileName, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    ' reset_logiciel is called with False after a drawing change. The plugin save
                    ' button calls it with True.
                    reset_logiciel(False)
                End If
            End If
        End If


    End Sub
    Private Sub Button_Open_DWG_2_Click(sender As Object, e As EventArgs) Handles Button_Open_DWG_2.Click

        ' This mirrors the DWG1 open but uses DWG2, lm2 and the second text box.
        If Save_DWG(DWG2, True) Then
            OpenFileDialog_DWG.InitialDirectory = STR_InitialDIRECTION()
            If OpenFileDialog_DWG.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim res As New Boolean
                res = False
                Using c As New Class_DRANERO_Teigha
                    res = c.Open_DWG(DWG2, OpenFileDialog_DWG.FileName, lm2, False)
                End Using
                If res = True Then
                    TextBox_fichier_dwg2.Tag = OpenFileDialog_DWG.FileName
                    TextBox_fichier_dwg2.Text = OpenFileDialog_DWG.SafeFileName
                    Maj_texte_information_logiciel("Fichier DWG 2 ouvert : " & OpenFileDialog_DWG.FileName, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    reset_logiciel(False)

                End If

            End If

        End If


    End Sub
    Private Sub Button_save_dwg_1_Click(sender As Object, e As EventArgs) Handles Button_save_dwg_1.Click
        ' Saving is skipped when no drawing is loaded in the slot.
        If Not DWG1 = Nothing Then
            Save_DWG(DWG1, True)
        End If
    End Sub
    Private Sub Button_save_dwg_2_Click(sender As Object, e As EventArgs) Handles Button_save_dwg_2.Click

        If Not DWG2 = Nothing Then
            Save_DWG(DWG2, True)
        End If

    End Sub
    Private Sub Button_fermer_dwg_1_Click(sender As Object, e As EventArgs) Handles Button_fermer_dwg_1.Click

        If Not DWG1 = Nothing Then
            ' The question goes to the information area in black. The drawing is released only if
            ' Save_DWG then returns True.
            Maj_texte_information_logiciel("Souhaitez vous fermer le fichier DWG 1 : " & TextBox_fichier_dwg1.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            If Save_DWG(DWG1, True) Then
                ' DWG1 is cleared before the Tag, so the closed message on the next line can still
                ' show the path.
                DWG1 = Nothing
                Maj_texte_information_logiciel("Fichier DWG 1 Fermé : " & TextBox_fichier_dwg1.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                TextBox_fichier_dwg1.Tag = ""
                TextBox_fichier_dwg1.Text = ""

                reset_logiciel(False)
            End If

        End If

    End Sub
    Private Sub Button_fermer_dwg_2_Click(sender As Object, e As EventArgs) Handles Button_fermer_dwg_2.Click

        If Not DWG2 = Nothing Then
            ' This is the same close sequence as DWG1, applied to the second slot.
            Maj_texte_information_logiciel("Souhaitez vous fermer le fichier DWG 2 : " & TextBox_fichier_dwg2.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            If Save_DWG(DWG2, True) Then
                DWG2 = Nothing
                Maj_texte_information_logiciel("Fichier DWG 2 Fermé : " & TextBox_fichier_dwg2.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                TextBox_fichier_dwg2.Tag = ""
                TextBox_fichier_dwg2.Text = ""

                reset_logiciel(False)

            End If
        End If

    End Sub
    Private Sub Button_open_logiciel_dessin_DWG_1_Click(sender As Object, e As EventArgs) Handles Button_open_logiciel_dessin_DWG_1.Click

        If Not DWG1 = Nothing Then
            If Save_DWG(DWG1, True) Then
                ' The confirmation comes after the save, so answering No leaves the drawing saved
                ' but still loaded.
                If MsgBox("Souhaitez vous ouvrir dans votre logiciel de dessin le fichier DWG 1 : " & TextBox_fichier_dwg1.Tag, vbYesNo, "DRANERO-BrasaNix") = vbYes Then
                    Maj_texte_information_logiciel("Ouverture du fichier dans votre logiciel de dessin : " & TextBox_fichier_dwg1.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    ' The shell opens the file with its associated drawing program, and the form
                    ' then drops its own reference in DWG1.
                    Process.Start(TextBox_fichier_dwg1.Tag)
                    DWG1 = Nothing
                    Maj_texte_information_logiciel("Fichier DWG 1 Fermé : " & TextBox_fichier_dwg1.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    TextBox_fichier_dwg1.Tag = ""
                    TextBox_fichier_dwg1.Text = ""
                    reset_logiciel(False)

                End If
            End If
        End If

    End Sub
    Private Sub Button_open_logiciel_dessin_DWG_2_Click(sender As Object, e As EventArgs) Handles Button_open_logiciel_dessin_DWG_2.Click

        If Not DWG2 = Nothing Then
            If Save_DWG(DWG2, True) Then
                ' This is the same external-open sequence as DWG1, applied to DWG2.
                If MsgBox("Souhaitez vous ouvrir dans votre logiciel de dessin le fichier DWG 2 : " & TextBox_fichier_dwg2.Tag, vbYesNo, "DRANERO-BrasaNix") = vbYes Then
                    Maj_texte_information_logiciel("Ouverture du fichier dans votre logiciel de dessin : " & TextBox_fichier_dwg2.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    Process.Start(TextBox_fichier_dwg2.Tag)
                    DWG2 = Nothing
                    Maj_texte_information_logiciel("Fichier DWG 2 Fermé : " & TextBox_fichier_dwg2.Tag, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    TextBox_fichier_dwg2.Tag = ""
                    TextBox_fichier_dwg2.Text = ""
                    reset_logiciel(False)

                End If
            End If
        End If
    End Sub
    Private Sub DataGridView_traitement_a_effectuer_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

        Dim str_Column_name = DataGridView_traitement_a_effectuer.Columns.Item(e.ColumnIndex).Name

        ' Moving down needs a row below. With Count 5, rows 0 to 3 can move down and row 4 cannot.
        ' Only Column_Nom_plugin values are swapped, and the other columns stay in place.
        If e.RowIndex < DataGridView_traitement_a_effectuer.Rows.Count - 1 Then
            If "Column_Down_Plugin" = str_Column_name Then

                Dim str_inter As String
                Dim str As String

                str_inter = DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex).Value
                str = DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex + 1).Value

                DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex).Value = str
                DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex + 1).Value = str_inter

            End If
        End If

        ' The row is removed at once, with no confirmation.
        If "Column_Supprimer_Plugin" = str_Column_name Then
            DataGridView_traitement_a_effectuer.Rows.RemoveAt(e.RowIndex)
        End If


        ' Moving up needs a row above, so row 0 is excluded. Like the down move, only the plugin
        ' name is swapped.
        If e.RowIndex > 0 Then
            If "Column_Up_Plugin" = str_Column_name Then

                Dim str_inter As String
                Dim str As String

                str_inter = DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex).Value
                str = DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex - 1).Value

                DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex).Value = str
                DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex - 1).Value = str_inter

            End If
        End If

    End Sub
    Private Sub DataGridView_traitement_a_effectuer_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView_traitement_a_effectuer.CellMouseMove
        If e.RowIndex <> -1 Then
            ' Hovering makes the row under the pointer selected, so selection follows the mouse.
            DataGridView_traitement_a_effectuer.Rows(e.RowIndex).Selected = True
        End If
    End Sub
    Private Sub ToolStripTextBox_rechercher_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox_rechercher.KeyPress
        ' A node whose text starts with "\" filters every row. Any other node filters only the
        ' rows whose Column_Treeview_Path equals that text, and all other rows keep their
        ' visibility.
        Dim str As String = TreeView_Path.SelectedNode.Text
        If str.StartsWith("\") Then
            ' KeyPress fires before the typed character reaches Text. Pressing "b" after "a"
            ' therefore filters on "A". Both sides are uppercased, so the match ignores case.
            Dim str_find As String = ToolStripTextBox_rechercher.Text.ToUpper
            Dim i As Integer
            For i = 0 To DataGridView_traitement_a_effectuer.Rows.Count - 1
                If DataGridView_traitement_a_effectuer.Item(Column_Plugin.Index, i).Value.ToString.ToUpper.Contains(str_find) Then
                    DataGridView_traitement_a_effectuer.Rows.Item(i).Visible = True
                Else
                    DataGridView_traitement_a_effectuer.Rows.Item(i).Visible = False
                End If
            Next
        Else
            Dim str_find As String = ToolStripTextBox_rechercher.Text.ToUpper
            Dim i As Integer
            For i = 0 To DataGridView_traitement_a_effectuer.Rows.Count - 1
                If DataGridView_traitement_a_effectuer.Item(Column_Treeview_Path.Index, i).Value = str Then
                    If DataGridView_traitement_a_effectuer.Item(Column_Plugin.Index, i).Value.ToString.ToUpper.Contains(str_find) Then
                        DataGridView_traitement_a_effectuer.Rows.Item(i).Visible = True
                    Else
                        DataGridView_traitement_a_effectuer.Rows.Item(i).Visible = False
                    End If
                End If
            Next
        End If

    End Sub
    Private Sub ToolStripButton_rechercher_clear_Click(sender As Object, e As EventArgs) Handles ToolStripButton_rechercher_clear.Click

        ' All rows are shown first, and the tree-path visibility is then reapplied for the
        ' selected node.
        ToolStripTextBox_rechercher.Text = ""
        Dim i As Integer
        For i = 0 To DataGridView_traitement_a_effectuer.Rows.Count - 1
            DataGridView_traitement_a_effectuer.Rows.Item(i).Visible = True
        Next
        Visiblite_plugin_suivant_treeview_path(TreeView_Path.SelectedNode.Text)
    End Sub
    Private Sub ToolStripButton_Nouveau_DWG_2_Click(sender As Object, e As EventArgs)
        ' This clears the list of drawing files in the DWG_2 grid.
        DataGridView_DWG_2.Rows.Clear()
    End Sub
    Private Sub ToolStripButton_open_DWG_2_Click(sender As Object, e As EventArgs)
        OpenFileDialog_DWG.InitialDirectory = STR_InitialDIRECTION()
        If OpenFileDialog_DWG.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim i As Integer
            ' FileNames holds every selected file, and each one gets its own new row. Rows.Add
            ' returns that row's index.
            For i = 0 To OpenFileDialog_DWG.FileNames.Count - 1
                Dim j As Integer
                j = DataGridView_DWG_2.Rows.Add
                DataGridView_DWG_2.Item(Column_DWG_2.Index, j).Value = OpenFileDialog_DWG.FileNames(i)

            Next
        End If
    End Sub
    Private Sub DataGridView_DWG_1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_DWG_1.CellContentClick
        ' Header clicks carry -1 indexes and are ignored.
        If e.ColumnIndex <> -1 Then
            If e.RowIndex <> -1 Then
                Using c As New Class_Outils
                    ' Class_Outils handles the click first. A click in the open column then also
                    ' launches the file through the shell.
                    c.DataGridView_DWG_Fichier_DWG(DataGridView_DWG_1, e.ColumnIndex, e.RowIndex)
                End Using

                If e.ColumnIndex = Column_DWG1_Ouvrir.Index Then
                    Process.Start(DataGridView_DWG_1.Item(Column_DWG_1.Index, e.RowIndex).Value)
                End If
            End If
        End If
    End Sub
    Private Sub DataGridView_DWG_2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_DWG_2.CellContentClick
        Using c As New Class_Outils
            ' Unlike the DWG_1 grid, indexes are passed to Class_Outils without a -1 check. Only
            ' the open action checks the row.
            c.DataGridView_DWG_Fichier_DWG(DataGridView_DWG_2, e.ColumnIndex, e.RowIndex)
        End Using

        If e.ColumnIndex = Column_DWG2_Ouvrir.Index Then
            If e.RowIndex <> -1 Then
                Process.Start(DataGridView_DWG_2.Item(Column_DWG_2.Index, e.RowIndex).Value)
            End If
        End If
    End Sub
    Private Sub DataGridView_DWG_2_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView_DWG_2.DragDrop

        ' FileDrop supplies an array of paths. Any path containing ".DWG" anywhere, ignoring case,
        ' is added, so both "plan.dwg" and "plan.DWG.bak" get a row.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim str As String() = e.Data.GetData(DataFormats.FileDrop)
            Dim i As Integer
            For i = 0 To str.Length - 1
                If str(i).ToString.ToUpper.Contains(".DWG") Then

                    Dim j As Integer
                    j = DataGridView_DWG_2.Rows.Add
                    DataGridView_DWG_2.Item(Column_DWG_2.Index, j).Value = str(i)

                End If
            Next i


        End If

    End Sub
    Private Sub DataGridView_DWG_2_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView_DWG_2.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            ' The drop is accepted only for file data. Other data leave Effect at None, so
            ' DragDrop is not raised for them.
            e.Effect = DragDropEffects.All
        End If
    End Sub
    Private Sub DataGridView_traitement_a_effectuer_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_traitement_a_effectuer.CellDoubleClick

        If e.RowIndex <> -1 Then
            If e.ColumnIndex = Column_HTML.Index Then
                ' Assigning Nothing to a String gives Nothing, which VB treats as equal to "". A
                ' missing link therefore shows the information message rather than calling
                ' Process.Start.
                Dim str As String = Me.DataGridView_traitement_a_effectuer.Item("Column_lien_HTML", e.RowIndex).Value
                If str <> "" Then
                    Process.Start(str)
                Else
                    MsgBox("Aucune vidéo tutoriel", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                End If
            Else
                If MsgBox("Souhaitez vous exécuter la fonction : " & vbCrLf & DataGridView_traitement_a_effectuer.Item("Column_Nom_plugin", e.RowIndex).Value, MsgBoxStyle.OkCancel, "DRANERO-BrasaNix") = MsgBoxResult.Ok Then
                    ' When the DWG_1 grid has more than three rows and the save mode still asks
                    ' each time, the user is offered a one-time switch to automatic saving before
                    ' the function runs.
                    If DataGridView_DWG_1.Rows.Count > 3 Then
                        If ToolStripComboBox_Save.Text = "Message pour proposer l'enregistrement" Then
                            If MsgBox("Souhaiter ne pas afficher de message d'enregistrement", MsgBoxStyle.YesNo, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then
                                ToolStripComboBox_Save.Text = "Sauvegarder automatiquement"
                            End If
                        End If
                    End If
                    ' The function is run from the double-clicked row's index, after the user
                    ' confirms.
                    Executer_fonction_depuis_DATAGRIDVIEW_TRAITEMENT_A_EFFECTUER(e.RowIndex)
                End If
            End If
        End If

    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ' reset_logiciel(True) runs only after Save_Plugin reports success.
        If Save_Plugin() Then
            reset_logiciel(True)
        End If

    End Sub
    Private Sub DataGridView_Dev_TextChanged(sender As Object, e As EventArgs) Handles DataGridView_Dev.TextChanged
        bool_modification_fichier_dranero_en_cours = True
    End Sub
    Private Sub Button_Image_Droite_Click(sender As Object, e As EventArgs) Handles Button_Image_Droite.Click

        bool_modification_fichier_dranero_en_cours = True

        ' The index wraps around. With 5 images, index 4 goes to 0 and any other index goes up by
        ' one.
        If int_image_en_cours = ImageList_Icone.Images.Count - 1 Then
            int_image_en_cours = 0
        Else
            int_image_en_cours = int_image_en_cours + 1
        End If
        PictureBox_Icone.Image = ImageList_Icone.Images(int_image_en_cours)

        ' The category label shows the ImageList key of the current image, so the category name
        ' comes from that key.
        Me.Label_Catégorie.Text = ImageList_Icone.Images.Keys(int_image_en_cours).ToString

    End Sub
End Class
