' Dialog that takes an image pasted from the clipboard and passes it, with a DWG path picked by
' the user, to Class_DRANERO_Teigha.Generer_QR_CODE. Play checks the plugin conditions, shows the
' dialog modally, and reports any failure in red on the main form.
Imports Namespace_DRANERO_CADTools.CadTools
Public Class Dialog_QR_CODE
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1"
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        If Str_valeur_save = Nothing Then Exit Sub
        If Str_valeur_save = "" Then Exit Sub

        Dim datas() As String = Str_valeur_save.Split(ControlChars.CrLf)
    End Sub

    Public Function Play() As Boolean

        ' An empty string means no error, and since Str_Test_Erreur_plugin returns "" the dialog
        ' is always shown.
        Dim Str_erreur As String = Str_Test_Erreur_plugin()
        If Str_erreur = "" Then
            ' The return value reflects only the precondition check, not whether the user pressed
            ' OK or Cancel.
            Play = True
        Else
            ' Erreur des conditions pour le plugin
            Play = False
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Exit Function
        End If

        On Error Resume Next

        ShowDialog()


    End Function

    Private Function Str_Test_Erreur_plugin() As String
        Return ""
    End Function

    ' creer sauvegarde
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Str_save is filled only on OK, so a caller reading it after Cancel sees its earlier
        ' value.
        Creer_save()

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim image As Image
        ' GetImage returns Nothing when the clipboard holds no image, which clears the picture
        ' box.
        image = My.Computer.Clipboard.GetImage()
        PictureBox_chantier.Image = image

    End Sub

    Private Sub Dialog_QR_CODE_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        If SaveFileDialog_DWG.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha

            ' The image currently shown is passed as is, together with the path chosen in the save
            ' dialog.
            Class_DRANERO_Teigha.Generer_QR_CODE(PictureBox_chantier.Image, SaveFileDialog_DWG.FileName)
        End If
    End Sub
End Class
