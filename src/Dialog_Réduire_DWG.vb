Imports Teigha.DatabaseServices

''' <summary>
''' Shrinks DWG1 or DWG2: deletes the wipeouts and the entities of the layers that are off or frozen (model space,
''' block definitions on request) and, on request, the exploded hatches.
''' </summary>
Public Class Dialog_Réduire_DWG
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, CheckBox_blocs.Checked.ToString, CheckBox_hachures_explosees.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        CheckBox_blocs.Checked = CBool(Lignes(2))
        CheckBox_hachures_explosees.Checked = CBool(Lignes(3))
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Checked = layer on and not frozen; the same list serves as the on/off list and as the freeze list.
        Using Liste_calques As New CheckedListBox
            Using My_Class_Attributs As New Class_Attributs
                My_Class_Attributs.Liste_les_layer(DWG, True, Liste_calques)
            End Using
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Réduire_DWG(DWG, Liste_calques, Liste_calques)
                If CheckBox_blocs.Checked Then My_Class_DRANERO_Teigha.Reduire_DWG_Dans_BLOCS(DWG, Liste_calques, Liste_calques)
                If CheckBox_hachures_explosees.Checked Then My_Class_DRANERO_Teigha.Supprimer_hachure_exploser_DWG_Dans_BLOCS(DWG, Liste_calques, Liste_calques)
            End Using
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & (Liste_calques.Items.Count - Liste_calques.CheckedItems.Count) & " calque(s) éteint(s) ou gelé(s) vidé(s) (" & ComboBox_DWG.Text & ")", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        End Using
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
