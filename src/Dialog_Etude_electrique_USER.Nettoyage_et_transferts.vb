' Compares and reconciles two grids of block attributes, one read from the main form's DWG1 and
' one from the second drawing DWG_TEMP. The comparison colours the cells: a LightSalmon cell
' carries the other drawing's value in its tooltip, and a LightGreen cell has the tooltip "Valeur
' présente et identique". Most handlers change one grid (re-import, copy a value across, delete
' rows), then call Repérerer_deux_datagridivew_pour_synchronisation to realign the grids and
' Vérifier_Deux_datagridview to recolour them. The shared flags bool_annuler_verification,
' Bool_en_cours_d_importation and bool_en_cours_douverture are set around these steps and read by
' other handlers. DataGridView_correspondance pairs DWG1 column names with DWG2 column names.
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.Xml.XPath
Imports Teigha.Runtime
Imports Teigha.DatabaseServices.DBObjectCollection
Imports System.Data.OleDb


Partial Public Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes rows that have at least one LightGreen cell and no LightSalmon or LightYellow cell.
    ''' Columns whose name contains "DRANERO" are left out of all three tests.
    ''' </summary>
    Private Sub Supprimer_lignes_avec_ce_tenant(My_DataGridView As DataGridView, Str_Tenant As String)
        ' The index is only advanced at the end of each pass, and the loop bound Rows.Count is
        ' read again on every pass, so deleting rows cannot run past the end.
        Dim i_ligne As Integer = 0
        ' With an empty grid, Rows.Count is 0, so the loop ends at once and nothing is removed.
        Do Until i_ligne = My_DataGridView.Rows.Count
            Dim bool_delete_ok As Boolean = True
            Dim bool_tenant_trouver As Boolean = False
            ' Columns are tested left to right. The first LightSalmon or LightYellow cell ends the
            ' scan with the row kept, even if a LightGreen cell was seen earlier. For example,
            ' Green in column 0 and Salmon in column 2 keeps the row.
            For Index_column As Integer = 0 To My_DataGridView.Columns.Count - 1

                If My_DataGridView.Columns(Index_column).Name.Contains("DRANERO") = False Then
                    If My_DataGridView.Item(Index_column, i_ligne).Style.BackColor = Color.LightSalmon Then
                        bool_delete_ok = False
                        Exit For
                    End If
                End If
                If My_DataGridView.Columns(Index_column).Name.Contains("DRANERO") = False Then
                    If My_DataGridView.Item(Index_column, i_ligne).Style.BackColor = Color.LightYellow Then
                        bool_delete_ok = False
                        Exit For
                    End If
                End If

                If My_DataGridView.Columns(Index_column).Name.Contains("DRANERO") = False Then
                    If My_DataGridView.Item(Index_column, i_ligne).Style.BackColor = Color.LightGreen Then
                        bool_tenant_trouver = True

                    End If
                End If
            Next
            ' Both flags must hold: no blocking colour was met, and at least one LightGreen cell
            ' was found. A row with no coloured cells keeps bool_tenant_trouver False and stays.
            If bool_delete_ok = True Then
                If bool_tenant_trouver = True Then
                    My_DataGridView.Rows.RemoveAt(i_ligne)
                    ' Stepping back one makes the increment below land on the same index, which
                    ' now holds the row that followed the deleted one.
                    i_ligne -= 1
                End If

            End If

            i_ligne += 1
        Loop

    End Sub
    ''' <summary>
    ''' A LightSalmon or LightGreen cell outside the "DRANERO" columns stops the scan and keeps the
    ''' row.
    ''' </summary>
    Private Sub Supprimer_lignes_introuvable(My_DataGridView As DataGridView)
        ' Same scan and removal pattern as the method above, with different colour roles: a row is
        ' deleted only when it has a LightYellow cell and no LightSalmon or LightGreen cell
        ' outside the "DRANERO" columns.
        Dim i_ligne As Integer = 0
        Do Until i_ligne = My_DataGridView.Rows.Count
            Dim bool_delete_ok As Boolean = True
            Dim bool_tenant_trouver As Boolean = False
            For Index_column As Integer = 0 To My_DataGridView.Columns.Count - 1

                If My_DataGridView.Columns(Index_column).Name.Contains("DRANERO") = False Then
                    If My_DataGridView.Item(Index_column, i_ligne).Style.BackColor = Color.LightSalmon Then
                        bool_delete_ok = False
                        Exit For
                    End If
                End If
                If My_DataGridView.Columns(Index_column).Name.Contains("DRANERO") = False Then
                    If My_DataGridView.Item(Index_column, i_ligne).Style.BackColor = Color.LightYellow Then
                        ' A yellow cell does not stop the scan, so a later salmon or green cell
                        ' can still clear bool_delete_ok. For example, Yellow then White deletes
                        ' the row, while Yellow then Green keeps it.
                        bool_delete_ok = True
                        bool_tenant_trouver = True
                    End If
                End If

                If My_DataGridView.Columns(Index_column).Name.Contains("DRANERO") = False Then
                    If My_DataGridView.Item(Index_column, i_ligne).Style.BackColor = Color.LightGreen Then
                        bool_delete_ok = False
                        Exit For
                    End If
                End If
            Next
            If bool_delete_ok = True Then
                If bool_tenant_trouver = True Then
                    My_DataGridView.Rows.RemoveAt(i_ligne)
                    ' Stepping back one re-examines the row that moved up into this index after
                    ' RemoveAt.
                    i_ligne -= 1
                End If

            End If

            i_ligne += 1
        Loop

    End Sub
    ''' <summary>
    ''' Rebuilds the second grid from DWG_TEMP and then runs the same sync-then-verify sequence as
    ''' the other refresh paths. The sync must come first so that Vérifier_Deux_datagridview
    ''' compares realigned grids.
    ''' </summary>
    Private Sub Actualiser_tableau_2()
        ' Skips the refresh when no second drawing is held or it has no file name.
        If DWG_TEMP = Nothing = False Then
            If DWG_TEMP.Filename <> "" Then
                DataGridView_DWG2.Rows.Clear()
                Importation_cables(DWG_TEMP, DataGridView_DWG2, CheckedListBox_liste_bloc_DWG2)
                Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")

            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem_DWG2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_DWG2.Click
        ' The flag is held True only while the value is copied and set back to False before the
        ' full comparison runs again. The other correction handlers use the same pattern.
        bool_annuler_verification = True
        Transfere_info_entre_fichier(DataGridView_DWG2, DataGridView_DWG1, False)
        bool_annuler_verification = False
        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    ''' <summary>
    ''' Shows the import item only when the first selected cell is LightSalmon and its column is
    ''' editable. The item's text shows the cell's tooltip, that is, the other drawing's value. With
    ''' no selected cell, the item's visibility is left as it was.
    ''' </summary>
    Private Sub ContextMenuStrip_clique_droit__DWG1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip_clique_droit__DWG1.Opening
        If DataGridView_DWG1.SelectedCells.Count > 0 Then
            If DataGridView_DWG1.SelectedCells(0).Style.BackColor = Color.LightSalmon Then
                If DataGridView_DWG1.Columns(DataGridView_DWG1.SelectedCells(0).ColumnIndex).ReadOnly = False Then
                    ToolStripMenuItem_DWG1.Visible = True
                    ToolStripMenuItem_DWG1.Text = DataGridView_DWG1.SelectedCells(0).ToolTipText & vbCrLf & " -------------- " & vbCrLf & "Importer la valeur"
                Else
                    ToolStripMenuItem_DWG1.Visible = False
                End If

            Else
                ToolStripMenuItem_DWG1.Visible = False
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem_DWG1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_DWG1.Click
        bool_annuler_verification = True
        Transfere_info_entre_fichier(DataGridView_DWG1, DataGridView_DWG2, False)
        bool_annuler_verification = False
        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    Private Sub ContextMenuStrip_clique_droit__DWG2_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip_clique_droit__DWG2.Opening
        If DataGridView_DWG2.SelectedCells.Count > 0 Then
            If DataGridView_DWG2.SelectedCells(0).Style.BackColor = Color.LightSalmon Then
                If DataGridView_DWG2.Columns(DataGridView_DWG2.SelectedCells(0).ColumnIndex).ReadOnly = False Then
                    ToolStripMenuItem_DWG2.Visible = True
                    ToolStripMenuItem_DWG2.Text = DataGridView_DWG2.SelectedCells(0).ToolTipText & vbCrLf & " -------------- " & vbCrLf & "Importer la valeur"
                Else
                    ToolStripMenuItem_DWG2.Visible = False
                End If

            Else
                ToolStripMenuItem_DWG2.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the other drawing's value, taken from the tooltip of a LightSalmon cell, into that
    ''' cell and marks it LightGreen. It then finds the mirror cell in the model grid and marks that
    ''' cell LightGreen too. When Bool_All_select is False, only SelectedCells(0) is handled.
    ''' </summary>
    Private Sub Transfere_info_entre_fichier(My_DataGridView_A_modifier As DataGridView, My_DataGridView_Model As DataGridView, Bool_All_select As Boolean)

        Dim index_cell2 As Integer = 0
        If Bool_All_select = True Then
            ' When Bool_All_select is True, the loop covers every selected cell, from 0 to Count -
            ' 1.
            index_cell2 = My_DataGridView_A_modifier.SelectedCells.Count - 1
        End If
        For index_cell As Integer = 0 To index_cell2

            If Not My_DataGridView_A_modifier.SelectedCells(index_cell) Is Nothing Then
                ' Cells that are not LightSalmon are left untouched, so mixing green and salmon
                ' cells in a selection only fixes the salmon ones.
                If My_DataGridView_A_modifier.SelectedCells(index_cell).Style.BackColor = Color.LightSalmon Then
                    Dim splitser() As String
                    ' VB converts the string argument to its first character, so the tooltip is
                    ' split on CR only and every part after the first starts with an LF. The
                    ' Replace(Chr(10)) calls below remove those LFs.
                    splitser = My_DataGridView_A_modifier.SelectedCells(index_cell).ToolTipText.Split(vbCrLf)
                    Dim STR_Verif As String
                    Dim val_att_courante As String
                    If splitser.Length >= 2 Then
                        ' The old value is saved before it is overwritten, because it is needed to
                        ' build the tooltip of the mirror cell in the other grid.
                        val_att_courante = My_DataGridView_A_modifier.SelectedCells(index_cell).Value
                        ' Part 0 is the header line, part 1 is a line shared by both cells, and
                        ' parts 2 onward hold the other drawing's value, possibly on several
                        ' lines.
                        STR_Verif = splitser(2).Replace(Chr(10), "")

                        If splitser.Length >= 3 Then
                            ' This rebuilds a multi-line value. For the tooltip
                            ' "hdr<CR><LF>A<CR><LF>L1<CR><LF>L2", the parts are "hdr", "<LF>A",
                            ' "<LF>L1", "<LF>L2". STR_Verif becomes "L1", then "L1<LF>L2", then
                            ' "L1<CR><LF>L2" after the replace.
                            For index_parametre As Integer = 3 To UBound(splitser)
                                STR_Verif = STR_Verif & splitser(index_parametre)
                            Next
                            STR_Verif = STR_Verif.Replace(Chr(10), vbCrLf)
                        End If

                        ' Writing the value and setting the green colour and tooltip together
                        ' keeps this cell in the same state that the comparison gives to matching
                        ' cells.
                        My_DataGridView_A_modifier.SelectedCells(index_cell).Value = STR_Verif
                        My_DataGridView_A_modifier.SelectedCells(index_cell).Style.BackColor = Color.LightGreen
                        My_DataGridView_A_modifier.SelectedCells(index_cell).ToolTipText = "Valeur présente et identique"


                        Dim ToolTtext_AChercher As String
                        ' The mirror cell's tooltip names the same shared line (part 1) and holds
                        ' this cell's old value as "the other file's" value. An exact text match
                        ' on that tooltip finds the partner cell.
                        ToolTtext_AChercher = "Valeur de l'autre fichier " & vbCrLf & splitser(1).Replace(Chr(10), "") & vbCrLf & val_att_courante


                        ' Every cell of the model grid is scanned, and each cell whose tooltip
                        ' matches exactly is turned green. More than one cell can be changed.
                        For index_column As Integer = 0 To My_DataGridView_Model.Columns.Count - 1
                            For index_ligne As Integer = 0 To My_DataGridView_Model.Rows.Count - 1
                                If My_DataGridView_Model.Item(index_column, index_ligne).ToolTipText = ToolTtext_AChercher Then
                                    My_DataGridView_Model.Item(index_column, index_ligne).ToolTipText = "Valeur présente et identique"
                                    My_DataGridView_Model.Item(index_column, index_ligne).Style.BackColor = Color.LightGreen
                                End If
                            Next
                        Next
                    End If
                End If
            End If
        Next

    End Sub
    Private Sub ToolStrip_effacer_lignes_sans_reperes_DWG2_Click(sender As Object, e As EventArgs) Handles ToolStrip_effacer_lignes_sans_reperes_DWG2.Click
        ' While this flag is True, the ItemCheck handler of the DWG1 block list does not rebuild
        ' the column list boxes.
        Bool_en_cours_d_importation = True
        Dim Dialog_delete_ligne_Frame As New Dialog_Nœud_effacer_ligne
        ' Each grid gets its own instance of the row-deletion dialog, set to its own repère column
        ' with condition 3 checked. The instance is run on the grid and disposed before the next
        ' grid is processed.
        Dialog_delete_ligne_Frame.ComboBox_Colonne.Text = STR_VAR_Name_Colonne_REPERE_DWG2
        Dialog_delete_ligne_Frame.CheckBox_condition_3.Checked = True
        Dialog_delete_ligne_Frame.Play_Externe(DataGridView_DWG2)
        Dialog_delete_ligne_Frame.Dispose()
        Dialog_delete_ligne_Frame = Nothing
        Dim Dialog_delete_ligne_Frame_1 As New Dialog_Nœud_effacer_ligne
        Dialog_delete_ligne_Frame_1.ComboBox_Colonne.Text = STR_VAR_Name_Colonne_REPERE_DWG1
        Dialog_delete_ligne_Frame_1.CheckBox_condition_3.Checked = True
        Dialog_delete_ligne_Frame_1.Play_Externe(DataGridView_DWG1)
        Dialog_delete_ligne_Frame_1.Dispose()
        Dialog_delete_ligne_Frame_1 = Nothing
        Bool_en_cours_d_importation = False
        ' Realigns the two grids after both of them have lost rows.
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    Private Sub TestToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' Makes every column of DWG1 visible, including columns hidden elsewhere.
        For i_column As Integer = 0 To DataGridView_DWG1.Columns.Count - 1
            DataGridView_DWG1.Columns(i_column).Visible = True
        Next


    End Sub

    Private Sub ComboBox_Repere_carnet_cables_1_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Each combo box refreshes the correspondence grid from its own drawing's grid, using that
        ' grid's repère column name.
        Maj_datagridview_repere_unique(DataGridView_DWG1, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG1)
    End Sub

    Private Sub ComboBox_Repere_Verification_1_SelectedIndexChanged(sender As Object, e As EventArgs)
        Maj_datagridview_repere_unique(DataGridView_DWG2, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG2)
    End Sub


    Private Sub OuvrirToolStripButton_ouvrir_verification_Click(sender As Object, e As EventArgs) Handles OuvrirToolStripButton_ouvrir_verification.Click
        Ouvrir_fichier_dwg_verification()
    End Sub

    Private Sub Button_definir_carnet_cables_Click(sender As Object, e As EventArgs)
        ' Unlike the other import paths, this handler does not clear DataGridView_DWG1's rows
        ' before importing.
        Importation_cables(Form_DRANERO_BrasaNix.DWG1, DataGridView_DWG1, CheckedListBox_liste_bloc_DWG1)
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub


    Private Sub Button_definir_bloc_verification_Click(sender As Object, e As EventArgs)

        Ouvrir_fichier_dwg_verification()

    End Sub

    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the grid from showing its default error
    ''' dialog. Bad values are ignored silently.
    ''' </summary>
    Private Sub DataGridView_correspondance_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView_correspondance.DataError




    End Sub
    ''' <summary>
    ''' Adds a mapping row for each visible DWG1 column outside "DRANERO" and fills the DWG2 side
    ''' only where a DWG2 column has exactly the same name. It then drops unmatched rows. Existing
    ''' rows are not cleared first, so they go through the same matching.
    ''' </summary>
    Private Sub Essaie_de_completer_tableau_correspondance()


        ' Only visible columns whose name does not contain "DRANERO" get a row. Rows.Add returns
        ' the new row's index, which is used to fill the DWG1 name.
        For i_colonne As Integer = 0 To DataGridView_DWG1.ColumnCount - 1
            If DataGridView_DWG1.Columns(i_colonne).Visible = True Then
                If DataGridView_DWG1.Columns(i_colonne).Name.Contains("DRANERO") = False Then
                    Dim i As Integer = DataGridView_correspondance.Rows.Add()
                    DataGridView_correspondance.Item("Column_attributs_DWG1", i).Value = DataGridView_DWG1.Columns(i_colonne).Name
                End If


            End If
        Next
        ' The matching pass covers every row, including rows that existed before this call. A row
        ' gets a DWG2 name only when some DWG2 column has exactly the DWG1 name.
        For i_ligne As Integer = 0 To DataGridView_correspondance.Rows.Count - 1
            Dim str_att As String = DataGridView_correspondance.Item("Column_attributs_DWG1", i_ligne).Value
            For i_colone As Integer = 0 To DataGridView_DWG2.Columns.Count - 1
                If DataGridView_DWG2.Columns(i_colone).Name = str_att Then
                    DataGridView_correspondance.Item("Column_attributs_DWG2", i_ligne).Value = str_att
                End If
            Next
        Next
        ' Integer used as a stop signal: the loop ends when it becomes 1, which happens once the
        ' index reaches the row count.
        Dim bool_exist As Integer = 0
        Dim index_ligne As Integer = 0

        Do Until bool_exist = 1
            If DataGridView_correspondance.Rows.Count > index_ligne Then
                ' In VB, an empty cell value compares equal to "", so rows left without a DWG2
                ' match are removed.
                If DataGridView_correspondance.Item("Column_attributs_DWG2", index_ligne).Value = "" Then
                    DataGridView_correspondance.Rows.RemoveAt(index_ligne)
                    ' After a removal, the index steps back one and is clamped at 0. Removing at
                    ' index 0 retries index 0, and removing at index 3 re-checks the row at index
                    ' 2, which was already kept.
                    index_ligne -= 1
                Else
                    index_ligne += 1
                End If
                If index_ligne < 0 Then index_ligne = 0
            Else
                bool_exist = 1
            End If
        Loop
    End Sub

    Private Sub CheckedListBox_Verification_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Re-runs the comparison only when a second drawing with a file name is held.
        ' Button_re_verifier_Click uses the same guard.
        If DWG_TEMP = Nothing = False Then
            If DWG_TEMP.Filename <> "" Then

                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
            End If
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
        DataGridView_DWG2.AutoResizeColumns()
    End Sub

    Private Sub Button_re_verifier_Click(sender As Object, e As EventArgs)
        If DWG_TEMP = Nothing = False Then
            If DWG_TEMP.Filename <> "" Then
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
            End If

        End If


    End Sub

    Private Sub Button_save_as_plugin_Click(sender As Object, e As EventArgs) Handles Button_save_as_plugin.Click
        ' Creer_save must run first, because it prepares Str_save, which is then passed to the
        ' main form with this dialog's name and title.
        Creer_save()
        Form_DRANERO_BrasaNix.Save_AS_plugin_depuis_fonction(Me.Name, Me.Text, Str_save)
    End Sub

    Private Sub DataGridView_Carnet_Cables_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_DWG1.CellContentClick
    End Sub


    ''' <summary>
    ''' Runs Importer_ensemble_erreur across both grids with the flag raised, then re-checks. The
    ''' re-check runs only when a second drawing with a file name is held.
    ''' </summary>
    Private Sub ToolStripMenuItem_corriger_all_Click(sender As Object, e As EventArgs)
        bool_annuler_verification = True
        Importer_ensemble_erreur(DataGridView_DWG1, DataGridView_DWG2)
        bool_annuler_verification = False
        If DWG_TEMP = Nothing = False Then
            If DWG_TEMP.Filename <> "" Then
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Batch version of the single-cell import: every selected LightSalmon cell in DWG2 takes
    ''' DWG1's value. The handler below does the reverse direction.
    ''' </summary>
    Private Sub CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem1.Click
        bool_annuler_verification = True
        Transfere_info_entre_fichier(DataGridView_DWG2, DataGridView_DWG1, True)
        bool_annuler_verification = False
        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    Private Sub CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CorrigerLensembleDesErreursSélectionnéesToolStripMenuItem.Click
        bool_annuler_verification = True
        Transfere_info_entre_fichier(DataGridView_DWG1, DataGridView_DWG2, True)
        bool_annuler_verification = False
        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    Private Sub SupprimerLesCellulesNonSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesCellulesNonSélectionnéesToolStripMenuItem.Click
        Supprimer_lignes_non_selectione(DataGridView_DWG2)
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    ''' <summary>
    ''' Keeps only rows that contain at least one selected cell.
    ''' </summary>
    Private Sub Supprimer_lignes_non_selectione(DataGridView_1 As DataGridView)
        ' The For bound is read once. Each deletion steps the counter back so the row that moved
        ' up is tested, and the counter can therefore run past the shrunk grid.
        For index_ligne As Integer = 0 To DataGridView_1.RowCount - 1
            If Not index_ligne < 0 Then
                ' Skips the passes that go past the last row after deletions. For example, with 5
                ' rows of which 2 are deleted, the passes at indexes 3 and 4 do nothing.
                If Not index_ligne > DataGridView_1.RowCount - 1 Then
                    Dim bool_ligne_selectionner As Boolean = False
                    ' Every selected cell is checked against this row index. A row with any
                    ' selected cell, in any column, is kept.
                    For Index_cell As Integer = 0 To DataGridView_1.SelectedCells.Count - 1
                        If DataGridView_1.SelectedCells(Index_cell).RowIndex = index_ligne Then
                            bool_ligne_selectionner = True
                            Exit For
                        End If
                    Next
                    If bool_ligne_selectionner = False Then
                        DataGridView_1.Rows.RemoveAt(index_ligne)
                        index_ligne -= 1
                    End If
                End If


            End If
        Next

    End Sub

    Private Sub SupprimerLesLignesNonSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Click
        Supprimer_lignes_non_selectione(DataGridView_DWG1)
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub
    Private Sub Button_Ajouter_ligne_Click(sender As Object, e As EventArgs) Handles Button_Ajouter_ligne.Click
        ' Adds an empty mapping row that the two list boxes below can then fill.
        DataGridView_correspondance.Rows.Add()

    End Sub

    Private Sub ListBox_carnet_cables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_carnet_cables.SelectedIndexChanged
        If DataGridView_correspondance.SelectedCells.Count > 0 Then
            ' The selected list entry is written into the first selected cell of the
            ' correspondence grid, so the user chooses a cell first and then picks a column name.
            DataGridView_correspondance.SelectedCells(0).Value = ListBox_carnet_cables.SelectedItem
        End If
    End Sub

    Private Sub TabControl_etude_electrique_DoubleClick(sender As Object, e As EventArgs) Handles TabControl_etude_electrique.DoubleClick

    End Sub

    Private Sub ListBox_vérification_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_vérification.SelectedIndexChanged
        If DataGridView_correspondance.SelectedCells.Count > 0 Then
            DataGridView_correspondance.SelectedCells(0).Value = ListBox_vérification.SelectedItem
        End If
    End Sub

    Private Sub Button_analyser_parametre_Click(sender As Object, e As EventArgs) Handles Button_analyser_parametre.Click
        ' Only a successful parameter analysis triggers the full rebuild: DWG1 is cleared and
        ' re-imported, then DWG2 if DWG_TEMP is held. Here DWG_TEMP's file name is not tested
        ' before the import.
        If Analyser_Paramatres_comparaison() = True Then
            Button_analyser_parametre.BackColor = Color.Green
            DataGridView_DWG1.Rows.Clear()
            Importation_cables(Form_DRANERO_BrasaNix.DWG1, DataGridView_DWG1, CheckedListBox_liste_bloc_DWG1)
            If DWG_TEMP = Nothing = False Then
                DataGridView_DWG2.Rows.Clear()
                Importation_cables(DWG_TEMP, DataGridView_DWG2, CheckedListBox_liste_bloc_DWG2)
                Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")


            End If
        Else
            Button_analyser_parametre.BackColor = Color.Tomato
        End If
    End Sub

    Private Sub ToolStripMenuItem_importer_attributs_Click(sender As Object, e As EventArgs)
        Importation_Attribut_dans_carnet_cables(Form_DRANERO_BrasaNix.DWG1, DataGridView_DWG1, CheckedListBox_liste_bloc_DWG1, True)
    End Sub

    Private Sub ToolStripButton_importer_attributs_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ToolStripMenuItem_importer_att_suivant_pos_Click(sender As Object, e As EventArgs)
        If DWG_TEMP = Nothing = False Then
            Importation_Attribut_dans_carnet_cables(DWG_TEMP, DataGridView_DWG2, CheckedListBox_liste_bloc_DWG2, True)
        End If
    End Sub

    Private Sub Button_save_plugin_Click(sender As Object, e As EventArgs) Handles Button_save_plugin.Click
        Creer_save()
        Form_DRANERO_BrasaNix.Save_plugin_depuis_fonction(Me.Name, Me.Text, Str_save)
    End Sub

    Private Sub CheckedListBox_liste_bloc_DWG1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles CheckedListBox_liste_bloc_DWG1.ItemCheck
        ' ItemCheck also fires while lists are filled during opening. The flags keep those
        ' programmatic changes from rebuilding the column lists.
        If bool_en_cours_douverture = False Then
            If Bool_en_cours_d_importation = False Then
                Mise_a_jour_liste_colonne_LISTEBOX(ListBox_carnet_cables, DataGridView_DWG1)
                Mise_a_jour_liste_colonne_LISTEBOX(ListBox_vérification, DataGridView_DWG2)
            End If

            ' ItemCheck fires before the new state is applied, so the count still reflects the old
            ' state and is corrected by hand. With 3 checked items, checking another gives 3 + 1 -
            ' 0 = 4, and unchecking one gives 3 + 0 - 1 = 2.
            Label_Nbr_fichier_1.Text = Nbr_element_cocher(CheckedListBox_liste_bloc_DWG1) + If(e.NewValue <> CheckState.Unchecked, 1, 0) - If(e.CurrentValue <> CheckState.Unchecked, 1, 0) & " Sélectioné(s)"

        End If
    End Sub
    ''' <summary>
    ''' Counts the items for which GetItemChecked is True. An empty list returns 0.
    ''' </summary>
    Private Function Nbr_element_cocher(CheckedListBox_liste_bloc As CheckedListBox) As Integer
        Dim Nbr_element As Integer = 0
        For i_element As Integer = 0 To CheckedListBox_liste_bloc.Items.Count - 1
            If CheckedListBox_liste_bloc.GetItemChecked(i_element) = True Then
                Nbr_element += 1
            End If
        Next
        Return Nbr_element

    End Function

    ''' <summary>
    ''' Clears the mapping grid, column lists, comment and block lists. DataGridView_DWG1 and
    ''' DataGridView_DWG2 keep their rows.
    ''' </summary>
    Private Sub Button_reinitialialiser_Click(sender As Object, e As EventArgs) Handles Button_reinitialialiser.Click
        ListBox_carnet_cables.Items.Clear()
        ListBox_vérification.Items.Clear()
        DataGridView_correspondance.Rows.Clear()
        RichTextBox_commentaire.Text = ""
        CheckedListBox_liste_bloc_DWG2.Items.Clear()
        CheckedListBox_liste_bloc_DWG1.Items.Clear()
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Réinitialisation ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

    End Sub

    ''' <summary>
    ''' Rebuilds DWG1 and realigns it with DWG2 before the comparison. The comparison runs only when
    ''' a second drawing with a file name is held.
    ''' </summary>
    Private Sub Button_actualiser_fichier_1_Click(sender As Object, e As EventArgs) Handles Button_actualiser_fichier_1.Click
        DataGridView_DWG1.Rows.Clear()
        Importation_cables(Form_DRANERO_BrasaNix.DWG1, DataGridView_DWG1, CheckedListBox_liste_bloc_DWG1)
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")

        If DWG_TEMP = Nothing = False Then
            If DWG_TEMP.Filename <> "" Then
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
            End If
        End If

        ' Checked after the import. If no block is checked, the user is warned in the status text
        ' and by a message box, and the block list is coloured LightSalmon until a later refresh
        ' finds a checked block.
        If CheckedListBox_liste_bloc_DWG1.CheckedItems.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Merci de sélectionner des blocs dans le fichier DWG 1", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            MsgBox("Merci de sélectionner des blocs dans le fichier DWG 1, actuellement aucun bloc de sélectionné")
            CheckedListBox_liste_bloc_DWG1.BackColor = Color.LightSalmon
        Else
            CheckedListBox_liste_bloc_DWG1.BackColor = Color.White
        End If
    End Sub

End Class
