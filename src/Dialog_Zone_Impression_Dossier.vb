Imports System.IO

''' <summary>
''' Makes one layout per print zone of DWG 1 (each reference of the frame block: title block or
''' DRANERO-ZONE), from its first layout taken as model, then prints the layouts to PDF if asked.
''' </summary>
Public Class Dialog_Zone_Impression_Dossier
    ''' <summary>
    ''' Settings as CrLf-separated lines, written only on OK by Creer_save and by Load_save.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        ' Four lines: the tag V0.1, the frame block name, the PDF flag as "True" or "False", and
        ' the PDF folder.
        Str_save = String.Join(vbCrLf, {"V0.1", ComboBox_Bloc.Text, CheckBox_PDF.Checked.ToString, TextBox_dossier_PDF.Text})
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' A missing or unreadable line is skipped and the rest still loads.
        On Error Resume Next
        Str_save = Str_valeur_save
        If Str_valeur_save = "" Then Exit Sub
        Dim lignes() As String = Split(Str_valeur_save, vbCrLf)
        ComboBox_Bloc.Text = lignes(1)
        CheckBox_PDF.Checked = CBool(lignes(2))
        TextBox_dossier_PDF.Text = lignes(3)
    End Sub

    Public Function Play() As Boolean
        Dim DWG = Form_DRANERO_BrasaNix.DWG1
        ' The block name and the folder both go through Str_Convertir_texte_en_variable, so the
        ' values used can differ from the typed text.
        Dim Str_bloc As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Bloc.Text)
        Dim Str_dossier As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(TextBox_dossier_PDF.Text)
        ' AllowUserToAddRows is False so that Rows.Count counts only imported references. With the
        ' default placeholder row, a grid with no references would report one row.
        Dim Zones As New DataGridView With {.AllowUserToAddRows = False}
        ' Never shown; it only collects the layout names of DWG 1 for the count check and the
        ' layout update.
        Dim Presentations As New ToolStripComboBox
        Dim Str_erreur As String = ""
        If DWG Is Nothing Or Form_DRANERO_BrasaNix.lm1 Is Nothing Then
            Str_erreur = "Aucun DWG 1 ouvert"
        ElseIf Str_bloc = "" Then
            Str_erreur = "Aucun bloc de zone d'impression"
        Else
            Using My_Class_Zone As New Class_Zone, My_Class_Attributs As New Class_Attributs, Outils_schema As New Class_Outils_Schema(Double.MinValue, "", 0)
                My_Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(Zones, DWG, Str_bloc, "DWG 1")
                Outils_schema.Liste_Layout_dans_ToolStripcombobox(Presentations, DWG)
                ' Checks in order: a rotated DRANERO-ZONE, then no reference of the block, then
                ' fewer than two entries in the layout list. Only the first failure is reported.
                If My_Class_Zone.ERREUR_Vérification_pas_de_rotation_zone(DWG) Then
                    Str_erreur = "Une zone DRANERO-ZONE est tournée"
                ElseIf Zones.Rows.Count = 0 Then
                    Str_erreur = "Aucun bloc " & Str_bloc & " dans le DWG 1"
                ElseIf Presentations.Items.Count < 2 Then
                    Str_erreur = "Aucune présentation modèle dans le DWG 1"
                End If
            End Using
        End If
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        ' Builds the four-column variable table that Mise_a_jour_all_presentation reads.
        Dim Variables As New DataGridView With {.AllowUserToAddRows = False}
        For Each Str_colonne In {"Column_Name", "Column_Attribut", "Column_Liste", "Column_Description"}
            Variables.Columns.Add(Str_colonne, Str_colonne)
        Next
        ' The only variable row names the frame block with the list value "Repère - Folios" and
        ' leaves the attribute and description empty.
        Variables.Rows.Add(Str_bloc, "", "Repère - Folios", "")
        Using Outils_schema As New Class_Outils_Schema(Double.MinValue, "", 0)
            Outils_schema.Mise_a_jour_all_presentation(DWG, Form_DRANERO_BrasaNix.lm1, Presentations, Variables)
        End Using
        Dim Liste As New CheckedListBox
        Using My_Class_PDF As New Class_PDF
            ' The layouts are listed after the update, so the count and the export include every
            ' layout that exists now.
            My_Class_PDF.Liste_Layout_dans_CheckedListBox(Liste, DWG)
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Liste.Items.Count & " présentation(s) pour " & Zones.Rows.Count & " zone(s)", Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
            If CheckBox_PDF.Checked Then
                ' With no folder given, the PDFs go next to the DWG 1 file. CreateDirectory does
                ' nothing if the folder already exists.
                If Str_dossier = "" Then Str_dossier = Path.GetDirectoryName(DWG.Filename)
                Directory.CreateDirectory(Str_dossier)
                Dim Int_pdf As Integer = 0
                For Each Str_presentation As String In Liste.Items
                    ' Each layout is exported to <folder>\<layout>.pdf with the same 210 by 297
                    ' size, and only successful exports are counted.
                    If My_Class_PDF.Export_Presentation_PDF(DWG, Path.Combine(Str_dossier, Str_presentation & ".pdf"), 210, 297, Str_presentation) Then Int_pdf += 1
                Next
                ' Example: 6 layouts with 5 exported gives "5 PDF dans …" in red, and Play then
                ' returns False.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - " & Int_pdf & " PDF dans " & Str_dossier, If(Int_pdf = Liste.Items.Count, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge))
                If Int_pdf < Liste.Items.Count Then Return False
            End If
        End Using
        Return True
    End Function

    Private Sub Dialog_Zone_Impression_Dossier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Saved and restored so that a block loaded by Load_save survives the refill of the list.
        Dim Str_texte As String = ComboBox_Bloc.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(ComboBox_Bloc, Form_DRANERO_BrasaNix.DWG1)
        End Using
        ComboBox_Bloc.Text = Str_texte
    End Sub

    Private Sub Button_Parcourir_Click(sender As Object, e As EventArgs) Handles Button_Parcourir.Click
        ' The folder text changes only when the folder browser closes with OK.
        If FolderBrowserDialog_PDF.ShowDialog() = System.Windows.Forms.DialogResult.OK Then TextBox_dossier_PDF.Text = FolderBrowserDialog_PDF.SelectedPath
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
