''' <summary>
''' Marks the rows of BD 1 or BD 2 from an information column: repère = information & préfixe &
''' counter & suffixe, the counter ("préfixe#départ#suffixe") starting again for each information.
''' Example: "-#1#" on Q, K, Q gives Q-1, K-1, Q-2.
''' </summary>
Public Class Dialog_Reperer_suivant_Info
    ''' <summary>
    ''' Five lines: version, BD, information column, repère column and pattern.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne_info.Text, ComboBox_Colonne_repere.Text, TextBox_Repere.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne_info.Text = Lignes(2)
        ComboBox_Colonne_repere.Text = Lignes(3)
        TextBox_Repere.Text = Lignes(4)
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        Dim Str_colonne_info As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_info.Text)
        ' The repère column name is trimmed and may be new. The information column is used as
        ' typed and must already exist.
        Dim Str_colonne_repere As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_repere.Text).Trim
        If Not Bool_colonne_presente(Grille, Str_colonne_info) Then Return False
        If Str_colonne_repere = "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : colonne repère manquante", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' Parts 0, 1 and 2 are the prefix, start value and suffix of the pattern.
        Dim Parties As String() = Parties_repere(TextBox_Repere.Text)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Grille, Str_colonne_repere, False)
        End Using

        ' There is one counter per distinct information text, kept as text. Keys are exact, so "Q"
        ' and "q" are counted separately, and all empty cells share one counter.
        Dim Les_compteurs As New Dictionary(Of String, String)
        For Each Ligne As DataGridViewRow In Grille.Rows
            If Ligne.IsNewRow Then Continue For
            Dim Str_info As String = Convert.ToString(Ligne.Cells(Str_colonne_info).Value)
            ' The first row of an information value starts at the start value. Each later row uses
            ' the counter left by the previous row.
            If Not Les_compteurs.ContainsKey(Str_info) Then Les_compteurs(Str_info) = Parties(1)
            Ligne.Cells(Str_colonne_repere).Value = Str_info & Parties(0) & Les_compteurs(Str_info) & Parties(2)
            ' With "-#1#", Parts is "-", "1" and "". The first Q row gets "Q" & "-" & "1" & "",
            ' and its counter then moves on through Str_repere_suivant.
            Les_compteurs(Str_info) = Str_repere_suivant(Les_compteurs(Str_info))
        Next
        ' Les_compteurs.Count is the number of distinct information values met, counting an empty
        ' one.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Repérage de " & Str_colonne_repere & " suivant " & Str_colonne_info & " : " & Les_compteurs.Count & " information(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        If IsHandleCreated Then Remplir_liste_colonnes(ComboBox_BD.Text, ComboBox_Colonne_info, ComboBox_Colonne_repere)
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
