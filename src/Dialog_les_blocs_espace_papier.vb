Imports Teigha.DatabaseServices

''' <summary>
''' Imports into BD1 or BD2 the attributes of the chosen blocks placed on the layouts (paper space) of DWG1 or DWG2.
''' </summary>
Public Class Dialog_les_blocs_espace_papier
    ''' <summary>
    ''' Save string: a "V0.1" header line, the drawing name, the grid name, then one line per
    ''' checked block. Load_save copies its input here first, so a Cancel leaves the loaded value in
    ''' place.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' The header is written but Load_save never reads index 0, so only positions 1, 2 and 3
        ' onward carry data.
        Str_save = String.Join(vbCrLf, New String() {"V0.1", ComboBox_DWG.Text, ComboBox_BD.Text}.Concat(CheckedListBox_liste_bloc.CheckedItems.Cast(Of String)))
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' A save string with too few lines makes only the failing statement be skipped. For
        ' example, "V0.1" & vbCrLf & "DWG1" sets the drawing, skips the grid line, clears the
        ' list, and the loop from 3 to 1 runs zero times.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        ' The saved names replace the whole list, each one added checked. Blank entries, such as
        ' one left by a trailing line break, are skipped.
        CheckedListBox_liste_bloc.Items.Clear()
        For Int_ligne As Integer = 3 To Lignes.Length - 1
            If Lignes(Int_ligne) <> "" Then CheckedListBox_liste_bloc.Items.Add(Lignes(Int_ligne), True)
        Next
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        If CheckedListBox_liste_bloc.CheckedItems.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun bloc à importer", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        ' The row count is taken before importing, so the message reports the difference. With 5
        ' rows before and 12 after, it shows "7 bloc(s)".
        Dim Int_lignes As Integer = BD.Rows.Count
        ' The previous flag value is kept and written back after the loop, so a caller that had
        ' already set the flag finds it unchanged.
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_Attributs As New Class_Attributs
            For Each Str_bloc As String In CheckedListBox_liste_bloc.CheckedItems
                My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_PAPIER(BD, DWG, Str_bloc, ComboBox_DWG.Text)
            Next
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        BD.AutoResizeColumns()
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & (BD.Rows.Count - Int_lignes) & " bloc(s) importé(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    ''' <summary>
    ''' Lists the blocks of the chosen drawing, keeping the names already checked.
    ''' </summary>
    Private Sub Lister_blocs()
        Lister_blocs_coches(DWG_choisi(ComboBox_DWG.Text), CheckedListBox_liste_bloc)
    End Sub

    Private Sub Dialog_les_blocs_espace_papier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_blocs()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' Load_save can change the selection before the dialog is shown. The handle test defers
        ' listing until then, and the Load handler does the first listing.
        If IsHandleCreated Then Lister_blocs()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The save string is rebuilt only on OK, so Cancel keeps what Load_save stored.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
