Imports Teigha.DatabaseServices

''' <summary>
''' Imports into BD1 or BD2 the attributes of the chosen blocks of DWG1 or DWG2, from model space and/or paper space
''' (it also serves the dispatch named "Texte_papier_ET_ESPACE_modele").
''' </summary>
Public Class Dialog_Nœud_les_blocs
    ''' <summary>
    ''' Holds CRLF-separated lines: "V0.1", the drawing, the grid, the model-space flag, the
    ''' paper-space flag and the filter, followed by one line per checked block name.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' The six fixed lines are concatenated with the checked names, which therefore start at
        ' index 6.
        Str_save = String.Join(vbCrLf, New String() {"V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, CheckBox_espace_objet.Checked.ToString, CheckBox_espace_papier.Checked.ToString, TextBox_filtre.Text}.Concat(CheckedListBox_liste_bloc.CheckedItems.Cast(Of String)))
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        CheckBox_espace_objet.Checked = CBool(Lignes(3))
        CheckBox_espace_papier.Checked = CBool(Lignes(4))
        TextBox_filtre.Text = Lignes(5)
        CheckedListBox_liste_bloc.Items.Clear()
        ' Block names are read back from index 6 onward. Empty lines are skipped and each name is
        ' re-added already checked.
        For Int_ligne As Integer = 6 To Lignes.Length - 1
            If Lignes(Int_ligne) <> "" Then CheckedListBox_liste_bloc.Items.Add(Lignes(Int_ligne), True)
        Next
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' At least one space must be ticked, otherwise no import call would run.
        If Not CheckBox_espace_objet.Checked And Not CheckBox_espace_papier.Checked Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun espace (objet / papier) choisi", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        Dim Liste_blocs As List(Of String) = Liste_blocs_a_importer(DWG)
        ' An empty list, meaning no name checked and nothing matching the filter, stops the run
        ' before the import flag is touched.
        If Liste_blocs.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun bloc à importer", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        Dim Int_lignes As Integer = BD.Rows.Count
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        ' The import flag is set to True during the import and then restored to its previous
        ' value.
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_Attributs As New Class_Attributs
            ' For each block, model space is imported before paper space.
            For Each Str_bloc As String In Liste_blocs
                If CheckBox_espace_objet.Checked Then My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(BD, DWG, Str_bloc, ComboBox_DWG.Text, "")
                If CheckBox_espace_papier.Checked Then My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_PAPIER(BD, DWG, Str_bloc, ComboBox_DWG.Text)
            Next
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        BD.AutoResizeColumns()
        ' The count reported is the number of rows added to the grid, not the number of block
        ' names processed.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & (BD.Rows.Count - Int_lignes) & " bloc(s) importé(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' The checked names, plus every block of the drawing whose name contains the filter ("*" = all).
    ''' </summary>
    Private Function Liste_blocs_a_importer(DWG As Database) As List(Of String)
        ' The list starts from the checked names, and the filter then appends any other matching
        ' blocks without duplicates. For example, the filter "*CART*" becomes "CART", so
        ' "CARTOUCHE_A" is added unless it is already checked. The filter "*" becomes "", and
        ' since every name contains "", every block is added.
        Dim Liste_blocs As New List(Of String)(CheckedListBox_liste_bloc.CheckedItems.Cast(Of String))
        Dim Str_filtre As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_filtre.Text)
        If Str_filtre <> "" Then
            ' This temporary CheckedListBox only collects the drawing's block names and is
            ' disposed at End Using.
            Using Liste_DWG As New CheckedListBox, My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_Checklistbox(Liste_DWG, DWG)
                For Each Str_bloc As String In Liste_DWG.Items
                    If Str_bloc.Contains(Str_filtre.Replace("*", "")) And Not Liste_blocs.Contains(Str_bloc) Then Liste_blocs.Add(Str_bloc)
                Next
            End Using
        End If
        Return Liste_blocs
    End Function

    ''' <summary>
    ''' Lists the blocks of the chosen drawing, keeping the names already checked.
    ''' </summary>
    Private Sub Lister_blocs()
        ' The names already checked stay checked even if the chosen drawing lacks them.
        Lister_blocs_coches(DWG_choisi(ComboBox_DWG.Text), CheckedListBox_liste_bloc)
    End Sub

    Private Sub Dialog_Nœud_les_blocs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_blocs()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' The block list is refreshed only once the form has a handle; earlier changes are covered
        ' by the Load handler.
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
