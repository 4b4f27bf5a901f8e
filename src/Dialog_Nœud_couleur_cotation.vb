Imports Teigha.DatabaseServices

''' <summary>
''' Sets the colours of the dimensions of DWG1 or DWG2 to ByBlock, in model space and/or in the block definitions and layouts.
''' </summary>
Public Class Dialog_Nœud_couleur_cotation
    ''' <summary>
    ''' Holds four CRLF-separated lines: "V0.1", the drawing choice, the model-space flag and the
    ''' blocks flag.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, CheckBox_espace_objet.Checked.ToString, CheckBox_blocs.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        ' The version line is not read. Missing lines leave the matching checkboxes unchanged
        ' because of On Error Resume Next.
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        CheckBox_espace_objet.Checked = CBool(Lignes(2))
        CheckBox_blocs.Checked = CBool(Lignes(3))
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' At least one scope must be ticked; otherwise nothing would be modified but success would
        ' still be reported.
        If Not CheckBox_espace_objet.Checked And Not CheckBox_blocs.Checked Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Cochez l'espace objet ou les blocs", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Both operations share one helper instance, with model space handled first and then the
        ' blocks. Either one can run on its own.
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            If CheckBox_espace_objet.Checked Then My_Class_DRANERO_Teigha.Modifier_couleur_cotations_sur_ESCPACE_OBJECT(DWG)
            If CheckBox_blocs.Checked Then My_Class_DRANERO_Teigha.MOdifier_cotation_couleur_en_du_bloc_DANS_LES_BLOCS(DWG)
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : cotations passées en DUBLOC (" & ComboBox_DWG.Text & ")", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
