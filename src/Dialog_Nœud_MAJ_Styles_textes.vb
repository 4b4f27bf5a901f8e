Imports Teigha.DatabaseServices

''' <summary>
''' Passe la police de chaque style de texte du plan choisi (DWG 1 ou DWG 2) en arial.ttf
''' (Class_DRANERO_Teigha.Mise_a_jour_Texte_bloc_en_arial).
''' </summary>
Public Class Dialog_Nœud_MAJ_Styles_textes
    ''' <summary>
    ''' Holds "V0.1" and then the DWG choice on a second line.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & ComboBox_DWG.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        ' The incoming string is kept as is, so a node that is opened and then cancelled keeps its
        ' earlier settings.
        Str_save = Str_valeur_save
        ' With an empty save, the combo box keeps its design-time value.
        If Str_valeur_save = "" Then Exit Sub
        ComboBox_DWG.Text = Split(Str_valeur_save, vbCrLf)(1)
    End Sub

    Public Function Play() As Boolean
        ' Only the exact text "DWG 2" targets DWG2; any other value targets DWG1.
        Dim DWG As Database = If(ComboBox_DWG.Text = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier ouvert en " & ComboBox_DWG.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' The helper is disposed as soon as the font update returns.
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Mise_a_jour_Texte_bloc_en_arial(DWG)
        End Using
        ' The success message names the full path of the drawing that was changed.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Styles de textes passés en arial.ttf : " & DWG.Filename, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
