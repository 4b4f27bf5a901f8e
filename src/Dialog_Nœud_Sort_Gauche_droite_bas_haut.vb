Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>
''' TRIER BASES DE DONNEES : range les lignes d'une BD par bandes de hauteur donnée, puis de gauche
''' à droite dans chaque bande (Class_Outils.Trier_Datagridview_Gauche_droite_vas_haut).
''' </summary>
Public Class Dialog_Nœud_Sort_Gauche_droite_bas_haut
    ''' <summary>
    ''' Holds "V0.1", the BD and the band height, one per line.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & ComboBox_BD.Text & vbCrLf & TextBox_hauteur.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        ' VB's Split yields fewer items for a short save, and each missing index is skipped, which
        ' leaves the matching control unchanged.
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_BD.Text = Str_lignes(1)
        TextBox_hauteur.Text = Str_lignes(2)
    End Sub

    Public Function Play() As Boolean
        ' Only the exact text "BD2" selects BD2; anything else sorts BD1.
        Dim Grille As DataGridView = If(ComboBox_BD.Text = "BD2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1)
        ' The height is passed through variable replacement, so a variable can supply it.
        Dim Str_hauteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_hauteur.Text)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Both position columns must be present, because the band sort reads the X and Y
            ' positions. And evaluates both checks.
            If Not (My_Class_DRANERO_Teigha.Verification_presence_colonne(Grille, "DRANERO-POSITION_X") And My_Class_DRANERO_Teigha.Verification_presence_colonne(Grille, "DRANERO-POSITION_Y")) Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Colonnes DRANERO-POSITION_X / DRANERO-POSITION_Y absentes de " & ComboBox_BD.Text, Type_Couleur_texte.Rouge)
                Return False
            End If
        End Using
        ' The height must be numeric and at least 1. CInt then rounds to the nearest even integer
        ' on a tie, so "2.5" gives bands of 2 and "3.5" gives bands of 4, while "0.5" is refused.
        If Not IsNumeric(Str_hauteur) OrElse Val(Str_hauteur) < 1 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Hauteur incorrecte : " & Str_hauteur, Type_Couleur_texte.Rouge)
            Return False
        End If
        Using My_Class_Outils As New Class_Outils
            My_Class_Outils.Trier_Datagridview_Gauche_droite_vas_haut(Grille, CInt(Val(Str_hauteur)))
        End Using
        ' The message reports the rounded height that was actually used.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(ComboBox_BD.Text & " triée de gauche à droite par bandes de " & CInt(Val(Str_hauteur)), Type_Couleur_texte.Vert)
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
