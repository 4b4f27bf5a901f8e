''' <summary>
''' Creates a layer (name with #VARIABLE#, colour index) in DWG1 or DWG2 when it does not exist yet.
''' </summary>
Public Class Dialog_Creer_calque
    ''' <summary>
    ''' The save has four lines: marker, drawing, layer name and colour index.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, TextBox_nom_calque.Text, NumericUpDown_couleur.Value.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        TextBox_nom_calque.Text = Lignes(2)
        ' An unreadable or out-of-range colour raises in CDec and is skipped, keeping the current
        ' value.
        NumericUpDown_couleur.Value = CDec(Lignes(3))
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Teigha.DatabaseServices.Database = DWG_choisi(ComboBox_DWG.Text)
        ' Trimming happens after variables are resolved, so a variable that expands to spaces
        ' gives an empty name.
        Dim Str_nom_calque As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_nom_calque.Text).Trim
        Dim Str_erreur As String = ""
        If Str_nom_calque = "" Then Str_erreur = "Nom du calque vide"
        ' The drawing check comes last and overrides the empty-name message.
        If DWG Is Nothing Then Str_erreur = "Aucun fichier " & ComboBox_DWG.Text & " ouvert"
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Creer_layer(DWG, Str_nom_calque, CInt(NumericUpDown_couleur.Value))
        End Using
        Using My_Class_Attributs As New Class_Attributs
            ' Success is judged by looking the layer up afterwards, so an existing layer and a
            ' newly created one are both reported in green.
            If My_Class_Attributs.Bool_test_layer(DWG, Str_nom_calque) = False Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : calque " & Str_nom_calque & " absent de " & ComboBox_DWG.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
                Return False
            End If
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : calque " & Str_nom_calque & " présent dans " & ComboBox_DWG.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
