' Compares the attribute tables of two DWG drawings shown in DataGridView_DWG1 and
' DataGridView_DWG2 and lines them up row by row. Opening a second drawing loads it into DWG_TEMP
' and runs Vérifier_Deux_datagridview. Repérerer_deux_datagridivew_pour_synchronisation then pairs
' rows by their normalised reference, gives each pair one shared number in DRANERO-SORT, and pads
' the grid lacking a partner with grey read-only rows. Synchronisation_des_deux_datagridview sorts
' DWG2 into DWG1's display order using those numbers. Analyser_Paramatres_comparaison checks the
' settings, colours faulty controls, and adds the reference columns when all checks pass.
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.GraphicsInterface
Imports Teigha.Geometry
Imports System.Drawing

Imports Microsoft.Office.Interop

Partial Public Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

#Region " Onglet vérification - Comparaison entre deux fichiers DWG "
    ''' <summary>
    ''' A loaded second drawing with a file name is saved before another is opened; if Save_DWG
    ''' returns False the method stops, so the current drawing and its grid stay untouched. A
    ''' drawing with no file name is reset without saving.
    ''' </summary>
    Private Sub Ouvrir_fichier_dwg_verification()
        If Not DWG_TEMP = Nothing Then
            If DWG_TEMP.Filename <> "" Then
                If Form_DRANERO_BrasaNix.Save_DWG(DWG_TEMP, True) = True Then
                    Reset_verification()
                Else
                    Exit Sub
                End If
            Else
                Reset_verification()
            End If
        End If

        Dim myOFD As New System.Windows.Forms.OpenFileDialog()
        myOFD.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        ' The dialog starts in the folder of the main drawing, taken from DWG1's full file name.
        myOFD.InitialDirectory = IO.Path.GetDirectoryName(Form_DRANERO_BrasaNix.DWG1.Filename)

        If myOFD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lm_TEMP = Nothing
            Dim LayoutHelper As Teigha.GraphicsSystem.LayoutHelperDevice = Nothing
            Using new_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                ' Only a successful open refreshes the grids; a cancelled dialog or a failed open
                ' leaves everything as it was, apart from lm_TEMP being cleared.
                If new_Class_DRANERO_Teigha.Open_DWG(DWG_TEMP, myOFD.FileName, lm_TEMP, False) Then
                    ' bool_annuler_verification is True only while Load_Save_only_fichier_2 runs
                    ' and is back to False before the comparison starts.
                    bool_annuler_verification = True
                    Load_Save_only_fichier_2(Str_save)
                    bool_annuler_verification = False
                    Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
                End If
            End Using
        End If
    End Sub


    ''' <summary>
    ''' Requires DRANERO-SORT and DRANERO-SORT-TEMP in both grids; if any is missing a red message
    ''' is shown and nothing is reordered. DWG1 is never sorted here, only DWG2 follows it.
    ''' </summary>
    Private Sub Synchronisation_des_deux_datagridview(ByRef Mydatagridview_DWG1 As DataGridView, ByRef Mydatagridview_DWG2 As DataGridView)
        Bool_en_cours_d_importation = True
        Dim Int_index As Integer

        Using Class_Ouitls As New Class_Outils
            If Class_Ouitls.Verifier_si_colonne_present_dans_le_datagridview(Mydatagridview_DWG1, "DRANERO-SORT") = False Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Colonen SORT DWG 1 introuvable ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Exit Sub
            End If
            If Class_Ouitls.Verifier_si_colonne_present_dans_le_datagridview(Mydatagridview_DWG2, "DRANERO-SORT") = False Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Colonen SORT DWG 2 introuvable ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Exit Sub
            End If
            If Class_Ouitls.Verifier_si_colonne_present_dans_le_datagridview(Mydatagridview_DWG1, "DRANERO-SORT-TEMP") = False Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Colonen SORT DWG 2 introuvable ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Exit Sub
            End If
            If Class_Ouitls.Verifier_si_colonne_present_dans_le_datagridview(Mydatagridview_DWG2, "DRANERO-SORT-TEMP") = False Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Colonen SORT DWG 2 introuvable ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Exit Sub
            End If
        End Using

        For index = 0 To Mydatagridview_DWG1.Rows.Count - 1 Step 1
            Mydatagridview_DWG1.Item("DRANERO-SORT-TEMP", index).Value = ""
        Next
        ' DWG2 rows whose DRANERO-SORT has no equal in DWG1 keep this empty value when sorted.
        For index = 0 To Mydatagridview_DWG2.Rows.Count - 1 Step 1
            Mydatagridview_DWG2.Item("DRANERO-SORT-TEMP", index).Value = ""
        Next

        ' Int_index advances with the loop, so each DWG1 row's DRANERO-SORT-TEMP is simply its
        ' current position, 0 to Rows.Count - 1.
        Int_index = 0
        For index = 0 To Mydatagridview_DWG1.Rows.Count - 1 Step 1
            Mydatagridview_DWG1.Item("DRANERO-SORT-TEMP", index).Value = Int_index
            Int_index += 1
        Next

        ' Each DWG2 row takes the position of the DWG1 row with the same DRANERO-SORT number. For
        ' example, if DWG1 shows SORT 3,0,1 (positions 0,1,2), the DWG2 row with SORT 0 gets
        ' position 1. Sorting on this column then puts DWG2 in DWG1's display order.
        For index = 0 To Mydatagridview_DWG2.Rows.Count - 1 Step 1
            ' The DRANERO-SORT value is converted to Integer here, so every DWG2 row is expected
            ' to hold a number, which the numbering passes of
            ' Repérerer_deux_datagridivew_pour_synchronisation provide. Since each number appears
            ' once per grid, the first hit is the only one.
            Dim Int_index_correspondant As Integer = Mydatagridview_DWG2.Item("DRANERO-SORT", index).Value
            For index2 = 0 To Mydatagridview_DWG1.Rows.Count - 1 Step 1
                If Int_index_correspondant = Mydatagridview_DWG1.Item("DRANERO-SORT", index2).Value Then
                    Mydatagridview_DWG2.Item("DRANERO-SORT-TEMP", index).Value = Mydatagridview_DWG1.Item("DRANERO-SORT-TEMP", index2).Value
                    Exit For
                End If
            Next
        Next

        ' Any exception from Sort is swallowed, for example when the column mixes empty strings
        ' and numbers; DWG2 then keeps its current order.
        Try
            Mydatagridview_DWG2.Sort(Mydatagridview_DWG2.Columns("DRANERO-SORT-TEMP"), System.ComponentModel.ListSortDirection.Ascending)
        Catch
        End Try

        Bool_en_cours_d_importation = False

    End Sub


    ''' <summary>
    ''' Starts at True and turns False on each failed check, and the checks carry on so every faulty
    ''' control gets coloured. A missing DWG_TEMP is the only check that returns at once. Columns
    ''' are added and filled only when everything passes.
    ''' </summary>
    Private Function Analyser_Paramatres_comparaison() As Boolean
        Analyser_Paramatres_comparaison = True

        Using new_Class_Outils As New Class_Outils
            ' The correspondence table is completed automatically only when it has no rows.
            If DataGridView_correspondance.Rows.Count = 0 Then Essaie_de_completer_tableau_correspondance()

            If DWG_TEMP = Nothing Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Merci d'ouvrir un DWG N°2", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If

            If CheckedListBox_liste_bloc_DWG1.CheckedItems.Count = 0 Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Merci de sélectionner des blocs dans le fichier DWG 1", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                CheckedListBox_liste_bloc_DWG1.BackColor = Color.LightSalmon
                Analyser_Paramatres_comparaison = False
            Else
                CheckedListBox_liste_bloc_DWG1.BackColor = Color.White
            End If

            If Not DWG_TEMP = Nothing Then
                If CheckedListBox_liste_bloc_DWG2.CheckedItems.Count = 0 Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Merci de sélectionner des blocs dans le fichier DWG 2", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                    CheckedListBox_liste_bloc_DWG2.BackColor = Color.LightSalmon
                    Analyser_Paramatres_comparaison = False
                Else
                    CheckedListBox_liste_bloc_DWG2.BackColor = Color.White
                End If
            End If


            ' A row counts as the chosen key when its Column_Unique cell holds non-empty text that
            ' CBool turns into True; the first such row ends the search.
            Dim bool_unique_checke_box_found As Boolean = False
            For index = 0 To DataGridView_correspondance.Rows.Count - 1 Step 1
                If DataGridView_correspondance.Rows.Count - 1 <> 0 Then
                    If Not DataGridView_correspondance.Item("Column_Unique", index).Value = Nothing Then
                        If DataGridView_correspondance.Item("Column_Unique", index).Value.ToString <> "" Then
                            If CBool(DataGridView_correspondance.Item("Column_Unique", index).Value.ToString) Then
                                bool_unique_checke_box_found = True
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            ' Without a chosen key every Column_Unique cell is shaded salmon; otherwise all are
            ' reset to white, so shading from an earlier failed check disappears.
            If bool_unique_checke_box_found = False Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Merci de définir l'attribut correspondant entre les deux fichiers ( cocher une case dans le tableau de correspondance ) ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                For index = 0 To DataGridView_correspondance.Rows.Count - 1 Step 1
                    DataGridView_correspondance.Item("Column_Unique", index).Style.BackColor = Color.LightSalmon
                Next
                Analyser_Paramatres_comparaison = False
            Else
                For index = 0 To DataGridView_correspondance.Rows.Count - 1 Step 1
                    DataGridView_correspondance.Item("Column_Unique", index).Style.BackColor = Color.White
                Next
            End If

            ' Each correspondence row must name a column that exists in its grid, the DWG1
            ' attribute in DataGridView_DWG1 and the DWG2 attribute in DataGridView_DWG2; a
            ' missing one turns that cell red.
            For index = 0 To DataGridView_correspondance.Rows.Count - 1 Step 1
                If new_Class_Outils.Verifier_si_colonne_present_dans_le_datagridview(DataGridView_DWG1, DataGridView_correspondance.Item("Column_attributs_DWG1", index).Value) = False Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Le REPERE " & DataGridView_correspondance.Item("Column_attributs_DWG1", index).Value & "  est introuvable : Voir paramètre Repère Unique Carnet de câbles", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                    DataGridView_correspondance.Item("Column_attributs_DWG1", index).Style.BackColor = Color.Red
                    Analyser_Paramatres_comparaison = False
                Else
                    DataGridView_correspondance.Item("Column_attributs_DWG1", index).Style.BackColor = Color.White
                End If
                If new_Class_Outils.Verifier_si_colonne_present_dans_le_datagridview(DataGridView_DWG2, DataGridView_correspondance.Item("Column_attributs_DWG2", index).Value) = False Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Le REPERE " & DataGridView_correspondance.Item("Column_attributs_DWG2", index).Value & "  est introuvable : Voir paramètre Repère Unique Carnet de câbles", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                    DataGridView_correspondance.Item("Column_attributs_DWG2", index).Style.BackColor = Color.Red
                    Analyser_Paramatres_comparaison = False
                Else
                    DataGridView_correspondance.Item("Column_attributs_DWG2", index).Style.BackColor = Color.White
                End If
            Next

            ' The column lists are refreshed even when a check failed, before the early exit
            ' below.
            Mise_a_jour_liste_colonne_LISTEBOX(ListBox_carnet_cables, DataGridView_DWG1)
            Mise_a_jour_liste_colonne_LISTEBOX(ListBox_vérification, DataGridView_DWG2)

            If Analyser_Paramatres_comparaison = False Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Erreur dans vos paramètres, veuillez actualiser vos paramètres", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Exit Function
            End If

            ' The reference columns are added to both grids and moved to display index 0 so they
            ' appear first; Maj_datagridview_repere_unique then runs on each grid with its own
            ' column name.
            Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                Class_DRANERO_Teigha.Ajouter_colonne_datagridview(DataGridView_DWG1, STR_VAR_Name_Colonne_REPERE_DWG1, True, True)
                Class_DRANERO_Teigha.Ajouter_colonne_datagridview(DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG2, True, True)
                DataGridView_DWG2.Columns(STR_VAR_Name_Colonne_REPERE_DWG2).DisplayIndex = 0
                DataGridView_DWG1.Columns(STR_VAR_Name_Colonne_REPERE_DWG1).DisplayIndex = 0
            End Using

            Maj_datagridview_repere_unique(DataGridView_DWG1, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG1)
            If Not DWG_TEMP = Nothing Then
                Maj_datagridview_repere_unique(DataGridView_DWG2, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG2)
            End If

            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Vérifications paramètres OK", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End Using
    End Function

#End Region


    ''' <summary>
    ''' Saves the second drawing only when it has a file name; the result of Save_DWG is not used.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        If Not DWG_TEMP = Nothing Then
            If DWG_TEMP.Filename <> "" Then
                Form_DRANERO_BrasaNix.Save_DWG(DWG_TEMP, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same save-then-reset rule as when opening a new drawing: a failed save leaves the comparison
    ''' in place, and a drawing without a file name is reset directly.
    ''' </summary>
    Private Sub ToolStripButton_effacer_tableau_verif_Click(sender As Object, e As EventArgs) Handles ToolStripButton_effacer_tableau_verif.Click
        If Not DWG_TEMP = Nothing Then
            If DWG_TEMP.Filename <> "" Then
                If Form_DRANERO_BrasaNix.Save_DWG(DWG_TEMP, True) = True Then
                    Reset_verification()
                End If
            Else
                Reset_verification()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes every row whose DRANERO-NOM_BLOC cell is empty. In Visual Basic a Nothing value
    ''' compares equal to "", so grey placeholder rows, which Row_add_et_repere_sort never fills in
    ''' that column, are removed too. After each removal the scan restarts at 0. For example, rows
    ''' A, empty, B lose the middle row and the rescan of A, B ends.
    ''' </summary>
    Private Sub Supprimer_ligne_temp(ByRef Mydatagridview_DWG As DataGridView)
        Dim Int_index As Integer = 0
        While Not Int_index = Mydatagridview_DWG.Rows.Count
            If Mydatagridview_DWG.Item("DRANERO-NOM_BLOC", Int_index).Value = "" Then
                Mydatagridview_DWG.Rows.RemoveAt(Int_index)
                Int_index = 0
            Else
                Int_index += 1
            End If
        End While
    End Sub

    ''' <summary>
    ''' Numbers every row of both grids so that each number appears exactly once in each grid,
    ''' either on a real row or on a grey placeholder, which leaves both grids with the same row
    ''' count before DWG2 is sorted to follow DWG1.
    ''' </summary>
    Public Sub Repérerer_deux_datagridivew_pour_synchronisation(ByRef Mydatagridview_DWG1 As DataGridView, ByRef Mydatagridview_DWG2 As DataGridView, STR_REPERE_DWG1 As String, STR_REPERE_DWG2 As String, Str_valeur_unique As String, Str_nom_colonne_correspondance_DWG1 As String, Str_nom_colonne_correspondance_DWG2 As String)

        bool_annuler_verification = False

        Vérifier_Deux_datagridview(Mydatagridview_DWG1, Mydatagridview_DWG2, STR_REPERE_DWG1, STR_REPERE_DWG2, Str_valeur_unique, Str_nom_colonne_correspondance_DWG1, Str_nom_colonne_correspondance_DWG2)

        Dim Int_correspondance As Integer = 0
        ' From here on any runtime error, such as a missing column name, is skipped and execution
        ' continues with the next statement.
        On Error Resume Next

        ' An empty grid, or one without columns, ends the method after the plain comparison,
        ' without numbering or sorting.
        If Mydatagridview_DWG1.Rows.Count = 0 Then Exit Sub
        If Mydatagridview_DWG2.Rows.Count = 0 Then Exit Sub
        If Mydatagridview_DWG1.Columns.Count = 0 Then Exit Sub
        If Mydatagridview_DWG2.Columns.Count = 0 Then Exit Sub

        Bool_en_cours_d_importation = True


        Using new_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Both grids need the pair number column (DRANERO-SORT) and the display position
            ' column (DRANERO-SORT-TEMP) before the rows are renumbered.
            new_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Mydatagridview_DWG1, "DRANERO-SORT", True, False)
            new_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Mydatagridview_DWG2, "DRANERO-SORT", True, False)
            new_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Mydatagridview_DWG1, "DRANERO-SORT-TEMP", True, False)
            new_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Mydatagridview_DWG2, "DRANERO-SORT-TEMP", True, False)
        End Using

        ' Placeholder and other rows without a block name are dropped first, so a rerun does not
        ' keep the padding rows of the previous run.
        Supprimer_ligne_temp(Mydatagridview_DWG1)
        Supprimer_ligne_temp(Mydatagridview_DWG2)

        Dim Str_repere_type_DWG1 As String = STR_REPERE_DWG1
        Dim Str_repere_type_DWG2 As String = STR_REPERE_DWG2

        ' Both numbering columns are cleared so numbering restarts at 0 and the "" tests below see
        ' every real row as unnumbered.
        For index = 0 To Mydatagridview_DWG1.Rows.Count - 1 Step 1
            Mydatagridview_DWG1.Item("DRANERO-SORT", index).Value = ""
            Mydatagridview_DWG1.Item("DRANERO-SORT-TEMP", index).Value = ""
        Next
        For index = 0 To Mydatagridview_DWG2.Rows.Count - 1 Step 1
            Mydatagridview_DWG2.Item("DRANERO-SORT", index).Value = ""
            Mydatagridview_DWG2.Item("DRANERO-SORT-TEMP", index).Value = ""
        Next

        ' First pass, from DWG1's side. Example: DWG1 refs A, B and DWG2 refs B, C. A has no
        ' partner and gets 0 plus a DWG2 placeholder with 0. B pairs with DWG2's B and both get 1.
        ' The second pass then gives C the number 2 and a DWG1 placeholder, and after sorting DWG2
        ' reads placeholder, B, C against DWG1's A, B, placeholder.
        For index = 0 To Mydatagridview_DWG1.Rows.Count - 1 Step 1

            Dim Str_Repere As String
            Str_Repere = Mydatagridview_DWG1.Item(Str_repere_type_DWG1, index).Value
            Str_Repere = Mise_en_form_texte_pour_verif(Str_Repere)

            Dim Str_handle As String = Mydatagridview_DWG1.Item("DRANERO-HANDLE", index).Value

            If Str_Repere = "" Then

            Else

                Dim bool_correspondance_Trouver As Boolean = False

                For index_2 = 0 To Mydatagridview_DWG2.Rows.Count - 1 Step 1

                    Dim Str_Repere2 As String
                    Str_Repere2 = Mydatagridview_DWG2.Item(Str_repere_type_DWG2, index_2).Value
                    Str_Repere2 = Mise_en_form_texte_pour_verif(Str_Repere2)

                    Dim Bool_ok As Boolean = False
                    If Str_Repere = Str_Repere2 Then
                        Bool_ok = True
                    End If

                    ' When a value is given, a pair is accepted only if one of the two references
                    ' equals it after normalisation. Because "" = Nothing is True for Visual Basic
                    ' strings, an empty value turns this filter off as well.
                    If Not Str_valeur_unique = Nothing Then
                        Str_valeur_unique = Mise_en_form_texte_pour_verif(Str_valeur_unique)
                        If Not Str_Repere = Str_valeur_unique Then
                            If Not Str_Repere2 = Str_valeur_unique Then
                                Bool_ok = False
                            End If
                        End If
                    End If

                    If Bool_ok = True Then
                        ' A DWG1 row keeps only its first match; later DWG2 rows with the same
                        ' reference are skipped because its DRANERO-SORT is already set. If the
                        ' DWG2 row already carries a number from an earlier DWG1 row with the same
                        ' reference, a grey placeholder is added to DWG2 instead, so the new
                        ' number still has one partner row in each grid.
                        If Mydatagridview_DWG1.Item("DRANERO-SORT", index).Value.ToString = "" Then
                            Mydatagridview_DWG1.Item("DRANERO-SORT", index).Value = Int_correspondance
                            If Mydatagridview_DWG2.Item("DRANERO-SORT", index_2).Value.ToString = "" Then
                                Mydatagridview_DWG2.Item("DRANERO-SORT", index_2).Value = Int_correspondance
                            Else
                                Row_add_et_repere_sort(Mydatagridview_DWG2, Int_correspondance)
                            End If
                            Int_correspondance += 1
                        End If
                    End If

                Next
                ' Rows already paired above fail the DRANERO-SORT test, so only DWG1 rows that
                ' found no accepted partner get a number here, with a grey partner row in DWG2.
                If bool_correspondance_Trouver = False Then
                    If Mydatagridview_DWG1.Item("DRANERO-SORT", index).Value.ToString = "" Then
                        Mydatagridview_DWG1.Item("DRANERO-SORT", index).Value = Int_correspondance
                        Row_add_et_repere_sort(Mydatagridview_DWG2, Int_correspondance)
                        Int_correspondance += 1
                    End If
                End If

            End If
        Next

        ' Second pass, from DWG2's side: a non-empty reference that matches no DWG1 reference gets
        ' a new number and a grey partner row in DWG1. The value filter is not applied in this
        ' pass.
        For index = 0 To Mydatagridview_DWG2.Rows.Count - 1 Step 1

            Dim Str_Repere As String
            Str_Repere = Mydatagridview_DWG2.Item(Str_repere_type_DWG2, index).Value
            Str_Repere = Mise_en_form_texte_pour_verif(Str_Repere)

            Dim Str_handle As String = Mydatagridview_DWG2.Item("DRANERO-HANDLE", index).Value

            If Str_Repere = "" Then

            Else

                Dim bool_correspondance_Trouver As Boolean = False

                For index_2 = 0 To Mydatagridview_DWG1.Rows.Count - 1 Step 1

                    Dim Str_Repere2 As String = Mydatagridview_DWG1.Item(Str_repere_type_DWG1, index_2).Value
                    Str_Repere2 = Mise_en_form_texte_pour_verif(Str_Repere2)

                    If Str_Repere2 = Str_Repere Then
                        bool_correspondance_Trouver = True
                        Exit For
                    End If
                Next

                If bool_correspondance_Trouver = False Then
                    If Mydatagridview_DWG2.Item("DRANERO-SORT", index).Value.ToString = "" Then    'on vérifie si c'est dejà fait
                        Mydatagridview_DWG2.Item("DRANERO-SORT", index).Value = Int_correspondance
                        Row_add_et_repere_sort(Mydatagridview_DWG1, Int_correspondance)
                        Int_correspondance += 1
                    End If
                End If

            End If
        Next

        ' Final sweeps number whatever is still empty, such as rows with an empty reference or
        ' rows whose match the value filter rejected, each with its own placeholder partner in the
        ' other grid.
        For index = 0 To Mydatagridview_DWG1.Rows.Count - 1 Step 1
            If Mydatagridview_DWG1.Item("DRANERO-SORT", index).Value.ToString = "" Then
                Mydatagridview_DWG1.Item("DRANERO-SORT", index).Value = Int_correspondance
                Row_add_et_repere_sort(Mydatagridview_DWG2, Int_correspondance)
                Int_correspondance += 1
            End If
        Next
        For index = 0 To Mydatagridview_DWG2.Rows.Count - 1 Step 1
            If Mydatagridview_DWG2.Item("DRANERO-SORT", index).Value.ToString = "" Then
                Mydatagridview_DWG2.Item("DRANERO-SORT", index).Value = Int_correspondance
                Row_add_et_repere_sort(Mydatagridview_DWG1, Int_correspondance)
                Int_correspondance += 1
            End If
        Next


        ' The sort runs last, once every row in both grids carries a number.
        Synchronisation_des_deux_datagridview(Mydatagridview_DWG1, Mydatagridview_DWG2)
        Bool_en_cours_d_importation = False

    End Sub

    ''' <summary>
    ''' Appends one padding row that carries only the pair number; every cell is shaded light grey
    ''' and the row is read-only, so it stands out as having no counterpart in this drawing.
    ''' </summary>
    Private Sub Row_add_et_repere_sort(ByRef Mydatagridview_DWG As DataGridView, Int_num_correspondance As Integer)

        ' Rows.Add returns the index of the new row, which is used for the following cell writes.
        Dim Int_ligne As Integer = Mydatagridview_DWG.Rows.Add()
        Mydatagridview_DWG.Item("DRANERO-SORT", Int_ligne).Value = Int_num_correspondance
        For Int_index As Integer = 0 To Mydatagridview_DWG.Columns.Count - 1 Step 1
            Mydatagridview_DWG.Item(Int_index, Int_ligne).Style.BackColor = Color.LightGray
        Next
        Mydatagridview_DWG.Rows(Int_ligne).ReadOnly = True

    End Sub

End Class
