' Loads block attributes from drawing DWG1 into DataGridView_DWG1 and keeps a composite mark
' column per row. It checks that grid against DataGridView_DWG2 and against itself for duplicate
' marks and for rows with the same mark but different values. User edits in the grid are written
' back through Class_Attributs and, when DWG_TEMP has a file name, trigger a new comparison. Bulk
' writes to the grid are wrapped in Bool_en_cours_d_importation = True so that CellValueChanged
' ignores them. Paste and cut are wrapped in bool_annuler_verification = True. Closing the form
' asks to save DWG1 and then DWG_TEMP, and is cancelled as soon as either save reports False.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports Teigha.DatabaseServices
Partial Public Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copy state shared by the Ctrl+C, Ctrl+V and Ctrl+X branches of the KeyPress handler. It is
    ''' passed together with nbre_de_copie_BD1 to both the copy and the paste calls of Class_Outils,
    ''' which is how a paste reaches what the last copy stored.
    ''' </summary>
    Private liste_copier_BD1 As Object


    '---------------------------------       DATAGRID SYNCHRONISATION 2 DAtagridview
    Private Sub ToolStripMenuItem_sort_Y_descendant_Click(sender As Object, e As EventArgs)
        DataGridView_DWG1.Sort(DataGridView_DWG1.Columns.Item("DRANERO-POSITION_X"), System.ComponentModel.ListSortDirection.Descending)
    End Sub

    Private Sub ToolStripMenuItem_sort_x_descendant_Click(sender As Object, e As EventArgs)
        DataGridView_DWG1.Sort(DataGridView_DWG1.Columns.Item("DRANERO-POSITION_Y"), System.ComponentModel.ListSortDirection.Descending)

    End Sub
    ''' <summary>
    ''' The Using block disposes the Class_Attributs helper as soon as the export call returns,
    ''' before the status lines are written.
    ''' </summary>
    Private Sub ToolStripMenuItem_excel_export_Click(sender As Object, e As EventArgs)
        Using rep As New Class_Attributs
            rep.BD_DATAGRIDVIEW_EXPORT_excel(DataGridView_DWG1, True)
        End Using
        ' A blank red line is written first, so the completion message stands apart from earlier
        ' messages in the information area.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(" ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Exportation Excel Terminé", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
    End Sub

    Private Sub ToolStripMenuItem_import_excel_Click(sender As Object, e As EventArgs)
        Using rep As New Class_Attributs
            rep.BD_DATAGRIDVIEW_IMPORT_excel(DataGridView_DWG1, True)
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(" ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importation Excel Terminé", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
    End Sub

    ''' <summary>
    ''' Runs once when the form is shown and steers the user toward the missing inputs before any
    ''' comparison can run.
    ''' </summary>
    Private Sub Dialog_Etude_electrique_USER_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Form_DRANERO_BrasaNix.ToolStripComboBox_Save.Text = "Message pour proposer l'enregistrement"


        ' An empty grid means no attributes have been imported yet, so the parameters tab is
        ' brought forward with a prompt to pick blocks.
        If DataGridView_DWG1.Rows.Count = 0 Then

            TabControl_etude_electrique.SelectedTab = TabPage_Parametre

            MsgBox("Merci de sélectionner des blocs pour importer des attributs")

        End If

        ' With no block checked in the DWG1 list, the list is highlighted in light salmon and a
        ' red hint goes to the main window.
        If CheckedListBox_liste_bloc_DWG1.CheckedItems.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Merci de sélectionner des blocs dans le fichiers DWG 1", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            CheckedListBox_liste_bloc_DWG1.BackColor = Color.LightSalmon
        End If

        MsgBox("En cours de développement, vérifier vos plans", vbInformation, "DRANERO-BrasaNix")

        ' From here on the main form's information text goes to this dialog's box. FormClosing
        ' sets RichTextBox_Externe back to Nothing, but only if both saves succeed.
        Form_DRANERO_BrasaNix.RichTextBox_Externe = RichTextBox_info_commande_2
        ' Cleared last, so the opening flag stays True while every load step above is still
        ' running.
        bool_en_cours_douverture = False
    End Sub

    Private Sub Maj_parametres()

    End Sub


    ''' <summary>
    ''' Rebuilds the mark column of every row by joining, with "-", the values of the columns that
    ''' are flagged Column_Unique = "True" in DataGridView_correspondance, taken in the order of its
    ''' rows. Column 1 of the correspondence grid holds the DWG1 column name and column 2 the DWG2
    ''' name. Example: rows flagged with names TAG then NUM, and a row holding Q and 12, give
    ''' "Q-12".
    ''' </summary>
    Private Sub Maj_datagridview_repere_unique(My_Datagridview As DataGridView, DataGridView_correspondance As DataGridView, Str_colonne_unique As String)
        Dim Int_colonne As Integer = 0

        ' Only the two known mark column names are handled. Any other name leaves the grid
        ' untouched.
        If Str_colonne_unique = STR_VAR_Name_Colonne_REPERE_DWG1 Then
            Int_colonne = 1
        ElseIf Str_colonne_unique = STR_VAR_Name_Colonne_REPERE_DWG2 Then
            Int_colonne = 2
        Else
            Exit Sub
        End If

        ' Raised so that the writes below do not run CellValueChanged, which would otherwise write
        ' back to the drawing and start a comparison for each cell.
        Bool_en_cours_d_importation = True


        For i = 0 To My_Datagridview.Rows.Count - 1
            ' The cell is cleared first, so the first flagged column found starts the value
            ' without a leading "-".
            My_Datagridview(Str_colonne_unique, i).Value = ""

            For j = 0 To DataGridView_correspondance.Rows.Count - 1
                ' The flag cell may be Nothing, empty, or hold a Boolean. Comparing its text to
                ' "True" accepts both the Boolean True and the string "True".
                If Not (DataGridView_correspondance("Column_Unique", j).Value = Nothing) Then
                    If Not (DataGridView_correspondance("Column_Unique", j).Value.ToString = "") Then
                        If DataGridView_correspondance("Column_Unique", j).Value.ToString = "True" Then
                            ' An empty value means no part has been written yet. If the first
                            ' part's own value is empty, the next part is therefore also written
                            ' without a "-".
                            If My_Datagridview(Str_colonne_unique, i).Value = "" Then

                                Try
                                    ' The correspondence cell names a column of My_Datagridview.
                                    ' If no column has that name, the lookup throws.
                                    My_Datagridview(Str_colonne_unique, i).Value = (My_Datagridview(DataGridView_correspondance(Int_colonne, j).Value, i)).Value
                                Catch ex As Exception
                                    ' A flagged column that cannot be read is unflagged. It is
                                    ' then skipped for every later row, not just this one.
                                    DataGridView_correspondance("Column_Unique", j).Value = False
                                End Try

                            Else
                                Try
                                    My_Datagridview(Str_colonne_unique, i).Value = My_Datagridview(Str_colonne_unique, i).Value & "-" & (My_Datagridview(DataGridView_correspondance(Int_colonne, j).Value, i)).Value
                                Catch ex As Exception
                                    DataGridView_correspondance("Column_Unique", j).Value = False
                                End Try
                            End If
                        End If
                    End If
                End If
            Next j
        Next i


        Bool_en_cours_d_importation = False
    End Sub

    ''' <summary>
    ''' The combo box is passed ByRef and rebuilt from scratch. The leading empty item lets the user
    ''' choose no column.
    ''' </summary>
    Public Sub Mise_a_jour_liste_colonne(ByRef ComboBox_Colonne As ComboBox, My_Datagridview As DataGridView)
        ComboBox_Colonne.Items.Clear()
        ComboBox_Colonne.Items.Add("")
        For i As Integer = 0 To My_Datagridview.ColumnCount - 1
            ComboBox_Colonne.Items.Add(My_Datagridview.Columns(i).Name)
        Next
    End Sub

    ''' <summary>
    ''' Same column list as the combo box version, but without the empty first choice.
    ''' </summary>
    Public Sub Mise_a_jour_liste_colonne_LISTEBOX(My_Liste_box As ListBox, My_Datagridview As DataGridView)
        My_Liste_box.Items.Clear()
        For i As Integer = 0 To My_Datagridview.ColumnCount - 1
            My_Liste_box.Items.Add(My_Datagridview.Columns(i).Name)
        Next
    End Sub

    Private Sub Dialog_Etude_electrique_USER_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed


        ' Runs after every close, including a close through the window's close box, so
        ' DialogResult always reads OK once the form has closed.
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Reloads the DWG1 grid from the drawing: it clears the rows, imports the checked blocks,
    ''' pairs the two grids by mark, then compares all rows (-1) when a second drawing is open.
    ''' </summary>
    Private Sub Actualiser_tableau_1()
        DataGridView_DWG1.Rows.Clear()

        Importation_cables(Form_DRANERO_BrasaNix.DWG1, DataGridView_DWG1, CheckedListBox_liste_bloc_DWG1)

        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")


        If Not DWG_TEMP = Nothing Then
            If Not DWG_TEMP.Filename = "" Then
                ' The cancel flag is reset before the automatic comparison, so a value left True
                ' by an earlier paste or cut does not carry over into it.
                bool_annuler_verification = False
                Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2") '------------------------------ VERIFICATION AUTOMATIQUE

            End If
        End If
    End Sub


    ''' <summary>
    ''' Verifie si la variable Str_Nom_Variable est bien rentré, sinon ouvre une boite de dialogue
    ''' </summary>
    Private Function Verification_parametre(ByRef My_DataGridView As DataGridView, ByRef Str_Nom_Variable As String, Str_texte_proposition As String) As Boolean


        ' Asks for a value only when the variable is still empty; an already filled variable
        ' returns True straight away. The choice is written back through the ByRef parameter.
        If Str_Nom_Variable = "" Then
            Dim form_liste As New Dialog_Liste_box

            ' Only the grid's own attribute columns are offered as choices.
            For i As Integer = 0 To My_DataGridView.Columns.Count - 1
                ' Columns whose names contain "DRANERO" are added by the plugin, so they cannot
                ' be chosen as a mark.
                If Not My_DataGridView.Columns(i).Name.Contains("DRANERO") Then
                    form_liste.ComboBox_Attribut.Items.Add(My_DataGridView.Columns(i).Name)
                End If

            Next

            form_liste.Label_texte.Text = Str_texte_proposition

            ' Cancel returns False and leaves the variable empty. OK with nothing chosen stores
            ' the combo text, which may be "".
            If form_liste.ShowDialog() = DialogResult.OK Then
                Str_Nom_Variable = form_liste.ComboBox_Attribut.Text
                Return True
            Else
                Return False
            End If

        End If


        Return True
    End Function

    Private Sub ToolStripMenuItem_CARNET_CABLE_Reperer_automatiquement_Click(sender As Object, e As EventArgs)
        '--------------------------------- IDENTIFICATION NŒUD

        Dim form As New Dialog_Nœud_Reperer_une_colonne

        ' The database selection controls and variable labels are hidden, so the node dialog works
        ' only on the DWG1 grid passed to it.
        form.ComboBox_BD.Visible = False
        form.Label_variable_1.Visible = False
        form.Label_variable_2.Visible = False
        form.Label_variable_3.Visible = False
        form.Label_variable_4.Visible = False
        form.Label_variable_5.Visible = False
        form.Label_Slectionne_BD.Visible = False

        form.Mise_a_jour_liste_colonne(DataGridView_DWG1)
        form.Play_EXTERNE(DataGridView_DWG1, True)
    End Sub
    Private Sub DataGridView_Carnet_Cables_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_DWG1.CellValueChanged
        ' Bulk writes raise Bool_en_cours_d_importation, so only user edits get past this line.
        If Bool_en_cours_d_importation = True Then Exit Sub

        ' Marks a drawing update in progress for the length of this handler. It is cleared at the
        ' end.
        bool_modification_fichier_dwg_en_cours = True

        ' Only rows whose DRANERO-DWG cell reads "DWG 1" are written back to the DWG1 drawing,
        ' using the row and column that changed.
        If DataGridView_DWG1.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 1" Then
            Using rep As New Class_Attributs
                rep.DataGridView_CellValueChanged(DataGridView_DWG1, str_BD1_value_save_temp, Form_DRANERO_BrasaNix.DWG1, e.RowIndex, e.ColumnIndex)

                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("..MAJ... ", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)


            End Using
        End If
        ' Comparison runs only when a second drawing is loaded with a non-empty file name.
        If Not DWG_TEMP = Nothing Then
            If Not DWG_TEMP.Filename = "" Then

                Dim Nom_repere As String = DataGridView_DWG1.Item(STR_VAR_Name_Colonne_REPERE_DWG1, e.RowIndex).Value

                ' Editing a column that is part of the mark can change the mark of any row, so the
                ' whole mark column is rebuilt and all rows are compared (-1). Any other edit
                ' compares only the edited row.
                If Vérifier_si_colonne_repere(DataGridView_DWG1.Columns.Item(e.ColumnIndex).Name) = True Then
                    Maj_datagridview_repere_unique(DataGridView_DWG1, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG1)
                    Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2")

                Else
                    Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, e.RowIndex, "Column_attributs_DWG1", "Column_attributs_DWG2")

                End If


            End If

        End If

        bool_modification_fichier_dwg_en_cours = False
    End Sub


    ''' <summary>
    ''' Vérifier si le nom de la colonne est une colonne repere
    ''' </summary>
    Private Function Vérifier_si_colonne_repere(ByVal Str_colonne As String) As Boolean
        ' Nothing converts to False for a Boolean, so the function returns False unless a match is
        ' found.
        Vérifier_si_colonne_repere = Nothing

        ' Returns True as soon as any row flagged Column_Unique "True" names Str_colonne in either
        ' its DWG1 or its DWG2 column. Example: a flagged row with TAG in its DWG1 column makes
        ' "TAG" a mark column.
        For j = 0 To DataGridView_correspondance.Rows.Count - 1
            If Not (DataGridView_correspondance("Column_Unique", j).Value = Nothing) Then
                If Not (DataGridView_correspondance("Column_Unique", j).Value.ToString = "") Then
                    If DataGridView_correspondance("Column_Unique", j).Value.ToString = "True" Then
                        If DataGridView_correspondance("Column_attributs_DWG1", j).Value = Str_colonne Then
                            Vérifier_si_colonne_repere = True
                            Exit For
                        End If
                        If DataGridView_correspondance("Column_attributs_DWG2", j).Value = Str_colonne Then
                            Vérifier_si_colonne_repere = True
                            Exit For
                        End If
                    End If
                End If
            End If
        Next j
        Return Vérifier_si_colonne_repere
    End Function

    Private Sub DataGridView_Carnet_Cables_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_DWG1.KeyPress
        ' Every error in this handler is skipped, and execution carries on with the next
        ' statement, including the final comparison.
        On Error Resume Next
        ' Pushes the cell currently being edited back into the grid before copy, paste or cut
        ' reads it.
        DataGridView_DWG1.RefreshEdit()

        If e.KeyChar = Chr(3) Then
            'CTRL+C

            Dim form As New Class_Outils


            form.Copier_Datagridview(DataGridView_DWG1, nbre_de_copie_BD1, liste_copier_BD1)


        ElseIf e.KeyChar = Chr(22) Then
            'CTRL+V
            Dim form As New Class_Outils
            bool_annuler_verification = True

            form.Coller_Datagridview(DataGridView_DWG1, nbre_de_copie_BD1, liste_copier_BD1)

            bool_annuler_verification = False

        End If

        If e.KeyChar = Chr(24) Then
            'CTRL+X
            Dim form As New Class_Outils
            bool_annuler_verification = True
            ' Cut is a copy into the shared copy state followed by clearing the selected cell
            ' values.
            form.Copier_Datagridview(DataGridView_DWG1, nbre_de_copie_BD1, liste_copier_BD1)
            form.Suppresion_valeur_cellule_Datagridview(DataGridView_DWG1)
            bool_annuler_verification = False

        End If

        If e.KeyChar = Chr(24) Then
            'CTRL+X
            Dim form As New Class_Outils
            bool_annuler_verification = True
            form.Suppresion_valeur_cellule_Datagridview(DataGridView_DWG1)
            bool_annuler_verification = False

        End If
        ' Leaves the flag False whatever the key was, so the comparison below is not cancelled.
        bool_annuler_verification = False

        ' Runs after every key press, plain typing included, and compares all rows (-1) against
        ' the second grid.
        Vérifier_Deux_datagridview(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, -1, "Column_attributs_DWG1", "Column_attributs_DWG2") '------------------------------ VERIFICATION AUTOMATIQUE


    End Sub

    Private Sub ToolStripMenuItem_verifier_cable_identique_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_verifier_cable_identique.Click
        ' No check runs unless Analyser_Paramatres_comparaison returns True.
        If Not Analyser_Paramatres_comparaison() = True Then Exit Sub
        Select Case Verifier_cable_identique(ToolStripMenuItem_Verife_doublon, DataGridView_DWG1, True)


            Case 0
                MsgBox("Aucune différence trouvée", vbInformation, "DRANERO-BrasaNix")
            Case Else
                MsgBox("Différences indiquées en rouge sur le carnet de câbles", vbInformation, "DRANERO-BrasaNix")

        End Select
    End Sub

    ''' <summary>
    ''' Vérifier deux lignes égales du datagridview avec le même numéro de nœud, et inscrit les différences
    ''' </summary>
    Public Function Verifier_cable_identique(ByRef ToolStripMenuItem_Verife_doublon As ToolStripMenuItem, ByRef My_DataGridView As DataGridView, ByVal Bool_Ne_pas_tenir_compte_tenant As Boolean) As Integer
        '---- Fonction qui verrifie si deux fois le même conducteur est identique, si oui mettre une marque sur le tableur
        Bool_en_cours_d_importation = True
        ' Counts one for each differing column in each ordered pair of rows sharing a mark.
        ' Example: rows 0 and 1 both marked C1 with one differing column give 2, because each row
        ' is compared with the other. The result is therefore not a count of rows.
        Dim Nbre_conducteurs_trouvé As Integer = 0

        Using rep As New Class_DRANERO_Teigha
            ' The result column is created or ensured, then shown third (DisplayIndex 2). Every
            ' cell is then cleared, so earlier results do not remain.
            rep.Ajouter_colonne_datagridview(My_DataGridView, "DRANERO-IDENTIQUE", True, True)
            My_DataGridView.Columns.Item("DRANERO-IDENTIQUE").DisplayIndex = 2
        End Using


        For i = 0 To My_DataGridView.RowCount - 1
            My_DataGridView.Item("DRANERO-IDENTIQUE", i).Value = ""

        Next


        For i = 0 To My_DataGridView.RowCount - 1
            Dim Str_repere As String = ""

            ' A missing mark is read as "". Rows with an empty mark are skipped entirely.
            If Not My_DataGridView.Item(STR_VAR_Name_Colonne_REPERE_DWG1, i).Value = Nothing Then
                Str_repere = My_DataGridView.Item(STR_VAR_Name_Colonne_REPERE_DWG1, i).Value
            End If

            If Not Str_repere = "" Then 'vérification si le repère n'est pas nulle

                For j = 0 To My_DataGridView.RowCount - 1

                    Dim Str_repere_comparer As String = ""
                    If Not My_DataGridView.Item(STR_VAR_Name_Colonne_REPERE_DWG1, j).Value = Nothing Then
                        Str_repere_comparer = My_DataGridView.Item(STR_VAR_Name_Colonne_REPERE_DWG1, j).Value
                    End If
                    Dim Str_attributs As String = ""

                    ' The two rows must share the same mark, and a row is never compared with
                    ' itself.
                    If Str_repere_comparer = Str_repere And Not i = j Then

                        'Verification des autres colonnes

                        For k = 0 To My_DataGridView.Columns.Count - 1
                            ' Columns whose name contains "DRANERO" are results or positions added
                            ' by the program, so they are left out of the comparison.
                            If Not My_DataGridView.Columns.Item(k).Name.Contains("DRANERO") Then

                                ' Nothing is Color.Empty here, so only cells of row i whose style
                                ' sets an explicit background colour are compared.
                                If Not My_DataGridView.Item(k, i).Style.BackColor = Nothing Then
                                    If Not My_DataGridView.Item(k, i).Value = (My_DataGridView.Item(k, j)).Value Then
                                        My_DataGridView.Item("DRANERO-IDENTIQUE", i).Style.BackColor = Color.LightCoral
                                        My_DataGridView.Item("DRANERO-IDENTIQUE", i).Value = "ERREUR"
                                        Nbre_conducteurs_trouvé = Nbre_conducteurs_trouvé + 1
                                    Else
                                        ' Grey is applied only while the cell is still empty, so a
                                        ' row already marked ERREUR keeps its red flag.
                                        If My_DataGridView.Item("DRANERO-IDENTIQUE", i).Value = "" Then
                                            My_DataGridView.Item("DRANERO-IDENTIQUE", i).Style.BackColor = Color.LightGray
                                            My_DataGridView.Item("DRANERO-IDENTIQUE", i).Value = ""
                                        End If

                                    End If
                                End If

                            End If
                        Next
                    End If
                Next
            End If
        Next

        Verifier_cable_identique = Nbre_conducteurs_trouvé

        Bool_en_cours_d_importation = False
    End Function

    Private Sub ToolStripMenuItem_Verife_doublon_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Verife_doublon.Click

        If Not Analyser_Paramatres_comparaison() = True Then Exit Sub
        Select Case Verifier_Doublon(DataGridView_DWG1, STR_VAR_Name_Colonne_REPERE_DWG1, True)

            Case 0
                MsgBox("Aucun doublon trouvé", vbInformation, "DRANERO-BrasaNix")
            Case Else
                MsgBox("Doublon trouvé indiqué en rouge dans le tableau", vbInformation, "DRANERO-BrasaNix")

        End Select
    End Sub

    ''' <summary>
    ''' Vérifier dans le datagridview si deux valeurs identiques à la colonne de repère sont présents
    ''' retourne le nombre de doublon
    ''' </summary>
    Public Function Verifier_Doublon(ByRef My_DataGridView As DataGridView, STR_Colonne_REPERE As String, ByVal Bool_Ne_pas_tenir_compte_tenant As Boolean) As Integer
        '---- Fonction qui verrifie si deux fois le même conducteur est identique, si oui mettre une marque sur le tableur
        Dim Nbre_doublons_trouvé As Integer = 0

        ' Suppresses CellValueChanged while the result column is filled, and is lowered before
        ' returning.
        Bool_en_cours_d_importation = True

        Using rep As New Class_DRANERO_Teigha
            ' The DRANERO-DOUBLONS column is created or ensured, then shown third. It is cleared
            ' before the scan.
            rep.Ajouter_colonne_datagridview(My_DataGridView, "DRANERO-DOUBLONS", True, True)
            My_DataGridView.Columns.Item("DRANERO-DOUBLONS").DisplayIndex = 2
        End Using


        For i = 0 To My_DataGridView.RowCount - 1
            My_DataGridView.Item("DRANERO-DOUBLONS", i).Value = ""

        Next

        For i = 0 To My_DataGridView.RowCount - 1
            Dim Str_repere As String = ""

            If Not My_DataGridView.Item(STR_Colonne_REPERE, i).Value = Nothing Then
                Str_repere = My_DataGridView.Item(STR_Colonne_REPERE, i).Value
            End If

            For j = 0 To My_DataGridView.RowCount - 1

                Dim Str_repere_comparer As String = ""
                If Not My_DataGridView.Item(STR_Colonne_REPERE, j).Value = Nothing Then
                    Str_repere_comparer = My_DataGridView.Item(STR_Colonne_REPERE, j).Value
                End If
                Dim Str_attributs As String = ""

                ' Empty marks never count as duplicates, and rows with an empty mark keep their
                ' current background.
                If Not Str_repere_comparer = "" Then
                    If Not Str_repere = "" Then

                        ' Counts each ordered pair. Two rows sharing a mark give 2, and three rows
                        ' give 6. Only row i's cell is written on each pass.
                        If Str_repere_comparer = Str_repere And Not i = j Then
                            My_DataGridView.Item("DRANERO-DOUBLONS", i).Value = "Doublon"
                            My_DataGridView.Item("DRANERO-DOUBLONS", i).Style.BackColor = Color.LightCoral
                            Nbre_doublons_trouvé = Nbre_doublons_trouvé + 1
                        Else
                            ' A row with a unique, non-empty mark turns grey. A row already marked
                            ' Doublon is never turned back to grey.
                            If My_DataGridView.Item("DRANERO-DOUBLONS", i).Value = "" Then
                                My_DataGridView.Item("DRANERO-DOUBLONS", i).Style.BackColor = Color.LightGray
                                My_DataGridView.Item("DRANERO-DOUBLONS", i).Value = ""
                            End If
                        End If
                    End If
                End If
            Next
        Next

        Verifier_Doublon = Nbre_doublons_trouvé

        Bool_en_cours_d_importation = False
    End Function

    Private Sub Dialog_Etude_electrique_USER_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' verification si le plan à sauvegarder est fermer avec enregistrement
        If Not Form_DRANERO_BrasaNix.DWG1 = Nothing Then

            ' Save_DWG returning False cancels the close. DWG_TEMP is not tried, and
            ' RichTextBox_Externe keeps pointing at this dialog.
            If Form_DRANERO_BrasaNix.Save_DWG(Form_DRANERO_BrasaNix.DWG1, True) = False Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' The temporary drawing is saved only when it exists and has a file name.
        If Not DWG_TEMP = Nothing Then
            If Not DWG_TEMP.Filename = "" Then
                If Form_DRANERO_BrasaNix.Save_DWG(DWG_TEMP, True) = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        Form_DRANERO_BrasaNix.RichTextBox_Externe = Nothing
    End Sub


    ''' <summary>
    ''' Clears the flag named bool_importation_carnet_cable_verif and empties the DWG2 grid. Rows
    ''' are cleared before columns, leaving the grid with no rows and no columns.
    ''' </summary>
    Private Sub Reset_verification()
        bool_importation_carnet_cable_verif = False


        DataGridView_DWG2.Rows.Clear()
        DataGridView_DWG2.Columns.Clear()


    End Sub

End Class
