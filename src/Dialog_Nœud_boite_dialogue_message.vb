Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>LES FENETRES : affiche un message (avec #VARIABLES#) pendant l'exécution.</summary>
Public Class Dialog_Nœud_boite_dialogue_message
    Public Str_save As String

    Private Sub Creer_save()
        ' CRLF inside the message would be read as a separator between save lines, so each CRLF is
        ' stored as LF. For example, "A" CRLF "B" is saved as "A" LF "B", and Load_save turns it
        ' back.
        Str_save = "V0.1" & vbCrLf & TextBox_message.Text.Replace(vbCrLf, vbLf)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        ' The whole message is read from the second save line, and its LFs are restored to CRLF.
        TextBox_message.Text = Split(Str_valeur_save, vbCrLf)(1).Replace(vbLf, vbCrLf)
    End Sub

    Public Function Play() As Boolean
        ' The empty check looks at the raw text before variables are replaced.
        If TextBox_message.Text = "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Message vide", Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Str_message As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_message.Text)
        ' The log line joins the message onto one line by replacing each CRLF with a space.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Message : " & Str_message.Replace(vbCrLf, " "), Type_Couleur_texte.Noir)
        ' MsgBox blocks until the user closes it, so the run pauses here.
        MsgBox(Str_message, MsgBoxStyle.Information, "DRANERO-BrasaNix")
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
