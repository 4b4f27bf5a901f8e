Imports Teigha.DatabaseServices

''' <summary>
''' Fills the column DRANERO-GROUPE of BD1 or BD2: for each row, the groups of DWG1 or DWG2 holding its entity (name, or
''' description when asked and given), each followed by "/#/", as the other group functions read them.
''' </summary>
Public Class Dialog_Info_groupe_Blocs
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, CheckBox_description.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        CheckBox_description.Checked = CBool(Lignes(3))
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        If Not Bool_parametres_valides(Me.Text, DWG, ComboBox_DWG.Text, BD, ComboBox_BD.Text, {}, "DRANERO-HANDLE") Then Return False

        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        ' The groups are appended to the cells: a new run starts from empty cells.
        If Bool_colonne(BD, "DRANERO-GROUPE") Then
            For Each Ligne As DataGridViewRow In BD.Rows
                Ligne.Cells("DRANERO-GROUPE").Value = Nothing
            Next
        End If
        Using My_Class_Attributs As New Class_Attributs
            My_Class_Attributs.Importer_Information_groupe(DWG, BD, True, CheckBox_description.Checked)
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        BD.AutoResizeColumns()
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Int_lignes_renseignees(BD, "DRANERO-GROUPE") & " ligne(s) de " & ComboBox_BD.Text & " dans un groupe", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
