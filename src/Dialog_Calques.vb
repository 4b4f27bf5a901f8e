''' <summary>
''' Shows the layers of DWG 1 or DWG 2 (Class_Attributs.Outils_calques_form) and removes the rows of
''' BD 1 or BD 2 on the checked layers, or keeps only those; the layers named here start checked.
''' </summary>
Public Class Dialog_Calques
    ''' <summary>
    ''' The save has six lines. The mode is stored once, as RadioButton_supprimer.Checked.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_BD.Text, ComboBox_DWG.Text, RadioButton_supprimer.Checked.ToString, TextBox_Message.Text, TextBox_Calques_coches.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Lignes As String() = Str_valeur_save.Split({vbCrLf}, StringSplitOptions.None)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_DWG.Text = Lignes(2)
        ' Both radios are set from the same boolean so that exactly one is checked.
        RadioButton_conserver.Checked = Not CBool(Lignes(3))
        RadioButton_supprimer.Checked = CBool(Lignes(3))
        TextBox_Message.Text = Lignes(4)
        TextBox_Calques_coches.Text = Lignes(5)
    End Sub

    Public Function Play() As Boolean
        Dim Grille As DataGridView = Datagridview_BD(ComboBox_BD.Text)
        If Grille Is Nothing Then Return False
        Dim DWG As Teigha.DatabaseServices.Database = Nothing
        ' Only the exact texts "DWG 1" and "DWG 2" select a drawing. Any other text leaves Nothing
        ' and is reported.
        If ComboBox_DWG.Text = "DWG 1" Then DWG = Form_DRANERO_BrasaNix.DWG1
        If ComboBox_DWG.Text = "DWG 2" Then DWG = Form_DRANERO_BrasaNix.DWG2
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : pas de dessin ouvert pour """ & ComboBox_DWG.Text & """", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        If Not Bool_colonne_presente(Grille, "DRANERO-LAYER") Then Return False

        ' The removed count is the row count before minus after. For example, 120 before and 95
        ' after gives 25.
        Dim Int_lignes_avant As Integer = Grille.Rows.Count
        ' The layers to check are handed to the layer window through the shared Str_calques_coches
        ' field. The Finally block clears it even on an exception, so later openings do not
        ' inherit the list.
        Dialog_boite_de_dialogue_Calques.Str_calques_coches = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Calques_coches.Text)
        Try
            Using My_Class_Attributs As New Class_Attributs
                My_Class_Attributs.Outils_calques_form(DWG, Grille, RadioButton_supprimer.Checked, Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_Message.Text))
            End Using
        Finally
            Dialog_boite_de_dialogue_Calques.Str_calques_coches = ""
        End Try
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Int_lignes_avant - Grille.Rows.Count & " ligne(s) supprimée(s) suivant les calques dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
