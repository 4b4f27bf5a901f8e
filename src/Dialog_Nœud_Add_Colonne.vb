''' <summary>
''' Adds a column to BD 1 or BD 2 (nothing if it exists) and, when a value is given, writes that
''' value (#VARIABLES# replaced) into every row of the column.
''' </summary>
Public Class Dialog_Nœud_Add_Colonne
    Public Str_save As String

    Private Sub Creer_save()
        ' Five lines: version, grid, column, value, read-only flag. Load_save reads indexes 1 to
        ' 4.
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne.Text, TextBox_Valeur.Text, CheckBox_lecture_seule.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' There is no empty-save test. Errors from a short array are ignored, and the controls
        ' keep their text.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne.Text = Lignes(2)
        TextBox_Valeur.Text = Lignes(3)
        CheckBox_lecture_seule.Checked = CBool(Lignes(4))
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        ' A Nothing grid ends the run with False and no message from this dialog.
        If Grille Is Nothing Then Return False
        ' A name that is only spaces, or that resolves to nothing, is refused below.
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text).Trim
        If Str_colonne = "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : nom de colonne manquant", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Grille, Str_colonne, CheckBox_lecture_seule.Checked)
        End Using
        ' The raw text is tested, so a value that resolves to "" still writes "" into every row.
        If TextBox_Valeur.Text <> "" Then
            Dim Str_valeur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Valeur.Text)
            For Each Ligne As DataGridViewRow In Grille.Rows
                ' The placeholder row for new entries is left untouched.
                If Not Ligne.IsNewRow Then Ligne.Cells(Str_colonne).Value = Str_valeur
            Next
        End If
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Colonne " & Str_colonne & " dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        ' Refills the column list on load and each time the grid name changes once the form
        ' exists. Changes made earlier by Load_save do not refill it.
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
