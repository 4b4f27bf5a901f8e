Imports LanraRel.Form_DRANERO_BrasaNix
''' <summary>
''' LES FENETRES : pendant l'exécution, l'utilisateur coche des blocs de DWG1 ; leurs noms vont dans
''' une variable (séparés par ;) et/ou leurs attributs sont importés dans BD1 ou BD2.
''' </summary>
Public Class Dialog_boite_dialoque_blocs
    ''' <summary>
    ''' Settings as CrLf-separated lines, written only on OK.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Lines: the tag, the variable name, the import flag, the target table name, then one line
        ' per checked block starting at index 4.
        Str_save = "V0.1" & vbCrLf & ComboBox_Variable.Text & vbCrLf & CheckBox_importer.Checked & vbCrLf & ComboBox_BD.Text
        For Each Str_bloc In CheckedListBox_blocs.CheckedItems
            Str_save = Str_save & vbCrLf & Str_bloc
        Next
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' Missing or unreadable lines are skipped and the rest still loads.
        On Error Resume Next
        Str_save = Str_valeur_save
        Dim Str_lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Variable.Text = Str_lignes(1)
        ' The "True" or "False" text is converted to Boolean by the assignment.
        CheckBox_importer.Checked = Str_lignes(2)
        ComboBox_BD.Text = Str_lignes(3)
        ' The list is rebuilt from the save with every saved block checked. The Load handler adds
        ' only missing names, unchecked.
        CheckedListBox_blocs.Items.Clear()
        For i = 4 To UBound(Str_lignes)
            CheckedListBox_blocs.Items.Add(Str_lignes(i), True)
        Next
    End Sub

    Public Function Play() As Boolean
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier DWG1 ouvert", Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Allowed runs: variable only, import only, or both. A run is refused when neither is set,
        ' or when a variable is named but not found; for example, an empty variable with import
        ' checked passes and only imports.
        If (ComboBox_Variable.Text = "" And Not CheckBox_importer.Checked) OrElse (ComboBox_Variable.Text <> "" AndAlso Dialog_Nœud_maj_valeur_variable.Int_Ligne_variable(ComboBox_Variable.Text) = -1) Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Variable introuvable ou aucune action choisie : " & ComboBox_Variable.Text, Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Blocs As New List(Of String)
        Using Fenetre As New Dialog_boite_de_dialogue_Bloc_Liste
            Fenetre.Text = Me.Text
            Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(Fenetre.CheckedListBox_liste_bloc, Form_DRANERO_BrasaNix.DWG1)
            End Using
            ' The runtime list is pre-checked with the blocks checked here. Saved blocks absent
            ' from DWG 1 are not offered.
            For i = 0 To Fenetre.CheckedListBox_liste_bloc.Items.Count - 1
                Fenetre.CheckedListBox_liste_bloc.SetItemChecked(i, CheckedListBox_blocs.CheckedItems.Contains(Fenetre.CheckedListBox_liste_bloc.Items(i)))
            Next
            If Fenetre.ShowDialog() = DialogResult.OK Then
                For Each Str_bloc In Fenetre.CheckedListBox_liste_bloc.CheckedItems
                    Blocs.Add(Str_bloc)
                Next
            End If
        End Using
        If Blocs.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun bloc choisi", Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Stores the names joined by ";". The result of Affecter_variable is not used, so the run
        ' goes on to the import either way.
        If ComboBox_Variable.Text <> "" Then Dialog_Nœud_maj_valeur_variable.Affecter_variable(ComboBox_Variable.Text, String.Join(";", Blocs))
        If CheckBox_importer.Checked Then
            Using My_Class_Attributs As New Class_Attributs
                For Each Str_bloc In Blocs
                    ' Only the exact text "BD2" selects BD2; any other text, including an empty
                    ' one, imports into BD1. Every chosen block is imported into that one table,
                    ' in the order checked.
                    My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(If(ComboBox_BD.Text = "BD2", Form_DRANERO_BrasaNix.DataGridView_BD2, Form_DRANERO_BrasaNix.DataGridView_BD1), Form_DRANERO_BrasaNix.DWG1, Str_bloc, "DWG 1")
                Next
            End Using
            ' The message shows the target table as typed in ComboBox_BD.
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Attributs importés dans " & ComboBox_BD.Text & " : " & String.Join(";", Blocs), Type_Couleur_texte.Vert)
        End If
        Return True
    End Function

    Private Sub Dialog_boite_dialoque_blocs_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dialog_Nœud_maj_valeur_variable.Liste_variables_dans_ComboBox(ComboBox_Variable)
        ' Appends the DWG 1 blocks that are missing, after the saved ones.
        Using Liste As New CheckedListBox, My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(Liste, Form_DRANERO_BrasaNix.DWG1)
            For Each Str_bloc In Liste.Items
                If Not CheckedListBox_blocs.Items.Contains(Str_bloc) Then CheckedListBox_blocs.Items.Add(Str_bloc)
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
