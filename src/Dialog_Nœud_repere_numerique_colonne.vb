''' <summary>
''' Numbers the rows of a column of BD 1 or BD 2 (created if missing) in grid order: first number,
''' step and a width padded with zeros (1, 2 … or 010, 020 …).
''' </summary>
Public Class Dialog_Nœud_repere_numerique_colonne
    ''' <summary>
    ''' Six lines: version, BD, column, start, step and number of digits.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne.Text, NumericUpDown_Depart.Value.ToString,
                               NumericUpDown_Pas.Value.ToString, NumericUpDown_Chiffres.Value.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne.Text = Lignes(2)
        ' CDec reads the numbers back. A value outside a control's Minimum–Maximum range raises an
        ' error, and Resume Next leaves that control unchanged.
        NumericUpDown_Depart.Value = CDec(Lignes(3))
        NumericUpDown_Pas.Value = CDec(Lignes(4))
        NumericUpDown_Chiffres.Value = CDec(Lignes(5))
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        ' The name is trimmed, so a name made only of spaces counts as missing.
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text).Trim
        If Str_colonne = "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : colonne à repérer manquante", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' This makes sure the column exists before cells are written by its name.
            My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Grille, Str_colonne, False)
        End Using
        Dim Lng_numero As Long = CLng(NumericUpDown_Depart.Value)
        ' The format is Chiffres zeros. With 3 digits, start 10 and step 10, the rows get 010,
        ' 020, 030. Wider numbers keep all their digits (1234 stays 1234). With 0 digits the
        ' format is empty, which gives plain 10, 20.
        Dim Str_format As New String("0"c, CInt(NumericUpDown_Chiffres.Value))
        For Each Ligne As DataGridViewRow In Grille.Rows
            If Ligne.IsNewRow Then Continue For
            Ligne.Cells(Str_colonne).Value = Lng_numero.ToString(Str_format)
            ' The step is added after each row, so a negative step counts down.
            Lng_numero += CLng(NumericUpDown_Pas.Value)
        Next
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Colonne " & Str_colonne & " numérotée (" & ComboBox_BD.Text & ")", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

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
