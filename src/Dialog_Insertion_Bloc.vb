' Lets the user load block attributes and texts from the drawing held in
' Form_DRANERO_BrasaNix.DWG1 into DataGridView_BD1, edit and filter those rows, then insert a
' chosen block at the X/Y of each checked row. Grid edits made by the user go back to the drawing
' through CellValueChanged, while Bool_en_cours_d_importation is raised around every fill or bulk
' check done by code so those changes are not written back. Inserted blocks can be grouped with
' their source entity, using the source handle as the group name. Messages are logged in the
' dialog's RichTextBox, which the main form also writes to while the dialog is open. Closing saves
' the drawing and can be cancelled if the save fails.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Colors

Public Class Dialog_Insertion_Bloc
    ''' <summary>
    ''' While True, CellValueChanged ignores every grid change. Each import or bulk check sets it
    ''' before touching the grid and clears it afterwards.
    ''' </summary>
    Public Bool_en_cours_d_importation As Boolean = False
    Private bool_modification_fichier_dwg_en_cours As Object = False
    ''' <summary>
    ''' Set from outside through Load_save, but Creer_save replaces it with a fixed value when the
    ''' dialog is confirmed or closed.
    ''' </summary>
    Public Str_save As String

    ''' <summary>
    ''' The copy buffer that the KeyPress handler passes to both the copy and the paste helpers of
    ''' Class_Outils.
    ''' </summary>
    Private liste_copier_BD1 As Object
    Private colonne_copier_BD1 As Object
    Private nbre_de_copie_BD1 As Integer


    Private str_BD1_value_save_temp As String = ""
    ''' <summary>
    ''' Stays True once any red message has been logged, and decides the colour of later A_DEFINIR
    ''' messages.
    ''' </summary>
    Private bool_red As Boolean = False

    Private Sub Creer_save()
        Str_save = "V0.1"
    End Sub
    ''' <summary>
    ''' Whatever is stored here is replaced by Creer_save when the dialog closes through the Closing
    ''' event.
    ''' </summary>
    Public Sub Load_save(ByVal Str_valeur_save As String)
        Str_save = Str_valeur_save
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs)
        Creer_save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub ToolStripButton_BD1_Effacer_tableau_Click(sender As Object, e As EventArgs) Handles ToolStripButton_BD1_Effacer_tableau.Click
        Using Class_Attributs As Class_Attributs = New Class_Attributs
            Class_Attributs.effacer_DATAGRIDVIEW(DataGridView_BD1)
        End Using

    End Sub
    ''' <summary>
    ''' A_DEFINIR is not a colour of its own. Maj_texte_information_logiciel resolves it to red or
    ''' green.
    ''' </summary>
    Public Enum Type_Couleur_texte
        Rouge = 0
        Vert = 1
        Noir = 2
        A_DEFINIR = 3
    End Enum
    ''' <summary>
    ''' Appends the text on a new line, colours just that line, and scrolls to the end so the latest
    ''' message stays visible.
    ''' </summary>
    Public Sub Maj_texte_information_logiciel(ByVal Str_texte_a_ajouter As String, ByVal Type_Couleur As Type_Couleur_texte)
        ' Once set, the flag is never reset here, so one error turns every later A_DEFINIR message
        ' red. For example, Rouge, then Noir, then A_DEFINIR logs the third line in red.
        If Type_Couleur = Type_Couleur_texte.Rouge Then bool_red = True

        If Type_Couleur = Type_Couleur_texte.A_DEFINIR Then
            If bool_red = True Then
                Type_Couleur = Type_Couleur_texte.Rouge
            Else
                Type_Couleur = Type_Couleur_texte.Vert
            End If
        End If

        ' The length is taken before the append, so the selection starts at the new line break and
        ' covers only the added text.
        Dim starIndex As Integer = RichTextBox_info_commande_2.Text.Length

        RichTextBox_info_commande_2.AppendText(vbCrLf & Str_texte_a_ajouter)
        RichTextBox_info_commande_2.SelectionStart = starIndex
        ' It runs to the end of the text, however many characters the box stores for that break.
        RichTextBox_info_commande_2.SelectionLength = RichTextBox_info_commande_2.TextLength - starIndex

        ' Only one of these matches, because A_DEFINIR was resolved above. An unmatched value
        ' would leave the default colour.
        If Type_Couleur = Type_Couleur_texte.Noir Then RichTextBox_info_commande_2.SelectionColor = System.Drawing.Color.Black
        If Type_Couleur = Type_Couleur_texte.Rouge Then RichTextBox_info_commande_2.SelectionColor = System.Drawing.Color.Red
        If Type_Couleur = Type_Couleur_texte.Vert Then RichTextBox_info_commande_2.SelectionColor = System.Drawing.Color.Green


        ' Collapses the selection to the end so that later typing or appends do not recolour the
        ' coloured line.
        RichTextBox_info_commande_2.SelectionStart = RichTextBox_info_commande_2.TextLength
        RichTextBox_info_commande_2.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Writes a user's cell edit back into DWG1 through Class_Attributs, with the saved value in
    ''' str_BD1_value_save_temp.
    ''' </summary>
    Private Sub DataGridView_BD1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_BD1.CellValueChanged

        If Bool_en_cours_d_importation = False Then
            bool_modification_fichier_dwg_en_cours = True
            ' RowIndex -1 is the header row. Only rows tagged "DWG 1" in column DRANERO-DWG are
            ' written back, and that column must exist.
            If Not e.RowIndex = -1 Then
                If DataGridView_BD1.Item("DRANERO-DWG", e.RowIndex).Value = "DWG 1" Then
                    Using Class_Attributs As Class_Attributs = New Class_Attributs
                        Class_Attributs.DataGridView_CellValueChanged(DataGridView_BD1, str_BD1_value_save_temp, Form_DRANERO_BrasaNix.DWG1, e.RowIndex, e.ColumnIndex)
                    End Using

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and returns True on every path, whatever DialogResult the dialog
    ''' ends with.
    ''' </summary>
    Public Function Play() As Boolean
        Dim Bool_Retour As Boolean = True

        Me.ShowDialog()

        Return Bool_Retour

    End Function
    Private Function Str_Test_Erreur_plugin() As String

        Dim Str_BD_1 As String = "DRANERO-DWG+DRANERO-HANDLE+DRANERO-COULEUR+DRANERO-LAYER+DRANERO-ROTATION+DRANERO-ECHELLE+DRANERO-NOM_BLOC+DRANERO-POSITION_X+DRANERO-POSITION_Y+"

        Dim Str_Attribut_obligatoire As String = "DRANERO-REFERENCE"

        Dim Str_Return As String = ""


        Return Str_Return

    End Function

    ''' <summary>
    ''' Both combos get the same block list from DWG1: one is the source for attribute imports, the
    ''' other the block to insert.
    ''' </summary>
    Private Sub Dialog_Tableur_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Using Class_DRANERO_Teigha As Class_DRANERO_Teigha = New Class_DRANERO_Teigha
            Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(ComboBox_DWG, Form_DRANERO_BrasaNix.DWG1)
            Class_DRANERO_Teigha.Liste_Blocks_BD_dans_ComboBox(ComboBox_liste_bloc_a_inserer, Form_DRANERO_BrasaNix.DWG1)
        End Using
        ' Messages from Form_DRANERO_BrasaNix go to this dialog's box while it is open, and
        ' Closing sets it back to Nothing.
        Form_DRANERO_BrasaNix.RichTextBox_Externe = RichTextBox_info_commande_2

    End Sub

    ''' <summary>
    ''' Imports the attributes of every reference to the block named in ComboBox_DWG, tagging the
    ''' rows "DWG 1" so later edits are written back to DWG1.
    ''' </summary>
    Private Sub Button_ajouter_attribut_Click(sender As Object, e As EventArgs) Handles Button_ajouter_attribut.Click

        Bool_en_cours_d_importation = True
        ' With no block name nothing is imported, but the columns are still resized and the flag
        ' is still cleared.
        If Not ComboBox_DWG.Text = "" Then
            Dim Class_Attributs As Class_Attributs = New Class_Attributs
            Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(DataGridView_BD1, Form_DRANERO_BrasaNix.DWG1, ComboBox_DWG.Text, "DWG 1", "")
            Maj_texte_information_logiciel("Importations Attributs : " + ComboBox_DWG.Text, Type_Couleur_texte.Noir)
        End If

        DataGridView_BD1.AutoResizeColumns()

        Bool_en_cours_d_importation = False
    End Sub

    ''' <summary>
    ''' Imports the texts matching the search box into the grid under the same import flag. An empty
    ''' search box is passed as it is.
    ''' </summary>
    Private Sub Button_ajouter_texte_Click(sender As Object, e As EventArgs) Handles Button_ajouter_texte.Click
        Bool_en_cours_d_importation = True
        Dim Class_Attributs As Class_Attributs = New Class_Attributs
        Class_Attributs.Importer_Datagrdiview_TEXTE(DataGridView_BD1, Form_DRANERO_BrasaNix.DWG1, TextBox_texte_rchercher.Text, "", "DWG 1")
        Maj_texte_information_logiciel("Importations Textes : " + TextBox_texte_rchercher.Text, Type_Couleur_texte.Noir)
        DataGridView_BD1.AutoResizeColumns()
        Bool_en_cours_d_importation = False
    End Sub

    ''' <summary>
    ''' Any close passing through this event ends with DialogResult OK and Str_save reset, and stops
    ''' the main form from logging into this dialog's box.
    ''' </summary>
    Private Sub Dialog_Tableur_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        Creer_save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Form_DRANERO_BrasaNix.RichTextBox_Externe = Nothing
    End Sub

    ''' <summary>
    ''' The drawing is saved before the dialog closes. When Save_DWG reports False, the close is
    ''' cancelled and the dialog stays open with its grid intact.
    ''' </summary>
    Private Sub Dialog_Tableur_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not Form_DRANERO_BrasaNix.DWG1 = Nothing Then
            If Form_DRANERO_BrasaNix.Save_DWG(Form_DRANERO_BrasaNix.DWG1, True) = False Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub ToolStripButton_info_bloc_dynamique_Click(sender As Object, e As EventArgs) Handles ToolStripButton_info_bloc_dynamique.Click
        Dim Class_DRANERO_Teigha As Class_DRANERO_Teigha = New Class_DRANERO_Teigha
        ' The dynamic, group and description imports all need a DRANERO-NOM_BLOC column in the
        ' grid.
        If Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC") Then
            Dim Class_Attributs As Class_Attributs = New Class_Attributs
            Class_Attributs.Importer_Information_Dynamique(Form_DRANERO_BrasaNix.DWG1, DataGridView_BD1)
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If
    End Sub

    Private Sub ToolStripButton_info_groupe_Click(sender As Object, e As EventArgs) Handles ToolStripButton_info_groupe.Click
        Dim Class_DRANERO_Teigha As Class_DRANERO_Teigha = New Class_DRANERO_Teigha
        If Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC") Then
            Dim Class_Attributs As Class_Attributs = New Class_Attributs
            Class_Attributs.Importer_Information_groupe(Form_DRANERO_BrasaNix.DWG1, DataGridView_BD1, True, True)
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If
    End Sub

    Private Sub ToolStripButton_Tailes_colonne_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Tailes_colonne.Click
        DataGridView_BD1.AutoResizeColumns()
    End Sub

    Private Sub DataGridView_BD1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView_BD1.CellContentClick

    End Sub

    ''' <summary>
    ''' Imports attributes for each block name in ComboBox_DWG that contains the search text, one
    ''' import and one log line per matching name.
    ''' </summary>
    Private Sub Button_ajouter_attribut_rechercher_Click(sender As Object, e As EventArgs) Handles Button_ajouter_attribut_rechercher.Click
        Bool_en_cours_d_importation = True
        Dim i As Integer
        For i = 0 To ComboBox_DWG.Items.Count - 1
            ' String.Contains is ordinal and case-sensitive, and an empty search text matches
            ' every name, so every block gets imported.
            If ComboBox_DWG.Items.Item(i).ToString.Contains(TextBox_attribut_a_rechercher.Text) Then
                Dim Class_Attributs As Class_Attributs = New Class_Attributs
                Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(DataGridView_BD1, Form_DRANERO_BrasaNix.DWG1, ComboBox_DWG.Items.Item(i).ToString, "DWG 1", "")
                Maj_texte_information_logiciel("Importations Attributs : " + ComboBox_DWG.Items.Item(i).ToString, Type_Couleur_texte.Noir)
            End If
        Next

        DataGridView_BD1.AutoResizeColumns()

        Bool_en_cours_d_importation = False
    End Sub

    ''' <summary>
    ''' Adds block descriptions to the grid. The two description columns are created first, because
    ''' the fill and the column analysis write into them.
    ''' </summary>
    Private Sub ToolStripButton_description_bloc_Click(sender As Object, e As EventArgs) Handles ToolStripButton_description_bloc.Click

        Dim Class_DRANERO_Teigha As Class_DRANERO_Teigha = New Class_DRANERO_Teigha
        If Class_DRANERO_Teigha.Verification_presence_colonne(DataGridView_BD1, "DRANERO-NOM_BLOC") Then

            Using Class_DRANERO_Teigha_tempo As Class_DRANERO_Teigha = New Class_DRANERO_Teigha
                Class_DRANERO_Teigha_tempo.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description", True, True)
                Class_DRANERO_Teigha_tempo.Ajouter_colonne_datagridview(DataGridView_BD1, "Column_Nomenclature_Description_Visible", True, True)
            End Using
            Dim Class_DRANERO_Nomenclature As Class_DRANERO_Nomenclature = New Class_DRANERO_Nomenclature

            ' Descriptions are looked up by the block name in each row's DRANERO-NOM_BLOC cell.
            Class_DRANERO_Nomenclature.Liste_Description_bloc_dans_Datagridview_nomenclature(DataGridView_BD1, Form_DRANERO_BrasaNix.DWG1, "DRANERO-NOM_BLOC")

            ' Runs after the fill, since it builds new columns from the description text that was
            ' just loaded.
            Class_DRANERO_Nomenclature.Analyser_les_descriptions_pour_creer_les_colonnes(DataGridView_BD1, True)
        Else
            Maj_texte_information_logiciel("Erreur aucun bloc présent dans le tableur", Type_Couleur_texte.Rouge)
        End If

    End Sub

    ''' <summary>
    ''' Handles clipboard-like keys on the grid: character 3 copies the selection into the buffer
    ''' fields, 22 pastes from them, and 24 copies and then clears the cells.
    ''' </summary>
    Private Sub DataGridView_BD1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView_BD1.KeyPress

        ' Any error in these helpers jumps to the next statement, so a failed copy or paste leaves
        ' the grid partly changed without any message.
        On Error Resume Next
        ' Discards a pending in-cell edit and shows the stored value, so the helpers work on
        ' committed values.
        DataGridView_BD1.RefreshEdit()
        'Récupération des données + corrections erreurs
        If e.KeyChar = (ChrW(3)) Then
            Dim Class_Outils As Class_Outils = New Class_Outils
            Class_Outils.Copier_Datagridview(DataGridView_BD1, nbre_de_copie_BD1, liste_copier_BD1)
        End If
        If e.KeyChar = (ChrW(22)) Then
            Dim Class_Outils As Class_Outils = New Class_Outils
            Class_Outils.Coller_Datagridview(DataGridView_BD1, nbre_de_copie_BD1, liste_copier_BD1)
        End If

        If e.KeyChar = (ChrW(24)) Then
            Dim Class_Outils As Class_Outils = New Class_Outils
            Class_Outils.Copier_Datagridview(DataGridView_BD1, nbre_de_copie_BD1, liste_copier_BD1)
            Class_Outils.Suppresion_valeur_cellule_Datagridview(DataGridView_BD1)
        End If
        If e.KeyChar = (ChrW(24)) Then
            Dim Class_Outils As Class_Outils = New Class_Outils
            Class_Outils.Suppresion_valeur_cellule_Datagridview(DataGridView_BD1)
        End If

    End Sub

    Private Sub SupprimerLesLignesNonSélectionnéesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesNonSélectionnéesToolStripMenuItem.Click
        Supprimer_lignes_non_selectione(DataGridView_BD1)
    End Sub
    ''' <summary>
    ''' Removes every row that holds no selected cell.
    ''' </summary>
    Private Sub Supprimer_lignes_non_selectione(ByVal DataGridView_1 As DataGridView)
        Dim i As Integer
        Dim J As Integer
        ' The upper bound is fixed when the loop starts, but rows are removed inside it. This
        ' guard skips indices past the shrunk row count.
        For i = 0 To DataGridView_1.RowCount - 1
            If i >= 0 Then
                If i <= DataGridView_1.RowCount - 1 Then
                    Dim Bool_test_trouve_cette_ligne_dans_les_selections As Boolean = False
                    ' A row counts as selected if any selected cell's RowIndex equals i.
                    For J = 0 To DataGridView_1.SelectedCells.Count - 1
                        If DataGridView_1.SelectedCells(J).RowIndex = i Then
                            Bool_test_trouve_cette_ligne_dans_les_selections = True
                            Exit For
                        End If
                    Next
                    If Bool_test_trouve_cette_ligne_dans_les_selections = False Then
                        DataGridView_1.Rows.RemoveAt(i)
                        ' Stepping back one makes Next test the same index again, which now holds
                        ' the row that moved up. With rows A,B,C and only B selected, A is
                        ' removed, B moves to 0 and is kept, and C is removed at 1.
                        i = i - 1
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Finds the entity with the given handle in the current space and puts it in the group named
    ''' Str_Nom_Groupe, creating that group if no group of that name exists. Commits and returns at
    ''' the first match.
    ''' </summary>
    Public Sub Crer_un_nouveau_groupe_pour_un_bloc(ByRef db As Database, ByVal Str_Nom_Groupe As String, ByVal str_handle_bloc_a_ajouter As String)
        Using tr As Transaction = db.TransactionManager.StartTransaction()
            ' Errors while reading an entity are swallowed per entity. If no entity matches, the
            ' transaction is disposed without Commit and nothing changes.
            Using bt As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite, False, True)
                Using btr As BlockTableRecord = db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True)

                    Try
                        For Each ObjectId_entite As ObjectId In btr

                            Try
                                Using item As DBObject = tr.GetObject(ObjectId_entite, OpenMode.ForRead, False, True)

                                    Dim Str_type_nom As String = ""
                                    Try
                                        Str_type_nom = item.GetType().Name
                                    Catch

                                    End Try

                                    ' Handles are compared as strings, so the caller must pass the
                                    ' same text form that Handle.ToString produces.
                                    If item.Handle.ToString = str_handle_bloc_a_ajouter Then
                                        ' Bool_Ajouter_bloc_a_un_groupe returns False only when no
                                        ' group has this name, so a new group is only made when
                                        ' none exists yet.
                                        If Not Bool_Ajouter_bloc_a_un_groupe(db, Str_Nom_Groupe, item.ObjectId) Then
                                            Dim t As BlockTable = DirectCast(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                                            Dim btr2 As BlockTableRecord = DirectCast(t(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite), BlockTableRecord)
                                            Dim dic As DBDictionary = DirectCast(btr2.Database.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
                                            Dim grp As Group = New Group()
                                            ' The new group is stored under its own name as the
                                            ' dictionary key. The lookup in
                                            ' Bool_Ajouter_bloc_a_un_groupe goes by grp.Name.
                                            dic.SetAt(Str_Nom_Groupe, grp)
                                            grp.Name = Str_Nom_Groupe
                                            grp.Selectable = True
                                            grp.Append(item.ObjectId)
                                            grp.Dispose()
                                            tr.Commit()
                                        Else
                                            tr.Commit()
                                        End If
                                        Exit Sub
                                    End If


                                End Using
                            Catch
                            End Try
                        Next
                    Catch
                    End Try

                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Looks through the group dictionary for a group named Str_Name_groupe and appends the object
    ''' to the first match. It returns True only then, and False for an empty dictionary or no
    ''' match.
    ''' </summary>
    Private Function Bool_Ajouter_bloc_a_un_groupe(ByRef db As Database, ByVal Str_Name_groupe As String, ByRef My_Object_id As ObjectId) As Boolean
        Dim Bool_Sucess As Boolean = False
        Using dict As DBDictionary = DirectCast(db.GroupDictionaryId.GetObject(OpenMode.ForWrite, False, True), DBDictionary)
            For Each entry As DBDictionaryEntry In dict
                Dim entId As ObjectId = entry.Value
                Using tm As TransactionManager = db.TransactionManager
                    ' Each dictionary entry is opened in its own transaction, nested in any
                    ' transaction the caller already holds.
                    Using tr2 As Transaction = tm.StartTransaction()
                        Using gen As DBObject = tr2.GetObject(entId, OpenMode.ForWrite, False, True)

                            Dim grp As Group = DirectCast(gen, Group)

                            ' Group.Name is compared rather than the dictionary key. Groups made
                            ' by Crer_un_nouveau_groupe_pour_un_bloc have a key equal to their
                            ' name.
                            If grp.Name = Str_Name_groupe Then
                                grp.Append(My_Object_id)
                                Bool_Sucess = True
                                tr2.Commit()

                                Exit For
                            End If

                        End Using
                        ' Reached only for groups that do not match, and closes their transaction
                        ' before the next entry.
                        tr2.Commit()
                    End Using
                End Using

            Next
        End Using
        Return Bool_Sucess
    End Function

    ''' <summary>
    ''' Needs the grid columns DRANERO-POSITION_X, DRANERO-POSITION_Y, DRANERO-LAYER,
    ''' DRANERO-HANDLE and DRANERO-COULEUR. Looking up a missing column by name throws.
    ''' </summary>
    Private Sub Button_Inserer_Click(sender As Object, e As EventArgs) Handles Button_Inserer.Click

        ' Inserts the chosen block once for every checked row that has numeric position cells. The
        ' row's layer and colour are applied, and the block can be grouped with the row's source
        ' entity.
        If Not ComboBox_liste_bloc_a_inserer.Text = "" Then

            Dim Bool_Plusieurs_ligne_selection As Boolean = False

            Dim i As Integer
            ' A first pass only checks that at least one row is ticked, before any confirmation is
            ' asked.
            For i = 0 To DataGridView_BD1.Rows.Count - 1
                If DataGridView_BD1.Item(Column_CHECK.Index, i).Value = True Then

                    Bool_Plusieurs_ligne_selection = True
                End If
            Next

            ' The red end line also sets bool_red, so later A_DEFINIR messages in this dialog show
            ' in red.
            If Bool_Plusieurs_ligne_selection = False Then
                MsgBox("Merci de sélectionner des blocs, pour définir la position des nouveaux blocs")

                Maj_texte_information_logiciel(" //////////////////// Fin du traitement ////////////////////", Type_Couleur_texte.Rouge)
                Exit Sub
            End If

            If MsgBox("Confirmer l'insertion du bloc ?", MsgBoxStyle.OkCancel, "DRANERO-BrasaNix") = MsgBoxResult.Ok Then
                Dim z As Integer = 0

                For i = 0 To DataGridView_BD1.Rows.Count - 1

                    ' The number checks come before the check-box test, so unchecked rows with
                    ' non-numeric coordinates are also logged as errors.
                    If IsNumeric(DataGridView_BD1.Rows(i).Cells("DRANERO-POSITION_X").Value) Then
                        If IsNumeric(DataGridView_BD1.Rows(i).Cells("DRANERO-POSITION_Y").Value) Then
                            If DataGridView_BD1.Item(Column_CHECK.Index, i).Value = True Then
                                Dim Str_layer As String = DataGridView_BD1.Rows(i).Cells("DRANERO-LAYER").Value
                                Dim Str_handle As String = DataGridView_BD1.Rows(i).Cells("DRANERO-HANDLE").Value
                                Dim Str_color As String = DataGridView_BD1.Rows(i).Cells("DRANERO-COULEUR").Value

                                Dim Double_position_X As Double = DataGridView_BD1.Rows(i).Cells("DRANERO-POSITION_X").Value
                                Dim Double_position_Y As Double = DataGridView_BD1.Rows(i).Cells("DRANERO-POSITION_Y").Value

                                Dim Point3d_position As Point3d = New Point3d(Double_position_X, Double_position_Y, 0)

                                z = z + 1
                                Maj_texte_information_logiciel("Insertion bloc : " & ComboBox_liste_bloc_a_inserer.Text & " / " & Str_layer & " / " & Str_color & " / " & Double_position_X & " / " & Double_position_Y, Type_Couleur_texte.Noir)

                                ' Scale is always 1 and the Z coordinate 0. An empty handle means
                                ' the insertion failed before the new block's handle was read.
                                Dim Str_handle_nouveau_BLOC_cree As String = Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(Form_DRANERO_BrasaNix.DWG1, ComboBox_liste_bloc_a_inserer.Text, Str_layer, Str_color, 1, Point3d_position, "")

                                If CheckBox_créer_groupe.Checked Then
                                    If Not Str_handle_nouveau_BLOC_cree = "" Then
                                        ' Both calls use the source row's handle as the group
                                        ' name. The first puts the source entity in that group,
                                        ' and the second adds the new block. For example, with a
                                        ' source handle of 2A3, group "2A3" holds entity 2A3 and
                                        ' the new reference.
                                        Crer_un_nouveau_groupe_pour_un_bloc(Form_DRANERO_BrasaNix.DWG1, Str_handle, Str_handle)
                                        Crer_un_nouveau_groupe_pour_un_bloc(Form_DRANERO_BrasaNix.DWG1, Str_handle, Str_handle_nouveau_BLOC_cree)
                                    End If

                                End If

                            End If
                        Else
                            Maj_texte_information_logiciel("Erreur numéric : " & DataGridView_BD1.Rows(i).Cells("DRANERO-POSITION_Y").Value, Type_Couleur_texte.Rouge)
                        End If
                    Else
                        Maj_texte_information_logiciel("Erreur numéric : " & DataGridView_BD1.Rows(i).Cells("DRANERO-POSITION_X").Value, Type_Couleur_texte.Rouge)
                    End If
                Next

            End If


        Else
            MsgBox("Merci de sélectionner un bloc à insérer")
        End If
        Maj_texte_information_logiciel(" //////////////////// Fin du traitement ////////////////////", Type_Couleur_texte.Noir)
    End Sub

    ''' <summary>
    ''' Adds a reference to the named block to model space with the given layer, colour and uniform
    ''' scale, refreshes its attributes, and returns its handle as text.
    ''' </summary>
    Public Function Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(ByRef DB As Database, ByVal Str_nom_bloc As String, ByVal Str_Layer As String, ByVal Str_color As String, ByVal Double_Scale As Double, ByVal ptIns As Point3d, ByVal Str_nom_groupe As String) As String

        ' Loads the GripPoints module so that dynamic block definitions can be handled when
        ' inserted.
        SystemObjects.DynamicLinker.LoadApp("GripPoints", False, False) ' for dynamic blocks

        Dim Str_return As String = ""

        Try

            Using tr As Transaction = DB.TransactionManager.StartTransaction()
                Using TableBlock As BlockTable = DB.BlockTableId.GetObject(OpenMode.ForRead)
                    Using bt As BlockTable = DB.BlockTableId.GetObject(OpenMode.ForRead)
                        ' Any exception from this lookup or from the steps below goes to the outer
                        ' Catch, and the transaction is then disposed without Commit.
                        Dim ObjectId_bt As ObjectId = bt(Str_nom_bloc)
                        Dim Database As Database = bt.Database
                            Using btr As BlockTableRecord = tr.GetObject(TableBlock(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True)
                                Using blkRef = New BlockReference(ptIns, ObjectId_bt)
                                    Dim ObjectId_bloc As ObjectId = btr.AppendEntity(blkRef)
                                    blkRef.Layer = Str_Layer
                                    Using Class_Attributs As Class_Attributs = New Class_Attributs
                                        ' Class_Attributs.Color_Index turns the row's colour text
                                        ' into an index, which is applied as an ACI colour.
                                        Dim Str_Index_couleur_bloc As String = Class_Attributs.Color_Index(Str_color)
                                        blkRef.Color = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByAci, Str_Index_couleur_bloc)

                                    End Using

                                    ' The reference is reopened through its new ObjectId to read
                                    ' the handle and set the scale.
                                    Using blkRef_tempo As BlockReference = ObjectId_bloc.GetObject(OpenMode.ForWrite, False, True)

                                        Try
                                            Double_Scale = Double_Scale

                                        Catch
                                        End Try
                                        ' The handle is read before the scale is set, so a later
                                        ' failure can still leave a non-empty result.
                                        Str_return = blkRef_tempo.Handle.ToString

                                        Try
                                            ' A scale failure is shown in a message box and does
                                            ' not stop the attribute refresh or the commit.
                                            blkRef_tempo.ScaleFactors = New Scale3d(Double_Scale, Double_Scale, Double_Scale)

                                        Catch ex As System.Exception
                                            MsgBox(ex.Message)
                                        End Try

                                        Using Class_DRANERO_Teigha As Class_DRANERO_Teigha = New Class_DRANERO_Teigha
                                            ' Runs after the reference is in the database, because
                                            ' attribute refresh needs a valid ObjectId.
                                            Class_DRANERO_Teigha.Actualisation_attribut(ObjectId_bloc)
                                        End Using


                                    End Using

                                End Using
                            End Using
                    End Using
                End Using
                tr.Commit()
            End Using
        Catch
        End Try

        ' An empty string when an exception was raised before the handle was read, for example
        ' during the block name lookup.
        Return Str_return

    End Function

    ''' <summary>
    ''' Ticks every row. The import flag keeps CellValueChanged from writing these changes back to
    ''' the drawing.
    ''' </summary>
    Private Sub Button_Check_ALL_Click(sender As Object, e As EventArgs) Handles Button_Check_ALL.Click
        Bool_en_cours_d_importation = True
        For i = 0 To DataGridView_BD1.Rows.Count - 1
            DataGridView_BD1.Item(Column_CHECK.Index, i).Value = True
        Next
        Bool_en_cours_d_importation = False
    End Sub

    Private Sub Button_uncheck_all_Click(sender As Object, e As EventArgs) Handles Button_uncheck_all.Click
        Bool_en_cours_d_importation = True
        For i = 0 To DataGridView_BD1.Rows.Count - 1
            ' The flag is raised again around each single assignment, so every change made by this
            ' loop is ignored by CellValueChanged.
            Bool_en_cours_d_importation = True
            DataGridView_BD1.Item(Column_CHECK.Index, i).Value = False
            Bool_en_cours_d_importation = False
        Next
        Bool_en_cours_d_importation = False
    End Sub


    ''' <summary>
    ''' Ticks every row whose value in the column of the first selected cell equals that cell's
    ''' value. For example, a selected layer cell holding "0" ticks every row on layer 0.
    ''' </summary>
    Private Sub CocherLesLignesAvecLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Click
        ' Count - 1 is -1 only when nothing is selected, and then nothing happens.
        If Not DataGridView_BD1.SelectedCells.Count - 1 = -1 Then
            Dim i As Integer
            Dim str_type_selectionne As String = ""
            str_type_selectionne = DataGridView_BD1.SelectedCells(0).Value
            Dim int_column As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex
            For i = 0 To DataGridView_BD1.RowCount - 1

                ' The Object values are compared with VB's = operator, after the first selected
                ' value was put into a String.
                If DataGridView_BD1.Item(int_column, i).Value = str_type_selectionne Then
                    Bool_en_cours_d_importation = True
                    DataGridView_BD1.Item(Column_CHECK.Index, i).Value = True
                    Bool_en_cours_d_importation = False
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same match as the check command, but it clears the tick on every matching row.
    ''' </summary>
    Private Sub DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DécocherLesLignesAvecLaMêmeValeurToolStripMenuItem.Click
        If Not DataGridView_BD1.SelectedCells.Count - 1 = -1 Then
            Dim i As Integer
            Dim str_type_selectionne As String = ""
            str_type_selectionne = DataGridView_BD1.SelectedCells(0).Value
            Dim int_column As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex
            For i = 0 To DataGridView_BD1.RowCount - 1

                If DataGridView_BD1.Item(int_column, i).Value = str_type_selectionne Then
                    Bool_en_cours_d_importation = True
                    DataGridView_BD1.Item(Column_CHECK.Index, i).Value = False
                    Bool_en_cours_d_importation = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes every row whose value in the column of the first selected cell equals that cell's
    ''' value.
    ''' </summary>
    Private Sub SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesAvecLaMêmeValeurToolStripMenuItem.Click
        If Not DataGridView_BD1.SelectedCells.Count - 1 = -1 Then
            Dim str_type_selectionne As String = ""
            str_type_selectionne = DataGridView_BD1.SelectedCells(0).Value
            Dim int_column As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex
            Dim X As Integer

            ' Each pass scans from the top and removes at most one matching row. X - 1 then
            ' repeats the pass, so the loop only moves on when a full scan finds no match. With
            ' rows A,A,B and A selected, two passes remove both A rows and the third pass keeps B.
            For X = 0 To DataGridView_BD1.RowCount - 1
                If X >= 0 Then
                    If X <= DataGridView_BD1.RowCount - 1 Then
                        Dim i As Integer
                        For i = 0 To DataGridView_BD1.Rows.Count - 1
                            If DataGridView_BD1.Item(int_column, i).Value = str_type_selectionne Then
                                DataGridView_BD1.Rows.RemoveAt(i)
                                X = X - 1
                                Exit For
                            End If
                        Next
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The reverse of the command above: it keeps only the rows that equal the selected value and
    ''' removes the others one per pass, in the same way.
    ''' </summary>
    Private Sub SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesSANSLaMêmeValeurToolStripMenuItem.Click
        If Not DataGridView_BD1.SelectedCells.Count - 1 = -1 Then
            Dim str_type_selectionne As String = ""
            str_type_selectionne = DataGridView_BD1.SelectedCells(0).Value
            Dim int_column As Integer = DataGridView_BD1.SelectedCells(0).ColumnIndex
            Dim X As Integer

            For X = 0 To DataGridView_BD1.RowCount - 1
                If X >= 0 Then
                    If X <= DataGridView_BD1.RowCount - 1 Then
                        Dim i As Integer
                        Dim bool_trouve As Boolean = False
                        For i = 0 To DataGridView_BD1.Rows.Count - 1

                            ' The row holding the selected cell always matches itself, so at least
                            ' that row survives.
                            If Not DataGridView_BD1.Item(int_column, i).Value = str_type_selectionne Then
                                DataGridView_BD1.Rows.RemoveAt(i)
                                X = X - 1
                                Exit For
                            End If
                        Next
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub SupprimerLesLignesSELECTIONNESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SupprimerLesLignesSELECTIONNESToolStripMenuItem.Click
        Supprimer_lignes_selectione(DataGridView_BD1)
    End Sub

    ''' <summary>
    ''' Removes every row that holds a selected cell.
    ''' </summary>
    Private Sub Supprimer_lignes_selectione(ByVal DataGridView_1 As DataGridView)
        Dim i As Integer
        Dim J As Integer
        ' The owning rows are captured before any removal, so index shifts caused by removing rows
        ' cannot change which rows match.
        Dim Lignes_selectionnees = DataGridView_1.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.OwningRow).ToList
        For i = 0 To DataGridView_1.RowCount - 1
            If i >= 0 Then
                If i <= DataGridView_1.RowCount - 1 Then
                    Dim Bool_test_trouve_cette_ligne_dans_les_selections As Boolean = False
                    For J = 0 To Lignes_selectionnees.Count - 1
                        ' Rows are matched by reference, so a row with several selected cells
                        ' appears more than once in the list but is removed only once.
                        If Lignes_selectionnees(J) Is DataGridView_1.Rows(i) Then
                            Bool_test_trouve_cette_ligne_dans_les_selections = True
                            Exit For
                        End If
                    Next
                    If Bool_test_trouve_cette_ligne_dans_les_selections = True Then
                        DataGridView_1.Rows.RemoveAt(i)
                        ' Stepping back one re-tests the index that the next row has just moved
                        ' into. The guard above skips indices past the shrunk row count.
                        i = i - 1
                    End If
                End If
            End If
        Next
    End Sub

End Class
