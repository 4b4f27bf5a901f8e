Imports Teigha.DatabaseServices

''' <summary>
''' Lists the block definitions of DWG1 or DWG2 into BD1 or BD2 (one BLOC row each), filtered on the name.
''' </summary>
Public Class Dialog_Nœud_lister_blocs
    ''' <summary>
    ''' Holds six CRLF-separated lines: "V0.1", the drawing, the grid, the include filter, the
    ''' exclude filter and the all-blocks flag.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, TextBox_inclure.Text, TextBox_exclure.Text, CheckBox_tous_blocs.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        TextBox_inclure.Text = Lignes(3)
        TextBox_exclure.Text = Lignes(4)
        CheckBox_tous_blocs.Checked = CBool(Lignes(5))
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        Dim Int_lignes As Integer = BD.Rows.Count
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        ' The import flag is set to True during the listing and then restored to its previous
        ' value.
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Asterisks are stripped from the include filter but not from the exclude filter. Both
            ' filters are converted first.
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_DATAGRIDVIEW(BD, DWG, Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_inclure.Text).Replace("*", ""), Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_exclure.Text), ComboBox_DWG.Text, CheckBox_tous_blocs.Checked)
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        BD.AutoResizeColumns()
        ' The count reported is the number of rows added to the grid.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & (BD.Rows.Count - Int_lignes) & " bloc(s) listé(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
