''' <summary>
''' Checked list of a drawing's layouts, filled by Load_DWG; the caller reads
''' CheckedListBox_liste_presentation after OK closes it.
''' </summary>
Public Class Dialog_boite_de_dialogue_liste_presentation

    ''' <summary>
    ''' Fills the list with the layouts of the drawing, in tab order.
    ''' </summary>
    Public Sub Load_DWG(ByVal db As Teigha.DatabaseServices.Database)
        Dim My_Class_PDF As New Class_PDF
        ' Load_DWG must run before the box is shown, since nothing else fills the list.
        My_Class_PDF.Liste_Layout_dans_CheckedListBox(CheckedListBox_liste_presentation, db)
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
