''' <summary>
''' Shows the layers of DWG 1 in a list box, refilled each time it loads; OK and Cancel only set
''' DialogResult and close.
''' </summary>
Public Class Dialog_calque_tableur

    ' Lists the layers of DWG 1 each time the window is opened.
    Private Sub Dialog_calque_tableur_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared first so that reopening does not duplicate entries. Without DWG 1 the list stays
        ' empty.
        ListBox_calques.Items.Clear()
        If Form_DRANERO_BrasaNix.DWG1 = Nothing Then Exit Sub
        Using My_Class_Attributs As New Class_Attributs
            My_Class_Attributs.Liste_les_layer_LISTBOX(Form_DRANERO_BrasaNix.DWG1, ListBox_calques)
        End Using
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
