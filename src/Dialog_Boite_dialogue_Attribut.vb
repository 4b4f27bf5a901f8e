Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>LES FENETRES : pendant l'exécution, l'utilisateur choisit un attribut d'un bloc de DWG1, rangé dans une variable.</summary>
Public Class Dialog_Boite_dialogue_Attribut
    ''' <summary>
    ''' The save has three lines: the "V0.1" marker, the block text and the variable name.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & ComboBox_Bloc.Text & vbCrLf & ComboBox_Variable.Text
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' An empty or short save string makes the indexed reads fail. On Error Resume Next skips
        ' them and the combos keep their text.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Bloc.Text = Str_lignes(1)
        ComboBox_Variable.Text = Str_lignes(2)
    End Sub

    Public Function Play() As Boolean
        ' Play needs DWG1 open and a variable name that Int_Ligne_variable finds (anything other
        ' than -1). Otherwise it logs in red and fails.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Or Dialog_Nœud_maj_valeur_variable.Int_Ligne_variable(ComboBox_Variable.Text) = -1 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier DWG1 ouvert ou variable introuvable : " & ComboBox_Variable.Text, Type_Couleur_texte.Rouge)
            Return False
        End If
        ' The block name is resolved at run time, and the user picks the attribute in a window
        ' shown during execution.
        Dim Str_attribut As String = Str_Choisir_attribut(Me.Text, Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Bloc.Text))
        ' AndAlso means Affecter_variable runs only when a tag was chosen. Play then returns the
        ' result of that assignment.
        Return Str_attribut <> "" AndAlso Dialog_Nœud_maj_valeur_variable.Affecter_variable(ComboBox_Variable.Text, Str_attribut)
    End Function

    ''' <summary>Shows the attribute tags of the block (DWG1) in a box; the chosen tag, or "" (logged red) when none or cancelled.</summary>
    Public Shared Function Str_Choisir_attribut(ByVal Str_titre As String, ByVal Str_bloc As String) As String
        ' The window is disposed at End Using, after its chosen text has been read.
        Using Fenetre As New Dialog_Liste_box
            Fenetre.Text = Str_titre
            Fenetre.Label_texte.Text = "Choisir un attribut du bloc " & Str_bloc
            ' DropDownList restricts the answer to one of the listed tags.
            Fenetre.ComboBox_Attribut.DropDownStyle = ComboBoxStyle.DropDownList
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Lister_Attributs_dans_comobobox(Fenetre.ComboBox_Attribut, Form_DRANERO_BrasaNix.DWG1, Str_bloc)
            End Using
            ' With no tags, the window is never shown.
            If Fenetre.ComboBox_Attribut.Items.Count = 0 Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_titre & " - Aucun attribut pour le bloc " & Str_bloc, Type_Couleur_texte.Rouge)
                Return ""
            End If
            ' Preselecting the first tag means OK without any change returns that tag.
            Fenetre.ComboBox_Attribut.SelectedIndex = 0
            If Fenetre.ShowDialog() <> DialogResult.OK Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_titre & " - Choix annulé", Type_Couleur_texte.Rouge)
                Return ""
            End If
            Return Fenetre.ComboBox_Attribut.Text
        End Using
    End Function

    Private Sub Dialog_Boite_dialogue_Attribut_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dialog_Nœud_maj_valeur_variable.Liste_variables_dans_ComboBox(ComboBox_Variable)
        ' The block text is kept before the list is refilled and set back afterwards, so a name
        ' restored by Load_save survives the refill.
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
