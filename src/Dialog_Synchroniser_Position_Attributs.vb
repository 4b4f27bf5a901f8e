''' <summary>
''' Puts the attributes of every model-space reference of the chosen blocks of DWG 1 back where
''' their definitions place them, keeping their values.
''' </summary>
Public Class Dialog_Synchroniser_Position_Attributs
    ''' <summary>
    ''' Settings are stored as the tag, the all-blocks flag, and then one line per checked block
    ''' name.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1" & vbCrLf & CheckBox_tous_les_blocs.Checked.ToString
        ' Only checked names are saved, so after Load_save the list holds just those names, all
        ' checked.
        For Each Str_bloc In CheckedListBox_liste_bloc.CheckedItems
            Str_save &= vbCrLf & Str_bloc
        Next
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim lignes() As String = Split(Str_valeur_save, vbCrLf)
        CheckBox_tous_les_blocs.Checked = CBool(lignes(1))
        CheckedListBox_liste_bloc.Items.Clear()
        For i = 2 To lignes.Length - 1
            If lignes(i) <> "" Then CheckedListBox_liste_bloc.Items.Add(lignes(i), True)
        Next
    End Sub

    Public Function Play() As Boolean
        Dim Str_erreur As String = ""
        If Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
            Str_erreur = "Aucun DWG 1 ouvert"
        ElseIf Not CheckBox_tous_les_blocs.Checked And CheckedListBox_liste_bloc.CheckedItems.Count = 0 Then
            Str_erreur = "Aucun bloc sélectionné"
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim Blocs As New List(Of String)
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            If CheckBox_tous_les_blocs.Checked Then
                ' A temporary list box is filled only to collect DWG1's block names; all of its
                ' items are used, whatever their check state.
                Dim Liste As New CheckedListBox
                My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(Liste, Form_DRANERO_BrasaNix.DWG1)
                For Each Str_bloc In Liste.Items : Blocs.Add(Str_bloc) : Next
            Else
                ' Checked names go through Str_Convertir_texte_en_variable, while names from the
                ' full list are used as they are.
                For Each Str_bloc In CheckedListBox_liste_bloc.CheckedItems : Blocs.Add(Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_bloc)) : Next
            End If
            For Each Str_bloc In Blocs
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Synchronisation des attributs : " & Str_bloc, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                My_Class_DRANERO_Teigha.Actualisation_attribut_Specifique(Str_bloc, Nothing)
            Next
        End Using
        ' The count is the number of block names processed, not the number of references changed.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Blocs.Count & " bloc(s) synchronisé(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Dialog_Synchroniser_Position_Attributs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The checked names restored by Load_save are captured first, so they can be checked again
        ' after the box is filled with DWG1's blocks.
        Dim Coches As New List(Of String)
        For Each Str_bloc In CheckedListBox_liste_bloc.CheckedItems : Coches.Add(Str_bloc) : Next
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc, Form_DRANERO_BrasaNix.DWG1)
        End Using
        For Each Str_bloc In Coches
            Dim i As Integer = CheckedListBox_liste_bloc.Items.IndexOf(Str_bloc)
            ' A saved name that is not among DWG1's blocks is appended, so it stays selected and
            ' is saved again on OK.
            If i < 0 Then i = CheckedListBox_liste_bloc.Items.Add(Str_bloc)
            CheckedListBox_liste_bloc.SetItemChecked(i, True)
        Next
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
