''' <summary>
''' Deletes the rows of BD 1 or BD 2 whose cell in a column equals the value (condition 1), differs
''' from it (condition 2) or is empty or 0 (condition 3). Play_Externe runs the same on any grid.
''' </summary>
Public Class Dialog_Nœud_effacer_ligne
    ''' <summary>
    ''' Holds seven CRLF-separated lines: "V0.1", the grid, the column, the value and the three
    ''' condition flags in order.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne.Text, TextBox_Valeur.Text,
                               CheckBox_condition_1.Checked.ToString, CheckBox_condition_2.Checked.ToString, CheckBox_condition_3.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne.Text = Lignes(2)
        TextBox_Valeur.Text = Lignes(3)
        CheckBox_condition_1.Checked = CBool(Lignes(4))
        CheckBox_condition_2.Checked = CBool(Lignes(5))
        CheckBox_condition_3.Checked = CBool(Lignes(6))
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        ' The column name is converted the same way as in Int_effacer_lignes. A missing column
        ' ends Play with False and no message here.
        If Not Bool_colonne_presente(Grille, Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)) Then Return False
        If Not (CheckBox_condition_1.Checked Or CheckBox_condition_2.Checked Or CheckBox_condition_3.Checked) Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : aucune condition cochée", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_effacer_lignes(Grille) & " ligne(s) effacée(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Runs the deletion on MyDataGridView with the column and conditions set on this form.
    ''' </summary>
    Public Sub Play_Externe(ByRef MyDataGridView As DataGridView)
        ' This skips the checks Play makes, so with no condition ticked it removes nothing. It
        ' reports 0 when the column is absent. The grid passed in is never reassigned.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_effacer_lignes(MyDataGridView) & " ligne(s) effacée(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
    End Sub

    Private Function Int_effacer_lignes(Grille As DataGridView) As Integer
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        If Not Grille.Columns.Contains(Str_colonne) Then Return 0
        ' The result is the row count before the call minus the count after, so it includes rows
        ' removed by Delete_row_vide as well as by the value test.
        Dim Int_lignes_avant As Integer = Grille.Rows.Count
        ' Rows that are empty or 0 are removed first, and conditions 1 and 2 are then tested only
        ' on the rows that remain.
        If CheckBox_condition_3.Checked Then
            Using My_Class_Outils As New Class_Outils
                My_Class_Outils.Delete_row_vide(Grille, Str_colonne)
            End Using
        End If
        If CheckBox_condition_1.Checked Or CheckBox_condition_2.Checked Then
            Dim Str_valeur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Valeur.Text)
            ' The loop walks backwards so that RemoveAt does not shift rows that have not been
            ' visited yet.
            For Int_ligne As Integer = Grille.Rows.Count - 1 To 0 Step -1
                ' The grid's new-row placeholder cannot be removed, so it is skipped.
                If Not Grille.Rows(Int_ligne).IsNewRow Then
                    ' Convert.ToString turns a Nothing cell into "", and the comparison is done as
                    ' text. With conditions 1 and 2 both ticked, every row is removed, because
                    ' each row is either equal to the value or not.
                    Dim Bool_egal As Boolean = Convert.ToString(Grille(Str_colonne, Int_ligne).Value) = Str_valeur
                    If (CheckBox_condition_1.Checked And Bool_egal) Or (CheckBox_condition_2.Checked And Not Bool_egal) Then Grille.Rows.RemoveAt(Int_ligne)
                End If
            Next
        End If
        Return Int_lignes_avant - Grille.Rows.Count
    End Function

    ''' <summary>
    ''' This handler runs both on Load and whenever the grid name changes. Before the handle exists,
    ''' the column list is not filled.
    ''' </summary>
    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        If IsHandleCreated Then Remplir_liste_colonnes(ComboBox_BD.Text, ComboBox_Colonne)
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
