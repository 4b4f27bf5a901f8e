Imports Teigha.DatabaseServices

''' <summary>
''' Adds to the block rows of BD1 or BD2 one column per dynamic property (value of the reference) of the dynamic blocks
''' of DWG1 or DWG2.
''' </summary>
Public Class Dialog_Importer_information_dynamiques
    Public Str_save As String

    Private Sub Creer_save()
        ' The saved lines are the version tag, then the drawing choice, then the table choice;
        ' Load_save reads them back from index 1.
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_BD.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' A save with missing lines leaves the later combos unchanged instead of raising.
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
        Dim Str_erreur As String = ""
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' A table with no DRANERO-NOM_BLOC column has no block rows, so the import would have
            ' nothing to match.
            If Not My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, "DRANERO-NOM_BLOC") Then Str_erreur = "Aucun bloc présent dans " & ComboBox_BD.Text
        End Using
        ' This check runs after the column check and overwrites its message, so when both fail the
        ' missing drawing is reported.
        If DWG Is Nothing Then Str_erreur = "Aucun fichier " & ComboBox_DWG.Text & " ouvert"
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' The column count is taken before the import, and the difference is reported afterwards:
        ' 12 columns before and 15 after reports 3 properties. A property whose column already
        ' existed is not counted.
        Dim Int_colonnes As Integer = BD.Columns.Count
        ' The flag is held True for the import and then set back to the value it had before.
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_Attributs As New Class_Attributs
            My_Class_Attributs.Importer_Information_Dynamique(DWG, BD)
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        BD.AutoResizeColumns()
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & (BD.Columns.Count - Int_colonnes) & " propriété(s) dynamique(s) ajoutée(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
