' Event handlers of a dialog that compares cable data from two DWG drawings, shown side by side in
' DataGridView_DWG1 (reference file) and DataGridView_DWG2 (file under verification, held in
' DWG_TEMP). Most actions change one or both grids, then call
' Repérerer_deux_datagridivew_pour_synchronisation to re-pair the rows and
' Vérifier_Deux_datagridview to recompare them. A batch mode opens several files in turn, loads
' each into grid 2, runs the checks ticked in the menu, and removes rows without errors. It stops
' on the first file that still has rows; Continuer_verification resumes from the index kept in
' int_row_en_cours_verification. The shared flags bool_annuler_verification,
' bool_modification_fichier_dwg_en_cours and Bool_en_cours_d_importation are raised only around
' specific calls and lowered right after.
Partial Public Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    'pour vérification

    Public Enum Type_Couleur_texte As Integer
        ''' <summary>
        ''' Explicit values 0 to 3. Every call in this file passes
        ''' Form_DRANERO_BrasaNix.Type_Couleur_texte, not this enum.
        ''' </summary>
        Rouge = 0
        Vert = 1
        Noir = 2
        A_DEFINIR = 3
    End Enum

    Private Sub Button_importer_att_fichier_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_importer_att_fichier_2.Click
        ' Nothing happens unless a verification drawing is loaded and has a file name.
        If Not DWG_TEMP Is Nothing Then
            If DWG_TEMP.Filename <> "" Then
                ' Grid 2 is emptied first, so the import rebuilds it rather than appending to old
                ' rows.
                DataGridView_DWG2.Rows.Clear()
                ' Reads the cables of DWG_TEMP into grid 2, limited to the blocks listed in
                ' CheckedListBox_liste_bloc_DWG2.
                Importation_cables(DWG_TEMP, DataGridView_DWG2, CheckedListBox_liste_bloc_DWG2)
                'DataGridView2
                Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
                ' Re-pairing must come first, because the comparison that follows works on rows
                ' that already face each other in the two grids.
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
            End If
        End If
        'anomalie si aucune sélection ----------------------------------------------------------------------------
        If Not DWG_TEMP Is Nothing Then
            ' This check runs even when the file has no name, so the user is warned whenever a
            ' drawing object exists but no block is ticked.
            If CheckedListBox_liste_bloc_DWG2.CheckedItems.Count = 0 Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Merci de sélectionner des blocs dans le fichier DWG 2", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                MsgBox("Merci de sélectionner des blocs dans le fichier DWG 2, actuellement aucun bloc de sélectionné")
                ' The back colour doubles as a status: its BackColorChanged handler turns the
                ' import button tomato here, and green when the colour goes back to White.
                CheckedListBox_liste_bloc_DWG2.BackColor = Color.LightSalmon
            Else
                CheckedListBox_liste_bloc_DWG2.BackColor = Color.White
            End If
        End If
    End Sub

    Private Sub CheckedListBox_liste_bloc_DWG1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox_liste_bloc_DWG1.SelectedIndexChanged
        ' Refreshed on selection change, so the count shows the ticked items as of the last click
        ' that moved the selection.
        Label_Nbr_fichier_1.Text = Nbr_element_cocher(CheckedListBox_liste_bloc_DWG1) & " Sélectionné(s)"
    End Sub


    Private Sub CheckedListBox_liste_bloc_DWG2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox_liste_bloc_DWG2.SelectedIndexChanged
        Label_Nbr_fichier_2.Text = Nbr_element_cocher(CheckedListBox_liste_bloc_DWG2) & " Sélectionné(s)"
    End Sub

    Private Sub Button_open_file_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_open_file_2.Click
        ' Opens the DWG to verify; the loading logic is in Ouvrir_fichier_dwg_verification.
        Ouvrir_fichier_dwg_verification()
    End Sub

    Private Sub DataGridView_Carnet_Cables_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView_DWG1.Scroll
        ' -1 means the grid shows no row. The copy happens only when both grids show rows, so an
        ' empty grid is never given a row index.
        If Not DataGridView_DWG2.FirstDisplayedScrollingRowIndex = -1 Then
            If Not DataGridView_DWG1.FirstDisplayedScrollingRowIndex = -1 Then
                ' Keeps grid 2 aligned with grid 1 so that paired rows stay level on screen.
                DataGridView_DWG2.FirstDisplayedScrollingRowIndex = DataGridView_DWG1.FirstDisplayedScrollingRowIndex
            End If
        End If
    End Sub

    Private Sub DataGridView_Verifications_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView_DWG2.Scroll
        ' Mirror of the grid 1 handler: scrolling grid 2 drags grid 1 to the same first visible
        ' row.
        If Not DataGridView_DWG1.FirstDisplayedScrollingRowIndex = -1 Then
            If Not DataGridView_DWG2.FirstDisplayedScrollingRowIndex = -1 Then
                DataGridView_DWG1.FirstDisplayedScrollingRowIndex = DataGridView_DWG2.FirstDisplayedScrollingRowIndex
            End If
        End If
    End Sub

    Private Sub DataGridView_Carnet_Cables_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_DWG1.Sorted
        ' During an import, sorts raised by row loading must not reorder the partner grid.
        If Bool_en_cours_d_importation = True Then Exit Sub
        ' The grid just sorted is passed first, as the one to follow; the other grid is rearranged
        ' after it.
        Synchronisation_des_deux_datagridview(DataGridView_DWG1, DataGridView_DWG2)
    End Sub

    Private Sub DataGridView_Verifications_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_DWG2.Sorted
        If Bool_en_cours_d_importation = True Then Exit Sub
        Synchronisation_des_deux_datagridview(DataGridView_DWG2, DataGridView_DWG1)
    End Sub
    ''' <summary>
    ''' ROUTINES D'EVENT
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Manual re-pairing of the two grids on their repère columns, without running a
        ' comparison.
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' The flag is raised only for the two deletions and lowered before re-pairing.
        bool_modification_fichier_dwg_en_cours = True
        Supprimer_lignes_Introuvables_DWG(DataGridView_DWG1)
        Supprimer_lignes_Introuvables_DWG(DataGridView_DWG2)
        bool_modification_fichier_dwg_en_cours = False
        ' Removing rows changes which rows face each other, so the grids are paired again.
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub


    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Verification is suppressed while the error set is imported from grid 2 into grid 1, so
        ' the grids are not recompared row by row during the import.
        bool_annuler_verification = True
        Importer_ensemble_erreur(DataGridView_DWG2, DataGridView_DWG1)
        bool_annuler_verification = False
        ' One full comparison is then run, only when a named verification file is open.
        If Not DWG_TEMP Is Nothing Then
            If DWG_TEMP.Filename <> "" Then
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
            End If
        End If
    End Sub

    Private Sub DataGridView_correspondance_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_correspondance.CellContentClick

    End Sub

    Private Sub DataGridView_correspondance_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_correspondance.CellClick
        ' Any click in the correspondence grid refreshes both data grids, each against its own
        ' repère column.
        Maj_datagridview_repere_unique(DataGridView_DWG1, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG1)
        Maj_datagridview_repere_unique(DataGridView_DWG2, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG2)
    End Sub

    Private Sub CheckedListBox_liste_bloc_DWG1_BackColorChanged(sender As Object, e As EventArgs) Handles CheckedListBox_liste_bloc_DWG1.BackColorChanged
        ' White means blocks are ticked (set by the import handler), so the refresh button turns
        ' green; any other colour, such as LightSalmon, turns it tomato.
        If CheckedListBox_liste_bloc_DWG1.BackColor = Color.White Then
            Button_actualiser_fichier_1.BackColor = Color.Green
        Else
            Button_actualiser_fichier_1.BackColor = Color.Tomato
        End If
    End Sub

    Private Sub CheckedListBox_liste_bloc_DWG2_BackColorChanged(sender As Object, e As EventArgs) Handles CheckedListBox_liste_bloc_DWG2.BackColorChanged
        ' Same colour rule for the file 2 import button.
        If CheckedListBox_liste_bloc_DWG2.BackColor = Color.White Then
            Button_importer_att_fichier_2.BackColor = Color.Green
        Else
            Button_importer_att_fichier_2.BackColor = Color.Tomato
        End If
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ' Recomparison only, without importing or re-pairing; bool_annuler_verification is left as
        ' it is.
        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    Private Sub DataGridView_DWG2_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView_DWG2.CellMouseClick
        ' Assigning 0 to this Boolean sets it to False, so a click in either grid re-enables sort
        ' synchronisation if an import left the flag raised.
        Bool_en_cours_d_importation = 0
    End Sub

    Private Sub DataGridView_DWG1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView_DWG1.CellMouseClick
        Bool_en_cours_d_importation = 0
    End Sub

    Private Sub SupprimerLesLignesSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesSélectionnéesToolStripMenuItem.Click
        Dim Mes_outils As New Class_Outils
        ' Deletes the selected rows of grid 1; the column name "DRANERO-HANDLE" is passed along to
        ' the shared helper.
        Mes_outils.Delete_row_selectionner(DataGridView_DWG1, "DRANERO-HANDLE")
    End Sub

    Private Sub SupprimerLesLignesSélectionnéeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesSélectionnéeToolStripMenuItem.Click
        Dim Mes_outils As New Class_Outils
        ' Same deletion for grid 2.
        Mes_outils.Delete_row_selectionner(DataGridView_DWG2, "DRANERO-HANDLE")
    End Sub
    ''' <summary>
    ''' Cleans both grids so that only problem rows remain. Rows without errors are deleted, then
    ''' rows are filtered on the repère column. Callers treat a non-empty grid 2 afterwards as "file
    ''' not clean".
    ''' </summary>
    Private Sub Effacer_sans_reper_et_ok()
        bool_modification_fichier_dwg_en_cours = True
        ' Grid 1 is cleaned before grid 2, under the same flag as the other deletion paths.
        Supprimer_lignes_sans_erreurs_DWG(DataGridView_DWG1)
        Supprimer_lignes_sans_erreurs_DWG(DataGridView_DWG2)
        bool_modification_fichier_dwg_en_cours = False
        ' Re-paired before the filter dialogs run, so they work on aligned grids.
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
        ' Raised so that Sorted events fired while the dialogs remove rows do not resynchronise
        ' the grids midway.
        Bool_en_cours_d_importation = True
        'supprimer les lignes  vides

        Dim Dialog_Nœud_effacer_ligne_10 As New Dialog_Nœud_effacer_ligne
        ' The dialog is never shown. Its column and condition controls are set in code and
        ' Play_Externe applies the filter directly to the given grid.
        Dialog_Nœud_effacer_ligne_10.ComboBox_Colonne.Text = STR_VAR_Name_Colonne_REPERE_DWG2
        Dialog_Nœud_effacer_ligne_10.CheckBox_condition_3.Checked = True
        ' Grid 2 is filtered before grid 1, the reverse of the deletion order above.
        Dialog_Nœud_effacer_ligne_10.Play_Externe(DataGridView_DWG2)
        ' Each helper dialog is disposed right after use, so its controls are freed each time this
        ' runs.
        Dialog_Nœud_effacer_ligne_10.Dispose()
        Dialog_Nœud_effacer_ligne_10 = Nothing
        Dim Dialog_Nœud_effacer_ligne_11 As New Dialog_Nœud_effacer_ligne
        Dialog_Nœud_effacer_ligne_11.ComboBox_Colonne.Text = STR_VAR_Name_Colonne_REPERE_DWG1
        Dialog_Nœud_effacer_ligne_11.CheckBox_condition_3.Checked = True
        Dialog_Nœud_effacer_ligne_11.Play_Externe(DataGridView_DWG1)
        Dialog_Nœud_effacer_ligne_11.Dispose()
        Dialog_Nœud_effacer_ligne_11 = Nothing

        ' Synchronisation on sort is enabled again before the final re-pairing.
        Bool_en_cours_d_importation = False
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")

    End Sub

    Private Sub SupprimerLesLignesAvecCeTenantToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub OuvrirPlusieursFichiersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OuvrirPlusieursFichiersToolStripMenuItem.Click
        ' Before a new batch, a named open file is saved. If Save_DWG returns False, the whole
        ' batch is abandoned. An unnamed file is reset without saving.
        If Not DWG_TEMP Is Nothing Then
            If DWG_TEMP.Filename <> "" Then
                If Form_DRANERO_BrasaNix.Save_DWG(DWG_TEMP, True) Then
                    Reset_verification()
                Else
                    Exit Sub
                End If
            Else
                Reset_verification()
            End If
        End If
        '---------------------------------------------------------
        OpenFileDialog_DWG.InitialDirectory = System.IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename)
        ' The dialog allows several files; each one is processed in the order returned by
        ' FileNames.
        If OpenFileDialog_DWG.ShowDialog() = DialogResult.OK Then
            For I_cpt_fichier_verif = 0 To OpenFileDialog_DWG.FileNames.Count - 1
                ' Kept in a field so that Continuer_verification can resume from this file if the
                ' loop stops here.
                int_row_en_cours_verification = I_cpt_fichier_verif
                'Reset fichier verif------------------------------------------
                If Not DWG_TEMP Is Nothing Then
                    If DWG_TEMP.Filename <> "" Then
                        ' Each file starts from a reset verification state, so results from the
                        ' previous file do not carry over.
                        Reset_verification()
                    End If
                End If
                'Ouverture Boucle-----------------------------------------------------------------------
                lm_TEMP = Nothing
                ' The Teigha wrapper is disposed after each file. The opened drawing goes into
                ' DWG_TEMP, with lm_TEMP cleared just before.
                Using Class_Teigha As New Class_DRANERO_Teigha
                    ' If a file cannot be opened, it is logged in red and Continue For skips its
                    ' checks and cleanup; the loop moves on to the next file.
                    If Class_Teigha.Open_DWG(DWG_TEMP, OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif), lm_TEMP, False) Then

                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture fichier " & OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif), Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                        ' The saved settings in Str_save are applied to file 2 with verification
                        ' suppressed, followed by a single explicit comparison.
                        bool_annuler_verification = True
                        Load_Save_only_fichier_2(Str_save)
                        bool_annuler_verification = False
                        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
                    Else
                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture impossible du fichier " & OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif), Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                        Continue For
                    End If
                End Using
                '--------------'verifications option validées
                Verification_option()
                'effacer fiche dwg
                Effacer_sans_reper_et_ok()
                ' Stopping here leaves the current file open with its problem rows. The reset at
                ' the end of this method is skipped, so the index still points at this file for
                ' Continuer_verification.
                If DataGridView_DWG2.RowCount > 0 Then  'si pas clean alors on quitte la boucle
                    Exit Sub
                End If
                ' Reached only when cleanup removed every row of grid 2, meaning the file passed.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier " & OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif) & " - OK ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
            Next
        End If
        ' Reached when all files passed, every remaining file failed to open, or the dialog was
        ' cancelled; -1 marks "no batch in progress".
        int_row_en_cours_verification = -1
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Effacer_sans_reper_et_ok()
    End Sub
    ''' <summary>
    ''' Runs the checks ticked in the menu in a fixed order: table refresh, removal of unfound
    ''' cables, duplicates, tenant. Each check acts on the grids as left by the one before.
    ''' </summary>
    Private Sub Verification_option()
        'actualiser les tableaux
        If ActualiserLeDWG1ÀChaqueOuvertureDeFichierToolStripMenuItem.Checked = True Then
            ' The refresh comes first, so later checks see current drawing data.
            Actualiser_tableau_1()
        End If
        If ActualiserLeDWG2ÀChaqueVérificationToolStripMenuItem.Checked = True Then
            Actualiser_tableau_2()
        End If
        '   'supprimer les lignes de cables introuvables
        If SupprimerLesCâblesIntrouvableDWG1ToolStripMenuItem.Checked = True Then
            bool_modification_fichier_dwg_en_cours = True
            ' Same flag bracket and re-pairing as the toolbar deletion, applied to grid 1 only
            ' when its option is ticked.
            Supprimer_lignes_Introuvables_DWG(DataGridView_DWG1)
            bool_modification_fichier_dwg_en_cours = False
            Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
        End If
        If SupprimerLesCâblesIntrouvableDWG2ToolStripMenuItem.Checked = True Then
            bool_modification_fichier_dwg_en_cours = True
            Supprimer_lignes_Introuvables_DWG(DataGridView_DWG2)
            bool_modification_fichier_dwg_en_cours = False
            Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
        End If


        If VérifierDoublonsDWG1ToolStripMenuItem.Checked = True Then
            'Verification doublons si option validée
            If Analyser_Paramatres_comparaison() = False Then Exit Sub
            ' Verifier_Doublon returns a number; 0 means nothing to report. Any other value shows
            ' a box telling the user the duplicates are shown in red.
            Select Case Verifier_Doublon(DataGridView_DWG1, STR_VAR_Name_Colonne_REPERE_DWG1, True)
                Case = 0
                Case Else
                    MsgBox("Doublon trouvé indiqué en rouge dans le tableau", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End Select
        End If
        If VérifierDoublonsDWG2ToolStripMenuItem.Checked = True Then
            'Verification doublons si option validée
            If Analyser_Paramatres_comparaison() = False Then Exit Sub
            Select Case Verifier_Doublon(DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG2, True)
                Case = 0
                    ' Unlike grid 1, a clean grid 2 is also logged, in green.
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Pas de doublons", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                Case Else
                    ' The file name is shown with the message, so during a batch the user knows
                    ' which drawing has duplicates.
                    MsgBox(DWG_TEMP.Filename & vbCrLf & "Doublon trouvé indiqué en rouge dans le tableau", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            End Select
        End If

        If VérifierTenantDWG1Colonne2ToolStripMenuItem.Checked = True Then
            Dim Str_Tenant As String = ""
            Dim Nbr_tenant_different As Integer = 0
            Dim oui_reset As Boolean
            ' Column index 9 is read below, so the check runs only when grid 1 has at least ten
            ' columns; otherwise nothing is reported.
            If DataGridView_DWG1.Columns.Count > 9 Then
                For I_cpt_cable_row = 0 To DataGridView_DWG1.RowCount - 1
                    oui_reset = False
                    ' Only rows whose verification cell is LightSalmon (duplicate) or LightGreen
                    ' (unique repère) take part in the tenant count.
                    If DataGridView_DWG1.Item("DRANERO-VERIFICATIONS", I_cpt_cable_row).Style.BackColor = Color.LightSalmon Then 'DOUBLON
                        oui_reset = True
                    End If
                    If DataGridView_DWG1.Item("DRANERO-VERIFICATIONS", I_cpt_cable_row).Style.BackColor = Color.LightGreen Then 'REPERE UNIQUE
                        oui_reset = True
                    End If
                    If oui_reset = True Then
                        ' A tenant is counted if it is not already one of the listed lines.
                        ' For example, once "A12" is listed, a later "A1" is still counted.
                        If Not (Str_Tenant & vbCrLf).Contains(vbCrLf & DataGridView_DWG1.Item(9, I_cpt_cable_row).Value & vbCrLf) Then
                            Str_Tenant = Str_Tenant & vbCrLf & DataGridView_DWG1.Item(9, I_cpt_cable_row).Value
                            Nbr_tenant_different += 1
                        End If
                    End If
                Next
                ' Two or more distinct tenants are listed with the file name. Zero or one logs the
                ' OK message, including when no row was coloured.
                If Nbr_tenant_different > 1 Then
                    MsgBox(DWG_TEMP.Filename & vbCrLf & Str_Tenant)
                Else
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Tenant OK 1 seul", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Resumes a batch stopped by a file that still had rows. The current file is rechecked and, if
    ''' clean, saved; processing then goes on with the next files.
    ''' </summary>
    Private Sub Continuer_verification()
        '--------------'ouverture des boucle de fichier
        If int_row_en_cours_verification = -1 Then
            Exit Sub
        End If
        ' Guards against an index past the end of the file list.
        If int_row_en_cours_verification > OpenFileDialog_DWG.FileNames.Count - 1 Then
            Exit Sub
        End If
        ' The checks are run again on the current file, since the user may have changed it after
        ' the batch stopped.
        Verification_option()
        'effacer fiche dwg
        Effacer_sans_reper_et_ok()
        ' If rows remain, the index is not changed, so the same file is rechecked on the next
        ' call.
        If DataGridView_DWG2.RowCount > 0 Then  'si pas clean alors on quitte la boucle
            Exit Sub
        End If
        If Not DWG_TEMP Is Nothing Then
            If DWG_TEMP.Filename <> "" Then
                ' The clean file is saved before moving on. Unlike the start of a batch, a failed
                ' save does not stop the run.
                Form_DRANERO_BrasaNix.Save_DWG(DWG_TEMP, True)
            End If
        End If


        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier " & OpenFileDialog_DWG.FileNames(int_row_en_cours_verification) & " - OK ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)

        ' Moves past the file just completed. If it was the last one, the loop below does not run
        ' and the index is reset to -1.
        int_row_en_cours_verification = int_row_en_cours_verification + 1
        ' Same per-file steps as the batch loop in OuvrirPlusieursFichiersToolStripMenuItem_Click,
        ' including the early exit that keeps the index on a file that is not clean.
        For I_cpt_fichier_verif = int_row_en_cours_verification To OpenFileDialog_DWG.FileNames.Count - 1
            int_row_en_cours_verification = I_cpt_fichier_verif
            'Reset fichier verif------------------------------------------
            If Not DWG_TEMP Is Nothing Then
                If DWG_TEMP.Filename <> "" Then
                    Reset_verification()
                End If
            End If
            'Ouverture Boucle-----------------------------------------------------------------------
            lm_TEMP = Nothing
            Using Class_Teigha As New Class_DRANERO_Teigha
                If Class_Teigha.Open_DWG(DWG_TEMP, OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif), lm_TEMP, False) Then

                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture fichier " & OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif), Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
                    bool_annuler_verification = True
                    Load_Save_only_fichier_2(Str_save)
                    bool_annuler_verification = False
                    Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
                Else
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture impossible du fichier " & OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif), Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                    Continue For
                End If
            End Using
            '--------------'verifications option validées
            Verification_option()
            'effacer fiche dwg
            Effacer_sans_reper_et_ok()
            If DataGridView_DWG2.RowCount > 0 Then  'si pas clean alors on quitte la boucle
                Exit Sub
            End If
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Fichier " & OpenFileDialog_DWG.FileNames(I_cpt_fichier_verif) & " - OK ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)

        Next
        ' Every remaining file was processed without stopping, so no batch is left to resume.
        int_row_en_cours_verification = -1
    End Sub
    Private Sub ToolStripButton_actu_tableau_Click(sender As Object, e As EventArgs) Handles ToolStripButton_actu_tableau.Click
        ' Reloads grid 1 on demand, the same refresh the batch runs when its menu option is
        ' ticked.
        Actualiser_tableau_1()
    End Sub
    Private Sub ToolStripButton_actualiser_tableau_verif_Click(sender As Object, e As EventArgs) Handles ToolStripButton_actualiser_tableau_verif.Click
        ' Reloads grid 2 on demand.
        Actualiser_tableau_2()
    End Sub


    Private Sub ToolStripButton_verifier_Click(sender As Object, e As EventArgs) Handles ToolStripButton_verifier.Click
        ' The toolbar "verify" button continues a stopped batch. It does nothing when no batch is
        ' pending.
        Continuer_verification()
    End Sub
End Class
