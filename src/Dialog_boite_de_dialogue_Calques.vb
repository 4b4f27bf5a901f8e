''' <summary>
''' On load, checks every listed layer whose name appears in the shared Str_calques_coches. OK and
''' Cancel only set DialogResult and close, leaving the caller to read the checked items.
''' </summary>
Public Class Dialog_boite_de_dialogue_Calques
    ''' <summary>
    ''' Layer names, separated by ";", that start checked when the box opens (set by Dialog_Calques for one run).
    ''' </summary>
    Public Shared Str_calques_coches As String = ""

    Private Sub Dialog_boite_de_dialogue_Calques_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Names are trimmed after splitting on ";", so "A; B" matches the layers "A" and "B". The
        ' match is exact, including case.
        Dim Les_calques As String() = Str_calques_coches.Split(";"c).Select(Function(Str_calque) Str_calque.Trim).ToArray
        For i As Integer = 0 To CheckedListBox_liste_calques.Items.Count - 1
            ' Items are only ever checked here, never unchecked.
            If Les_calques.Contains(CStr(CheckedListBox_liste_calques.Items(i))) Then CheckedListBox_liste_calques.SetItemChecked(i, True)
        Next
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
