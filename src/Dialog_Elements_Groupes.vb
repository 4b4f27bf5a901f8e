Imports Teigha.DatabaseServices

''' <summary>
''' For each row of BD1 or BD2, gathers the attributes and texts of the other entities of its groups in DWG1 or DWG2,
''' into the columns "GROUPE-" + tag and GROUPE-TEXTE.
''' </summary>
Public Class Dialog_Elements_Groupes
    ''' <summary>
    ''' Three CRLF lines: version, drawing, grid.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Uses the ParamArray overload of String.Join, so the three values are joined in order.
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_BD.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        ' Play returns False before touching the grid when Bool_parametres_valides rejects the
        ' drawing, the grid, or the DRANERO-HANDLE requirement.
        If Not Bool_parametres_valides(Me.Text, DWG, ComboBox_DWG.Text, BD, ComboBox_BD.Text, {}, "DRANERO-HANDLE") Then Return False

        ' The import flag stays raised across the clearing and filling, then goes back to its
        ' previous value.
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        ' The values are appended to the cells: a new run starts from empty cells.
        For Each Colonne As DataGridViewColumn In BD.Columns
            ' Only GROUPE- columns present before the run are cleared. The prefix test is
            ' case-sensitive.
            If Colonne.Name.StartsWith("GROUPE-") Then
                For Each Ligne As DataGridViewRow In BD.Rows
                    Ligne.Cells(Colonne.Index).Value = Nothing
                Next
            End If
        Next
        Using My_Class_Attributs As New Class_Attributs
            ' Every row index is processed, sharing one Class_Attributs.
            For Int_ligne As Integer = 0 To BD.Rows.Count - 1
                My_Class_Attributs.Récupérer_information_groupe(BD, Int_ligne, DWG)
            Next
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        ' Sized after all writes so the new values are measured.
        BD.AutoResizeColumns()
        ' Lists every GROUPE- column now in the grid, including earlier ones left empty by this
        ' run.
        Dim Colonnes As String() = BD.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name).Where(Function(s) s.StartsWith("GROUPE-")).ToArray
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Colonnes.Length & " colonne(s) de groupe dans " & ComboBox_BD.Text & " : " & String.Join(", ", Colonnes), Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
