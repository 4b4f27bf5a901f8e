Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>
''' LES FENETRES : pendant l'exécution, l'utilisateur choisit un bloc de DWG1 puis un de ses attributs ;
''' le bloc et l'attribut vont chacun dans une variable.
''' </summary>
Public Class Dialog_boite_dialogue_bloc_et_attribut
    ''' <summary>
    ''' Settings as CrLf-separated lines, written only on OK.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Lines: the tag, the default block, the variable for the block, then the variable for the
        ' attribute.
        Str_save = "V0.1" & vbCrLf & ComboBox_Bloc.Text & vbCrLf & ComboBox_Variable_bloc.Text & vbCrLf & ComboBox_Variable_attribut.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Missing lines are skipped and the rest still loads.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Bloc.Text = Str_lignes(1)
        ComboBox_Variable_bloc.Text = Str_lignes(2)
        ComboBox_Variable_attribut.Text = Str_lignes(3)
    End Sub

    Public Function Play() As Boolean
        ' Both target variables must exist before any window is shown.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Or Dialog_Nœud_maj_valeur_variable.Int_Ligne_variable(ComboBox_Variable_bloc.Text) = -1 Or Dialog_Nœud_maj_valeur_variable.Int_Ligne_variable(ComboBox_Variable_attribut.Text) = -1 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier DWG1 ouvert ou variable introuvable", Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Str_bloc As String
        Using Fenetre As New Dialog_Liste_box
            Fenetre.Text = Me.Text
            Fenetre.Label_texte.Text = "Choisir un bloc"
            ' DropDownList limits the choice to blocks that exist in DWG 1.
            Fenetre.ComboBox_Attribut.DropDownStyle = ComboBoxStyle.DropDownList
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(Fenetre.ComboBox_Attribut, Form_DRANERO_BrasaNix.DWG1)
            End Using
            ' Preselects the saved default block, after Str_Convertir_texte_en_variable. When that
            ' name is not in the list, IndexOf gives -1 and Math.Max turns it into 0, the first
            ' block.
            Fenetre.ComboBox_Attribut.SelectedIndex = Math.Max(0, Fenetre.ComboBox_Attribut.Items.IndexOf(Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Bloc.Text)))
            ' OrElse keeps the window from opening when DWG 1 has no block. An empty list and a
            ' cancel give the same message.
            If Fenetre.ComboBox_Attribut.Items.Count = 0 OrElse Fenetre.ShowDialog() <> DialogResult.OK Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun bloc choisi", Type_Couleur_texte.Rouge)
                Return False
            End If
            Str_bloc = Fenetre.ComboBox_Attribut.Text
        End Using
        ' The attribute is chosen for the picked block. An empty result means none was chosen, and
        ' nothing is assigned.
        Dim Str_attribut As String = Dialog_Boite_dialogue_Attribut.Str_Choisir_attribut(Me.Text, Str_bloc)
        If Str_attribut = "" Then Return False
        ' And, not AndAlso, so both variables are assigned even if the first assignment fails. The
        ' result is True only when both succeed.
        Return Dialog_Nœud_maj_valeur_variable.Affecter_variable(ComboBox_Variable_bloc.Text, Str_bloc) And Dialog_Nœud_maj_valeur_variable.Affecter_variable(ComboBox_Variable_attribut.Text, Str_attribut)
    End Function

    Private Sub Dialog_boite_dialogue_bloc_et_attribut_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dialog_Nœud_maj_valeur_variable.Liste_variables_dans_ComboBox(ComboBox_Variable_bloc)
        Dialog_Nœud_maj_valeur_variable.Liste_variables_dans_ComboBox(ComboBox_Variable_attribut)
        ' Saved and restored so that the default block loaded by Load_save survives the refill.
        Dim Str_bloc As String = ComboBox_Bloc.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(ComboBox_Bloc, Form_DRANERO_BrasaNix.DWG1)
        End Using
        ComboBox_Bloc.Text = Str_bloc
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
