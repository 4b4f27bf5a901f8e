Imports Teigha.DatabaseServices

''' <summary>
''' Explodes the model-space references of the chosen blocks of DWG1 or DWG2.
''' </summary>
Public Class Dialog_Noeud_exploser_blocs
    Public Str_save As String

    Private Sub Creer_save()
        ' The order is version, drawing, all-blocks flag, then one checked block name per line.
        ' Load_save reads lines from index 3 to the end as block names.
        Str_save = "V0.1" & vbCrLf & ComboBox_DWG.Text & vbCrLf & CheckBox_tous_les_blocs.Checked.ToString
        For Each Str_bloc As Object In CheckedListBox_liste_bloc.CheckedItems
            Str_save = Str_save & vbCrLf & Str_bloc.ToString
        Next
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ' CBool reads the "True" or "False" written by Boolean.ToString.
        CheckBox_tous_les_blocs.Checked = CBool(Lignes(2))
        ' The list is rebuilt from the save with every name checked. Empty lines, such as a
        ' trailing break, are skipped.
        CheckedListBox_liste_bloc.Items.Clear()
        For i As Integer = 3 To Lignes.Length - 1
            If Lignes(i) <> "" Then CheckedListBox_liste_bloc.Items.Add(Lignes(i), True)
        Next
    End Sub

    ''' <summary>
    ''' Reads the combo each time, so Play and Lister_blocs always use the drawing currently
    ''' selected.
    ''' </summary>
    Private Function DWG() As Database
        Return DWG_choisi(ComboBox_DWG.Text)
    End Function

    Public Function Play() As Boolean
        If DWG() Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' A Nothing result stops Play with False, and nothing is exploded.
        Dim Liste_blocs As CheckedListBox = Liste_blocs_a_traiter(Me.Text, DWG(), CheckBox_tous_les_blocs.Checked, CheckedListBox_liste_bloc)
        If Liste_blocs Is Nothing Then Return False
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Bloc_Exploser_Dans_ESPACE_MODEL(DWG(), Liste_blocs)
        End Using
        ' The count comes from the list that was processed, not from the dialog's own list.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Liste_blocs.CheckedItems.Count & " bloc(s) traité(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>Lists the blocks of the chosen drawing, keeping checked the saved ones (even those it lacks).</summary>
    Private Sub Lister_blocs()
        Lister_blocs_coches(DWG(), CheckedListBox_liste_bloc)
    End Sub

    Private Sub Dialog_Noeud_exploser_blocs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_blocs()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' Changes made before the form has a handle, such as by Load_save, do not list blocks. The
        ' Load handler lists them once.
        If IsHandleCreated Then Lister_blocs()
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
