Imports Teigha.DatabaseServices

''' <summary>
''' Within each group (column DRANERO-GROUPE of BD1 or BD2), copies the attribute of the emitter block into the attribute
''' of the receiver blocks (receivers first set to the default value); the grid writes the new values into the drawing.
''' </summary>
Public Class Dialog_Propager_repere
    ''' <summary>
    ''' Eight lines: version, DWG, BD, emitter block and attribute, receiver block and attribute,
    ''' and default value.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, ComboBox_bloc_emetteur.Text, ComboBox_attribut_emetteur.Text, ComboBox_bloc_recepteur.Text, ComboBox_attribut_recepteur.Text, TextBox_valeur_defaut.Text)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        ' An empty save leaves the dialog at its defaults. In a shorter save, each missing line
        ' raises an error that Resume Next skips, so those controls stay unchanged.
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        ComboBox_bloc_emetteur.Text = Lignes(3)
        ComboBox_attribut_emetteur.Text = Lignes(4)
        ComboBox_bloc_recepteur.Text = Lignes(5)
        ComboBox_attribut_recepteur.Text = Lignes(6)
        TextBox_valeur_defaut.Text = Lignes(7)
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        Dim Str_bloc_emetteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_bloc_emetteur.Text)
        Dim Str_attribut_emetteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_attribut_emetteur.Text)
        Dim Str_bloc_recepteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_bloc_recepteur.Text)
        Dim Str_attribut_recepteur As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_attribut_recepteur.Text)
        ' The default value goes through the same conversion as the names before it is passed on.
        Dim Str_defaut As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_valeur_defaut.Text)
        ' Besides the four names, the grid must hold DRANERO-NOM_BLOC, DRANERO-GROUPE and both
        ' attribute columns, because the attributes are read and written as grid columns.
        If Not Bool_parametres_valides(Me.Text, DWG, ComboBox_DWG.Text, BD, ComboBox_BD.Text, {Str_bloc_emetteur, Str_attribut_emetteur, Str_bloc_recepteur, Str_attribut_recepteur},
                                       "DRANERO-NOM_BLOC", "DRANERO-GROUPE", Str_attribut_emetteur, Str_attribut_recepteur) Then Return False

        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Propager_repere_groupe does all the group work. No exception is caught here, and the
            ' import flag is not saved or restored.
            My_Class_DRANERO_Teigha.Propager_repere_groupe(DWG, BD, Str_bloc_emetteur, Str_attribut_emetteur, Str_bloc_recepteur, Str_attribut_recepteur, Str_defaut)
        End Using
        ' The reported count comes from Int_lignes_renseignees, given the receiver column and the
        ' default value, and is read after the propagation.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Int_lignes_renseignees(BD, Str_attribut_recepteur, Str_defaut) & " ligne(s) de " & ComboBox_BD.Text & " avec " & Str_attribut_recepteur & " renseigné", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Propager_repere_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both block lists are filled from the same chosen drawing.
        Lister_blocs(DWG_choisi(ComboBox_DWG.Text), ComboBox_bloc_emetteur, ComboBox_bloc_recepteur)
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        If IsHandleCreated Then Lister_blocs(DWG_choisi(ComboBox_DWG.Text), ComboBox_bloc_emetteur, ComboBox_bloc_recepteur)
    End Sub

    Private Sub ComboBox_bloc_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox_bloc_emetteur.SelectionChangeCommitted, ComboBox_bloc_recepteur.SelectionChangeCommitted
        ' The sender decides which attribute list is refilled, using the block just chosen in that
        ' list. SelectionChangeCommitted fires only on a user choice, so Load_save does not reset
        ' the attribute lists.
        Lister_attributs(DWG_choisi(ComboBox_DWG.Text), If(sender Is ComboBox_bloc_emetteur, ComboBox_attribut_emetteur, ComboBox_attribut_recepteur), CStr(CType(sender, ComboBox).SelectedItem))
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
