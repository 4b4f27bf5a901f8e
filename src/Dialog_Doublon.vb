Public Class Dialog_Doublon
    Public Str_save As String

    Private Sub Creer_save()
        ' Settings version marker, set only by OK.
        Str_save = "V0.1"
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        Str_save = Str_valeur_save
    End Sub

    Public Function Play() As Boolean
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Fonction pas encore disponible", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
        Return False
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
