Imports Teigha.DatabaseServices

''' <summary>
''' Exports BD 1 (or BD 2) to the sheet BD_DRANERO of "DRANERO EXPORT EXCEL.xlsx" in the folder of
''' the drawing of its rows, or of a workbook chosen at run time, through
''' Class_Attributs.BD_DATAGRIDVIEW_EXPORT_excel.
''' </summary>
Public Class Dialog_Export_Excel
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1"
        Str_save = Str_save & vbCrLf & ComboBox_BD.Text
        Str_save = Str_save & vbCrLf & CheckBox_choisir_fichier.Checked
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        If Str_valeur_save = Nothing Then Exit Sub
        Dim strTexte() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = strTexte(1)
        CheckBox_choisir_fichier.Checked = strTexte(2)
    End Sub

    Private Function BD_choisie() As DataGridView
        If ComboBox_BD.Text = "BD 2" Then Return Form_DRANERO_BrasaNix.DataGridView_BD2
        Return Form_DRANERO_BrasaNix.DataGridView_BD1
    End Function

    Public Function Play() As Boolean
        Dim Str_erreur As String = Str_Test_Erreur_plugin()
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Using My_Class_Attributs As New Class_Attributs
            Try
                My_Class_Attributs.BD_DATAGRIDVIEW_EXPORT_excel(BD_choisie(), CheckBox_choisir_fichier.Checked)
            Catch ex As System.ComponentModel.Win32Exception
                ' The file is written; only handing it to its program failed.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture impossible : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            End Try
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & ComboBox_BD.Text & " -> " & Form_DRANERO_BrasaNix.SaveFileDialog_Excel_XLSX.FileName, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Without a file chosen at run time, the workbook goes beside the drawing named in the first
    ''' row's DRANERO-DWG cell, which must be open.
    ''' </summary>
    Private Function Str_Test_Erreur_plugin() As String
        Dim Grille As DataGridView = BD_choisie()
        If Grille.Columns.Count = 0 OrElse Grille.Rows.Count = 0 Then Return Me.Text & " - ERREUR - " & ComboBox_BD.Text & " est vide"
        If CheckBox_choisir_fichier.Checked Then Return ""
        If Not Grille.Columns.Contains("DRANERO-DWG") Then Return Me.Text & " - ERREUR - Colonne DRANERO-DWG introuvable dans " & ComboBox_BD.Text
        Dim Str_DWG As String = Grille("DRANERO-DWG", 0).Value
        Dim db As Database = Nothing
        If Str_DWG = "DWG 1" Then db = Form_DRANERO_BrasaNix.DWG1
        If Str_DWG = "DWG 2" Then db = Form_DRANERO_BrasaNix.DWG2
        If db Is Nothing Then Return Me.Text & " - ERREUR - Merci d'ouvrir le fichier du tableau : " & Str_DWG
        Return ""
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
