Imports Teigha.DatabaseServices

''' <summary>
''' Prints to PDF the layouts named in a column of the BD of DWG 1 (or DWG 2), merged into one PDF
''' beside the drawing or one PDF per layout, through Class_PDF.Imprimer_suivant_Dialog_Nœud_Creer_PDF_presentation.
''' </summary>
Public Class Dialog_Nœud_Creer_PDF_presentation
    ''' <summary>
    ''' Holds "V0.1" and then the dialog's settings, one per CRLF-separated line. Creer_save writes
    ''' it and Load_save reads it back by position.
    ''' </summary>
    Public Str_save As String

    ''' <summary>
    ''' The field order is a contract with Load_save: index 1 is the drawing, 2 the column, 3 the
    ''' merge flag and 4 the open flag. A new field must be appended at the end on both sides. The
    ''' booleans are concatenated as "True" or "False".
    ''' </summary>
    Private Sub Creer_save()
        Str_save = "V0.1"
        Str_save = Str_save & vbCrLf & ComboBox_DWG.Text
        Str_save = Str_save & vbCrLf & ComboBox_Colonne.Text
        Str_save = Str_save & vbCrLf & CheckBox_fusionner.Checked
        Str_save = Str_save & vbCrLf & CheckBox_ouvrir.Checked
    End Sub

    Public Sub Load_save(ByVal Str_valeur_save As String)
        ' If the save string has fewer lines, the failing indexing is skipped instead of raising,
        ' and the controls it would have set keep their current values.
        On Error Resume Next
        ' In VB, comparing a String with Nothing using = is also true for "", so an empty save
        ' exits here as well.
        If Str_valeur_save = Nothing Then Exit Sub
        Dim strTexte() As String = Str_valeur_save.Split(New String() {vbCrLf}, StringSplitOptions.None)
        ComboBox_DWG.Text = strTexte(1)
        ComboBox_Colonne.Text = strTexte(2)
        ' This depends on the implicit String to Boolean conversion of the "True"/"False" text
        ' written by Creer_save.
        CheckBox_fusionner.Checked = strTexte(3)
        CheckBox_ouvrir.Checked = strTexte(4)
    End Sub

    ''' <summary>
    ''' Any text other than exactly "DWG 2", including an empty string, selects DWG 1. BD_choisie
    ''' uses the same test and must stay in step with it.
    ''' </summary>
    Private Function DWG_choisi() As Database
        If ComboBox_DWG.Text = "DWG 2" Then Return Form_DRANERO_BrasaNix.DWG2
        Return Form_DRANERO_BrasaNix.DWG1
    End Function

    Private Function BD_choisie() As DataGridView
        If ComboBox_DWG.Text = "DWG 2" Then Return Form_DRANERO_BrasaNix.DataGridView_BD2
        Return Form_DRANERO_BrasaNix.DataGridView_BD1
    End Function

    Public Function Play() As Boolean
        ' The column name is passed through Str_Convertir_texte_en_variable and written back into
        ' the combo box, so the converted name is what Str_Test_Erreur_plugin checks and what the
        ' printing step reads. The saved settings are not touched here; Creer_save runs only on
        ' OK.
        ComboBox_Colonne.Text = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(ComboBox_Colonne.Text)
        ' Printing runs only when every check passes. The first failing check is shown in red, and
        ' Play returns False so the caller knows the node failed.
        Dim Str_erreur As String = Str_Test_Erreur_plugin()
        If Str_erreur <> "" Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Return False
        End If
        ' The drawing and its grid are chosen by the same "DWG 2" test, so DWG 1 is always paired
        ' with BD 1 and DWG 2 with BD 2.
        Imprimer(DWG_choisi(), BD_choisie())
        Return True
    End Function

    ''' <summary>
    ''' Run from Dialog_creation_maj_dossier: every paper layout of db, in tab order, merged into
    ''' one PDF beside the drawing.
    ''' </summary>
    Public Sub Play_externe(ByRef db As Database)
        ' The caller may hand in no drawing. Without this check, the layout listing and the file
        ' name in the final message would have nothing to work on.
        If db Is Nothing Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - ERREUR - Aucun fichier DWG", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Exit Sub
        End If
        ' This list box is never displayed. It only serves as the container into which Class_PDF
        ' lists the layout names of db.
        Dim CheckedListBox_presentations As New CheckedListBox
        Using My_Class_PDF As New Class_PDF
            My_Class_PDF.Liste_Layout_dans_CheckedListBox(CheckedListBox_presentations, db)
        End Using
        ' A drawing with no layouts to print ends here with an error instead of producing an empty
        ' PDF.
        If CheckedListBox_presentations.Items.Count = 0 Then
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " - ERREUR - Aucune présentation à imprimer", Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Exit Sub
        End If
        ' Builds a one-column grid with one row per layout, in the order the list gives.
        ' AllowUserToAddRows is False so that no placeholder row is added; for example, 3 layouts
        ' give 3 rows and "3 présentation(s)" in the final message.
        Dim Grille As New DataGridView
        Grille.AllowUserToAddRows = False
        Grille.Columns.Add("DRANERO-NOM_PRESENTATION", "DRANERO-NOM_PRESENTATION")
        For Each Str_presentation As String In CheckedListBox_presentations.Items
            Grille.Rows.Add(Str_presentation)
        Next
        ' These values overwrite the dialog's own settings on this instance. The column name must
        ' match the grid column added above, since the dialog itself is handed to the printing
        ' step.
        ComboBox_Colonne.Text = "DRANERO-NOM_PRESENTATION"
        CheckBox_fusionner.Checked = True
        CheckBox_ouvrir.Checked = False
        Imprimer(db, Grille)
    End Sub

    ''' <summary>
    ''' Only a Win32Exception is caught here. Any other exception leaves this method before the
    ''' success message is written.
    ''' </summary>
    Private Sub Imprimer(ByVal db As Database, ByVal Grille As DataGridView)
        Using My_Class_PDF As New Class_PDF
            Try
                My_Class_PDF.Imprimer_suivant_Dialog_Nœud_Creer_PDF_presentation(db, Me, Grille)
            Catch ex As System.ComponentModel.Win32Exception
                ' The file is written; only handing it to its program failed.
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Ouverture impossible : " & ex.Message, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            End Try
        End Using
        ' The count in the message is the number of rows in the grid that was passed in. The file
        ' name is taken from the drawing's path.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Me.Text & " : " & Grille.Rows.Count & " présentation(s) imprimée(s) depuis " & System.IO.Path.GetFileName(db.Filename), Form_DRANERO_BrasaNix.Type_Couleur_texte.Vert)
    End Sub

    ''' <summary>
    ''' The checks run in this order: a drawing is open, it has been saved (an empty Filename means
    ''' it has not), the column exists in the matching BD, and that BD has rows. An empty string
    ''' means everything is ready.
    ''' </summary>
    Private Function Str_Test_Erreur_plugin() As String
        Dim db As Database = DWG_choisi()
        If db Is Nothing Then Return Me.Text & " - ERREUR - Merci d'ouvrir un fichier " & ComboBox_DWG.Text
        If db.Filename = "" Then Return Me.Text & " - ERREUR - Le fichier " & ComboBox_DWG.Text & " n'est pas enregistré"
        Dim Grille As DataGridView = BD_choisie()
        If Not Grille.Columns.Contains(ComboBox_Colonne.Text) Then Return Me.Text & " - ERREUR - Colonne introuvable : " & ComboBox_Colonne.Text
        If Grille.Rows.Count = 0 Then Return Me.Text & " - ERREUR - Aucune présentation à imprimer"
        Return ""
    End Function

    ''' <summary>
    ''' The typed column name is kept across the refill, so a name restored by Load_save survives
    ''' even when the newly chosen BD lacks that column.
    ''' </summary>
    Private Sub Lister_colonnes()
        Dim Str_colonne As String = ComboBox_Colonne.Text
        ComboBox_Colonne.Items.Clear()
        For Each Colonne As DataGridViewColumn In BD_choisie().Columns
            ComboBox_Colonne.Items.Add(Colonne.Name)
        Next
        ComboBox_Colonne.Text = Str_colonne
    End Sub

    Private Sub Dialog_Nœud_Creer_PDF_presentation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Lister_colonnes()
    End Sub

    Private Sub ComboBox_DWG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DWG.SelectedIndexChanged
        ' The Visible test skips refills triggered while Load_save sets the DWG before the form is
        ' shown. The Load event lists the columns at that point instead.
        If Visible Then Lister_colonnes()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The save string is rebuilt only on OK. Cancel leaves the previous Str_save unchanged.
        Creer_save()
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
