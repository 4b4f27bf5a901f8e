''' <summary>
''' Plain OK/Cancel box whose CheckedListBox_liste_bloc is filled and read by the dialog that shows
''' it; both buttons only set DialogResult and close.
''' </summary>
Public Class Dialog_boite_de_dialogue_Bloc_Liste

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
