''' <summary>
''' Nomenclature : regroupe les lignes du tableau choisi (BD 1 ou BD 2) par la valeur d'une colonne
''' (Class_DRANERO_Nomenclature.Creer_nomenclature_suivant_BD), puis affiche la nomenclature
''' (Dialog_Nomenclature_USER) ou la copie dans BD 2. Les modèles Excel et DWG servent aux exports
''' de la nomenclature affichée.
''' </summary>
Public Class Dialog_Nomenclature
    Public Str_save As String

    Private Sub Creer_save()
        ' Ten lines in this order. Load_save reads indexes 1 to 9, with the two check boxes stored
        ' as True or False.
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_BD.Text, ComboBox_DWG.Text, ComboBox_Colonne.Text, ComboBox_Differencier_blocs.Text, ComboBox_aditionner_colonne.Text,
            CheckBox_creer_image_blocs.Checked.ToString, CheckBox_exporter_vers_BD2.Checked.ToString, TextBox_fichier_excel.Text, TextBox_fichier_DWG.Text})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Errors from a short save are ignored, and the remaining controls keep their text.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_BD.Text = Lignes(1)
        ComboBox_DWG.Text = Lignes(2)
        ComboBox_Colonne.Text = Lignes(3)
        ComboBox_Differencier_blocs.Text = Lignes(4)
        ComboBox_aditionner_colonne.Text = Lignes(5)
        CheckBox_creer_image_blocs.Checked = CBool(Lignes(6))
        CheckBox_exporter_vers_BD2.Checked = CBool(Lignes(7))
        TextBox_fichier_excel.Text = Lignes(8)
        TextBox_fichier_DWG.Text = Lignes(9)
    End Sub

    Public Function Play() As Boolean
        ' Only the exact text "BD 2" selects the second grid. Anything else uses BD 1.
        Dim BD As DataGridView = If(ComboBox_BD.Text = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        ' Writes the resolved names back into the controls, because Creer_nomenclature_suivant_BD
        ' reads them from this form. A later Creer_save would then store the resolved text.
        For Each Parametre As Control In {ComboBox_Colonne, ComboBox_Differencier_blocs, ComboBox_aditionner_colonne, TextBox_fichier_excel, TextBox_fichier_DWG}
            Parametre.Text = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Parametre.Text)
        Next
        Dim Str_erreur As String = ""
        ' DWG1 must be open even when BD 2 is the chosen grid.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
            Str_erreur = "Aucun fichier DWG 1 ouvert"
        ElseIf ComboBox_Colonne.Text = "" Then
            Str_erreur = "Merci de choisir la colonne à regrouper"
        Else
            ' Empty optional columns are skipped. The first missing name stops the check and is
            ' the one reported.
            For Each Str_colonne In {ComboBox_Colonne.Text, ComboBox_Differencier_blocs.Text, ComboBox_aditionner_colonne.Text, "DRANERO-HANDLE", "DRANERO-LAYER", "DRANERO-NOM_BLOC"}
                If Str_colonne <> "" And Not BD.Columns.Contains(Str_colonne) Then
                    Str_erreur = "Colonne introuvable dans " & ComboBox_BD.Text & " : " & Str_colonne
                    Exit For
                End If
            Next
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim Int_articles As Integer
        Using My_Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature
            ' Passes the form itself as the settings, with True where
            ' Dialog_MAJ_Dossier_Nomenclature passes False.
            My_Class_DRANERO_Nomenclature.Creer_nomenclature_suivant_BD(BD, Me, True)
            ' The row count is read inside the Using block, while the nomenclature object is still
            ' open.
            Int_articles = My_Class_DRANERO_Nomenclature.My_Dialog_Nomenclature_USER.DataGridView_Nomenclature.Rows.Count
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Nomenclature de " & ComboBox_BD.Text & " : " & Int_articles & " article(s)" & If(CheckBox_exporter_vers_BD2.Checked, " copiés dans BD 2", ""), Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Nomenclature_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The column lists come from the grid selected when the form loads. Each combo keeps its
        ' text.
        Dim BD As DataGridView = If(ComboBox_BD.Text = "BD 2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            For Each Liste In {ComboBox_Colonne, ComboBox_Differencier_blocs, ComboBox_aditionner_colonne}
                Dim Str_texte As String = Liste.Text
                My_Class_DRANERO_Teigha.Liste_Colonne_dans_ComboBox(Liste, BD)
                Liste.Text = Str_texte
            Next
        End Using
    End Sub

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
