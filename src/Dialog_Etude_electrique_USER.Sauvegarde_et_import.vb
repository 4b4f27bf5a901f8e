' Saves the dialog's settings as line-based text and loads them back, then rebuilds the two
' attribute grids from the drawings. Creer_save writes a version line, the comment, the
' correspondence row count and tagged lines (#DWG1#, #DWG2#, #DATA-1# to #DATA-3#) into Str_save.
' Load_save reads the first three lines by position and the rest by tag. Block checks must be
' restored before Importation_cables runs, because it imports only checked blocks. Each import is
' followed by Repérerer_deux_datagridivew_pour_synchronisation and Maj_datagridview_repere_unique
' on both grids, and Play imports DWG1 before showing the dialog modally.
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Partial Public Class Dialog_Etude_electrique_USER
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lines are joined with vbCrLf in a fixed order: version tag, comment, row count, then tagged
    ''' lines. DATA lines are written column by column, so all column 0 values come first in row
    ''' order. For 2 rows the order is #DATA-1#a, #DATA-1#b, #DATA-2#c, #DATA-2#d, then the #DATA-3#
    ''' pair. The loader rebuilds rows by counting occurrences of each tag.
    ''' </summary>
    Private Sub Creer_save()
        Str_save = "V0.1"


        'ajout commentaire
        Str_save = Str_save & vbCrLf & RichTextBox_commentaire.Text

        'ajout nb ligne
        Str_save = Str_save & vbCrLf & DataGridView_correspondance.Rows.Count

        '4 listcheck boxe
        For i As Integer = 0 To CheckedListBox_liste_bloc_DWG1.Items.Count - 1
            ' Only checked block names are written, so unchecked items are absent from the text.
            ' The loader only sets checks and never clears them.
            If CheckedListBox_liste_bloc_DWG1.GetItemChecked(i) Then
                Str_save = Str_save & vbCrLf & "#DWG1#" & CheckedListBox_liste_bloc_DWG1.Items(i)
            End If
        Next
        For i As Integer = 0 To CheckedListBox_liste_bloc_DWG2.Items.Count - 1
            If CheckedListBox_liste_bloc_DWG2.GetItemChecked(i) Then
                Str_save = Str_save & vbCrLf & "#DWG2#" & CheckedListBox_liste_bloc_DWG2.Items(i)
            End If
        Next
        For i As Integer = 0 To DataGridView_correspondance.Rows.Count - 1
            ' A Nothing cell concatenates as an empty string, so the line holds only the tag and
            ' reloads as an empty cell.
            Str_save = Str_save & vbCrLf & "#DATA-1#" & DataGridView_correspondance.Item(0, i).Value
        Next
        For i As Integer = 0 To DataGridView_correspondance.Rows.Count - 1
            Str_save = Str_save & vbCrLf & "#DATA-2#" & DataGridView_correspondance.Item(1, i).Value
        Next
        For i As Integer = 0 To DataGridView_correspondance.Rows.Count - 1
            Str_save = Str_save & vbCrLf & "#DATA-3#" & DataGridView_correspondance.Item(2, i).Value
        Next


        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création Save Temp OK", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
    End Sub

    ''' <summary>
    ''' Refreshes only the DWG2 side from a save text: relists the blocks of DWG_TEMP, rechecks the
    ''' saved #DWG2# names, then reimports the DWG2 grid and ListBox_vérification. The comment, the
    ''' correspondence table and Str_save are left as they are.
    ''' </summary>
    Public Sub Load_Save_only_fichier_2(ByVal Str_valeur_save As String)
        ' With On Error Resume Next, a failing statement is skipped and the next one runs, so a
        ' missing drawing or a malformed line does not stop the rest of the refresh.
        On Error Resume Next
        If Not DWG_TEMP Is Nothing Then
            Using DRANERO_Class_Teigha = New Class_DRANERO_Teigha
                DRANERO_Class_Teigha.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc_DWG2, DWG_TEMP)
            End Using
        End If


        If Str_valeur_save <> Nothing Then
            If Str_valeur_save <> "" Then
                ' The text is split on vbCr alone, and the lines were joined with vbCrLf, so every
                ' piece after the first starts with a vbLf that is removed below. For example,
                ' "V0.1" & vbCrLf & "note" gives "V0.1" and vbLf & "note".
                Dim data() = Str_valeur_save.Split(vbCr)

                Dim ligne$ = ""

                For i = 0 To UBound(data)
                    ligne = data(i).Replace(vbLf, "")
                    If ligne.Contains("#DWG2#") Then
                        ligne = ligne.Replace("#DWG2#", "")
                        For i1 = 0 To CheckedListBox_liste_bloc_DWG2.Items.Count - 1
                            ' Block names match only on exact text, and a saved name that is not
                            ' in the drawing's block list is ignored.
                            If CheckedListBox_liste_bloc_DWG2.Items().Item(i1) = ligne Then
                                CheckedListBox_liste_bloc_DWG2.SetItemChecked(i1, True)
                            End If
                        Next
                    End If
                Next
            End If
        End If

        If Not DWG_TEMP Is Nothing Then
            DataGridView_DWG2.Rows.Clear()
            Importation_cables(DWG_TEMP, DataGridView_DWG2, CheckedListBox_liste_bloc_DWG2)
            Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
        End If


        Mise_a_jour_liste_colonne_LISTEBOX(ListBox_vérification, DataGridView_DWG2)
    End Sub
    ''' <summary>
    ''' Restores everything Creer_save wrote: relists the blocks of both drawings, sets the comment,
    ''' sizes and fills the correspondence table and rechecks the saved blocks. It then reimports
    ''' both grids and stores the loaded text in Str_save.
    ''' </summary>
    Public Sub Load_save(ByVal Str_valeur_save As String)
        On Error Resume Next
        If Not Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
            Using DRANERO_Class_Teigha = New Class_DRANERO_Teigha
                DRANERO_Class_Teigha.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc_DWG1, Form_DRANERO_BrasaNix.DWG1)
            End Using
        End If

        If Not DWG_TEMP Is Nothing Then
            Using DRANERO_Class_Teigha = New Class_DRANERO_Teigha
                DRANERO_Class_Teigha.Liste_Blocks_BD_dans_Checklistbox(CheckedListBox_liste_bloc_DWG2, DWG_TEMP)
            End Using
        End If

        If Str_valeur_save <> Nothing Then
            If Str_valeur_save <> "" Then
                Dim data() = Str_valeur_save.Split(vbCr)


                ' The comment is taken by position as the second piece, with its leading vbLf
                ' removed.
                RichTextBox_commentaire.Text = If(data(1).StartsWith(vbLf), data(1).Substring(1), data(1))

                ' The table is cleared and resized to the saved count, so the DATA lines fill
                ' exactly that many rows. A saved count of 0 leaves it empty.
                DataGridView_correspondance.Rows.Clear()
                If data(2).Replace(vbLf, "") <> 0 Then
                    Dim Int_nombre_ligne_correspondance As Integer
                    'on met_a_jourle tableau de correspondance
                    Int_nombre_ligne_correspondance = CInt(data(2).Replace(vbLf, ""))
                    DataGridView_correspondance.Rows.Add(Int_nombre_ligne_correspondance)
                End If

                Dim ligne$ = ""
                Dim id_ligne% = 0

                'active checkbox
                For i = 0 To UBound(data)
                    ' Each piece is tested for both block tags, and the tag is stripped with
                    ' Replace before the name is compared with the list items.
                    ligne = data(i).Replace(vbLf, "")
                    If ligne.Contains("#DWG1#") Then
                        ligne = ligne.Replace("#DWG1#", "")
                        For i1 = 0 To CheckedListBox_liste_bloc_DWG1.Items.Count - 1
                            If CheckedListBox_liste_bloc_DWG1.Items().Item(i1) = ligne Then
                                CheckedListBox_liste_bloc_DWG1.SetItemChecked(i1, True)
                            End If
                        Next
                    End If
                    If ligne.Contains("#DWG2#") Then
                        ligne = ligne.Replace("#DWG2#", "")
                        For i1 = 0 To CheckedListBox_liste_bloc_DWG2.Items.Count - 1
                            If CheckedListBox_liste_bloc_DWG2.Items().Item(i1) = ligne Then
                                CheckedListBox_liste_bloc_DWG2.SetItemChecked(i1, True)
                            End If
                        Next
                    End If
                Next

                'recup #DATA
                id_ligne = 0
                ' Each DATA column has its own counter, so the n-th #DATA-1# line goes to row n.
                ' For example, #DATA-1#A and #DATA-1#B fill rows 0 and 1 of column 0. Writing past
                ' the last row raises an error, which On Error Resume Next skips.
                For i = 0 To UBound(data)
                    ligne = data(i).Replace(vbLf, "")
                    If ligne.Contains("#DATA-1#") Then
                        DataGridView_correspondance.Item(0, id_ligne).Value = ligne.Replace(vbLf, "").Replace("#DATA-1#", "")
                        id_ligne = id_ligne + 1
                    End If
                Next

                id_ligne = 0
                For i = 0 To UBound(data)
                    ligne = data(i).Replace(vbLf, "")
                    If ligne.Contains("#DATA-2#") Then
                        DataGridView_correspondance.Item(1, id_ligne).Value = ligne.Replace(vbLf, "").Replace("#DATA-2#", "")
                        id_ligne = id_ligne + 1
                    End If
                Next


                id_ligne = 0
                For i = 0 To UBound(data)
                    ligne = data(i).Replace(vbLf, "")
                    If ligne.Contains("#DATA-3#") Then
                        DataGridView_correspondance.Item(2, id_ligne).Value = ligne.Replace(vbLf, "").Replace("#DATA-3#", "")
                        id_ligne = id_ligne + 1
                    End If
                Next

            End If
        End If

        ' The DWG1 grid is rebuilt unconditionally after the checks are restored, so only the
        ' blocks checked in the save are imported.
        DataGridView_DWG1.Rows.Clear()
        Importation_cables(Form_DRANERO_BrasaNix.DWG1, DataGridView_DWG1, CheckedListBox_liste_bloc_DWG1)
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")


        If Not DWG_TEMP Is Nothing Then
            DataGridView_DWG2.Rows.Clear()
            Importation_cables(DWG_TEMP, DataGridView_DWG2, CheckedListBox_liste_bloc_DWG2)
            Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
        End If

        ' Once both grids exist, each is passed with the correspondence table to
        ' Maj_datagridview_repere_unique, and then the two list boxes are refreshed from the DWG1
        ' and DWG2 grids.
        Maj_datagridview_repere_unique(DataGridView_DWG1, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG1)
        Maj_datagridview_repere_unique(DataGridView_DWG2, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG2)
        Mise_a_jour_liste_colonne_LISTEBOX(ListBox_carnet_cables, DataGridView_DWG1)
        Mise_a_jour_liste_colonne_LISTEBOX(ListBox_vérification, DataGridView_DWG2)



        Str_save = Str_valeur_save
    End Sub

    ''' <summary>
    ''' Returns an empty string, which Play treats as no error.
    ''' </summary>
    Private Function Str_Test_Erreur_plugin() As String
        Str_Test_Erreur_plugin = ""
    End Function

    ''' <summary>
    ''' Play's result is set before ShowDialog, so it reflects only the precheck and not how the
    ''' dialog was closed. On an error text, Play shows the message in red and returns False without
    ''' importing or opening the dialog.
    ''' </summary>
    Public Function Play() As Boolean
        Dim Str_erreurs$ = Str_Test_Erreur_plugin()
        If Str_erreurs = "" Then
            Play = True
        Else
            Play = False
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(Str_erreurs, Form_DRANERO_BrasaNix.Type_Couleur_texte.Rouge)
            Exit Function
        End If

        Importation_cables(Form_DRANERO_BrasaNix.DWG1, DataGridView_DWG1, CheckedListBox_liste_bloc_DWG1)
        Repérerer_deux_datagridivew_pour_synchronisation(DataGridView_DWG1, DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG1, STR_VAR_Name_Colonne_REPERE_DWG2, Nothing, "Column_attributs_DWG1", "Column_attributs_DWG2")
        Me.ShowDialog()
    End Function

    Private Sub ToolStripButton_tailles_colonnes_Click(sender As Object, e As EventArgs) Handles ToolStripButton_tailles_colonnes.Click
        DataGridView_DWG1.AutoResizeColumns()
        DataGridView_DWG2.AutoResizeColumns()
    End Sub


    Private Sub ToolStripButton_save_Click(sender As Object, e As EventArgs) Handles ToolStripButton_save.Click
        'sauvegarde du fichier dwg

        If Not Form_DRANERO_BrasaNix.DWG1 Is Nothing Then
            ' Saves the DWG1 database through the main form, and does nothing when no drawing is
            ' loaded.
            Form_DRANERO_BrasaNix.Save_DWG(Form_DRANERO_BrasaNix.DWG1, True)
        End If

    End Sub

    Private Sub ToolStripButton_BD1_UP_Click(sender As Object, e As EventArgs)
        Dim DRANERO_class_outils = New Class_Outils
        DRANERO_class_outils.Datagridview_UP_Click(DataGridView_DWG1)
    End Sub

    Private Sub ToolStripButton_BD1_DOWN_Click(sender As Object, e As EventArgs)
        Dim DRANERO_class_outils = New Class_Outils
        DRANERO_class_outils.Datagridview_DOWN_Click(DataGridView_DWG1)
    End Sub
    ''' <summary>
    ''' Clears the target grid and adds attribute rows for each checked block, labelled "DWG 1"
    ''' whichever grid is filled. Bool_en_cours_d_importation stays True for the whole import and is
    ''' reset at the end.
    ''' </summary>
    Private Sub Importation_cables(ByRef DWG As Database,
                           ByRef My_DataGridView As DataGridView,
                           ByRef My_CheckedListBox As CheckedListBox)

        My_DataGridView.Rows.Clear()
        Bool_en_cours_d_importation = True

        For i = 0 To My_CheckedListBox.Items.Count - 1
            If My_CheckedListBox.GetItemChecked(i) Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Attributs :  " & My_CheckedListBox.Items(i), Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                Dim Class_Attributs = New Class_Attributs
                Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(My_DataGridView, DWG, My_CheckedListBox.Items(i), "DWG 1", "")
            End If
        Next

        ' More than two columns means attributes were imported, and the DRANERO-* bookkeeping
        ' columns are hidden. The Columns indexer returns Nothing for a missing name, so setting
        ' Visible throws and the catch shows the message. Columns hidden before the missing one
        ' stay hidden.
        If My_DataGridView.Columns.Count > 2 Then
            Try
                My_DataGridView.Columns("DRANERO-DWG").Visible = False
                My_DataGridView.Columns("DRANERO-TYPE").Visible = False
                My_DataGridView.Columns("DRANERO-HANDLE").Visible = False
                My_DataGridView.Columns("DRANERO-POSITION_X").Visible = False
                My_DataGridView.Columns("DRANERO-POSITION_Y").Visible = False
                My_DataGridView.Columns("DRANERO-COULEUR").Visible = False
                My_DataGridView.Columns("DRANERO-LAYER").Visible = False
            Catch
                MsgBox("Vérifier vos paramètres aucune information trouvée, dans ce fichier DWG")
            End Try
            Maj_parametres()
        End If

        ' Both grids get their repère column, placed at display position 0, whichever grid was
        ' just imported. So the DWG2 grid has the column even before DWG2 is imported.
        Using DRANERO_Class_Teigha = New Class_DRANERO_Teigha
            DRANERO_Class_Teigha.Ajouter_colonne_datagridview(DataGridView_DWG1, STR_VAR_Name_Colonne_REPERE_DWG1, True, True)
            DRANERO_Class_Teigha.Ajouter_colonne_datagridview(DataGridView_DWG2, STR_VAR_Name_Colonne_REPERE_DWG2, True, True)
            DataGridView_DWG2.Columns.Item(STR_VAR_Name_Colonne_REPERE_DWG2).DisplayIndex = 0
            DataGridView_DWG1.Columns.Item(STR_VAR_Name_Colonne_REPERE_DWG1).DisplayIndex = 0
        End Using

        ' Both grids are passed with the correspondence table to Maj_datagridview_repere_unique
        ' before the import flag is cleared.
        Maj_datagridview_repere_unique(DataGridView_DWG1, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG1)
        Maj_datagridview_repere_unique(DataGridView_DWG2, DataGridView_correspondance, STR_VAR_Name_Colonne_REPERE_DWG2)
        Bool_en_cours_d_importation = False
    End Sub

    ''' <summary>
    ''' Runs the same import loop as Importation_cables but does not clear the grid, hide columns or
    ''' touch the repère columns, so rows are added to what the grid already holds.
    ''' </summary>
    Private Sub Importation_Attribut_dans_carnet_cables(ByRef DWG As Database,
                           ByRef My_DataGridView As DataGridView,
                           ByRef My_CheckedListBox As CheckedListBox,
                           ByVal Bool_message_selection As Boolean)

        Bool_en_cours_d_importation = True

        For i = 0 To My_CheckedListBox.Items.Count - 1
            If My_CheckedListBox.GetItemChecked(i) Then
                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Attributs : " & My_CheckedListBox.Items(i), Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                Dim Class_Attributs = New Class_Attributs
                Class_Attributs.Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(My_DataGridView, DWG, My_CheckedListBox.Items(i), "DWG 1", "")
            End If
        Next
        Bool_en_cours_d_importation = False

    End Sub

    Private Sub ToolStripMenuItem_SortX_ascendant_Click(sender As Object, e As EventArgs)


        ' The position column is hidden but can still be used to sort the DWG1 rows.
        DataGridView_DWG1.Sort(DataGridView_DWG1.Columns("DRANERO-POSITION_X"), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub ToolStripMenuItem_SortY_ascendant_Click(sender As Object, e As EventArgs)
        DataGridView_DWG1.Sort(DataGridView_DWG1.Columns("DRANERO-POSITION_Y"), System.ComponentModel.ListSortDirection.Ascending)
    End Sub


End Class
