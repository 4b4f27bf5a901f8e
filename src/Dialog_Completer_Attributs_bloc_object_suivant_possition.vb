Imports Teigha.DatabaseServices

''' <summary>
''' Completes the block rows of BD1 or BD2 with the attributes of the chosen blocks of the drawing that lie just to
''' their right (within the X distance), as DRANERO-COMPLEMENT-ATT / -VISU and one column per attribute.
''' </summary>
Public Class Dialog_Completer_Attributs_bloc_object_suivant_possition
    ''' <summary>
    ''' The first four lines are fixed: marker, drawing, grid and distance. Each following line is
    ''' one checked block name.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Only checked names are appended, so unchecked items are lost from the save.
        Str_save = String.Join(vbCrLf, New String() {"V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, NumericUpDown_distance.Value.ToString}.Concat(CheckedListBox_liste_bloc.CheckedItems.Cast(Of String)))
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        ' An unreadable or out-of-range distance raises in CDec and is skipped, keeping the
        ' current value.
        NumericUpDown_distance.Value = CDec(Lignes(3))
        ' The list is rebuilt from the saved names only, all checked. The drawing's other blocks
        ' are added later by Lister_blocs.
        CheckedListBox_liste_bloc.Items.Clear()
        ' Names start at index 4, and empty lines such as a trailing one are skipped.
        For Int_ligne As Integer = 4 To Lignes.Length - 1
            If Lignes(Int_ligne) <> "" Then CheckedListBox_liste_bloc.Items.Add(Lignes(Int_ligne), True)
        Next
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        Dim Str_erreur As String = ""
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' The DRANERO-POSITION_X column is taken as the sign that blocks were imported into
            ' the grid.
            If Not My_Class_DRANERO_Teigha.Verification_presence_colonne(BD, "DRANERO-POSITION_X") Then Str_erreur = "Aucun bloc importé dans " & ComboBox_BD.Text
        End Using
        ' Each later check overwrites the message, so a missing drawing is what gets reported when
        ' several checks fail.
        If CheckedListBox_liste_bloc.CheckedItems.Count = 0 Then Str_erreur = "Aucun bloc à rechercher"
        If DWG Is Nothing Then Str_erreur = "Aucun fichier " & ComboBox_DWG.Text & " ouvert"
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_Attributs As New Class_Attributs
            ' CInt rounds the distance to the nearest integer, with halves going to even: 12.5
            ' gives 12 and 13.5 gives 14.
            My_Class_Attributs.Importation_Attribut_en_complement(BD, DWG, CheckedListBox_liste_bloc, ComboBox_DWG.Text, CInt(NumericUpDown_distance.Value))
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        BD.AutoResizeColumns()
        ' Rows whose DRANERO-COMPLEMENT-ATT cell holds any value, even "", are counted.
        Dim Int_completes As Integer = BD.Rows.Cast(Of DataGridViewRow).Where(Function(Ligne) Ligne.Cells("DRANERO-COMPLEMENT-ATT").Value IsNot Nothing).Count
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Int_completes & " ligne(s) complétée(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Lists the blocks of the chosen drawing, keeping the names already checked.
    ''' </summary>
    Private Sub Lister_blocs()
        Lister_blocs_coches(DWG_choisi(ComboBox_DWG.Text), CheckedListBox_liste_bloc)
    End Sub

    Private Sub Dialog_Completer_Attributs_bloc_object_suivant_possition_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_blocs()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' The guard prevents relisting while Load_save sets the drawing before the form exists.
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
