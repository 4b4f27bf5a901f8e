''' <summary>
''' Fills down a column of BD 1 or BD 2: each empty cell takes the value of the last filled cell above it.
''' </summary>
Public Class Dialog_transferet_valeur_cellule_dessous
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Unlike the other dialogs, there is no empty-string test here. An empty save string
        ' splits into a single element, so both index reads fail and are skipped.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne.Text = Lignes(2)
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        ' A missing grid, or a missing column on the next test, returns False without writing any
        ' message.
        If Grille Is Nothing Then Return False
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        If Not Bool_colonne_presente(Grille, Str_colonne) Then Return False
        ' Example: a column of "A", "", "", "B", "" becomes "A", "A", "A", "B", "B", with 3 cells
        ' filled. Empty cells above the first value stay empty, because the carried value starts
        ' as "".
        Dim Str_valeur_dessus As String = ""
        Dim Int_cellules As Integer = 0
        For Each Ligne As DataGridViewRow In Grille.Rows
            ' The placeholder row for new entries is skipped, so it is never filled.
            If Ligne.IsNewRow Then Continue For
            Dim Str_valeur As String = Convert.ToString(Ligne.Cells(Str_colonne).Value)
            If Str_valeur <> "" Then
                Str_valeur_dessus = Str_valeur
            ElseIf Str_valeur_dessus <> "" Then
                Ligne.Cells(Str_colonne).Value = Str_valeur_dessus
                Int_cellules += 1
            End If
        Next
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_cellules & " cellule(s) complétée(s) dans " & Str_colonne & " (" & ComboBox_BD.Text & ")", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        ' The column list is refilled on Load and on every change of grid name. Text set by
        ' Load_save before the handle exists is not listed until Load.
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
