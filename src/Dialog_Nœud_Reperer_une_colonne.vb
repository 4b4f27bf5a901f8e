''' <summary>
''' Marks the rows of a column of BD 1 or BD 2 (created if missing) in grid order with
''' "préfixe#départ#suffixe": Q#1# gives Q1, Q2 …; the counter counts digits or letters.
''' </summary>
Public Class Dialog_Nœud_Reperer_une_colonne
    ''' <summary>
    ''' Holds "V0.1", the BD, the column, the mark pattern and the empty-cells flag, one per line.
    ''' </summary>
    Public Str_save As String
    ''' <summary>Grid given by Mise_a_jour_liste_colonne, listed instead of the BD.</summary>
    Private Grille_externe As DataGridView

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_Colonne.Text, TextBox_Repere.Text, CheckBox_cellules_vides.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        ' There is no empty-string guard. A Nothing argument makes Split fail, Lignes stays
        ' Nothing, and every assignment below is then skipped by On Error Resume Next.
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_Colonne.Text = Lignes(2)
        TextBox_Repere.Text = Lignes(3)
        CheckBox_cellules_vides.Checked = CBool(Lignes(4))
    End Sub

    Public Function Play() As Boolean
        ' When Datagridview_BD returns no grid, Play stops with False and adds no message of its
        ' own.
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        ' The column name is checked after variable replacement, so a variable that expands to
        ' blanks is also refused.
        If Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text).Trim = "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : colonne à repérer manquante", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_reperer(Grille) & " ligne(s) repérée(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Lists the columns of MyDataGridView in the column picker (used when the form works on another grid).
    ''' </summary>
    Public Sub Mise_a_jour_liste_colonne(ByRef MyDataGridView As DataGridView)
        ' Storing the grid turns off the BD-based refill in Maj_listes, so later changes to
        ' ComboBox_BD cannot replace this grid's column list.
        Grille_externe = MyDataGridView
        Dim Str_texte As String = ComboBox_Colonne.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(ComboBox_Colonne, MyDataGridView)
        End Using
        ComboBox_Colonne.Text = Str_texte
    End Sub

    ''' <summary>
    ''' Marks MyDataGridView; with Bool_message the form is shown first for the user to set the mark
    ''' (Annuler marks nothing).
    ''' </summary>
    Public Sub Play_EXTERNE(ByRef MyDataGridView As DataGridView, ByVal Bool_message As Boolean)
        ' When Bool_message is False, the dialog is not shown and the settings already loaded are
        ' used as they are.
        If Bool_message AndAlso ShowDialog() <> DialogResult.OK Then Exit Sub
        ' This test reads the raw column text before variable replacement. Int_reperer converts it
        ' again itself.
        If ComboBox_Colonne.Text.Trim = "" Then Exit Sub
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_reperer(MyDataGridView) & " ligne(s) repérée(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
    End Sub

    Private Function Int_reperer(Grille As DataGridView) As Integer
        ' Parties_repere splits the mark into prefix, starting counter and suffix. For example,
        ' Q#1# gives "Q", "1" and "", so the rows receive Q1, Q2 and so on.
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text).Trim
        Dim Parties As String() = Parties_repere(TextBox_Repere.Text)
        Dim Str_compteur As String = Parties(1)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' The column is added first if it is missing, so the cell writes below always find it.
            My_Class_DRANERO_Teigha.Ajouter_colonne_datagridview(Grille, Str_colonne, False)
        End Using
        Int_reperer = 0
        For Each Ligne As DataGridViewRow In Grille.Rows
            ' The grid's new-row placeholder never receives a mark and is not counted.
            If Ligne.IsNewRow Then Continue For
            ' With the empty-cells option, filled cells are left alone and do not use up a counter
            ' value. For example, cells "", "A7", "" with Q#1# become Q1, A7, Q2. Convert.ToString
            ' turns a Nothing value into "", so cells with no value count as empty.
            If CheckBox_cellules_vides.Checked AndAlso Convert.ToString(Ligne.Cells(Str_colonne).Value) <> "" Then Continue For
            Ligne.Cells(Str_colonne).Value = Parties(0) & Str_compteur & Parties(2)
            ' The counter moves on only after a write, so the marks run on without gaps.
            Str_compteur = Str_repere_suivant(Str_compteur)
            Int_reperer += 1
        Next
    End Function

    Private Sub Maj_listes(sender As Object, e As EventArgs) Handles Me.Load, ComboBox_BD.TextChanged
        ' IsHandleCreated skips the TextChanged events raised while Load_save fills the form
        ' before it exists. When an external grid was given, its column list is left as it is.
        If IsHandleCreated AndAlso Grille_externe Is Nothing Then Remplir_liste_colonnes(ComboBox_BD.Text, ComboBox_Colonne)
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
