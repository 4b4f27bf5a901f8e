Imports Teigha.DatabaseServices

''' <summary>
''' Gives every model-space entity of DWG1 or DWG2 one colour, named (ROUGE, DUCALQUE ...) or as a colour index.
''' </summary>
Public Class Dialog_Mise_a_jour_couleur
    Public Str_save As String

    Private Sub Creer_save()
        ' Three lines: version, drawing, colour text. Load_save reads indexes 1 and 2.
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_couleur.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Errors from a short save are ignored, and the controls keep their text.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_couleur.Text = Lignes(2)
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Str_couleur As String
        Dim Int_couleur As Integer
        Using My_Class_Attributs As New Class_Attributs
            ' Variables are replaced and spaces trimmed before Color_Index turns the colour text
            ' into the index text tested below.
            Str_couleur = My_Class_Attributs.Color_Index(Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_couleur.Text).Trim)
        End Using
        ' Only whole numbers from 0 to 256 pass. For example, "300", or a name Color_Index leaves
        ' non-numeric, is rejected without changing the drawing.
        If Not Integer.TryParse(Str_couleur, Int_couleur) OrElse Int_couleur < 0 OrElse Int_couleur > 256 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Couleur inconnue : " & ComboBox_couleur.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' A single call recolours the whole model space of the chosen drawing.
            My_Class_DRANERO_Teigha.Modifier_COULEUR_elements_de_Lespace_MODEL(DWG, Int_couleur)
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : éléments de l'espace objet en couleur " & Str_couleur & " (" & ComboBox_DWG.Text & ")", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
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
