Imports Teigha.DatabaseServices

''' <summary>
''' Creates one layout per block listed in BD 1 (or BD 2), copied from a model layout and zoomed
''' on the block, through Class_DRANERO_Teigha.Création_des_presentations_en_fonction_block_modele_space.
''' </summary>
Public Class Dialog_Nœud_creer_presentation_suivant_liste_bloc
    ''' <summary>
    ''' Holds six CRLF-separated lines: "V0.1", the drawing choice, the layout not to touch, the
    ''' model layout, the "model not important" flag and the percentage.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()
        Str_save = "V0.1"
        Str_save = Str_save & vbCrLf & ComboBox_DWG.Text
        Str_save = Str_save & vbCrLf & ComboBox_presentation_a_ne_pas_toucher.Text
        Str_save = Str_save & vbCrLf & ComboBox_présentation_MODEL.Text
        ' The Boolean and the Decimal are turned into text by &. Load_save relies on implicit
        ' conversion to turn the text back into Checked and Value.
        Str_save = Str_save & vbCrLf & CheckBox_présentation_model_pas_importante.Checked
        Str_save = Str_save & vbCrLf & NumericUpDown_pourcentrage.Value
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        ' In VB, comparing a string with Nothing is true for both Nothing and "". Str_save itself
        ' is not assigned here; only Creer_save sets it.
        If Str_valeur_save = Nothing Then Exit Sub
        Dim strTexte() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = strTexte(1)
        ComboBox_presentation_a_ne_pas_toucher.Text = strTexte(2)
        ComboBox_présentation_MODEL.Text = strTexte(3)
        CheckBox_présentation_model_pas_importante.Checked = strTexte(4)
        ' If the saved number lies outside the control's Minimum and Maximum, setting Value fails,
        ' and On Error Resume Next keeps the previous value.
        NumericUpDown_pourcentrage.Value = strTexte(5)
    End Sub

    Private Function DWG_choisi() As Database
        ' Any text other than "DWG 2", including empty text, selects DWG1. The result can be
        ' Nothing when no file is open, which Str_Test_Erreur_plugin catches.
        If ComboBox_DWG.Text = "DWG 2" Then Return Form_DRANERO_BrasaNix.DWG2
        Return Form_DRANERO_BrasaNix.DWG1
    End Function

    Private Function BD_choisie() As DataGridView
        ' This uses the same test as DWG_choisi, so the drawing and the grid always pair as 1 with
        ' 1 or 2 with 2.
        If ComboBox_DWG.Text = "DWG 2" Then Return Form_DRANERO_BrasaNix.DataGridView_BD2
        Return Form_DRANERO_BrasaNix.DataGridView_BD1
    End Function

    Public Function Play() As Boolean
        ' Any non-empty string returned here is the error message itself, and nothing is created
        ' in that case.
        Dim Str_erreur As String = Str_Test_Erreur_plugin()
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If

        Dim db As Database = DWG_choisi()
        ' The layout manager acts on the working database.
        Dim db_travail As Database = HostApplicationServices.WorkingDatabase
        ' LayoutManager.Current works on the working database, so the chosen drawing is made
        ' current for the call. The previous one is restored afterwards, unless it was Nothing.
        HostApplicationServices.WorkingDatabase = db
        Dim lm As LayoutManager = LayoutManager.Current
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Création_des_presentations_en_fonction_block_modele_space(Me, db, lm, BD_choisie())
        End Using
        If db_travail IsNot Nothing Then HostApplicationServices.WorkingDatabase = db_travail

        ' This throwaway ComboBox is only used to count layouts. The reported number is every
        ' layout in the drawing after the run, not only the new ones.
        Dim ComboBox_presentations As New ComboBox
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Layout_dans_Combobox(ComboBox_presentations, db)
        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & ComboBox_presentations.Items.Count & " présentation(s) dans " & ComboBox_DWG.Text, Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
        Return True
    End Function

    Private Function Str_Test_Erreur_plugin() As String
        Dim db As Database = DWG_choisi()
        If db Is Nothing Then Return Me.Text & " - ERREUR - Merci d'ouvrir un fichier " & ComboBox_DWG.Text
        Dim Grille As DataGridView = BD_choisie()
        ' The grid must have the DRANERO-HANDLE column and at least one row before any layout is
        ' created.
        If Not Grille.Columns.Contains("DRANERO-HANDLE") OrElse Grille.Rows.Count = 0 Then
            Return Me.Text & " - ERREUR - Aucun bloc (colonne DRANERO-HANDLE) dans la BD de " & ComboBox_DWG.Text
        End If

        Dim ComboBox_presentations As New ComboBox
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Layout_dans_Combobox(ComboBox_presentations, db)
        End Using
        Dim Str_a_ne_pas_toucher As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_presentation_a_ne_pas_toucher.Text)
        ' When this is ticked, the model-layout check is replaced by this loop, which passes as
        ' soon as one layout differs from the protected one. For example, layouts "P1" and "P2"
        ' with "P1" protected pass on "P2". A drawing holding only "P1", or no layouts at all,
        ' gets the error.
        If CheckBox_présentation_model_pas_importante.Checked Then
            For Each Str_presentation As String In ComboBox_presentations.Items
                If Str_presentation <> Str_a_ne_pas_toucher Then Return ""
            Next
            Return Me.Text & " - ERREUR - Aucune présentation modèle autre que " & Str_a_ne_pas_toucher
        End If
        Dim CheckedListBox_presentations As New CheckedListBox
        Using My_Class_PDF As New Class_PDF
            My_Class_PDF.Liste_Layout_dans_CheckedListBox(CheckedListBox_presentations, db)
        End Using
        Dim Str_modele As String = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_présentation_MODEL.Text)
        ' The model layout must appear in the Class_PDF listing and must not be the protected
        ' layout.
        If Not CheckedListBox_presentations.Items.Contains(Str_modele) OrElse Str_modele = Str_a_ne_pas_toucher Then
            Return Me.Text & " - ERREUR - Présentation modèle introuvable : " & Str_modele
        End If
        Return ""
    End Function

    Private Sub Lister_presentations()
        ' The typed texts are set aside and restored after both boxes are refilled, so values
        ' loaded by Load_save survive the relisting.
        Dim Str_a_ne_pas_toucher As String = ComboBox_presentation_a_ne_pas_toucher.Text
        Dim Str_modele As String = ComboBox_présentation_MODEL.Text
        Using My_Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            My_Class_DRANERO_Teigha.Liste_Layout_dans_Combobox(ComboBox_presentation_a_ne_pas_toucher, DWG_choisi())
            My_Class_DRANERO_Teigha.Liste_Layout_dans_Combobox(ComboBox_présentation_MODEL, DWG_choisi())
        End Using
        ComboBox_presentation_a_ne_pas_toucher.Text = Str_a_ne_pas_toucher
        ComboBox_présentation_MODEL.Text = Str_modele
    End Sub

    Private Sub Dialog_Nœud_creer_presentation_suivant_liste_bloc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_presentations()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' This is skipped while the form is hidden, for example while Load_save sets the combo
        ' box. In that case the Load handler does the listing.
        If Visible Then Lister_presentations()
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
