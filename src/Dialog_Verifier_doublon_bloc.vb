Imports Teigha.DatabaseServices

''' <summary>
''' Marks the superposed identical block references of DWG1 or DWG2 (red circles on layer DRANERO-VERIFICATIONS).
''' </summary>
Public Class Dialog_Verifier_doublon_bloc
    ''' <summary>
    ''' Settings are stored as the tag and the DWG choice.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & ComboBox_DWG.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        ComboBox_DWG.Text = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)(1)
    End Sub

    Public Function Play() As Boolean
        ' DWG_choisi maps the combo text to an open drawing; Nothing stops the run with that text
        ' in the message.
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Verification_doublon_blocs_DWG(DWG)
            ' int_Doublon is read from the same instance right after the check, inside the Using
            ' block, before that instance is disposed.
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & My_Class_DRANERO_Teigha.int_Doublon & " doublon(s) trouvé(s) (" & ComboBox_DWG.Text & ")", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End Using
        Return True
    End Function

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
