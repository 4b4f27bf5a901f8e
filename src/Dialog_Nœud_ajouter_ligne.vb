''' <summary>
''' Adds rows at the end of BD 1 or BD 2 and, when a column is given, writes a value (#VARIABLES#
''' replaced) into that column of the new rows.
''' </summary>
Public Class Dialog_Nœud_ajouter_ligne
    ''' <summary>
    ''' Holds "V0.1", the BD, the row count, the column and the value, one per line.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, NumericUpDown_Nombre.Value.ToString, ComboBox_Colonne.Text, TextBox_Valeur.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ' A saved count outside the NumericUpDown's range raises an error, which is skipped, so
        ' the control keeps its current value.
        NumericUpDown_Nombre.Value = CDec(Lignes(2))
        ComboBox_Colonne.Text = Lignes(3)
        TextBox_Valeur.Text = Lignes(4)
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        ' A DataGridView with no columns cannot take new rows, so this case is stopped with a
        ' message before Rows.Add is called.
        If Grille.Columns.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : la base de données " & ComboBox_BD.Text & " n'a pas de colonne", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        ' An empty column name means blank rows are added. A named column that is missing ends
        ' Play with False.
        If Str_colonne <> "" AndAlso Not Bool_colonne_presente(Grille, Str_colonne) Then Return False

        Dim Int_nombre As Integer = CInt(NumericUpDown_Nombre.Value)
        ' Rows.Add(n) returns the index of the last added row. For example, with rows 0 to 4 and n
        ' = 3, it returns 7 and the loop fills rows 5 to 7.
        Dim Int_derniere_ligne As Integer = Grille.Rows.Add(Int_nombre)
        If Str_colonne <> "" Then
            ' The value is converted once and the same text goes into every new row.
            Dim Str_valeur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Valeur.Text)
            For Int_ligne As Integer = Int_derniere_ligne - Int_nombre + 1 To Int_derniere_ligne
                Grille(Str_colonne, Int_ligne).Value = Str_valeur
            Next
        End If
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_nombre & " ligne(s) ajoutée(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        ' The IsHandleCreated test skips the TextChanged events raised by Load_save before the
        ' form exists.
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
