Imports Teigha.DatabaseServices

''' <summary>
''' Recherche des doublons : blocs superposés du plan (Class_DRANERO_Teigha.Verification_doublon_blocs_DWG,
''' repérés par un cercle rouge sur le calque DRANERO-VERIFICATIONS) ou valeurs répétées d'une
''' colonne du tableau (Dialog_Etude_electrique_USER.Verifier_Doublon, colonne DRANERO-DOUBLONS).
''' </summary>
Public Class Dialog_Doublon
    ''' <summary>
    ''' Five CRLF lines: version, values-mode flag, drawing, grid, column. It holds the loaded
    ''' string until OK rebuilds it.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Only the values radio is stored. The blocks radio is restored as its opposite.
        Str_save = String.Join(vbCrLf, {"V0.1", RadioButton_valeurs.Checked.ToString, ComboBox_DWG.Text, ComboBox_BD.Text, ComboBox_Colonne.Text})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Missing or bad lines only skip their own assignment.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Split(Str_valeur_save, vbCrLf)
        RadioButton_valeurs.Checked = CBool(Lignes(1))
        ' Both radios are set explicitly, so the state is consistent even when they are not
        ' grouped together.
        RadioButton_blocs_superposes.Checked = Not RadioButton_valeurs.Checked
        ComboBox_DWG.Text = Lignes(2)
        ComboBox_BD.Text = Lignes(3)
        ComboBox_Colonne.Text = Lignes(4)
    End Sub

    Public Function Play() As Boolean
        ' Blocks mode ignores the grid and column choices.
        If RadioButton_blocs_superposes.Checked Then
            ' Any text other than "DWG 2" uses DWG 1.
            Dim DWG As Database = If(ComboBox_DWG.Text = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
            If DWG Is Nothing Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier ouvert en " & ComboBox_DWG.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Verification_doublon_blocs_DWG(DWG)
                ' int_Doublon is read from the same instance after the check has filled it.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Blocs superposés : " & My_Class_DRANERO_Teigha.int_Doublon & " doublon(s) sur le calque DRANERO-VERIFICATIONS", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
            End Using
            Return True
        End If

        ' Any text other than "BD 2" uses BD1.
        Dim BD As DataGridView = If(ComboBox_BD.Text = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        Dim Str_colonne As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        If Str_colonne = "" Or Not BD.Columns.Contains(Str_colonne) Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Colonne introuvable dans " & ComboBox_BD.Text & " : " & Str_colonne, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Using My_Dialog_Etude As New Dialog_Etude_electrique_USER
            ' Uses a new, never-shown Dialog_Etude_electrique_USER only for its Verifier_Doublon
            ' method. It is disposed right after.
            My_Dialog_Etude.Verifier_Doublon(BD, Str_colonne, True)
        End Using
        ' Expects a DRANERO-DOUBLONS column once the check returns. CStr turns a Nothing cell into
        ' "", so only cells reading "Doublon" are counted.
        Dim Int_lignes As Integer = BD.Rows.Cast(Of DataGridViewRow).Count(Function(r) CStr(r.Cells("DRANERO-DOUBLONS").Value) = "Doublon")
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Doublons de " & Str_colonne & " : " & Int_lignes & " ligne(s) marquée(s) dans DRANERO-DOUBLONS", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Runs on load and on each committed grid choice. SelectedItem is preferred because it holds
    ''' the new choice at commit time; on load it can be Nothing, so Text, possibly set by
    ''' Load_save, is used instead.
    ''' </summary>
    Private Sub Lister_colonnes() Handles MyBase.Load, ComboBox_BD.SelectionChangeCommitted
        Dim Str_texte As String = ComboBox_Colonne.Text
        Dim Str_BD As String = If(ComboBox_BD.SelectedItem, ComboBox_BD.Text)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(ComboBox_Colonne, If(Str_BD = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1))
        End Using
        ' Restores the previous column text after the list refill.
        ComboBox_Colonne.Text = Str_texte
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
