Imports Teigha.DatabaseServices

''' <summary>
''' Imports into BD1 or BD2 the texts (DBText / MText) of DWG1 or DWG2 that contain the given text and lie on a layer
''' whose name contains the given layer text; model space, and paper space on request.
''' </summary>
Public Class Dialog_Nœud_importer_textes_espace_model
    ''' <summary>
    ''' Holds six CRLF-separated lines: "V0.1", the drawing, the grid, the text filter, the layer
    ''' filter and the paper-space flag.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = String.Join(vbCrLf, "V0.1", ComboBox_DWG.Text, ComboBox_BD.Text, TextBox_texte.Text, TextBox_calque.Text, CheckBox_espace_papier.Checked.ToString)
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim Lignes() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = Lignes(1)
        ComboBox_BD.Text = Lignes(2)
        TextBox_texte.Text = Lignes(3)
        TextBox_calque.Text = Lignes(4)
        CheckBox_espace_papier.Checked = CBool(Lignes(5))
    End Sub

    Public Function Play() As Boolean
        Dim DWG As Database = DWG_choisi(ComboBox_DWG.Text)
        If DWG Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - Aucun fichier " & ComboBox_DWG.Text & " ouvert", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' Every "*" is stripped from the text filter, so "*PLAN*" becomes "PLAN". The layer filter
        ' keeps its asterisks.
        Dim Str_texte As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_texte.Text).Replace("*", "")
        Dim Str_calque As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_calque.Text)

        Dim BD As DataGridView = BD_choisie(ComboBox_BD.Text)
        ' The row count is taken before importing so the message can report how many rows were
        ' added.
        Dim Int_lignes As Integer = BD.Rows.Count
        Dim Bool_importation As Boolean = Form_DRANERO_BrasaNix.Bool_en_cours_d_importation
        ' The import flag is forced to True for the duration and then restored to its previous
        ' value, not simply reset to False, so an outer run that already set it keeps it.
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = True
        Using My_Class_Attributs As New Class_Attributs
            My_Class_Attributs.Importer_Datagrdiview_TEXTE(BD, DWG, Str_texte, Str_calque, ComboBox_DWG.Text)
            ' Paper space is imported after model space, using the same filters.
            If CheckBox_espace_papier.Checked Then My_Class_Attributs.Importer_Datagrdiview_TEXTE_ESPACE_PAPIER(BD, DWG, Str_texte, Str_calque, ComboBox_DWG.Text)
        End Using
        Form_DRANERO_BrasaNix.Bool_en_cours_d_importation = Bool_importation
        BD.AutoResizeColumns()
        ' The number reported is the count of rows added to the grid.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & (BD.Rows.Count - Int_lignes) & " texte(s) importé(s) dans " & ComboBox_BD.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Sub Lister_calques()
        ' The list is cleared before refilling so that switching drawings does not mix layer
        ' names.
        ListBox_calques.Items.Clear()
        Using My_Class_Attributs As New Class_Attributs
            My_Class_Attributs.Liste_les_layer_LISTBOX(DWG_choisi(ComboBox_DWG.Text), ListBox_calques)
        End Using
    End Sub

    Private Sub Dialog_Nœud_importer_textes_espace_model_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_calques()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' The layer list is refreshed only once the form has a handle; earlier changes are covered
        ' by the Load handler.
        If IsHandleCreated Then Lister_calques()
    End Sub

    Private Sub ListBox_calques_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_calques.SelectedIndexChanged
        ' Picking a layer copies its name into the layer filter box.
        If ListBox_calques.SelectedItem IsNot Nothing Then TextBox_calque.Text = ListBox_calques.SelectedItem.ToString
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
