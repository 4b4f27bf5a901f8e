' Compares two grids of drawing attribute rows, DWG1 and DWG2, and records the result as cell
' colors, tooltips and a status column that the other routines in the class act on. Rows are
' paired by a normalized identifier column, and DataGridView_correspondance lists which column of
' DWG1 is compared with which column of DWG2. Edits, key shortcuts and the import button on
' DataGridView_DWG2 all end in a new check. The import and delete buttons then select rows or
' cells by those same colors. Two shared flags control recursion: bool_annuler_verification turns
' the check off during batch edits, and Bool_en_cours_d_importation stops the check's own writes
' from triggering the CellValueChanged handler.
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Unikey.Net
Partial Public Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    'Variables globales


    'Variables particulières

    'Déclaration des variables pour la mise en forme des informations

    ''' <summary>
    ''' Matches the rows of the two grids by their identifier column and records the result as cell
    ''' colors and a status in DRANERO-VERIFICATIONS: light salmon and "Erreur" for differing
    ''' values, light green and "Ok" for equal ones, light yellow for rows missing from the other
    ''' grid or lacking an identifier. With int_row_index_maj = -1 every row is checked, otherwise
    ''' only that row. The deletion routines read these exact colors back, so a color changed here
    ''' must be changed there too.
    ''' </summary>
    Public Sub Vérifier_Deux_datagridview(ByRef Mydatagridview_DWG1 As DataGridView, ByRef Mydatagridview_DWG2 As DataGridView, STR_REPERE_DWG1 As String, STR_REPERE_DWG2 As String, int_row_index_maj As Integer, Str_nom_colonne_correspondance_DWG1 As String, Str_nom_colonne_correspondance_DWG2 As String)
        ' Paste, cut, delete and import set bool_annuler_verification to True, so the per-cell
        ' re-checks they would trigger do nothing; the caller clears the flag and then runs one
        ' full check itself.
        If bool_annuler_verification = False Then
            ' From here on, any statement that throws is skipped and the next one runs. A column
            ' name missing from a grid, or a row index out of range, therefore leaves that step
            ' undone without stopping the rest of the pass.
            On Error Resume Next
            ' When the comparison parameters are rejected, the sub returns before any color or
            ' status is reset, so the grids keep the result of the previous check.
            If Analyser_Paramatres_comparaison() = False Then
                Exit Sub
            End If
            Bool_en_cours_d_importation = True

            Dim Str_colonne_REPERE_DWG1 As String = STR_REPERE_DWG1
            Dim Str_colonne_REPERE_DWG2 As String = STR_REPERE_DWG2


            ' Single-row mode assumes both grids hold the same identifier at the same index. If
            ' they differ, for example "A12" in DWG1 and "A13" in DWG2 at row 5, the counterpart
            ' row could be anywhere, so the whole check is run instead.
            If int_row_index_maj <> -1 Then
                If Not Mydatagridview_DWG1.Item(Str_colonne_REPERE_DWG1, int_row_index_maj).Value = Mydatagridview_DWG2.Item(Str_colonne_REPERE_DWG2, int_row_index_maj).Value Then
                    int_row_index_maj = -1
                End If
            End If

            'BUGG276
            'Remise des couleurs a blanc

            If int_row_index_maj = -1 Then
                ' Full reset: only cells that already carry a color go back to white, on editable
                ' rows, leaving DRANERO columns alone.
                For i_row_ecriture_vers_http As Integer = 0 To Mydatagridview_DWG1.RowCount - 1
                    If Not Mydatagridview_DWG1.Rows(i_row_ecriture_vers_http).ReadOnly Then
                        For i_col_ecriture_vers_http As Integer = 0 To Mydatagridview_DWG1.ColumnCount - 1
                            If Not Mydatagridview_DWG1.Columns(i_col_ecriture_vers_http).Name.Contains("DRANERO") Then
                                If Not Mydatagridview_DWG1.Item(i_col_ecriture_vers_http, i_row_ecriture_vers_http).Style.BackColor = Nothing Then
                                    Mydatagridview_DWG1.Item(i_col_ecriture_vers_http, i_row_ecriture_vers_http).Style.BackColor = Color.White
                                End If
                            End If
                        Next
                    End If
                Next

                ' Same reset for the second grid: only cells that already have a color, on
                ' editable rows, outside DRANERO columns.
                For i_row_ecriture_vers_http As Integer = 0 To Mydatagridview_DWG2.RowCount - 1
                    If Not Mydatagridview_DWG2.Rows(i_row_ecriture_vers_http).ReadOnly Then
                        For i_col_ecriture_vers_http As Integer = 0 To Mydatagridview_DWG2.ColumnCount - 1
                            If Not Mydatagridview_DWG2.Columns(i_col_ecriture_vers_http).Name.Contains("DRANERO") Then
                                If Not Mydatagridview_DWG2.Item(i_col_ecriture_vers_http, i_row_ecriture_vers_http).Style.BackColor = Nothing Then
                                    Mydatagridview_DWG2.Item(i_col_ecriture_vers_http, i_row_ecriture_vers_http).Style.BackColor = Color.White
                                End If
                            End If
                        Next
                    End If
                Next

                ' The status column is requested on both grids before any row writes to it.
                ' Setting DisplayIndex to 2 shows it as the third visible column.
                Using Plugin_Standard_visuel_colonne As New Class_DRANERO_Teigha()
                    Plugin_Standard_visuel_colonne.Ajouter_colonne_datagridview(Mydatagridview_DWG1, "DRANERO-VERIFICATIONS", True, True)
                    Plugin_Standard_visuel_colonne.Ajouter_colonne_datagridview(Mydatagridview_DWG2, "DRANERO-VERIFICATIONS", True, True)
                    'Formé les deux premiere colonne a afficher
                    Mydatagridview_DWG1.Columns("DRANERO-VERIFICATIONS").DisplayIndex = 2
                    Mydatagridview_DWG2.Columns("DRANERO-VERIFICATIONS").DisplayIndex = 2
                End Using

                ' Status text and color are cleared on editable rows only; read-only rows keep
                ' whatever status they had.
                For i As Integer = 0 To Mydatagridview_DWG1.Rows.Count - 1
                    If Not Mydatagridview_DWG1.Rows(i).ReadOnly Then
                        Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i).Value = ""
                        Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i).Style.BackColor = Color.White
                    End If
                Next
                For i As Integer = 0 To Mydatagridview_DWG2.Rows.Count - 1
                    If Not Mydatagridview_DWG2.Rows(i).ReadOnly Then
                        Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i).Value = ""
                        Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i).Style.BackColor = Color.White
                    End If
                Next
            Else

                'BUGG276
                'Remise des couleurs a blanc
                For i_col_ecriture_vers_http As Integer = 0 To Mydatagridview_DWG1.ColumnCount - 1
                    ' Single-row reset. Unlike the full reset, it also leaves cells in read-only
                    ' columns with their current color.
                    If Not Mydatagridview_DWG1.Columns(i_col_ecriture_vers_http).Name.Contains("DRANERO") Then
                        If Not Mydatagridview_DWG1.Columns(i_col_ecriture_vers_http).ReadOnly Then
                            If Not Mydatagridview_DWG1.Rows(int_row_index_maj).ReadOnly Then
                                If Not Mydatagridview_DWG1.Item(i_col_ecriture_vers_http, int_row_index_maj).Style.BackColor = Nothing Then
                                    Mydatagridview_DWG1.Item(i_col_ecriture_vers_http, int_row_index_maj).Style.BackColor = Color.White
                                End If
                            End If
                        End If
                    End If
                Next
                For i_col_ecriture_vers_http As Integer = 0 To Mydatagridview_DWG2.ColumnCount - 1
                    If Not Mydatagridview_DWG2.Columns(i_col_ecriture_vers_http).Name.Contains("DRANERO") Then
                        If Not Mydatagridview_DWG2.Columns(i_col_ecriture_vers_http).ReadOnly Then
                            If Not Mydatagridview_DWG2.Rows(int_row_index_maj).ReadOnly Then
                                If Not Mydatagridview_DWG2.Item(i_col_ecriture_vers_http, int_row_index_maj).Style.BackColor = Nothing Then
                                    Mydatagridview_DWG2.Item(i_col_ecriture_vers_http, int_row_index_maj).Style.BackColor = Color.White
                                End If
                            End If
                        End If
                    End If
                Next

                ' Only the status of the one row being rechecked is cleared, in both grids.
                If Not Mydatagridview_DWG1.Rows(int_row_index_maj).ReadOnly Then
                    Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", int_row_index_maj).Value = ""
                    Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", int_row_index_maj).Style.BackColor = Color.White
                End If
                If Not Mydatagridview_DWG2.Rows(int_row_index_maj).ReadOnly Then
                    Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", int_row_index_maj).Value = ""
                    Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", int_row_index_maj).Style.BackColor = Color.White
                End If

            End If

            ' First pass, DWG1 to DWG2. Each editable DWG1 row with a non-empty normalized
            ' identifier is paired with a DWG2 row, and then each mapped column pair is compared.
            ' In single-row mode every other index is skipped.
            For i_D1 = 0 To Mydatagridview_DWG1.Rows.Count - 1
                If Not (i_D1 = int_row_index_maj Or int_row_index_maj = -1) Then
                    Continue For
                End If
                If Not Mydatagridview_DWG1.Rows(i_D1).ReadOnly Then
                    Dim str_valeur_a_verifier_DWG1 As String = Mydatagridview_DWG1.Item(Str_colonne_REPERE_DWG1, i_D1).Value

                    str_valeur_a_verifier_DWG1 = Mise_en_form_texte_pour_verif(str_valeur_a_verifier_DWG1)
                    Dim Str_valeur_Etat As String = Mydatagridview_DWG1.Item("DRANERO-HANDLE", i_D1).Value

                    ' An identifier that normalizes to "" is neither compared nor flagged here.
                    ' That covers Nothing, and also " " when spaces are ignored. The
                    ' blank-identifier pass near the end deals with these rows.
                    If str_valeur_a_verifier_DWG1 = "" Then
                        Continue For
                    End If

                    Dim Bool_element_trouveDWG1 As Boolean = False

                    For i_ligne_DWG2 As Integer = 0 To Mydatagridview_DWG2.Rows.Count - 1

                        Dim str_valeur_a_verifier_DWG2 As String = Mydatagridview_DWG2.Item(Str_colonne_REPERE_DWG2, i_ligne_DWG2).Value
                        str_valeur_a_verifier_DWG2 = Mise_en_form_texte_pour_verif(str_valeur_a_verifier_DWG2)

                        ' The flag is reset for each candidate row. Because the loop exits on the
                        ' first match, after the loop it tells whether any DWG2 row matched.
                        Bool_element_trouveDWG1 = False
                        If str_valeur_a_verifier_DWG1 = str_valeur_a_verifier_DWG2 Then
                            Bool_element_trouveDWG1 = True
                        End If

                        If Bool_element_trouveDWG1 Then
                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Vérification " & str_valeur_a_verifier_DWG1, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                            ' Each row of DataGridView_correspondance names a DWG1 column and a
                            ' DWG2 column. A pair is skipped when either of its two cells is
                            ' colored red or either name is empty.
                            For i_ligne_correspondance As Integer = 0 To DataGridView_correspondance.Rows.Count - 1

                                Dim Str_nom_colonne_DWG1 As String = DataGridView_correspondance.Item(Str_nom_colonne_correspondance_DWG1, i_ligne_correspondance).Value
                                Dim Str_nom_colonne_DWG2 As String = DataGridView_correspondance.Item(Str_nom_colonne_correspondance_DWG2, i_ligne_correspondance).Value

                                If Not DataGridView_correspondance.Item(Str_nom_colonne_correspondance_DWG1, i_ligne_correspondance).Style.BackColor = Color.Red Then
                                    If Not DataGridView_correspondance.Item(Str_nom_colonne_correspondance_DWG2, i_ligne_correspondance).Style.BackColor = Color.Red Then
                                        'RQ : La correspondance ne contient jamais d'espace donc pas de misemformetextepoirverif
                                        If Str_nom_colonne_DWG1 <> "" Then
                                            If Str_nom_colonne_DWG2 <> "" Then
                                                ' The values come from the mapped columns of the two
                                                ' paired rows: row i_D1 in DWG1 and row i_ligne_DWG2
                                                ' in DWG2.
                                                Dim str_valeur_cellule_DWG1 As String = Mydatagridview_DWG1.Item(Str_nom_colonne_DWG1, i_D1).Value
                                                Dim str_valeur_cellule_DWG2 As String = Mydatagridview_DWG2.Item(Str_nom_colonne_DWG2, i_ligne_DWG2).Value

                                                str_valeur_cellule_DWG1 = Mise_en_form_texte_pour_verif(str_valeur_cellule_DWG1)
                                                str_valeur_cellule_DWG2 = Mise_en_form_texte_pour_verif(str_valeur_cellule_DWG2)

                                                ' Values are compared after normalization. With the
                                                ' space, case and separator options on, "12,5 a"
                                                ' becomes "125A", so it equals "125A" and the pair
                                                ' is marked green.
                                                If str_valeur_cellule_DWG1 <> str_valeur_cellule_DWG2 Then
                                                    Mydatagridview_DWG2.Item(Str_nom_colonne_DWG2, i_ligne_DWG2).Style.BackColor = Color.LightSalmon
                                                    Mydatagridview_DWG1.Item(Str_nom_colonne_DWG1, i_D1).Style.BackColor = Color.LightSalmon
                                                    ' Each tooltip shows the row identifier, then the
                                                    ' raw, unnormalized value held in the other grid.
                                                    Mydatagridview_DWG1.Item(Str_nom_colonne_DWG1, i_D1).ToolTipText = "Valeur de l'autre fichier " & vbNewLine & Mydatagridview_DWG1.Item(Str_colonne_REPERE_DWG1, i_D1).Value & vbNewLine & Mydatagridview_DWG2.Item(Str_nom_colonne_DWG2, i_ligne_DWG2).Value

                                                    Mydatagridview_DWG2.Item(Str_nom_colonne_DWG2, i_ligne_DWG2).ToolTipText = "Valeur de l'autre fichier " & vbNewLine & Mydatagridview_DWG1.Item(Str_colonne_REPERE_DWG1, i_D1).Value & vbNewLine & Mydatagridview_DWG1.Item(Str_nom_colonne_DWG1, i_D1).Value

                                                    ' An Erreur status overwrites any Ok written for an
                                                    ' earlier column pair of the same row.
                                                    Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i_D1).Value = "Erreur"

                                                    Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i_ligne_DWG2).Value = "Erreur"


                                                    Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i_D1).Style.BackColor = Color.LightSalmon
                                                    Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i_ligne_DWG2).Style.BackColor = Color.LightSalmon
                                                Else
                                                    ' Ok is written only while the status is still
                                                    ' empty, so one differing pair anywhere in the row
                                                    ' leaves it at Erreur. A matched row with no
                                                    ' comparable pair keeps an empty status.
                                                    Mydatagridview_DWG2.Item(Str_nom_colonne_DWG2, i_ligne_DWG2).Style.BackColor = Color.LightGreen
                                                    Mydatagridview_DWG1.Item(Str_nom_colonne_DWG1, i_D1).Style.BackColor = Color.LightGreen

                                                    Mydatagridview_DWG1.Item(Str_nom_colonne_DWG1, i_D1).ToolTipText = "Valeur présente et identique"
                                                    Mydatagridview_DWG2.Item(Str_nom_colonne_DWG2, i_ligne_DWG2).ToolTipText = "Valeur présente et identique"

                                                    'Les erreurs sont prioritaaire
                                                    If Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i_D1).Value = "" Then
                                                        Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i_D1).Style.BackColor = Color.LightGreen
                                                        Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i_D1).Value = "Ok"
                                                    End If

                                                    If Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i_ligne_DWG2).Value = "" Then
                                                        Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i_ligne_DWG2).Style.BackColor = Color.LightGreen
                                                        Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i_ligne_DWG2).Value = "Ok"
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            ' Only the first DWG2 row with the same identifier is used. Any
                            ' further DWG2 rows sharing that identifier are never compared from
                            ' this side.
                            Exit For
                        End If

                    Next


                    ' If no DWG2 row matched, the row gets status Introuvable and every
                    ' non-DRANERO cell turns yellow, overwriting colors from earlier checks.
                    ' Supprimer_lignes_Introuvables_DWG later deletes rows by exactly this color.
                    If Not Bool_element_trouveDWG1 Then

                        Dim Bool_condition As Boolean = False
                        Bool_condition = True

                        If Bool_condition Then
                            Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i_D1).Value = "Introuvable"
                            Mydatagridview_DWG1.Item("DRANERO-VERIFICATIONS", i_D1).Style.BackColor = Color.LightYellow

                            For i_col As Integer = 0 To Mydatagridview_DWG1.Columns.Count - 1
                                If Not Mydatagridview_DWG1.Columns(i_col).Name.Contains("DRANERO") Then
                                    Mydatagridview_DWG1.Item(i_col, i_D1).Style.BackColor = Color.LightYellow
                                End If
                            Next

                        End If
                    End If
                End If
            Next

            ' Mirror pass, DWG2 to DWG1. Values were already compared in the first pass, so this
            ' pass only looks for an identifier match and flags DWG2 rows that have none.
            For i_D1 = 0 To Mydatagridview_DWG2.Rows.Count - 1
                If Not (i_D1 = int_row_index_maj Or int_row_index_maj = -1) Then
                    Continue For
                End If
                If Not Mydatagridview_DWG2.Rows(i_D1).ReadOnly Then
                    Dim str_valeur_a_verifier_DWG1 As String = Mydatagridview_DWG2.Item(Str_colonne_REPERE_DWG2, i_D1).Value


                    str_valeur_a_verifier_DWG1 = Mise_en_form_texte_pour_verif(str_valeur_a_verifier_DWG1)
                    Dim Str_valeur_Etat As String = Mydatagridview_DWG2.Item("DRANERO-HANDLE", i_D1).Value

                    If str_valeur_a_verifier_DWG1 = "" Then
                        Continue For
                    End If

                    Dim Bool_element_trouveDWG1 As Boolean = False

                    For i_ligne_DWG1 As Integer = 0 To Mydatagridview_DWG1.Rows.Count - 1

                        Dim str_valeur_a_verifier_DWG2 As String = Mydatagridview_DWG1.Item(Str_colonne_REPERE_DWG1, i_ligne_DWG1).Value
                        str_valeur_a_verifier_DWG2 = Mise_en_form_texte_pour_verif(str_valeur_a_verifier_DWG2)

                        Bool_element_trouveDWG1 = False
                        If str_valeur_a_verifier_DWG1 = str_valeur_a_verifier_DWG2 Then
                            Bool_element_trouveDWG1 = True
                        End If

                        If Bool_element_trouveDWG1 Then
                            Exit For
                        End If
                    Next


                    If Not Bool_element_trouveDWG1 Then

                        Dim Bool_condition As Boolean = False
                        Bool_condition = True

                        If Bool_condition Then
                            Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i_D1).Value = "Introuvable"
                            Mydatagridview_DWG2.Item("DRANERO-VERIFICATIONS", i_D1).Style.BackColor = Color.LightYellow

                            For i_col As Integer = 0 To Mydatagridview_DWG2.Columns.Count - 1
                                If Not Mydatagridview_DWG2.Columns(i_col).Name.Contains("DRANERO") Then
                                    Mydatagridview_DWG2.Item(i_col, i_D1).Style.BackColor = Color.LightYellow
                                End If
                            Next
                        End If
                    End If
                End If
            Next

            'Recherchce des valeurs non renseignés
            Using Mon_ As New Class_Outils()
                ' Blank-identifier pass. A row whose identifier cell is Nothing but whose
                ' DRANERO-NOM_BLOC is filled gets yellow cells with no status text. The identifier
                ' column comes from the form field, which every caller shown also passes as the
                ' parameter. This pass covers all rows, even in single-row mode.
                If Mon_.Verifier_si_colonne_present_dans_le_datagridview(Mydatagridview_DWG1, STR_VAR_Name_Colonne_REPERE_DWG1) = True Then
                    For i_D1 As Integer = 0 To Mydatagridview_DWG1.Rows.Count - 1
                        If Mydatagridview_DWG1.Item(STR_VAR_Name_Colonne_REPERE_DWG1, i_D1).Value = Nothing Then
                            If Not Mydatagridview_DWG1.Item("DRANERO-NOM_BLOC", i_D1).Value = Nothing Then
                                If Not Mydatagridview_DWG1.Item("DRANERO-NOM_BLOC", i_D1).Value = "" Then
                                    For i_col As Integer = 0 To Mydatagridview_DWG1.Columns.Count - 1
                                        If Not Mydatagridview_DWG1.Columns(i_col).Name.Contains("DRANERO") Then
                                            Mydatagridview_DWG1.Item(i_col, i_D1).Style.BackColor = Color.LightYellow
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
            End Using

            Using Mon_ As New Class_Outils()
                If Mon_.Verifier_si_colonne_present_dans_le_datagridview(Mydatagridview_DWG2, STR_VAR_Name_Colonne_REPERE_DWG2) = True Then
                    For i_D1 As Integer = 0 To Mydatagridview_DWG2.Rows.Count - 1
                        If Mydatagridview_DWG2.Item(STR_VAR_Name_Colonne_REPERE_DWG2, i_D1).Value = Nothing Then
                            If Not Mydatagridview_DWG2.Item("DRANERO-NOM_BLOC", i_D1).Value = Nothing Then
                                If Not Mydatagridview_DWG2.Item("DRANERO-NOM_BLOC", i_D1).Value = "" Then
                                    For i_col As Integer = 0 To Mydatagridview_DWG2.Columns.Count - 1
                                        If Not Mydatagridview_DWG2.Columns(i_col).Name.Contains("DRANERO") Then
                                            Mydatagridview_DWG2.Item(i_col, i_D1).Style.BackColor = Color.LightYellow
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
            End Using

            ' The flag is lowered only after all writes, so CellValueChanged responds again to
            ' edits made by the user.
            Bool_en_cours_d_importation = False
        End If
    End Sub


    ''' <summary>
    ''' Returns "" for Nothing. Otherwise it applies each enabled option: it removes spaces,
    ''' converts to upper case, and strips "." and ",". For example "Ab 1.2" becomes "AB12" with all
    ''' three options on. Identifiers and cell values both pass through it, so the two sides are
    ''' always transformed the same way.
    ''' </summary>
    Private Function Mise_en_form_texte_pour_verif(Str_Texte As String) As String
        Mise_en_form_texte_pour_verif = ""
        ' In Visual Basic, comparing a string with = Nothing is also true for "", so an empty cell
        ' and a missing value both return "".
        If Not Str_Texte = Nothing Then
            Mise_en_form_texte_pour_verif = Str_Texte
            If Bool_VAR_VERIFICATION_espaces = True Then
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.Replace(" ", "")
            End If
            If Bool_VAR_VERIFICATION_MINUSCULE = True Then
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.ToUpper()
            End If
            If Bool_VAR_VERIFICATION_VIRGULE = True Then
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.Replace(".", "")
                Mise_en_form_texte_pour_verif = Mise_en_form_texte_pour_verif.Replace(",", "")
            End If
        End If
    End Function

    Private Sub DataGridView_Verifications_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_DWG2.CellContentClick
    End Sub

    ''' <summary>
    ''' Runs after each edit in DWG2, except edits written by the check itself. A row marked "DWG 1"
    ''' is first passed to Class_Attributs together with DWG_TEMP. The grids are rechecked only when
    ''' DWG_TEMP is set and has a file name.
    ''' </summary>
    Private Sub DataGridView_Verifications_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_DWG2.CellValueChanged

        If Bool_en_cours_d_importation = False Then
            bool_modification_fichier_dwg_en_cours = True
            'Mise a jour du tableau s'il est relié à une ou plusieurs lignes dwg
            If DataGridView_DWG2.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 1" Then

                Using Class_Att_sur As New Class_Attributs()
                    Class_Att_sur.DataGridView_CellValueChanged(DataGridView_DWG2, str_BD1_value_save_temp, DWG_TEMP, e.RowIndex, e.ColumnIndex)
                End Using
            End If

            If Not DWG_TEMP Is Nothing Then
                If Not DWG_TEMP.Filename = "" Then

                    ' The column name is read from DataGridView_DWG2, the grid that raised the
                    ' event.
                    If Vérifier_si_colonne_repere(DataGridView_DWG2.Columns(e.ColumnIndex).Name) Then
                        ' Changing an identifier can change how rows pair up anywhere in the
                        ' grids. The identifier column is therefore updated first, and then every
                        ' row is checked.
                        Maj_datagridview_repere_unique(DataGridView_DWG2, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG2)
                        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
                    Else
                        Dim str_select_DWG1 As String = DataGridView_DWG2.Item(STR_VAR_Name_Colonne_REPERE_DWG2, e.RowIndex).Value

                        ' Other edits recheck only this row index. The check itself falls back to
                        ' a full pass if the two grids hold different identifiers at this index.
                        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, e.RowIndex, "Column_attributs_DWG1", "Column_attributs_DWG2")
                    End If
                End If
            End If

            bool_modification_fichier_dwg_en_cours = False
        End If
    End Sub

    ''' <summary>
    ''' Handles the key codes for Ctrl+C (3), Ctrl+V (22) and Ctrl+X (24), and the "-" character
    ''' (45). Paste, cut and delete suppress the per-cell checks while they change cells. After
    ''' every key press, handled or not, one full check follows.
    ''' </summary>
    Private Sub DataGridView_Verifications_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_DWG2.KeyPress

        ' A failing statement is skipped, so the flag resets and the final full check still run.
        On Error Resume Next
        'Permet de corriger les erreurs
        DataGridView_DWG2.RefreshEdit()
        If e.KeyChar = ChrW(3) Then
            Dim Mon_DataGridView_fonction As New Class_Outils
            Mon_DataGridView_fonction.Copier_Datagridview(DataGridView_DWG2, nbre_de_copie_BD1, liste_copier_BD1)
            bool_annuler_verification = False
        ElseIf e.KeyChar = ChrW(22) Then
            Dim Mon_DataGridView_fonction As New Class_Outils
            bool_annuler_verification = True
            Mon_DataGridView_fonction.Coller_Datagridview(DataGridView_DWG2, nbre_de_copie_BD1, liste_copier_BD1)
            bool_annuler_verification = False
        End If
        If e.KeyChar = ChrW(24) Then  'control+X
            Dim Mon_DataGridView_fonction As New Class_Outils
            bool_annuler_verification = True
            Mon_DataGridView_fonction.Copier_Datagridview(DataGridView_DWG2, nbre_de_copie_BD1, liste_copier_BD1)
            Mon_DataGridView_fonction.Suppresion_valeur_cellule_Datagridview(DataGridView_DWG2)
            bool_annuler_verification = False
        End If

        If e.KeyChar = ChrW(45) Then
            Dim Mon_DataGridView_fonction As New Class_Outils
            bool_annuler_verification = True
            Mon_DataGridView_fonction.Suppresion_valeur_cellule_Datagridview(DataGridView_DWG2)
            bool_annuler_verification = False
        End If

        ' Clears the flag once more before the full check, so the check is never left switched
        ' off.
        bool_annuler_verification = False

        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")

    End Sub

    ''' <summary>
    ''' Removes rows that are fully verified from both grids, then passes the grids to
    ''' Repérerer_deux_datagridivew_pour_synchronisation. The flag stays raised only for the
    ''' duration of the deletions.
    ''' </summary>
    Private Sub ToolStripButton_supp_lignes_sans_erreurs_DWG2_Click(sender As Object, e As EventArgs) Handles ToolStripButton_supp_lignes_sans_erreurs_DWG2.Click
        bool_modification_fichier_dwg_en_cours = True
        Supprimer_lignes_sans_erreurs_DWG(DataGridView_DWG1)
        Supprimer_lignes_sans_erreurs_DWG(DataGridView_DWG2)
        bool_modification_fichier_dwg_en_cours = False

        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    ''' <summary>
    ''' Removes rows carrying yellow cells from both grids, then calls
    ''' Synchronisation_des_deux_datagridview on the two grids.
    ''' </summary>
    Private Sub ToolStripButton_supp_lignes_intouvabls_DW2_Click(sender As Object, e As EventArgs)
        bool_modification_fichier_dwg_en_cours = True
        Supprimer_lignes_Introuvables_DWG(DataGridView_DWG1)

        Supprimer_lignes_Introuvables_DWG(DataGridView_DWG2)

        bool_modification_fichier_dwg_en_cours = False

        Synchronisation_des_deux_datagridview(DataGridView_DWG1, DataGridView_DWG2)
    End Sub

    ''' <summary>
    ''' Importer_ensemble_erreur already ends with a full check. This handler runs another one only
    ''' when DWG_TEMP is set and has a file name.
    ''' </summary>
    Private Sub ToolStripButton_impoort_all_erreur_DWG2_Click(sender As Object, e As EventArgs) Handles ToolStripButton_impoort_all_erreur_DWG2.Click
        bool_annuler_verification = True
        Importer_ensemble_erreur(DataGridView_DWG1, DataGridView_DWG2)
        bool_annuler_verification = False
        If Not DWG_TEMP Is Nothing Then
            If Not DWG_TEMP.Filename = "" Then
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Column by column, each LightSalmon cell of the target grid becomes the only selected cell
    ''' and is passed to Transfere_info_entre_fichier with the model grid. The button calls it with
    ''' DWG1 as target and DWG2 as model. If the user cancels, nothing is transferred, but the full
    ''' check still runs at the end.
    ''' </summary>
    Private Sub Importer_ensemble_erreur(My_DataGridView_A_modifier As DataGridView, My_DataGridView_Model As DataGridView)
        bool_annuler_verification = True
        If MsgBox("Confirmer l'importation des erreurs ?", MsgBoxStyle.OkCancel, "DRANERO-BrasaNix") = MsgBoxResult.Ok Then
            For i_col As Integer = 0 To My_DataGridView_A_modifier.Columns.Count - 1
                For i_row As Integer = 0 To My_DataGridView_A_modifier.Rows.Count - 1
                    If My_DataGridView_A_modifier.Item(i_col, i_row).Style.BackColor = Color.LightSalmon Then
                        My_DataGridView_A_modifier.ClearSelection()
                        My_DataGridView_A_modifier.Item(i_col, i_row).Selected = True
                        Transfere_info_entre_fichier(My_DataGridView_A_modifier, My_DataGridView_Model, False)
                    End If
                Next
            Next
        End If
        bool_annuler_verification = False
        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")
    End Sub

    ''' <summary>
    ''' Deletes every row with at least one LightYellow cell outside DRANERO columns. That covers
    ''' both Introuvable rows and rows with a blank identifier but a filled DRANERO-NOM_BLOC.
    ''' </summary>
    Private Sub Supprimer_lignes_Introuvables_DWG(My_DataGridView As DataGridView)
        Dim Bool_condition As Boolean
        ' The loop limit is evaluated once, but the count is re-read on each pass and the loop
        ' stops when i_row reaches it, because removals shrink the grid.
        For i_row As Integer = 0 To My_DataGridView.Rows.Count
            Dim count_i_row As Integer = My_DataGridView.Rows.Count
            If i_row = count_i_row Then
                Exit For
            End If
            Bool_condition = False
            For i_col As Integer = 0 To My_DataGridView.Columns.Count - 1
                If Not My_DataGridView.Columns(i_col).Name.Contains("DRANERO") Then
                    If My_DataGridView.Item(i_col, i_row).Style.BackColor = Color.LightYellow Then
                        Bool_condition = True
                        Exit For
                    End If
                End If
            Next
            If Bool_condition Then
                My_DataGridView.Rows.RemoveAt(i_row)
                ' Steps back so that the row which slid into this index is examined next. For
                ' example, removing row 3 of 10 moves old row 4 to index 3; i_row becomes 2, and
                ' Next brings it back to 3.
                i_row = i_row - 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes a row only if it has at least one LightGreen cell and no LightSalmon or LightYellow
    ''' cell outside DRANERO columns. Rows that were never compared, with no colored cell, are kept,
    ''' and so is any row with an error or a yellow cell.
    ''' </summary>
    Private Sub Supprimer_lignes_sans_erreurs_DWG(My_DataGridView As DataGridView)
        Dim Bool_condition As Boolean
        ' Same shrinking-grid loop as in Supprimer_lignes_Introuvables_DWG: the count is re-read
        ' on each pass and the index steps back after each removal.
        For i_row As Integer = 0 To My_DataGridView.Rows.Count
            Dim count_i_row As Integer = My_DataGridView.Rows.Count
            If i_row = count_i_row Then
                Exit For
            End If
            Bool_condition = True
            Dim Bool_présence_verif As Boolean = False
            For i_col As Integer = 0 To My_DataGridView.Columns.Count - 1
                If Not My_DataGridView.Columns(i_col).Name.Contains("DRANERO") Then
                    If My_DataGridView.Item(i_col, i_row).Style.BackColor = Color.LightSalmon Then
                        Bool_condition = False
                        Exit For
                    End If
                End If
                If Not My_DataGridView.Columns(i_col).Name.Contains("DRANERO") Then
                    If My_DataGridView.Item(i_col, i_row).Style.BackColor = Color.LightYellow Then
                        Bool_condition = False
                        Exit For
                    End If
                End If
                If Not My_DataGridView.Columns(i_col).Name.Contains("DRANERO") Then
                    If My_DataGridView.Item(i_col, i_row).Style.BackColor = Color.LightGreen Then
                        Bool_présence_verif = True
                    End If
                End If
            Next
            If Bool_condition Then
                If Bool_présence_verif Then
                    My_DataGridView.Rows.RemoveAt(i_row)
                    i_row = i_row - 1
                End If
            End If
        Next
    End Sub

End Class
