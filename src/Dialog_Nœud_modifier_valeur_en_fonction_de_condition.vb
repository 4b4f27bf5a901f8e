''' <summary>
''' On the rows of BD 1 or BD 2 whose cell in the condition column is equal to, differs from,
''' contains one of the values "a#b#c", or is empty, writes the new value into another column.
''' </summary>
Public Class Dialog_Nœud_modifier_valeur_en_fonction_de_condition
    ''' <summary>
    ''' Seven lines: version, BD, condition column, condition, values, column to modify and new
    ''' value.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne_condition.Text, ComboBox_Condition.Text,
                               TextBox_Valeur_condition.Text, ComboBox_Colonne_modifier.Text, TextBox_Nouvelle_valeur.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Lines are read by position 1 to 6. In a shorter save, each missing index raises an
        ' error, and Resume Next leaves those controls as they were.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne_condition.Text = Lignes(2)
        ComboBox_Condition.Text = Lignes(3)
        TextBox_Valeur_condition.Text = Lignes(4)
        ComboBox_Colonne_modifier.Text = Lignes(5)
        TextBox_Nouvelle_valeur.Text = Lignes(6)
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        ' Both column names go through Str_Convertir_texte_en_variable before use, as do the
        ' values and the new value below.
        Dim Str_colonne_condition As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_condition.Text)
        Dim Str_colonne_modifier As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne_modifier.Text)
        If Not Bool_colonne_presente(Grille, Str_colonne_condition) OrElse Not Bool_colonne_presente(Grille, Str_colonne_modifier) Then Return False
        Using My_Class_Outils As New Class_Outils
            ' The test in the Select Case is chosen by the position of this text in the list.
            ' Unknown text would give -1 and fall into the empty-cell case, so it is refused here.
            If ComboBox_Condition.Text = "" OrElse Not My_Class_Outils.Verifier_si_texte_present_dans_combobox(ComboBox_Condition) Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : condition inconnue """ & ComboBox_Condition.Text & """", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If

            Dim Str_valeurs As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Valeur_condition.Text)
            ' The three #-parts are kept, except for empty parts after the first. Part 1 is kept
            ' even when it is empty, so an empty value field makes case 0 match empty cells.
            Dim Les_valeurs As List(Of String) = {1, 2, 3}.Select(Function(Int_partie) My_Class_Outils.Couper_Texte_en_3_en_fonction_hastag(Str_valeurs, Int_partie)).
                Where(Function(Str_partie, Int_index) Int_index = 0 OrElse Str_partie <> "").ToList
            Dim Str_nouvelle_valeur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Nouvelle_valeur.Text)
            Dim Int_modifiees As Integer = 0
            ' The input row is skipped and every other row is tested. Int_modifiees counts only
            ' the rows actually written, for the final message.
            For Each Ligne As DataGridViewRow In Grille.Rows
                If Ligne.IsNewRow Then Continue For
                ' Convert.ToString turns an empty cell (Nothing) into "", so such a cell compares
                ' as empty text.
                Dim Str_cellule As String = Convert.ToString(Ligne.Cells(Str_colonne_condition).Value)
                Dim Bool_condition As Boolean
                ' Positions 0 to 3 select: equal to one value, equal to none, contains one value,
                ' empty cell.
                Select Case ComboBox_Condition.Items.IndexOf(ComboBox_Condition.Text)
                    Case 0 : Bool_condition = Les_valeurs.Contains(Str_cellule)
                    Case 1 : Bool_condition = Not Les_valeurs.Contains(Str_cellule)
                    ' Empty values are skipped because every string contains "". Contains is
                    ' case-sensitive.
                    Case 2 : Bool_condition = Les_valeurs.Any(Function(Str_valeur) Str_valeur <> "" AndAlso Str_cellule.Contains(Str_valeur))
                    Case Else : Bool_condition = Str_cellule = ""
                End Select
                If Bool_condition Then
                    Ligne.Cells(Str_colonne_modifier).Value = Str_nouvelle_valeur
                    Int_modifiees += 1
                End If
            Next
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_modifiees & " valeur(s) modifiée(s) dans " & Str_colonne_modifier & " (" & ComboBox_BD.Text & ")", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End Using
        Return True
    End Function

    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        ' TextChanged also fires when Load_save sets ComboBox_BD before the dialog is shown. The
        ' IsHandleCreated test defers the column lists until the form exists, and Load then fills
        ' them.
        If IsHandleCreated Then Remplir_liste_colonnes(ComboBox_BD.Text, ComboBox_Colonne_condition, ComboBox_Colonne_modifier)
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
