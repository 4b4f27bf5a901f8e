Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>LES FENETRES : pendant l'exécution, l'utilisateur coche des présentations de DWG1, rangées dans une variable (séparées par ;).</summary>
Public Class Dialog_boite_dialogue_Présentations
    ''' <summary>
    ''' Settings as CrLf-separated lines, written only on OK.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Lines: the tag, the variable name, then one line per checked layout. Unchecked layouts
        ' are not saved.
        Str_save = "V0.1" & vbCrLf & ComboBox_Variable.Text
        For Each Str_presentation In CheckedListBox_presentations.CheckedItems
            Str_save = Str_save & vbCrLf & Str_presentation
        Next
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Missing lines are skipped and the rest still loads.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Variable.Text = Str_lignes(1)
        ' The list is rebuilt from the save with every saved layout checked. The Load handler adds
        ' only names that are not already present, so saved layouts keep their checks.
        CheckedListBox_presentations.Items.Clear()
        For i = 2 To UBound(Str_lignes)
            CheckedListBox_presentations.Items.Add(Str_lignes(i), True)
        Next
    End Sub

    Public Function Play() As Boolean
        ' Int_Ligne_variable returns -1 for a variable that is not found.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Or Dialog_Nœud_maj_valeur_variable.Int_Ligne_variable(ComboBox_Variable.Text) = -1 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier DWG1 ouvert ou variable introuvable : " & ComboBox_Variable.Text, Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Presentations As New List(Of String)
        Using Fenetre As New Dialog_boite_de_dialogue_liste_presentation
            Fenetre.Text = Me.Text
            Fenetre.Load_DWG(Form_DRANERO_BrasaNix.DWG1)
            ' The runtime list is pre-checked with the layouts checked here. A saved layout that
            ' DWG 1 no longer has is simply not offered.
            For i = 0 To Fenetre.CheckedListBox_liste_presentation.Items.Count - 1
                Fenetre.CheckedListBox_liste_presentation.SetItemChecked(i, CheckedListBox_presentations.CheckedItems.Contains(Fenetre.CheckedListBox_liste_presentation.Items(i)))
            Next
            ' If the user cancels, Presentations stays empty and the run fails below.
            If Fenetre.ShowDialog() = DialogResult.OK Then
                For Each Str_presentation In Fenetre.CheckedListBox_liste_presentation.CheckedItems
                    Presentations.Add(Str_presentation)
                Next
            End If
        End Using
        If Presentations.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucune présentation choisie", Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Example: checking Layout1 and Layout2 stores "Layout1;Layout2". Play returns whatever
        ' Affecter_variable returns.
        Return Dialog_Nœud_maj_valeur_variable.Affecter_variable(ComboBox_Variable.Text, String.Join(";", Presentations))
    End Function

    Private Sub Dialog_boite_dialogue_Présentations_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dialog_Nœud_maj_valeur_variable.Liste_variables_dans_ComboBox(ComboBox_Variable)
        ' Without DWG 1, the list holds only what Load_save put there.
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then Exit Sub
        Using Liste As New CheckedListBox
            Dim My_Class_PDF As New Class_PDF
            My_Class_PDF.Liste_Layout_dans_CheckedListBox(Liste, Form_DRANERO_BrasaNix.DWG1)
            ' Appends the DWG 1 layouts that are missing, unchecked, after the saved ones.
            For Each Str_presentation In Liste.Items
                If Not CheckedListBox_presentations.Items.Contains(Str_presentation) Then CheckedListBox_presentations.Items.Add(Str_presentation)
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
