''' <summary>
''' Adds to the block rows of BD1 or BD2 the bounding box of each block (DRANERO-BOUDING-BOX-MIN/MAX/CENTER-X/Y), read in
''' the drawing named by the row's DRANERO-DWG.
''' </summary>
Public Class Dialog_Bounding_box
    ''' <summary>
    ''' The save has two lines: the "V0.1" marker and the grid name.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
    End Sub

    Public Function Play() As Boolean
        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        ' Str_erreur_lignes_DWG checks the grid using the DRANERO-HANDLE column. It returns ""
        ' when the grid can be used and a message otherwise.
        Dim Str_erreur As String = Str_erreur_lignes_DWG(BD, "DRANERO-HANDLE", "Aucun bloc présent dans " & ComboBox_BD.Text)
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' The import flag's previous value is kept, the flag is set to True during the update, and
        ' it is restored afterwards. A caller that already had it set keeps it set.
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Mise_a_jour_Bouding_BOX(BD)
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        ' The columns are resized to fit the newly written coordinates.
        BD.AutoResizeColumns()
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : boîtes englobantes mises à jour dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
