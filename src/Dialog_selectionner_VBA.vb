''' <summary>
''' Shows a checklist of the macro workbook names found in the plugin folder and closes with OK or
''' Cancel. It keeps no save string and has no Play of its own.
''' </summary>
Public Class Dialog_selectionner_VBA

    ' Lists the macro workbooks of the plugin folder's $-VBA sub-folder.
    Private Sub Dialog_selectionner_VBA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim My_Class_Fichier_Ini As New Class_Fichier_Ini
        ' The folder is rebuilt on every Load, so workbooks added while the dialog is closed
        ' appear the next time it opens.
        Dim Str_dossier As String = My_Class_Fichier_Ini.Path_Myplugin() & "\$-VBA\"
        CheckedListBox_liste_MACRO.Items.Clear()
        ' A missing folder leaves the list empty rather than failing.
        If IO.Directory.Exists(Str_dossier) = False Then Exit Sub
        For Each Str_fichier As String In IO.Directory.GetFiles(Str_dossier, "*.xlsm")
            ' Only the file name is kept, without its folder.
            CheckedListBox_liste_MACRO.Items.Add(IO.Path.GetFileName(Str_fichier))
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
