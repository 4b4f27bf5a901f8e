Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>LES FENETRES : pose une question pendant l'exécution et range la réponse dans une variable.</summary>
Public Class Dialog_Nœud_boite_dialogue_input
    ''' <summary>
    ''' Holds "V0.1", the variable, the question and the default answer, one per line.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & ComboBox_Variable.Text & vbCrLf & TextBox_question.Text & vbCrLf & TextBox_defaut.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Variable.Text = Str_lignes(1)
        TextBox_question.Text = Str_lignes(2)
        TextBox_defaut.Text = Str_lignes(3)
    End Sub

    Public Function Play() As Boolean
        ' The variable is checked before asking, so the user is never asked a question whose
        ' answer cannot be stored.
        If Dialog_Nœud_maj_valeur_variable.Int_Ligne_variable(ComboBox_Variable.Text) = -1 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Variable introuvable : " & ComboBox_Variable.Text, Type_Couleur_texte.Rouge)
            Return False
        End If
        Using Fenetre As New Dialog_Liste_box
            Fenetre.Text = Me.Text
            ' The question and the default answer both have their variables replaced at run time,
            ' not when the node is saved.
            Fenetre.Label_texte.Text = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_question.Text)
            Fenetre.ComboBox_Attribut.Text = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_defaut.Text)
            ' Cancelling stops the run with False and leaves the variable unchanged.
            If Fenetre.ShowDialog() <> DialogResult.OK Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Saisie annulée", Type_Couleur_texte.Rouge)
                Return False
            End If
            ' The stored value is the combo box text, so the user can accept the default or type a
            ' new answer.
            Return Dialog_Nœud_maj_valeur_variable.Affecter_variable(ComboBox_Variable.Text, Fenetre.ComboBox_Attribut.Text)
        End Using
    End Function

    Private Sub Dialog_Nœud_boite_dialogue_input_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dialog_Nœud_maj_valeur_variable.Liste_variables_dans_ComboBox(ComboBox_Variable)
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
