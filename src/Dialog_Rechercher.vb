Imports Teigha.DatabaseServices

''' <summary>
''' Recherche un texte dans le plan choisi : les textes de l'espace objet (et de l'espace papier)
''' qui le contiennent, et les blocs dont la définition le contient, sont ajoutés au tableau choisi
''' avec leur handle.
''' </summary>
Public Class Dialog_Rechercher
    ''' <summary>
    ''' Seven lines: version, text, layer, DWG, BD, paper-space flag and blocks flag.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, {"V0.1", TextBox_texte_rechercher.Text, TextBox_calque.Text, ComboBox_DWG.Text, ComboBox_BD.Text, CheckBox_espace_papier.Checked.ToString, CheckBox_blocs.Checked.ToString})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Split(Str_valeur_save, vbCrLf)
        TextBox_texte_rechercher.Text = Lignes(1)
        TextBox_calque.Text = Lignes(2)
        ComboBox_DWG.Text = Lignes(3)
        ComboBox_BD.Text = Lignes(4)
        CheckBox_espace_papier.Checked = CBool(Lignes(5))
        CheckBox_blocs.Checked = CBool(Lignes(6))
    End Sub

    Public Function Play() As Boolean
        ' Only "DWG 2" selects DWG2, and only "BD 2" selects BD2 further down. Any other text
        ' falls back to DWG1 or BD1.
        Dim DWG As Database = If(ComboBox_DWG.Text = "DWG 2", Form_DRANERO_BrasaNix.DWG2, Form_DRANERO_BrasaNix.DWG1)
        Dim Str_texte As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_texte_rechercher.Text)
        Dim Str_calque As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_calque.Text)
        Dim Str_erreur As String = ""
        If DWG Is Nothing Then Str_erreur = "Aucun fichier ouvert en " & ComboBox_DWG.Text
        ' This check comes after the drawing check, so when both fail only the missing-text
        ' message is shown.
        If Str_texte = "" Then Str_erreur = "Merci de saisir le texte à rechercher"
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim BD As DataGridView = If(ComboBox_BD.Text = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        ' The row count is taken before the imports. The number reported at the end is how much
        ' the grid grew: 12 rows before and 15 after reports 3.
        Dim Int_lignes As Integer = BD.Rows.Count
        Using My_Class_Attributs As New Class_Attributs
            ' Model-space texts are always searched. The layer filter Str_calque is passed to both
            ' text imports but not to the block search.
            My_Class_Attributs.Importer_Datagrdiview_TEXTE(BD, DWG, Str_texte, Str_calque, ComboBox_DWG.Text)
            If CheckBox_espace_papier.Checked Then My_Class_Attributs.Importer_Datagrdiview_TEXTE_ESPACE_PAPIER(BD, DWG, Str_texte, Str_calque, ComboBox_DWG.Text)
            If CheckBox_blocs.Checked Then
                ' This ComboBox is never shown. It serves only as the container that
                ' Liste_Blocks_BD_dans_ComboBox fills with the drawing's block names.
                Dim Blocs As New ComboBox
                Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                    My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(Blocs, DWG)
                    For Each Objet_bloc As Object In Blocs.Items
                        Dim Str_bloc As String = Objet_bloc
                        ' Contains is case-sensitive. Each block whose definition text holds the
                        ' search text is imported through
                        ' Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL.
                        If My_Class_DRANERO_Teigha.Bloc_recuperer_texte_ou_info_dans_blocs(DWG, Str_bloc).Contains(Str_texte) Then
                            My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(BD, DWG, Str_bloc, ComboBox_DWG.Text)
                        End If
                    Next
                End Using
            End If
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Rechercher """ & Str_texte & """ : " & BD.Rows.Count - Int_lignes & " élément(s) trouvé(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
