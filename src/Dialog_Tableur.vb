' Shows the drawing held by the main form's DWG1 as rows of one grid, DataGridView_BD1, and sends
' user edits back to that drawing. The grid is filled with block attributes, texts, layouts,
' group, zone and description data through the helper classes. Bool_en_cours_d_importation is
' raised while the form fills the grid itself, so CellValueChanged forwards only user edits.
' CellValidating stores each cell's pre-edit value in str_BD1_value_save_temp, which the
' write-back and paste helpers receive. Messages go to RichTextBox_Info_Commande_2 through
' Maj_texte_information_logiciel, and the main form can use that box from Load until Closing.
' Closing first asks the main form to save the drawing, and the form stays open when that save
' returns False.
Imports System
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports vb = Microsoft.VisualBasic

Imports Teigha.Runtime
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.ComponentModel
''' <summary>
''' Handlers mostly wrap one helper call each on DataGridView_BD1 and the main form's DWG1, and the
''' fields below hold what is kept between events.
''' </summary>
Public Class Dialog_Tableur

    ''' <summary>
    ''' Colours for log lines. A_DEFINIR is not a colour of its own: Maj_texte_information_logiciel
    ''' turns it into Rouge when a Rouge line was written earlier on this form, and into Vert
    ''' otherwise.
    ''' </summary>
    Enum Type_Couleur_texte

        Rouge
        Vert
        Noir
        A_DEFINIR
    End Enum

    ''' <summary>
    ''' True while the form fills the grid itself, so CellValueChanged returns before touching the
    ''' drawing. It is Public, so code outside the form can set it as well.
    ''' </summary>
    Public Bool_en_cours_d_importation As Boolean = False

    ''' <summary>
    ''' Set to True by each user edit that passes the import check in CellValueChanged, and nothing
    ''' in this form sets it back.
    ''' </summary>
    Dim bool_modification_fichier_dwg_en_cours = False
    ''' <summary>
    ''' Sticky: set by the first Rouge message and never cleared, so every later A_DEFINIR message
    ''' is red. Example: Vert, then Rouge, then A_DEFINIR gives green, red, red.
    ''' </summary>
    Dim bool_red As Boolean = False
    ''' <summary>
    ''' Public so callers can read it after Play. Load_save puts a value in, but Creer_save replaces
    ''' it with "V0.1" on OK and on every close.
    ''' </summary>
    Public Str_save As String

    Private Sub Creer_save()

        Str_save = "V0.1"
    End Sub
    Public Sub Load_save(ByVal Str_valeur_save As String)

        Str_save = Str_valeur_save
    End Sub

    ''' <summary>
    ''' Creer_save runs before Close, so Str_save already holds its fixed value when ShowDialog
    ''' returns.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Creer_save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends one line to the log box and colours only that line. The length before the append
    ''' marks where the new text starts, the selection runs from there to the end, SelectionColor
    ''' paints it, and the caret then moves to the end so the box scrolls to the newest line.
    ''' </summary>
    Sub Maj_texte_information_logiciel(ByVal Str_texte_a_ajouter As String, ByVal Type_Couleur As Type_Couleur_texte)
        Dim Longueur As Integer
        ' Checked before A_DEFINIR is resolved, so a Rouge call also counts for the A_DEFINIR
        ' calls that follow it.
        If Type_Couleur = Type_Couleur_texte.Rouge Then bool_red = True
        If Type_Couleur = Type_Couleur_texte.A_DEFINIR Then
            If bool_red = True Then
                Type_Couleur = Type_Couleur_texte.Rouge
            Else
                Type_Couleur = Type_Couleur_texte.Vert
            End If
        End If
        ' Example: a box holding 20 characters gives Longueur 20. After the line break and "OK"
        ' are appended, the selection starts at 20 and covers only the new characters, so earlier
        ' colours stay as they were.
        Longueur = Me.RichTextBox_Info_Commande_2.Text.Length
        'On ajoute le nouveau texte
        Me.RichTextBox_Info_Commande_2.AppendText(vbCrLf & Str_texte_a_ajouter)
        'We select the text from the RichTextBox control


        Me.RichTextBox_Info_Commande_2.SelectionStart = Longueur
        ' Everything appended (the line break and the text) is selected, however many characters
        ' the box stores for the break.
        Me.RichTextBox_Info_Commande_2.SelectionLength = Me.RichTextBox_Info_Commande_2.TextLength - Longueur

        ' Exactly one of these three matches, because A_DEFINIR was already turned into Rouge or
        ' Vert above.
        If Type_Couleur = Type_Couleur_texte.Noir Then
            Me.RichTextBox_Info_Commande_2.SelectionColor = System.Drawing.Color.Black
        End If
        If Type_Couleur = Type_Couleur_texte.Rouge Then
            Me.RichTextBox_Info_Commande_2.SelectionColor = System.Drawing.Color.Red
        End If
        If Type_Couleur = Type_Couleur_texte.Vert Then
            Me.RichTextBox_Info_Commande_2.SelectionColor = System.Drawing.Color.Green
        End If


        ' Collapsing the selection to the end and scrolling keeps the newest line in view.
        Me.RichTextBox_Info_Commande_2.SelectionStart = Me.RichTextBox_Info_Commande_2.TextLength
        Me.RichTextBox_Info_Commande_2.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Forwards a user edit of one cell to the drawing through Class_Attributs.
    ''' </summary>
    Private Sub DataGridView_BD1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_BD1.CellValueChanged
        ' Every cell the form fills during an import raises this event, and the flag keeps those
        ' writes in the grid only.
        If Bool_en_cours_d_importation = True Then Exit Sub

        ' Set before the row checks, so it becomes True for edits in any row.
        bool_modification_fichier_dwg_en_cours = True


        ' Only rows tagged "DWG 1" in the "DRANERO-DWG" column are pushed back to the drawing.
        ' That column must exist, because the lookup is by name.
        If DataGridView_BD1.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 1" Then

            ' Edits in read-only columns are never forwarded.
            If DataGridView_BD1.Columns(e.ColumnIndex).ReadOnly = False Then
                ' The helper gets the value captured by CellValidating before this edit, the
                ' drawing and the cell's coordinates. A new helper is created and disposed for
                ' each forwarded edit.
                Using Class_Attributs As New Class_Attributs
                    Class_Attributs.DataGridView_CellValueChanged(DataGridView_BD1, str_BD1_value_save_temp, My.Forms.Form_DRANERO_BrasaNix.DWG1, e.RowIndex, e.ColumnIndex)
                End Using
            End If

        End If

    End Sub
    ''' <summary>
    ''' Shows the form modally and waits. The result is always True, so callers read DialogResult or
    ''' Str_save for the outcome.
    ''' </summary>
    Public Function Play() As Boolean

        Dim Function_return As Boolean = True

        Me.ShowDialog()
        Return Function_return
    End Function

    Private Function Str_Test_Erreur_plugin() As String

        Return ""

    End Function
    ''' <summary>
    ''' liste_copier_BD1 and nbre_de_copie_BD1 are handed to Class_Outils on copy, cut and paste.
    ''' Because they are fields, whatever the helpers keep in them survives from one key press to
    ''' the next.
    ''' </summary>
    Dim liste_copier_BD1, colonne_copier_BD1 As Object

    Dim nbre_de_copie_BD1 As Integer

    Private Sub Dialog_Tableur_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        My.Forms.Form_DRANERO_BrasaNix.ToolStripComboBox_Save.Text = "Message pour proposer l'enregistrement"

        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            ' Fills ComboBox_Import_Blocs_DWG, which Button_Importer later filters by substring.
            ' This call runs before the DWG1 check below.
            Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(ComboBox_Import_Blocs_DWG, My.Forms.Form_DRANERO_BrasaNix.DWG1)
        End Using


        ' From here the main form can reach this log box as RichTextBox_Externe. Closing takes it
        ' back, and FormClosing sets it again when the close is cancelled.
        My.Forms.Form_DRANERO_BrasaNix.RichTextBox_Externe = Me.RichTextBox_Info_Commande_2

        ' Without a drawing the title keeps its designed text.
        If My.Forms.Form_DRANERO_BrasaNix.DWG1 = Nothing Then Exit Sub
        Me.Text = "DRANERO-BrasaNix - Visualisation Données - " + My.Forms.Form_DRANERO_BrasaNix.DWG1.Filename

    End Sub

    ''' <summary>
    ''' Closing is raised before FormClosing. DialogResult is set and the external log box is
    ''' detached before the save prompt runs, and reattached if that prompt cancels the close.
    ''' </summary>
    Private Sub Dialog_Tableur_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Creer_save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        My.Forms.Form_DRANERO_BrasaNix.RichTextBox_Externe = Nothing
    End Sub

    ''' <summary>
    ''' Save_DWG is called with True. When it returns False the close is cancelled and the form
    ''' stays open with its grid.
    ''' </summary>
    Private Sub Dialog_Tableur_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not My.Forms.Form_DRANERO_BrasaNix.DWG1 = Nothing Then
            If My.Forms.Form_DRANERO_BrasaNix.Save_DWG(My.Forms.Form_DRANERO_BrasaNix.DWG1, True) = False Then e.Cancel = True
        End If
        ' Runs only on cancel: Closing already cleared RichTextBox_Externe, so it is set again to
        ' match the form staying open.
        If e.Cancel = True Then My.Forms.Form_DRANERO_BrasaNix.RichTextBox_Externe = Me.RichTextBox_Info_Commande_2

    End Sub


    ''' <summary>
    ''' Ctrl+C, Ctrl+V and Ctrl+X reach KeyPress as characters 3, 22 and 24, which choose the copy,
    ''' paste and cut helpers.
    ''' </summary>
    Private Sub DataGridView_BD1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_BD1.KeyPress

        ' Any error raised below is skipped and the next statement runs, so a failing helper
        ' leaves the grid as far as it got.
        On Error Resume Next

        ' RefreshEdit puts back the stored value of a cell in edit mode, dropping typed text,
        ' before the shortcut acts on the cells.
        DataGridView_BD1.RefreshEdit()

        If e.KeyChar = ChrW(3) Then

            'copy

            Dim Class_Outils As New Class_Outils
            Class_Outils.Copier_Datagridview(DataGridView_BD1, nbre_de_copie_BD1, liste_copier_BD1)

        End If

        If e.KeyChar = ChrW(22) Then

            'paste

            Dim Class_Outils As New Class_Outils
            ' Paste also gets str_BD1_value_save_temp, the value stored by the last
            ' CellValidating.
            Class_Outils.Coller_Datagridview(DataGridView_BD1, nbre_de_copie_BD1, liste_copier_BD1, str_BD1_value_save_temp)

        End If

        If e.KeyChar = ChrW(24) Then

            'cut

            Dim Class_Outils As New Class_Outils
            ' Cut is a copy followed by clearing the selected cells.
            Class_Outils.Copier_Datagridview(DataGridView_BD1, nbre_de_copie_BD1, liste_copier_BD1)
            Class_Outils.Suppresion_valeur_cellule_Datagridview(DataGridView_BD1)

        End If

        If e.KeyChar = ChrW(24) Then

            Dim Class_Outils As New Class_Outils
            Class_Outils.Suppresion_valeur_cellule_Datagridview(DataGridView_BD1)

        End If

    End Sub

    Private Sub SupprimerLesLignesNonSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Click
        Supprimer_lignes_non_selectione(DataGridView_BD1)
    End Sub

    ''' <summary>
    ''' Keeps only the rows that contain at least one selected cell. A For loop fixes its upper
    ''' bound once, so after RemoveAt the index steps back to revisit the row that moved up, and the
    ''' guards skip indices past the shrinking row count. Example: five rows with selected cells in
    ''' rows 1 and 3. Row 0 is removed and old row 1 is revisited and kept, old row 2 is removed,
    ''' old row 3 is kept, old row 4 is removed, and the remaining indices are skipped.
    ''' </summary>
    Private Sub Supprimer_lignes_non_selectione(DataGridView_1 As DataGridView)

        Dim bool_entrer_dans_ligne As Boolean

        For i = 0 To DataGridView_1.RowCount - 1

            If i < 0 Then Continue For
            If i > DataGridView_1.RowCount - 1 Then Continue For

            bool_entrer_dans_ligne = False

            ' A row counts as kept as soon as one selected cell lies in it.
            For i_cell = 0 To DataGridView_1.SelectedCells.Count - 1
                If DataGridView_1.SelectedCells(i_cell).RowIndex = i Then
                    bool_entrer_dans_ligne = True
                    Exit For
                End If
            Next

            If bool_entrer_dans_ligne = False Then
                DataGridView_1.Rows.RemoveAt(i)
                i = i - 1
            End If

        Next

    End Sub

    ''' <summary>
    ''' InputBox returns an empty string when cancelled, so a cancel or a blank name creates
    ''' nothing. The name reaches the clipboard only after Creer_layer returns.
    ''' </summary>
    Private Sub ToolStripButton_creer_calques_Click(sender As Object, e As EventArgs)

        Dim Str_nom_calque As String

        Str_nom_calque = InputBox("Définir le nom du calque ( Calque copier dans le presse papier )", "DRANERO-BrasaNix")
        If Str_nom_calque = "" Then Exit Sub

        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            Class_DRANERO_Teigha.Creer_layer(Form_DRANERO_BrasaNix.DWG1, Str_nom_calque, 1)
        End Using
        Clipboard.SetText(Str_nom_calque)

    End Sub

    ''' <summary>
    ''' Show is non-modal, so each click opens another independent window.
    ''' </summary>
    Private Sub ToolStripButton_Afficher_calques_Click(sender As Object, e As EventArgs)
        Dim Dialog_calque_tableur As New Dialog_calque_tableur
        Dialog_calque_tableur.Show()
    End Sub

    ''' <summary>
    ''' Copies the value of the single selected cell into the same column of every other row with
    ''' the same "DRANERO-NOM_BLOC" value, logging each copy. Example: rows 0 and 2 are named "A"
    ''' and row 1 is named "B". Selecting row 0, column 3 holding "X" writes "X" into row 2, column
    ''' 3 only. Each write raises CellValueChanged, so rows tagged "DWG 1" are also sent to the
    ''' drawing.
    ''' </summary>
    Private Sub PropagerValeurAuxMemesBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropagerValeurAuxMemesBlocsToolStripMenuItem.Click

        Dim int_colonne_select, int_ligne_select, int_compteur As Integer

        Dim Str_nom_du_bloc As String

        If DataGridView_BD1.SelectedCells.Count = 1 Then

            int_colonne_select = DataGridView_BD1.SelectedCells(0).ColumnIndex
            int_ligne_select = DataGridView_BD1.SelectedCells(0).RowIndex

            ' An empty name becomes Nothing here, and VB string comparison treats Nothing and ""
            ' as equal, so rows with empty names match each other.
            Str_nom_du_bloc = DataGridView_BD1.Item("DRANERO-NOM_BLOC", int_ligne_select).Value()

            For int_compteur = 0 To DataGridView_BD1.RowCount - 1

                ' The source row is skipped, so only other rows are written.
                If int_ligne_select = int_compteur Then Continue For

                If Str_nom_du_bloc = DataGridView_BD1.Item("DRANERO-NOM_BLOC", int_compteur).Value() Then
                    DataGridView_BD1.Item(int_colonne_select, int_compteur).Value = DataGridView_BD1.Item(int_colonne_select, int_ligne_select).Value()
                    Maj_texte_information_logiciel("Mise à jour attribut : " & DataGridView_BD1.Item(int_colonne_select, int_compteur).Value & " = " & DataGridView_BD1.Item(int_colonne_select, int_ligne_select).Value, Type_Couleur_texte.Noir)
                End If

            Next
        Else

            MsgBox("Merci de sélectionner une seul cellule", vbInformation, "DRANERO-BrasaNix")

        End If
    End Sub

    ''' <summary>
    ''' Requires a "DRANERO-NOM_BLOC" column. It adds the two description columns, passes the grid,
    ''' the drawing and that column name to Class_DRANERO_Nomenclature, and then runs
    ''' Analyser_les_descriptions_pour_creer_les_colonnes on the grid.
    ''' </summary>
    Private Sub ToolStripButton_import_description_Click(sender As Object, e As EventArgs)

        Dim bool_presence As Boolean

        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        bool_presence = Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC")

        If bool_presence = True Then

            Using Class_DRANERO_Teigha_2 As New Class_DRANERO_Teigha
                Class_DRANERO_Teigha_2.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description", True, True)
                Class_DRANERO_Teigha_2.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description_Visible", True, True)
            End Using

            Dim Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature
            Class_DRANERO_Nomenclature.Liste_Description_bloc_dans_Datagridview_nomenclature(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, "DRANERO-NOM_BLOC")

            'saisir les colonnes
            Class_DRANERO_Nomenclature.Analyser_les_descriptions_pour_creer_les_colonnes(DataGridView_BD1, True)
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If

    End Sub

    ''' <summary>
    ''' The flag is raised around the layout listing, so cells it fills are not sent back to the
    ''' drawing.
    ''' </summary>
    Private Sub Button_présentation_Click(sender As Object, e As EventArgs)

        Bool_en_cours_d_importation = True

        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            Class_DRANERO_Teigha.Liste_Layout_dans_DATAGRIDVIEW(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, "DWG 1", False)
        End Using

        DataGridView_BD1.AutoResizeColumns()


        Bool_en_cours_d_importation = False

    End Sub

    ''' <summary>
    ''' Holds the value a cell had before its current edit. CellValidating runs before a new value
    ''' is committed, so CellValueChanged and paste see the old value here. It also runs when focus
    ''' leaves a cell without an edit, so the value tracks the last cell left.
    ''' </summary>
    Dim str_BD1_value_save_temp As String = ""
    Private Sub DataGridView_BD1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView_BD1.CellValidating

        str_BD1_value_save_temp = DataGridView_BD1.Item(e.ColumnIndex, e.RowIndex).Value

    End Sub

    ''' <summary>
    ''' Removes every row whose cell in the selected column equals the first selected cell's value,
    ''' including the selected row. Each outer pass scans from the top and removes the first match.
    ''' Stepping i back repeats the pass until none is found, and the guards skip indices beyond the
    ''' shrinking row count. Example: values A, B, A with the first A selected. Two passes remove
    ''' both A rows, the third finds none, and only B remains.
    ''' </summary>
    Private Sub SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Click

        ' With no selected cell there is nothing to compare with.
        If DataGridView_BD1.SelectedCells.Count - 1 = -1 Then Exit Sub

        Dim Str_valeur_suppression As String = ""
        ' Read once before any removal, so removing the selected row does not change the value
        ' being compared.
        Str_valeur_suppression = DataGridView_BD1.SelectedCells(0).Value

        Dim int_delete_column As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex

        For i = 0 To DataGridView_BD1.RowCount - 1
            If i < 0 Then Continue For
            If i > DataGridView_BD1.RowCount - 1 Then Continue For

            For i_compteur = 0 To DataGridView_BD1.Rows.Count - 1
                ' Compared with VB's = operator, so an empty cell matches an empty selected value.
                If DataGridView_BD1.Item(int_delete_column, i_compteur).Value = Str_valeur_suppression Then
                    DataGridView_BD1.Rows.RemoveAt(i_compteur)
                    i = i - 1
                    Exit For
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Follows the same pass pattern as the method above, but each pass removes the first row whose
    ''' cell differs from the selected value. Example: values A, B, A with an A selected leaves A,
    ''' A.
    ''' </summary>
    Private Sub SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Click

        If DataGridView_BD1.SelectedCells.Count - 1 = -1 Then Exit Sub

        Dim Str_valeur_suppression As String = ""
        Str_valeur_suppression = DataGridView_BD1.SelectedCells(0).Value

        Dim int_delete_column As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex

        For i = 0 To DataGridView_BD1.RowCount - 1
            If i < 0 Then Continue For
            If i > DataGridView_BD1.RowCount - 1 Then Continue For

            Dim bool_nne_trouver_valeur As Boolean = False
            For i_compteur = 0 To DataGridView_BD1.Rows.Count - 1
                If Not DataGridView_BD1.Item(int_delete_column, i_compteur).Value = Str_valeur_suppression Then
                    DataGridView_BD1.Rows.RemoveAt(i_compteur)
                    i = i - 1
                    Exit For
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Calls the group helper once per row index, in order, with a new helper each time.
    ''' </summary>
    Private Sub ToolStripButton_importer_attribut_groupe_Click(sender As Object, e As EventArgs)

        For i = 0 To DataGridView_BD1.Rows.Count - 1
            Dim Class_Attributs As New Class_Attributs
            Class_Attributs.Récupérer_information_groupe(DataGridView_BD1, i, My.Forms.Form_DRANERO_BrasaNix.DWG1)
        Next

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The save result is ignored here.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs)

        If Not My.Forms.Form_DRANERO_BrasaNix.DWG1 = Nothing Then
            My.Forms.Form_DRANERO_BrasaNix.Save_DWG(My.Forms.Form_DRANERO_BrasaNix.DWG1, True)
        End If

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)

        Dim Class_Outils As New Class_Outils
        Class_Outils.Datagridview_UP_Click(DataGridView_BD1)

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)

        Dim Class_Outils As New Class_Outils
        Class_Outils.Datagridview_DOWN_Click(DataGridView_BD1)

    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs)
        DataGridView_BD1.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Both log lines use Rouge, which also sets bool_red, so later A_DEFINIR messages on this form
    ''' are red.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs)

        Using Class_Attributs As New Class_Attributs
            Class_Attributs.BD_DATAGRIDVIEW_EXPORT_excel(DataGridView_BD1, True)
        End Using
        Maj_texte_information_logiciel(" ", Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Exportation Excel Terminé", Type_Couleur_texte.Rouge)

    End Sub

    ''' <summary>
    ''' This handler does not raise Bool_en_cours_d_importation itself before the helper fills the
    ''' grid. Its log lines are Rouge, as in the export.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs)

        Using Class_Attributs As New Class_Attributs
            Class_Attributs.BD_DATAGRIDVIEW_IMPORT_excel(DataGridView_BD1, True)
        End Using
        Maj_texte_information_logiciel(" ", Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Importation Excel Terminé", Type_Couleur_texte.Rouge)

    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs)

        Using Class_Attributs As New Class_Attributs
            Class_Attributs.effacer_DATAGRIDVIEW(DataGridView_BD1)
        End Using

    End Sub

    ''' <summary>
    ''' Requires a "DRANERO-NOM_BLOC" column and then passes the drawing and grid to
    ''' Importer_Information_Dynamique. Columns are resized only on success, and a missing column
    ''' gives a red log line instead.
    ''' </summary>
    Private Sub ImporterInformationBlocsDynamiquesToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim bool_presence As Boolean

        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        bool_presence = Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC")

        If bool_presence = True Then
            'Insertion des informations dynamiques
            Dim Class_Attributs As New Class_Attributs
            Class_Attributs.Importer_Information_Dynamique(My.Forms.Form_DRANERO_BrasaNix.DWG1, DataGridView_BD1)
            DataGridView_BD1.AutoResizeColumns()
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If


    End Sub

    Private Sub VidéoTutorielToolStripMenuItem_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de création")
    End Sub

    ''' <summary>
    ''' Unlike the other block-based imports, AutoResizeColumns runs even when the column check
    ''' fails.
    ''' </summary>
    Private Sub NomDuGroupeToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim bool_presence As Boolean

        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        bool_presence = Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC")

        If bool_presence = True Then
            Dim Class_Attributs As New Class_Attributs
            Class_Attributs.Importer_Information_groupe(My.Forms.Form_DRANERO_BrasaNix.DWG1, DataGridView_BD1, True, False)

        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If

        DataGridView_BD1.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Runs the same per-row group lookup as ToolStripButton_importer_attribut_groupe_Click,
    ''' followed by a column resize.
    ''' </summary>
    Private Sub AttributsDuGroupeToolStripMenuItem_Click(sender As Object, e As EventArgs)

        For i = 0 To DataGridView_BD1.Rows.Count - 1
            Dim Class_Attributs As New Class_Attributs
            Class_Attributs.Récupérer_information_groupe(DataGridView_BD1, i, My.Forms.Form_DRANERO_BrasaNix.DWG1)
        Next
        DataGridView_BD1.AutoResizeColumns()

    End Sub

    Private Sub AfficherLaListeDesCalquesToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim Dialog_calque_tableur As New Dialog_calque_tableur
        Dialog_calque_tableur.Show()

    End Sub

    Private Sub CréerCalquesToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim Str_nom_calque As String

        Str_nom_calque = InputBox("Définir le nom du calque ( Calque copier dans le presse papier )", "DRANERO-BrasaNix")
        If Str_nom_calque = "" Then Exit Sub

        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            Class_DRANERO_Teigha.Creer_layer(My.Forms.Form_DRANERO_BrasaNix.DWG1, Str_nom_calque, 1)
        End Using
        Clipboard.SetText(Str_nom_calque)

    End Sub

    Private Sub ExploserLesBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    ''' <summary>
    ''' Runs the same column check and adds the same description columns as the toolbar import, but
    ''' without the step that builds columns from the descriptions.
    ''' </summary>
    Private Sub ImporterLesDescriptionsToolStripMenuItem_Click(sender As Object, e As EventArgs)

        'Vérification des colonnes

        Dim bool_presence As Boolean

        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        bool_presence = Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC")

        If bool_presence = True Then

            Using Class_DRANERO_Teigha_2 As New Class_DRANERO_Teigha
                Class_DRANERO_Teigha_2.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description", True, True)

                Class_DRANERO_Teigha_2.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description_Visible", True, True)

            End Using

            Dim Class_DRANERO_Nomenclature As New Class_DRANERO_Nomenclature
            Class_DRANERO_Nomenclature.Liste_Description_bloc_dans_Datagridview_nomenclature(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, "DRANERO-NOM_BLOC")

            DataGridView_BD1.AutoResizeColumns()

        Else

            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)

        End If

    End Sub

    Private Sub RecréerUnBlocUniquePourChaqueBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    Private Sub VidéoTutorielToolStripMenuItem4_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    ''' <summary>
    ''' Class_Zone gets only the grid, not the drawing.
    ''' </summary>
    Private Sub ImporterInformationsZoneToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Using Class_Zone As New Class_Zone
            Class_Zone.Information_Bloc_dans_ZONE(DataGridView_BD1)
        End Using

    End Sub

    Private Sub VidéoTutorielToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    Private Sub VidéoTutorielToolStripMenuItem2_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    Private Sub OuvrirDWGZoneModelToolStripMenuItem_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    Private Sub VidéoTutorielToolStripMenuItem5_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    Private Sub Button_hide_import_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button_video_tutoriel_Click(sender As Object, e As EventArgs)
        MsgBox("En cours de dev")
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Lets the user choose which columns are visible. The check list is filled from header texts
    ''' with each column's current visibility, and after OK each column takes the checked state of
    ''' the item whose text equals its header. When headers repeat, every column with that header
    ''' takes the state of the last matching item, because the inner loop does not stop at a match.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs)

        Dim dialog_boite_de_dial = New Dialog_boite_de_dialogue_Bloc_Liste

        For i = 0 To DataGridView_BD1.ColumnCount - 1
            ' Items.Add with a Boolean ticks the item when the column is currently visible.
            dialog_boite_de_dial.CheckedListBox_liste_bloc.Items.Add(DataGridView_BD1.Columns(i).HeaderText, (DataGridView_BD1.Columns(i).Visible))
        Next

        If dialog_boite_de_dial.ShowDialog = Windows.Forms.DialogResult.OK Then

            For i = 0 To DataGridView_BD1.ColumnCount - 1
                For i_L = 0 To dialog_boite_de_dial.CheckedListBox_liste_bloc.Items.Count - 1
                    If dialog_boite_de_dial.CheckedListBox_liste_bloc.Items(i_L) = DataGridView_BD1.Columns(i).HeaderText Then
                        DataGridView_BD1.Columns(i).Visible = dialog_boite_de_dial.CheckedListBox_liste_bloc.GetItemChecked(i_L)
                    End If
                Next
            Next

        End If

    End Sub

    Private Sub ComboBox_Import_Blocs_DWG_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub DataGridView_BD1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_BD1.CellContentClick

    End Sub

    ''' <summary>
    ''' Shows the same visibility dialog, but here it is disposed afterwards, because a form shown
    ''' with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub ToolStripButton_masquer_colonne_Click(sender As Object, e As EventArgs) Handles ToolStripButton_masquer_colonne.Click

        Dim dialog_boite_de_dial = New Dialog_boite_de_dialogue_Bloc_Liste

        For i = 0 To DataGridView_BD1.ColumnCount - 1
            dialog_boite_de_dial.CheckedListBox_liste_bloc.Items.Add(DataGridView_BD1.Columns(i).HeaderText, (DataGridView_BD1.Columns(i).Visible))
        Next

        If dialog_boite_de_dial.ShowDialog = Windows.Forms.DialogResult.OK Then

            For i = 0 To DataGridView_BD1.ColumnCount - 1
                For i_L = 0 To dialog_boite_de_dial.CheckedListBox_liste_bloc.Items.Count - 1
                    If dialog_boite_de_dial.CheckedListBox_liste_bloc.Items(i_L) = DataGridView_BD1.Columns(i).HeaderText Then
                        DataGridView_BD1.Columns(i).Visible = dialog_boite_de_dial.CheckedListBox_liste_bloc.GetItemChecked(i_L)
                    End If
                Next
            Next

        End If
        dialog_boite_de_dial.Dispose()

    End Sub

    ''' <summary>
    ''' The panel is hidden again by Button_hide_import or after an import run in Button_Importer.
    ''' </summary>
    Private Sub ToolStripButton_Import_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Import.Click

        Panel_Import.Visible = True

    End Sub

    Private Sub ImporterInformationsZonesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterInformationsZonesToolStripMenuItem.Click

        Using Class_Zone As New Class_Zone
            Class_Zone.Information_Bloc_dans_ZONE(DataGridView_BD1)
        End Using

    End Sub

    Private Sub CréerCalquesToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles CréerCalquesToolStripMenuItem.Click
        Dim Str_nom_calque As String

        Str_nom_calque = InputBox("Définir le nom du calque ( Calque copier dans le presse papier )", "DRANERO-BrasaNix")
        If Str_nom_calque = "" Then Exit Sub

        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
            Class_DRANERO_Teigha.Creer_layer(My.Forms.Form_DRANERO_BrasaNix.DWG1, Str_nom_calque, 1)
        End Using
        Clipboard.SetText(Str_nom_calque)
    End Sub

    Private Sub AfficherCalquesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AfficherCalquesToolStripMenuItem.Click
        Dim Dialog_calque_tableur As New Dialog_calque_tableur
        Dialog_calque_tableur.Show()
    End Sub

    ''' <summary>
    ''' Each per-row helper is disposed before the next row is handled.
    ''' </summary>
    Private Sub InformationsGroupesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformationsGroupesToolStripMenuItem.Click
        For i = 0 To DataGridView_BD1.Rows.Count - 1
            Using Class_Attributs As New Class_Attributs
                Class_Attributs.Récupérer_information_groupe(DataGridView_BD1, i, My.Forms.Form_DRANERO_BrasaNix.DWG1)
            End Using
        Next
        DataGridView_BD1.AutoResizeColumns()
    End Sub

    Private Sub ImporterInformationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterInformationsToolStripMenuItem.Click

        'Vérification des colonnes

        Dim bool_presence As Boolean

        Dim Class_DRANERO_Teigha As New Class_DRANERO_Teigha
        bool_presence = Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC")

        If bool_presence = True Then
            'Insertion des informations dynamiques
            Dim Class_Attributs As New Class_Attributs
            Class_Attributs.Importer_Information_Dynamique(My.Forms.Form_DRANERO_BrasaNix.DWG1, DataGridView_BD1)
            DataGridView_BD1.AutoResizeColumns()
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If


    End Sub

    Private Sub ToolStripButton_effacer_bd2_Click(sender As Object, e As EventArgs) Handles ToolStripButton_effacer_bd2.Click
        Using Class_Attributs As New Class_Attributs
            Class_Attributs.effacer_DATAGRIDVIEW(DataGridView_BD1)
        End Using
    End Sub

    Private Sub ToolStripButton_BD2_Importer_Excel_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD2_Importer_Excel.Click

        Using Class_Attributs As New Class_Attributs
            Class_Attributs.BD_DATAGRIDVIEW_IMPORT_excel(DataGridView_BD1, True)
        End Using
        Maj_texte_information_logiciel(" ", Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Importation Excel Terminé", Type_Couleur_texte.Rouge)

    End Sub

    Private Sub ToolStripButton_BD2_Exporter_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD2_Exporter.Click

        Using Class_Attributs As New Class_Attributs
            Class_Attributs.BD_DATAGRIDVIEW_EXPORT_excel(DataGridView_BD1, True)
        End Using
        Maj_texte_information_logiciel(" ", Type_Couleur_texte.Rouge)
        Maj_texte_information_logiciel("Exportation Excel Terminé", Type_Couleur_texte.Rouge)

    End Sub

    Private Sub ToolStripButton_Tailes_colonne_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton_Tailes_colonne.Click
        DataGridView_BD1.AutoResizeColumns()
    End Sub

    Private Sub ToolStripButton_ATTRIBUTS_BD2_DOWN_Click(sender As Object, e As EventArgs) Handles ToolStripButton_ATTRIBUTS_BD2_DOWN.Click

        Dim Class_Outils As New Class_Outils
        Class_Outils.Datagridview_DOWN_Click(DataGridView_BD1)
    End Sub

    Private Sub ToolStripButton_ATTRIBUTS_BD2_UP_Click(sender As Object, e As EventArgs) Handles ToolStripButton_ATTRIBUTS_BD2_UP.Click

        Dim Class_Outils As New Class_Outils
        Class_Outils.Datagridview_UP_Click(DataGridView_BD1)

    End Sub

    ''' <summary>
    ''' The returned value is ignored, so a failed save leaves the form as it was.
    ''' </summary>
    Private Sub EnregistrerToolStripButton_Click(sender As Object, e As EventArgs) Handles EnregistrerToolStripButton.Click

        If Not My.Forms.Form_DRANERO_BrasaNix.DWG1 = Nothing Then
            My.Forms.Form_DRANERO_BrasaNix.Save_DWG(My.Forms.Form_DRANERO_BrasaNix.DWG1, True)
        End If

    End Sub

    ''' <summary>
    ''' Runs up to three independent imports from the panel: block attributes chosen from the combo,
    ''' texts matching the search box, and layouts. Blocks and texts are imported for model space,
    ''' paper space or both, as ticked. Bool_en_cours_d_importation is raised around each step and
    ''' lowered at the end, so the cells these steps fill are not sent back to the drawing.
    ''' </summary>
    Private Sub Button_Importer_Click(sender As Object, e As EventArgs) Handles Button_Importer.Click

        Bool_en_cours_d_importation = True
        ' The message appears only when all three sources are empty. The method then continues,
        ' but no step below runs.
        If ComboBox_Import_Blocs_DWG.Text = "" Then
            If TextBox_texte_rchercher.Text = "" Then
                If CheckBox_importer_presentations.Checked = False Then
                    MsgBox("Merci de sélectionner un élement à rechercher, si vous souhaitez importer l'ensemble des informations vous devez indiquer * dans le menu de recherche", vbInformation)
                End If
            End If
        End If
        If Not ComboBox_Import_Blocs_DWG.Text = "" Then

            Dim int_compteur_BD, int_compteur_DWG1, int_compteur_DWG2, int_compteur_DWG3, int_compteur_DWG4 As Integer

            ' "*" is stripped, and the remainder is matched as a substring of each listed block
            ' name. "*" alone leaves "", which String.Contains matches for every item, so all
            ' listed blocks are imported. Example: items PORTE_A, PORTE_B and FENETRE with
            ' "PORTE*" import the first two. The stripped text is also written back into the
            ' combo.
            ComboBox_Import_Blocs_DWG.Text = ComboBox_Import_Blocs_DWG.Text.Replace("*", "")

            ' Model space and paper space are separate checks. Ticking both runs both helpers for
            ' each matching block; ticking neither imports nothing and leaves the panel open.
            If CheckBox_espace_objet.Checked = True Then
                Bool_en_cours_d_importation = True
                For int_compteur_BD = 0 To ComboBox_Import_Blocs_DWG.Items.Count - 1
                    If ComboBox_Import_Blocs_DWG.Items(int_compteur_BD).ToString.Contains(ComboBox_Import_Blocs_DWG.Text) = True Then
                        Dim Class_Attributs As New Class_Attributs
                        Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, ComboBox_Import_Blocs_DWG.Items(int_compteur_BD).ToString, "DWG 1", "")
                        Maj_texte_information_logiciel("Importations Attributs : " & ComboBox_Import_Blocs_DWG.Items(int_compteur_BD).ToString, Type_Couleur_texte.Noir)
                    End If
                Next
                DataGridView_BD1.AutoResizeColumns()
                Bool_en_cours_d_importation = False
                Panel_Import.Visible = False
            End If

            If CheckBox_espace_papier.Checked = True Then
                Bool_en_cours_d_importation = True
                For int_compteur_BD = 0 To ComboBox_Import_Blocs_DWG.Items.Count - 1
                    If ComboBox_Import_Blocs_DWG.Items(int_compteur_BD).ToString.Contains(ComboBox_Import_Blocs_DWG.Text) = True Then
                        Dim Class_Attributs As New Class_Attributs
                        Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_PAPIER(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, ComboBox_Import_Blocs_DWG.Items(int_compteur_BD).ToString, "DWG 1")
                        Maj_texte_information_logiciel("Importations Attributs : " & ComboBox_Import_Blocs_DWG.Items(int_compteur_BD).ToString, Type_Couleur_texte.Noir)
                    End If
                Next
                DataGridView_BD1.AutoResizeColumns()
                Bool_en_cours_d_importation = False
                Panel_Import.Visible = False
            End If
        End If


        If Not TextBox_texte_rchercher.Text = "" Then

            ' As with blocks, "*" is removed before the search text is passed on, so "*" alone
            ' passes an empty string.
            TextBox_texte_rchercher.Text = TextBox_texte_rchercher.Text.Replace("*", "")


            If CheckBox_espace_objet.Checked = True Then
                Bool_en_cours_d_importation = True
                Dim Class_Attributs As New Class_Attributs
                Class_Attributs.Importer_Datagrdiview_TEXTE(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, TextBox_texte_rchercher.Text, "", "DWG 1")
                Maj_texte_information_logiciel("Importations Textes : " & TextBox_texte_rchercher.Text, Type_Couleur_texte.Noir)
                Bool_en_cours_d_importation = False
                DataGridView_BD1.AutoResizeColumns()
                Panel_Import.Visible = False
            End If

            If CheckBox_espace_papier.Checked = True Then
                Bool_en_cours_d_importation = True
                Dim Class_Attributs As New Class_Attributs
                Class_Attributs.Importer_Datagrdiview_TEXTE_ESPACE_PAPIER(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, TextBox_texte_rchercher.Text, "", "DWG 1")
                Maj_texte_information_logiciel("Importations Textes : " & TextBox_texte_rchercher.Text, Type_Couleur_texte.Noir)
                Bool_en_cours_d_importation = False
                DataGridView_BD1.AutoResizeColumns()
                Panel_Import.Visible = False
            End If
        End If

        ' Layouts are listed whatever the other fields hold, and this step leaves the panel
        ' visible.
        If CheckBox_importer_presentations.Checked = True Then

            Bool_en_cours_d_importation = True

            Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                Class_DRANERO_Teigha.Liste_Layout_dans_DATAGRIDVIEW(DataGridView_BD1, My.Forms.Form_DRANERO_BrasaNix.DWG1, "DWG 1", False)
            End Using

            DataGridView_BD1.AutoResizeColumns()

            Bool_en_cours_d_importation = False
        End If


        ' Lowered here as well, so the flag ends False on every path, including the one that only
        ' showed the message.
        Bool_en_cours_d_importation = False

    End Sub

    Private Sub Button_hide_import_Click_1(sender As Object, e As EventArgs) Handles Button_hide_import.Click
        Panel_Import.Visible = False
    End Sub

    ''' <summary>
    ''' For each row, writes the text returned for the block named in its "DRANERO-NOM_BLOC" cell
    ''' into the "DRANERO-TEXTE-BLOCS" column. It stops early when no drawing is loaded or the block
    ''' column is missing.
    ''' </summary>
    Private Sub ImporterLesTextesContenueDansLesBlocsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImporterLesTextesContenueDansLesBlocsToolStripMenuItem.Click

        If My.Forms.Form_DRANERO_BrasaNix.DWG1 = Nothing Then
            Exit Sub
        End If

        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha

            If Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC") = False Then
                Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
                Exit Sub
            End If

            Using Class_DRANERO_Teigha_2 As New Class_DRANERO_Teigha
                ' The loop below writes into "DRANERO-TEXTE-BLOCS" by name, so that column is
                ' added before the first row is read.
                Class_DRANERO_Teigha_2.Ajouter_colonne_datagridview(DataGridView_BD1, "DRANERO-TEXTE-BLOCS", True, True)
            End Using

            Dim Str_text_bloc As String

            For i = 0 To DataGridView_BD1.Rows.Count - 1

                ' Each row is looked up by its "DRANERO-NOM_BLOC" value, so that column must
                ' exist before this runs.
                Str_text_bloc = Class_DRANERO_Teigha.Bloc_récupérer_texte(My.Forms.Form_DRANERO_BrasaNix.DWG1, DataGridView_BD1.Item("DRANERO-NOM_BLOC", i).Value)
                ' This write raises CellValueChanged with the import flag down. For rows tagged
                ' "DWG 1", whether it reaches the drawing depends on the ReadOnly state the new
                ' column was given.
                DataGridView_BD1.Item("DRANERO-TEXTE-BLOCS", i).Value = Str_text_bloc

            Next

        End Using
    End Sub

    Private Sub ComboBox_Import_Blocs_DWG_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox_Import_Blocs_DWG.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Hands the whole grid and the drawing to Class_Attributs in one call.
    ''' </summary>
    Private Sub RecréerDesBlocsUnitiairesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecréerDesBlocsUnitiairesToolStripMenuItem.Click

        Dim Class_Attributs As New Class_Attributs
        Class_Attributs.Recréer_des_blocs_unitaires(My.Forms.Form_DRANERO_BrasaNix.DWG1, DataGridView_BD1)

    End Sub
End Class
