Imports Teigha.BoundaryRepresentation
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports LanraRel.TD_CadLib

''' <summary>
''' Holds the three values given at construction and one SafeHandle released by Dispose; no drawing
''' object is kept between calls, and the methods that touch the database open their own
''' transactions.
''' </summary>
Public Class Class_Outils_Schema
    Implements IDisposable

    ''' <summary>
    ''' Lower X bound used by the position-filtered scans of this class: a block reference whose
    ''' insertion X is below it is neither read nor written. The handle-based lookups
    ''' Save_description_bloc_attributs_carnet_cable and Position_X_Bloc_Handle do not apply it.
    ''' </summary>
    Public Double_debut_schema As Double 'Correspond depuis la position X ou commence le schéma de l'affaire (récupéré depuis la valeur de l'offstset)
    ''' <summary>
    ''' Revision index text; the two-argument Mise_a_jour_sommaire writes it into the INDICE_
    ''' attributes of summary blocks and Reperer_Indice_folio copies it into Column_Repere.
    ''' </summary>
    Public Str_indice As String
    ''' <summary>
    ''' Sheet count, typed Double although the constructor takes an Integer; Reperer_Nombre_folio
    ''' copies it unchanged into Column_Repere, so an attribute receives its string form, e.g. 12
    ''' gives "12".
    ''' </summary>
    Public int_nombre_folio As Double
    ''' <summary>
    ''' Name given to the template layout: Creation_modele_presentation renames an existing layout
    ''' to it, Création_une_presentation copies it for each block, and
    ''' Suppresion_modele_presentation deletes it once the copies exist.
    ''' </summary>
    Dim Str_nom_presentation_modele As String = "DRANERO_MODELE"

    ''' <summary>
    ''' Selects which label rows Ajouter_datagridview_varible_bloc_DRANERO_Elements appends and
    ''' which numbering rule Reperer_Elements applies. Equivalent_DRANERO_Element_a_reperer maps
    ''' only the first four values to a label; the others give an empty string.
    ''' </summary>
    Public Enum Type_element_a_reperer
        Folios = 0
        PDG = 1
        Nbre_folios = 2
        Indice_Folio = 3
        Sommaire_0 = 4
        Sommaire_50 = 5
        Carnet_cables = 6
        Folio_sans_depart = 7
    End Enum
    ''' <summary>
    ''' Only stores the values; nothing is read from a drawing until a method is called with a
    ''' Database.
    ''' </summary>
    Public Sub New(ByVal MY_Double_debut_schema As Double, MY_Str_indice As String, ByVal MY_int_nombre_folio As Integer)
        Double_debut_schema = MY_Double_debut_schema
        Str_indice = MY_Str_indice
        int_nombre_folio = MY_int_nombre_folio

    End Sub

#Region "Informations page de garde"
    ''' <summary>
    ''' The three calls must run in this order: the sixteen mapping rows are appended,
    ''' Teigha_Importation_info fills their Column_Description cells from the drawing, and only then
    ''' are the labels read back into the ByRef strings. A ByRef string is assigned only when a
    ''' matching row has non-empty text, so the caller's value survives when the attribute is
    ''' missing or blank. Each call appends the sixteen rows again to whatever the grid already
    ''' holds.
    ''' </summary>
    Public Sub Importations_informations_affaire(db As Database, ByRef Str_numero_affaire As String, ByRef Str_nom_client As String, ByRef Str_service_client As String, ByRef Str_titre_affaire As String, ByRef Str_ss_titre_affaire As String, ByRef Str_titre_plan As String, ByRef Str_ss_titre_plan As String, ByRef Str_numero_plan As String, DataGridView_Cartouche As DataGridView)
        Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE(DataGridView_Cartouche)
        Teigha_Importation_info(db, DataGridView_Cartouche)
        Importation_Valeur_AFFAIRE_dans_datagridview_cartouche(DataGridView_Cartouche, Str_numero_affaire, Str_nom_client, Str_service_client, Str_titre_affaire, Str_ss_titre_affaire, Str_titre_plan, Str_ss_titre_plan, Str_numero_plan)
    End Sub
    ''' <summary>
    ''' Reads up to eleven revision letters, A to K, for each of the two title blocks: 110 mapping
    ''' rows are appended, filled from the drawing, and then spread into the revision grid, one grid
    ''' row per letter.
    ''' </summary>
    Public Sub Importations_informations_Indice_de_revision(db As Database, MyDatagridview_Indice_de_revision As DataGridView, My_DataGridView_Variable_bloc_Indice As DataGridView)
        ' --------- TREATMENT ---------

        'Modification pour améliorer performence d'insertion des données dans le tableau
        For i = 0 To My_DataGridView_Variable_bloc_Indice.Columns.Count - 1
            My_DataGridView_Variable_bloc_Indice.Columns.Item(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Next

        ' Rows must exist before the import, because Teigha_Importation_info only fills cells of
        ' rows already present in the grid.
        Ajouter_datagridview_varible_bloc_DRANERO_Indice_de_revision(My_DataGridView_Variable_bloc_Indice)

        Teigha_Importation_info(db, My_DataGridView_Variable_bloc_Indice)
        ' Runs after the import so that it reads the filled Column_Description cells.
        Importation_Valeur_INDICE_DE_REVISION_dans_datagridview_cartouche(MyDatagridview_Indice_de_revision, My_DataGridView_Variable_bloc_Indice)

    End Sub

    ''' <summary>
    ''' Appends 2 × 11 × 5 = 110 rows: for FDP_PDG and then FDP_FOLIO, letters A to K, each with the
    ''' tags MODIF, DATE, NOMDESS, NOMVERIF and NOMAPR suffixed by the letter. For letter C the rows
    ''' are MODIFC with "Indice C - Modification", DATEC with "Indice C - Date", and so on. The
    ''' labels carry no block name, so both blocks give rows with identical labels.
    ''' </summary>
    Private Sub Ajouter_datagridview_varible_bloc_DRANERO_Indice_de_revision(ByRef MyDatagridview As DataGridView)
        Dim str_underscore As String = "A"
        Dim str_nom_bloc As String = "FDP_PDG" 'Modification le 20/11/2020
        For j = 0 To 1
            ' Eleven passes, so the letters run from A to K; a twelfth letter L gets no row.
            For i = 0 To 10
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, str_nom_bloc, "MODIF" & str_underscore, "Indice " & str_underscore & " - Modification")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, str_nom_bloc, "DATE" & str_underscore, "Indice " & str_underscore & " - Date")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, str_nom_bloc, "NOMDESS" & str_underscore, "Indice " & str_underscore & " - Dessiné par")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, str_nom_bloc, "NOMVERIF" & str_underscore, "Indice " & str_underscore & " - Vérifié par")
                Ajouter_datagridview_varible_Indice_de_revision(MyDatagridview, str_nom_bloc, "NOMAPR" & str_underscore, "Indice " & str_underscore & " - Approuvé par")
                Dim unicode As Integer = Asc(str_underscore) 'Récupere la chaîne de caractère
                ' Moves to the next letter through its character code, A (65) becoming B (66).
                str_underscore = Chr(Asc(str_underscore) + 1)
            Next
            ' Second outer pass uses the other title block and restarts at A.
            str_nom_bloc = "FDP_FOLIO"
            str_underscore = "A"
        Next
    End Sub


    ''' <summary>
    ''' Revision grid row i is matched to letter A + i: row 0 to A, row 3 to D. For each row the
    ''' whole variable grid is scanned and each non-empty description whose label carries that
    ''' letter goes into the revision column named by the label's suffix. FDP_FOLIO rows come after
    ''' the FDP_PDG rows with the same labels, so when both blocks hold text the FDP_FOLIO value is
    ''' the one left in the cell. Revision rows past K find no label and keep their contents.
    ''' </summary>
    Private Sub Importation_Valeur_INDICE_DE_REVISION_dans_datagridview_cartouche(MyDatagridview_Indice_de_revision As DataGridView, ByRef MyDatagridview_Variable As DataGridView)
        Dim Fichier_Ini As New Class_Fichier_Ini
        Dim str_underscore As String = "A"
        For i = 0 To MyDatagridview_Indice_de_revision.RowCount - 1
            For j = 0 To MyDatagridview_Variable.RowCount - 1
                ' Nothing and empty descriptions are skipped, so a blank attribute never clears
                ' text already shown in the revision grid.
                If Not MyDatagridview_Variable.Item("Column_Description", j).Value = Nothing Then
                    If Not MyDatagridview_Variable.Item("Column_Description", j).Value = "" Then
                        If MyDatagridview_Variable.Item("Column_Liste", j).Value = "Indice " & str_underscore & " - Modification" Then
                            MyDatagridview_Indice_de_revision.Item("Column_Description_Indice", i).Value = MyDatagridview_Variable.Item("Column_Description", j).Value
                        ElseIf MyDatagridview_Variable.Item("Column_Liste", j).Value = "Indice " & str_underscore & " - Date" Then
                            MyDatagridview_Indice_de_revision.Item("Column_Date", i).Value = MyDatagridview_Variable.Item("Column_Description", j).Value
                        ElseIf MyDatagridview_Variable.Item("Column_Liste", j).Value = "Indice " & str_underscore & " - Dessiné par" Then
                            MyDatagridview_Indice_de_revision.Item("Column_Dessiné", i).Value = MyDatagridview_Variable.Item("Column_Description", j).Value
                        ElseIf MyDatagridview_Variable.Item("Column_Liste", j).Value = "Indice " & str_underscore & " - Vérifié par" Then
                            MyDatagridview_Indice_de_revision.Item("Column_Verifié", i).Value = MyDatagridview_Variable.Item("Column_Description", j).Value
                        ElseIf MyDatagridview_Variable.Item("Column_Liste", j).Value = "Indice " & str_underscore & " - Approuvé par" Then
                            MyDatagridview_Indice_de_revision.Item("Column_Approuvé", i).Value = MyDatagridview_Variable.Item("Column_Description", j).Value
                        End If
                    End If
                End If
            Next
            Dim unicode As Integer = Asc(str_underscore) 'Récupere la chaîne de caractère
            ' Letter for the next revision row.
            str_underscore = Chr(Asc(str_underscore) + 1)
        Next
    End Sub

    ''' <summary>
    ''' Copies each labelled description into the matching ByRef string. Rows are read in grid
    ''' order, so with duplicate labels the last non-empty one wins; with the rows from
    ''' Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE that is the FDP_FOLIO value over the
    ''' FDP_PDG one.
    ''' </summary>
    Private Sub Importation_Valeur_AFFAIRE_dans_datagridview_cartouche(ByRef MyDatagridview As DataGridView, ByRef Str_numero_affaire As String, ByRef Str_nom_client As String, ByRef Str_service_client As String, ByRef Str_titre_affaire As String, ByRef Str_ss_titre_affaire As String, ByRef Str_titre_plan As String, ByRef Str_ss_titre_plan As String, ByRef Str_numero_plan As String)
        Dim Fichier_Ini As New Class_Fichier_Ini
        For i = 0 To MyDatagridview.RowCount - 1
            ' Blank cells are skipped, so an absent attribute leaves the caller's string as it
            ' was.
            If Not MyDatagridview.Item("Column_Description", i).Value = Nothing Then
                If Not MyDatagridview.Item("Column_Description", i).Value = "" Then
                    If MyDatagridview.Item("Column_Liste", i).Value = "N° d' Affaire" Then
                        Str_numero_affaire = MyDatagridview.Item("Column_Description", i).Value
                    ElseIf MyDatagridview.Item("Column_Liste", i).Value = "Nom du Client" Then
                        Str_nom_client = MyDatagridview.Item("Column_Description", i).Value
                    ElseIf MyDatagridview.Item("Column_Liste", i).Value = "Nom du Service Client" Then
                        Str_service_client = MyDatagridview.Item("Column_Description", i).Value
                    ElseIf MyDatagridview.Item("Column_Liste", i).Value = "Titre de l'affaire" Then
                        Str_titre_affaire = MyDatagridview.Item("Column_Description", i).Value
                    ElseIf MyDatagridview.Item("Column_Liste", i).Value = "Sous-titre de l'affaire" Then
                        Str_ss_titre_affaire = MyDatagridview.Item("Column_Description", i).Value
                    ElseIf MyDatagridview.Item("Column_Liste", i).Value = "Titre du Plan" Then
                        Str_titre_plan = MyDatagridview.Item("Column_Description", i).Value
                    ElseIf MyDatagridview.Item("Column_Liste", i).Value = "Sous-titre du Plan" Then
                        Str_ss_titre_plan = MyDatagridview.Item("Column_Description", i).Value
                    ElseIf MyDatagridview.Item("Column_Liste", i).Value = "N° de Plan" Then
                        Str_numero_plan = MyDatagridview.Item("Column_Description", i).Value
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Maps the same eight tags for the cover block and for the sheet block under identical labels,
    ''' so the job data are found whichever of the two blocks carries them. Labels must equal the
    ''' literal strings tested in Importation_Valeur_AFFAIRE_dans_datagridview_cartouche, including
    ''' spacing such as "N° d' Affaire".
    ''' </summary>
    Private Sub Ajouter_datagridview_varible_bloc_DRANERO_CARTOUCHE(ByRef MyDatagridview As DataGridView)

        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NOMCLIENT", "Nom du Client")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NOMSERVICE", "Nom du Service Client")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "TITREAFFAIRE", "Titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "STITREAFFAIRE", "Sous-titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "TITREPLAN", "Titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "STITREPLAN", "Sous-titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NUMPLAN", "N° de Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NUMAFF", "N° d' Affaire")

        ' Same labels for FDP_FOLIO; these rows come second and so take precedence in the readers
        ' that keep the last match.
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NOMCLIENT", "Nom du Client")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NOMSERVICE", "Nom du Service Client")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "TITREAFFAIRE", "Titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "STITREAFFAIRE", "Sous-titre de l'affaire")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "TITREPLAN", "Titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "STITREPLAN", "Sous-titre du Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NUMPLAN", "N° de Plan")
        Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NUMAFF", "N° d' Affaire")


    End Sub


#End Region

#Region "Presentation"

    ''' <summary>
    ''' Set by the first Dispose so later calls return at once.
    ''' </summary>
    Dim disposed As Boolean = False
    ''' <summary>
    ''' The only resource released by Dispose; it wraps a zero pointer.
    ''' </summary>
    Dim handle As System.Runtime.InteropServices.SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

    ' Public implementation of Dispose pattern callable by consumers.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' Protected implementation of Dispose pattern.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Repeated Dispose calls return here without disposing the handle a second time.
        If disposed Then
            Return
        End If

        ' The handle is released only when disposing is True.
        If disposing Then
            handle.Dispose()
            ' Free any other managed objects here.
        End If

        ' Free any unmanaged objects here.
        disposed = True
    End Sub
    ''' <summary>
    ''' Rewrites every summary block of the schema from the tree: each child node's number selects
    ''' the FOLIO_nnn and INDICE_nnn tags, which receive the node's sheet name and Str_indice. Node
    ''' texts must have the form built by Insere_les_elements_dans_treeview, "Folio 012 - name".
    ''' Nodes that match no tag in any summary block are listed in a message at the end, and all
    ''' changes are committed in one transaction.
    ''' </summary>
    Public Sub Mise_a_jour_sommaire(ByRef db As Database, ByRef Treeview_folios As TreeView)
        'Modification du sommaire de tous les  folios
        Dim str_liste_folio_non_ajour As String = ""
        ' Starts the pending list with one CRLF-prefixed line per child node, e.g. two nodes give
        ' CRLF "Folio 000 - Page de garde" CRLF "Folio 001 - Schéma"; lines are removed as their
        ' tags are written.
        For i = 0 To Treeview_folios.Nodes.Count - 1
            For n = 0 To Treeview_folios.Nodes.Item(i).Nodes.Count - 1
                str_liste_folio_non_ajour = str_liste_folio_non_ajour & vbCrLf & Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text
            Next
        Next
        Using TransAffaire As Transaction = db.TransactionManager.StartTransaction() 'Debut transaction bloc 

            Using acBlkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Try
                    ' Model space is opened for write because attributes of its references are
                    ' changed.
                    Using acBlkTblRec As BlockTableRecord = TransAffaire.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                        For Each objid As ObjectId In acBlkTblRec
                            Try
                                ' GetObject with openErased False and forceOpenOnLockedLayer True:
                                ' erased entities are not opened, entities on locked layers are.
                                ' An exception on one entity is caught below and the scan moves on
                                ' to the next one.
                                Using objb As DBObject = TransAffaire.GetObject(objid, OpenMode.ForWrite, False, True)
                                    Dim str_type_object As String = ""
                                    Try
                                        ' The runtime type name is compared, so only objects whose
                                        ' class is exactly BlockReference are processed; a derived
                                        ' class reports its own name and is skipped.
                                        str_type_object = objb.[GetType]().Name
                                    Catch
                                    End Try

                                    If str_type_object = "BlockReference" Then
                                        Using acBlkRef As BlockReference = objb
                                            ' Keeps only references of this schema, those at or to
                                            ' the right of the start X.
                                            If acBlkRef.Position.Coordinate(0) >= Double_debut_schema Then 'Vérifie si le block fait bien parti du schéma a mettre à jour
                                                Dim str_nom_block As String = ""
                                                ' Resolves the block's real name: a non-dynamic
                                                ' reference whose name contains "*" is anonymous and
                                                ' goes through Str_True_Name_Bloc_ANONYME, a dynamic
                                                ' one through Str_True_Name_Bloc_Dynamique, and any
                                                ' other keeps its own Name. The same three-way rule
                                                ' is repeated in each scan of this class, so names
                                                ' compare alike everywhere.
                                                If acBlkRef.IsDynamicBlock = False Then
                                                    If acBlkRef.Name.Contains("*") Then
                                                        Using teigha As New Class_DRANERO_Teigha
                                                            str_nom_block = teigha.Str_True_Name_Bloc_ANONYME(db, TransAffaire, acBlkRef)
                                                        End Using
                                                        ' Cas: Bloc Anonyme
                                                    Else
                                                        str_nom_block = acBlkRef.Name
                                                    End If
                                                    ' Cas: Bloc non dynamique
                                                Else
                                                    Using teigha As New Class_DRANERO_Teigha
                                                        str_nom_block = teigha.Str_True_Name_Bloc_Dynamique(TransAffaire, acBlkRef)
                                                    End Using
                                                    ' Cas: Bloc Dynamique
                                                End If
                                                ' Exact, case-sensitive match on the two summary
                                                ' block names.
                                                If str_nom_block = "DRANERO_SOMMAIRE" Or str_nom_block = "DRANERO_SOMMAIRE_50" Then
                                                    ' Reopens the same entity by id as a BlockReference
                                                    ' inside the open transaction.
                                                    Using acBlkRefTable As BlockReference = objid.GetObject(OpenMode.ForWrite, False, True)

                                                        ' Clears every attribute first, so sheets that have
                                                        ' left the tree also disappear from the summary.
                                                        For i As Integer = 0 To acBlkRefTable.AttributeCollection.Count - 1
                                                            Using attRef As AttributeReference = acBlkRefTable.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)

                                                                attRef.TextString = ""

                                                            End Using
                                                        Next
                                                        'Modification du sommaire de tous les  folios
                                                        For i = 0 To Treeview_folios.Nodes.Count - 1
                                                            For n = 0 To Treeview_folios.Nodes.Item(i).Nodes.Count - 1
                                                                'Liste des variables attributs du sommaire quie sont intéressante

                                                                Dim str_texte_folio As String = Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text
                                                                ' Extracts the three-digit number: "Folio 012 -
                                                                ' Câblage" loses its first 6 characters to give "012
                                                                ' - Câblage", then keeps the first 3, giving "012".
                                                                ' A node text shorter than 12 characters makes one
                                                                ' of these Remove calls throw, and the per-entity
                                                                ' catch then skips the remaining nodes for this
                                                                ' summary block.
                                                                str_texte_folio = str_texte_folio.ToString.Remove(0, 6)
                                                                str_texte_folio = str_texte_folio.ToString.Remove(3, str_texte_folio.Length - 3)
                                                                Dim str_nom_du_folio As String = Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text
                                                                ' The name is everything after the first 12
                                                                ' characters: "Folio 012 - Câblage" gives "Câblage".
                                                                str_nom_du_folio = str_nom_du_folio.ToString.Remove(0, 12)

                                                                Dim Fichier_Ini As New Class_Fichier_Ini
                                                                For j As Integer = 0 To acBlkRefTable.AttributeCollection.Count - 1
                                                                    Using attRef As AttributeReference = acBlkRefTable.AttributeCollection(j).GetObject(OpenMode.ForWrite, False, True)
                                                                        ' Tags are built from the number, e.g. FOLIO_012 and
                                                                        ' INDICE_012; a summary block without those tags
                                                                        ' leaves the node in the pending list.
                                                                        If attRef.Tag = "FOLIO_" & str_texte_folio Then
                                                                            attRef.TextString = str_nom_du_folio
                                                                            ' Removing every occurrence of this node's line
                                                                            ' marks it as written; matching either of the two
                                                                            ' tags is enough.
                                                                            str_liste_folio_non_ajour = str_liste_folio_non_ajour.Replace(vbCrLf & Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text, "")
                                                                        ElseIf attRef.Tag = "INDICE_" & str_texte_folio Then
                                                                            attRef.TextString = Str_indice
                                                                            str_liste_folio_non_ajour = str_liste_folio_non_ajour.Replace(vbCrLf & Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text, "")
                                                                        End If
                                                                    End Using
                                                                Next

                                                            Next
                                                        Next

                                                    End Using
                                                End If
                                            End If
                                        End Using
                                    End If
                                End Using
                            Catch
                            End Try
                        Next

                    End Using
                Finally
                    If acBlkTbl IsNot Nothing Then
                        acBlkTbl.Dispose()
                    End If
                End Try

                ' Single commit after the whole scan, so all summary edits land together.
                TransAffaire.Commit()
            End Using

        End Using
        ' Shown after the transaction has closed, listing only nodes that matched no tag in any
        ' summary block.
        If Not str_liste_folio_non_ajour = "" Then
            MsgBox("Pour information impossible de mettre à jour le sommaire pour les folios suivant : " & vbCrLf & str_liste_folio_non_ajour, vbOKOnly + vbInformation, "DRANERO-BrasaNix")
        End If

    End Sub
    ''' <summary>
    ''' Writes the numbers computed in an element grid back to the drawing: each model-space
    ''' BlockReference whose handle string equals a row's Column_HANDEL is passed to
    ''' Save_Attribut_SCHEMA_depuis_datagridview with that row. No X filter is applied here; the
    ''' element grid was filtered when it was built. A failure on one entity is caught and the scan
    ''' continues, and a failed commit is reported in a message box.
    ''' </summary>
    Public Sub Save_description_bloc_attributs_carnet_cable(ByRef db As Database, ByRef DataGridView_Liste_Element As DataGridView, ByRef DataGridView_Liste_Variable As DataGridView, Str_Elements_a_recuperer As Type_element_a_reperer)
        Using transAffaire As Transaction = db.TransactionManager.StartTransaction() 'Debut transaction bloc 

            Dim acBlkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
            Try
                Using acBlkTblRec As BlockTableRecord = transAffaire.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead, False, True)
                    Try
                        For Each objid As ObjectId In acBlkTblRec
                            Try
                                Using objb As DBObject = transAffaire.GetObject(objid, OpenMode.ForRead, False, True)
                                    Dim str_type_object As String = ""
                                    Try
                                        str_type_object = objb.[GetType]().Name
                                    Catch
                                    End Try
                                    If str_type_object = "BlockReference" Then
                                        ' Same string form as stored by
                                        ' Importer_Attribut_dans_datagridview through
                                        ' Handle.ToString, so the two compare directly.
                                        Dim str_handle As String = objb.Handle.ToString
                                        For z = 0 To DataGridView_Liste_Element.RowCount - 1
                                            Dim Str_handle_ligne As String = DataGridView_Liste_Element.Item("Column_HANDEL", z).Value
                                            If Str_handle_ligne = str_handle Then
                                                Save_Attribut_SCHEMA_depuis_datagridview(db, transAffaire, objid, DataGridView_Liste_Element, DataGridView_Liste_Variable, z, Str_Elements_a_recuperer)
                                                ' Only the first row carrying this handle is used.
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End Using
                            Catch
                            End Try

                        Next
                    Catch
                    End Try
                End Using
                Try
                    ' Commit errors from Teigha are shown rather than thrown; the Finally still
                    ' disposes the block table.
                    transAffaire.Commit()
                Catch ex As Teigha.Runtime.Exception
                    ' Display exception message to the user
                    MsgBox(ex.Message)
                End Try
            Finally
                If acBlkTbl IsNot Nothing Then
                    acBlkTbl.Dispose()
                End If
            End Try

        End Using
    End Sub
    ''' <summary>
    ''' For each attribute of the reference, the first variable row is sought whose block name is
    ''' contained in the resolved name, whose attribute equals the tag or appears in it followed by
    ''' "_", and whose label equals the label of the element type. The element row's Column_Repere
    ''' text, with each "#" turned into a line break, is then written into that attribute. Rows
    ''' labelled for other element types are skipped even when block and tag match, which lets one
    ''' variable grid hold rows for several types.
    ''' </summary>
    Private Sub Save_Attribut_SCHEMA_depuis_datagridview(ByRef db As Database, ByRef ta As Transaction, ByRef id As ObjectId, ByRef DataGridView_Liste_Element As DataGridView, ByRef DataGridView_Liste_variable As DataGridView, Int_row As Integer, Str_Elements_a_recuperer As Type_element_a_reperer)
        Dim Str_Elements_a_recuperer_DRANERO As String = Equivalent_DRANERO_Element_a_reperer(Str_Elements_a_recuperer)
        Using acBlkRef As BlockReference = id.GetObject(OpenMode.ForWrite, False, True)
            Dim str_nom_block As String = ""

            If acBlkRef.IsDynamicBlock = False Then
                If acBlkRef.Name.Contains("*") Then
                    Using teigha As New Class_DRANERO_Teigha
                        str_nom_block = teigha.Str_True_Name_Bloc_ANONYME(db, ta, acBlkRef)
                    End Using
                    ' Cas: Bloc Anonyme
                Else
                    str_nom_block = acBlkRef.Name
                End If
                ' Cas: Bloc non dynamique
            Else
                Using teigha As New Class_DRANERO_Teigha
                    str_nom_block = teigha.Str_True_Name_Bloc_Dynamique(ta, acBlkRef)
                End Using
                ' Cas: Bloc Dynamique
            End If
            Dim Fichier_Ini As New Class_Fichier_Ini
            For i As Integer = 0 To acBlkRef.AttributeCollection.Count - 1
                Using attRef As AttributeReference = acBlkRef.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)

                    For n = 0 To DataGridView_Liste_variable.RowCount - 1
                        Dim str_nom_du_bloc As String = DataGridView_Liste_variable.Item("Column_Name", n).Value
                        Dim str_attribut As String = DataGridView_Liste_variable.Item("Column_Attribut", n).Value
                        Dim Str_Equivalent As String = DataGridView_Liste_variable.Item("Column_Liste", n).Value
                        Dim isok As Boolean = False
                        ' Substring test: the row name FDP_FOLIO matches any resolved name
                        ' containing it.
                        If str_nom_block.Contains(str_nom_du_bloc) Then
                            If attRef.Tag = str_attribut Then
                                isok = True
                            ElseIf attRef.Tag.Contains(str_attribut & "_") Then
                                isok = True
                            End If
                        End If
                        If isok Then
                            If Str_Equivalent = Str_Elements_a_recuperer_DRANERO Then
                                ' The empty branch means the log line below runs only when the
                                ' attribute's current text differs from the new value.
                                If attRef.TextString = Replace(DataGridView_Liste_Element.Item("Column_Repere", Int_row).Value, "#", vbCrLf) Then
                                Else
                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Modification attributs : " & Replace(DataGridView_Liste_Element.Item("Column_Repere", Int_row).Value, "#", vbCrLf), Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                End If
                                ' "1#2" is written as two lines, "1" and "2".
                                attRef.TextString = Replace(DataGridView_Liste_Element.Item("Column_Repere", Int_row).Value, "#", vbCrLf)
                                ' One write per attribute; the remaining rows are not checked.
                                Exit For
                            End If
                        End If
                    Next
                End Using
            Next
        End Using

    End Sub
    ''' <summary>
    ''' The label strings returned must equal the Column_Liste texts appended by
    ''' Ajouter_datagridview_varible_bloc_DRANERO_Elements, since the comparisons that use them are
    ''' exact. Folios gives "Repère - Folios", PDG "Repère - Page de garde", Nbre_folios "Repère -
    ''' Nombre Folio" and Indice_Folio "Repère - Indice Folio"; any other value gives "".
    ''' </summary>
    Private Function Equivalent_DRANERO_Element_a_reperer(ByVal Str_Elements_a_recuperer As Type_element_a_reperer) As String
        Dim Str_Elements_a_recuperer_DRANERO As String = ""
        If Str_Elements_a_recuperer = Type_element_a_reperer.Folios Then
            Str_Elements_a_recuperer_DRANERO = "Repère - Folios"
        ElseIf Str_Elements_a_recuperer = Type_element_a_reperer.PDG Then
            Str_Elements_a_recuperer_DRANERO = "Repère - Page de garde"
        ElseIf Str_Elements_a_recuperer = Type_element_a_reperer.Nbre_folios Then
            Str_Elements_a_recuperer_DRANERO = "Repère - Nombre Folio"
        ElseIf Str_Elements_a_recuperer = Type_element_a_reperer.Indice_Folio Then
            Str_Elements_a_recuperer_DRANERO = "Repère - Indice Folio"
        End If
        Return Str_Elements_a_recuperer_DRANERO
    End Function
    ''' <summary>
    ''' Fills the element grid with one row per schema block reference that has a variable row with
    ''' the same block name and an accepted label, then sorts the rows by X. The sheet label is
    ''' accepted whatever element type is asked for, so sheet blocks mapped in the variable grid are
    ''' listed in every case.
    ''' </summary>
    Private Sub Teigha_Creation_datagriview_liste_bloc(database As Database, ByRef DataGridView_Liste_variable As DataGridView, ByRef DataGridView_Liste_Element As DataGridView, Str_Elements_a_recuperer As Type_element_a_reperer)
        Dim Str_Elements_a_recuperer_DRANERO As String = Equivalent_DRANERO_Element_a_reperer(Str_Elements_a_recuperer)
        Using teigha_trans As Transaction = database.TransactionManager.StartTransaction()
            Using teigha_blkTbl As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)
                Using teigha_modelSpace As BlockTableRecord = teigha_trans.GetObject(teigha_blkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each teigha_blkId As ObjectId In teigha_modelSpace
                        Try
                            Using teigha_blkRef As DBObject = teigha_trans.GetObject(teigha_blkId, OpenMode.ForRead, False, True)
                                Dim strtype As String = ""
                                Try
                                    strtype = teigha_blkRef.[GetType]().Name
                                Catch
                                End Try
                                If strtype = "BlockReference" Then
                                    Using acBlkRef As BlockReference = teigha_blkRef
                                        If acBlkRef.Position.Coordinate(0) >= Double_debut_schema Then 'Vérifie si le block fait bien parti du schéma a mettre à jour
                                            Dim str_true_bloc_name As String = ""
                                            If acBlkRef.IsDynamicBlock = False Then
                                                If acBlkRef.Name.Contains("*") Then
                                                    Using teigha As New Class_DRANERO_Teigha
                                                        str_true_bloc_name = teigha.Str_True_Name_Bloc_ANONYME(database, teigha_trans, acBlkRef)
                                                    End Using
                                                    ' Cas: Bloc Anonyme
                                                Else
                                                    str_true_bloc_name = acBlkRef.Name
                                                End If
                                                ' Cas: Bloc non dynamique
                                            Else
                                                Using teigha As New Class_DRANERO_Teigha
                                                    str_true_bloc_name = teigha.Str_True_Name_Bloc_Dynamique(teigha_trans, acBlkRef)
                                                End Using
                                                ' Cas: Bloc Dynamique
                                            End If

                                            For j = 0 To DataGridView_Liste_variable.RowCount - 1
                                                Dim str_nom_du_bloc As String = DataGridView_Liste_variable.Item("Column_Name", j).Value
                                                ' Equality here, unlike the substring tests in
                                                ' Teigha_Importation_info and
                                                ' Save_Attribut_SCHEMA_depuis_datagridview, so a
                                                ' resolved name with any extra characters is not
                                                ' listed.
                                                If str_true_bloc_name = str_nom_du_bloc Then 'Boucle de recherche pour voir si l'équivalent elements recherchés a bien été enregistrés
                                                    ' For PDG, for instance, both cover-page rows and
                                                    ' sheet rows are accepted.
                                                    If DataGridView_Liste_variable.Item("Column_Liste", j).Value = Str_Elements_a_recuperer_DRANERO Or DataGridView_Liste_variable.Item("Column_Liste", j).Value = "Repère - Folios" Then
                                                        Importer_Attribut_dans_datagridview(teigha_blkId, DataGridView_Liste_Element, DataGridView_Liste_variable, str_true_bloc_name, DataGridView_Liste_variable.Item("Column_Liste", j).Value)
                                                        ' The first accepted row wins, so duplicate mapping
                                                        ' rows never create duplicate element rows; the
                                                        ' label stored is that row's label.
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If

                                    End Using
                                End If
                            End Using
                        Catch

                        End Try
                    Next
                End Using
            End Using
            teigha_trans.Commit()
        End Using
        ' X cells hold Doubles, so the order is numeric, left to right; the numbering in
        ' Reperer_Par_Numero and the layout names in
        ' Création_des_presentations_en_fonction_block_modele_space follow it.
        DataGridView_Liste_Element.Sort(DataGridView_Liste_Element.Columns.Item("Column_X"), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' Adds one element row: handle, X and Y rounded to four decimals, resolved block name and
    ''' accepted label. For a dynamic block the value of the first property whose PropertyTypeCode
    ''' prints as "1" goes into Column_Visibilite; later properties are not read.
    ''' </summary>
    Private Sub Importer_Attribut_dans_datagridview(ByRef id As ObjectId, ByRef DataGridView_Element_a_reperer As DataGridView, ByRef DataGridView_Liste_variable As DataGridView, Str_Name_bloc As String, Str_equivalent As String)


        Using blkRef As BlockReference = id.GetObject(OpenMode.ForRead, False, True)
            ' Rows.Add returns the new row's index, used to address its cells.
            Dim ligne As Integer = DataGridView_Element_a_reperer.Rows.Add()
            DataGridView_Element_a_reperer.Item("Column_HANDEL", ligne).Value = id.Handle.ToString()
            ' Rounding keeps positions to four decimals, e.g. 1234.567891 becomes 1234.5679.
            DataGridView_Element_a_reperer.Item("Column_X", ligne).Value = Math.Round(blkRef.Position.Coordinate(0), 4)
            DataGridView_Element_a_reperer.Item("Column_Y", ligne).Value = Math.Round(blkRef.Position.Coordinate(1), 4)
            DataGridView_Element_a_reperer.Item("Column_Nom", ligne).Value = Str_Name_bloc
            DataGridView_Element_a_reperer.Item("Column_Equivalence", ligne).Value = Str_equivalent
            If blkRef.IsDynamicBlock = True Then
                Using propset As DynamicBlockReferencePropertyCollection = blkRef.DynamicBlockReferencePropertyCollection
                    If propset.Count > 0 Then
                        For i = 0 To propset.Count - 1
                            If propset.Item(i).PropertyTypeCode.ToString = "1" Then
                                DataGridView_Element_a_reperer.Item("Column_Visibilite", ligne).Value = propset.Item(i).Value
                                Exit For
                            End If
                        Next
                    End If

                End Using
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Pushes the Column_Description texts of the variable grid into the drawing. For each schema
    ''' block reference, the first row with exactly the same block name triggers
    ''' Modification_attribut_en_fonction_datagridview_liste_variable, which scans all rows itself.
    ''' With no handle every matching reference is updated, so each copy of a title block gets the
    ''' same texts; with a handle only that reference is. An exception on one entity is shown in a
    ''' message box and the scan goes on.
    ''' </summary>
    Public Sub Teigha_Mise_a_jour_info(ByRef database As Database, ByRef DataGridView_Liste_variable As DataGridView, Optional Str_Handle_bloc As String = "")
        Using teigha_trans As Transaction = database.TransactionManager.StartTransaction()
            Using teigha_blkTbl As BlockTable = database.BlockTableId.GetObject(OpenMode.ForWrite)
                Using teigha_modelSpace As BlockTableRecord = teigha_trans.GetObject(teigha_blkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each teigha_blkId As ObjectId In teigha_modelSpace
                        Try
                            Using teigha_blkRef As DBObject = teigha_trans.GetObject(teigha_blkId, OpenMode.ForWrite, False, True)
                                Dim strtype As String = ""
                                Try
                                    strtype = teigha_blkRef.[GetType]().Name
                                Catch
                                End Try

                                If strtype = "BlockReference" Then
                                    Using acBlkRef As BlockReference = teigha_blkRef
                                        If acBlkRef.Position.Coordinate(0) >= Double_debut_schema Then 'Vérifie si le block fait bien parti du schéma de la base 
                                            Dim str_true_bloc_name As String = ""
                                            If acBlkRef.IsDynamicBlock = False Then
                                                If acBlkRef.Name.Contains("*") Then
                                                    Using teigha As New Class_DRANERO_Teigha
                                                        str_true_bloc_name = teigha.Str_True_Name_Bloc_ANONYME(database, teigha_trans, acBlkRef)
                                                    End Using
                                                    ' Cas: Bloc Anonyme
                                                Else
                                                    str_true_bloc_name = acBlkRef.Name
                                                End If
                                                ' Cas: Bloc non dynamique
                                            Else
                                                Using teigha As New Class_DRANERO_Teigha
                                                    str_true_bloc_name = teigha.Str_True_Name_Bloc_Dynamique(teigha_trans, acBlkRef)
                                                End Using
                                                ' Cas: Bloc Dynamique
                                            End If

                                            For j = 0 To DataGridView_Liste_variable.RowCount - 1
                                                Dim str_nom_du_bloc As String = DataGridView_Liste_variable.Item("Column_Name", j).Value
                                                If str_true_bloc_name = str_nom_du_bloc Then 'Boucle de recherche pour voir si l'équivalent elements recherchés a bien été enregistrés

                                                    ' An empty handle means no filter by handle.
                                                    If Str_Handle_bloc = "" Then
                                                        Modification_attribut_en_fonction_datagridview_liste_variable(teigha_blkId, DataGridView_Liste_variable, str_true_bloc_name)
                                                        Exit For

                                                    Else
                                                        ' Handle compared in its string form; other
                                                        ' references with the same block name are left as
                                                        ' they are.
                                                        If Str_Handle_bloc = teigha_blkRef.Handle.ToString Then
                                                            Modification_attribut_en_fonction_datagridview_liste_variable(teigha_blkId, DataGridView_Liste_variable, str_true_bloc_name)
                                                            Exit For

                                                        End If
                                                    End If
                                                End If
                                            Next

                                        End If
                                    End Using
                                End If
                            End Using
                        Catch ex As System.Exception
                            MsgBox(ex.Message)
                        End Try
                    Next
                End Using
            End Using
            ' One commit for all references.
            teigha_trans.Commit()
        End Using


    End Sub
    ''' <summary>
    ''' Copies attribute texts from the drawing into Column_Description. Unlike
    ''' Teigha_Mise_a_jour_info, a row matches when its block name is contained in the resolved
    ''' name. With no handle, every matching reference is read in model-space order, so when several
    ''' carry the same tag the last one read leaves its text in the cell. Exceptions on an entity
    ''' are swallowed and the scan continues.
    ''' </summary>
    Public Sub Teigha_Importation_info(database As Database, ByRef DataGridView_Liste_variable As DataGridView, Optional Str_handle_bloc As String = "")
        Using teigha_trans As Transaction = database.TransactionManager.StartTransaction()
            Using teigha_blkTbl As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)
                Using teigha_modelSpace As BlockTableRecord = teigha_trans.GetObject(teigha_blkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each teigha_blkId As ObjectId In teigha_modelSpace
                        Try
                            Using teigha_blkRef As DBObject = teigha_trans.GetObject(teigha_blkId, OpenMode.ForRead, False, True)
                                Dim strtype As String = ""
                                Try
                                    strtype = teigha_blkRef.[GetType]().Name
                                Catch
                                End Try

                                If strtype = "BlockReference" Then
                                    Using acBlkRef As BlockReference = teigha_blkRef
                                        If acBlkRef.Position.Coordinate(0) >= Double_debut_schema Then 'Vérifie si le block fait bien parti du schéma de la base
                                            Dim str_true_bloc_name As String = ""
                                            If acBlkRef.IsDynamicBlock = False Then
                                                If acBlkRef.Name.Contains("*") Then
                                                    Using teigha As New Class_DRANERO_Teigha
                                                        str_true_bloc_name = teigha.Str_True_Name_Bloc_ANONYME(database, teigha_trans, acBlkRef)
                                                    End Using
                                                    ' Cas: Bloc Anonyme
                                                Else
                                                    str_true_bloc_name = acBlkRef.Name
                                                End If
                                                ' Cas: Bloc non dynamique
                                            Else
                                                Using teigha As New Class_DRANERO_Teigha
                                                    str_true_bloc_name = teigha.Str_True_Name_Bloc_Dynamique(teigha_trans, acBlkRef)
                                                End Using
                                                ' Cas: Bloc Dynamique
                                            End If

                                            For j = 0 To DataGridView_Liste_variable.RowCount - 1
                                                Dim str_nom_du_bloc As String = DataGridView_Liste_variable.Item("Column_Name", j).Value
                                                ' InStr returns the 1-based position of the row name
                                                ' in the resolved name and 0 when absent:
                                                ' "FDP_FOLIO" in "FDP_FOLIO_A3" gives 1.
                                                Dim stri As Integer = InStr(str_true_bloc_name, str_nom_du_bloc)
                                                If stri > 0 Then 'Boucle de recherche pour voir si le nom du block fait bien parti du nom du bloc inscris dans l'excel

                                                    If Str_handle_bloc = "" Then 'Dans le cas ou pas de handle demandés, on relève les infos de tous les blocs du même nom
                                                        Importation_attribut_en_fonction_datagridview_liste_variable(teigha_blkId, DataGridView_Liste_variable, str_true_bloc_name)
                                                        ' The import handles every row itself, so one call
                                                        ' per reference is enough.
                                                        Exit For
                                                    Else
                                                        If Str_handle_bloc = teigha_blkRef.Handle.ToString Then
                                                            Importation_attribut_en_fonction_datagridview_liste_variable(teigha_blkId, DataGridView_Liste_variable, str_true_bloc_name)
                                                            Exit For

                                                        End If
                                                    End If
                                                End If
                                            Next

                                        End If
                                    End Using
                                End If
                            End Using
                        Catch

                        End Try
                    Next
                End Using
            End Using
            teigha_trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' For each attribute, every row whose block name is contained in the resolved name and whose
    ''' attribute equals the tag receives the attribute's text, so duplicate rows all get it. Rows
    ''' whose tag is absent from this reference keep their previous description.
    ''' </summary>
    Private Sub Importation_attribut_en_fonction_datagridview_liste_variable(ByRef id As ObjectId, ByRef DataGridView_Liste_variable As DataGridView, Str_Name_bloc As String)
        Using blkRef As BlockReference = id.GetObject(OpenMode.ForWrite, False, True)
            Dim Fichier_Ini As New Class_Fichier_Ini
            For i As Integer = 0 To blkRef.AttributeCollection.Count - 1
                Using attRef As AttributeReference = blkRef.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)
                    For j = 0 To DataGridView_Liste_variable.RowCount - 1
                        Dim str_nom_du_bloc As String = DataGridView_Liste_variable.Item("Column_Name", j).Value
                        Dim str_attribut As String = DataGridView_Liste_variable.Item("Column_Attribut", j).Value
                        If Str_Name_bloc.Contains(str_nom_du_bloc) Then
                            If attRef.Tag = str_attribut Then
                                Dim Str_texte As String = attRef.TextString
                                If Str_texte = Nothing Then
                                    Str_texte = ""
                                End If
                                DataGridView_Liste_variable.Item("Column_Description", j).Value = attRef.TextString
                            End If
                        End If
                    Next

                End Using
            Next
        End Using

    End Sub
    ''' <summary>
    ''' For each attribute, the first row with the same tag and a block name contained in the
    ''' resolved name supplies the new text, and a log line records tag and value. Tags with no row
    ''' are left unchanged.
    ''' </summary>
    Private Sub Modification_attribut_en_fonction_datagridview_liste_variable(ByRef id As ObjectId, DataGridView_Liste_variable As DataGridView, Str_Name_bloc As String)

        Using blkRef As BlockReference = id.GetObject(OpenMode.ForWrite, False, True)
            Dim Fichier_Ini As New Class_Fichier_Ini
            For i As Integer = 0 To blkRef.AttributeCollection.Count - 1
                Using attRef As AttributeReference = blkRef.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)
                    For j = 0 To DataGridView_Liste_variable.RowCount - 1
                        Dim str_nom_du_bloc As String = DataGridView_Liste_variable.Item("Column_Name", j).Value
                        Dim str_attribut As String = DataGridView_Liste_variable.Item("Column_Attribut", j).Value
                        Dim stri As Integer = InStr(Str_Name_bloc, str_nom_du_bloc)
                        ' Both conditions must hold; And evaluates both sides.
                        If attRef.Tag = str_attribut And stri > 0 Then
                            Dim Str_texte As String = attRef.TextString
                            If Str_texte = Nothing Then
                                Str_texte = ""
                            End If
                            attRef.TextString = DataGridView_Liste_variable.Item("Column_Description", j).Value
                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Mise à jour Attributs : " & attRef.Tag & " / " & attRef.TextString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                            ' Only one row is applied per attribute.
                            Exit For
                        End If
                    Next
                End Using
            Next


        End Using
    End Sub
    ''' <summary>
    ''' Appends a row with block name, tag and label; Column_Description stays empty until an import
    ''' fills it. The grid must already have columns named Column_Attribut, Column_Name and
    ''' Column_Liste.
    ''' </summary>
    Private Sub Ajouter_datagridview_varible_Cartouche(ByRef MyDatagridview As DataGridView, Str_nom_bloc As String, Str_nom_attribut As String, Str_correspondance As String)
        Dim ligne As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", ligne).Value = Str_nom_attribut
        MyDatagridview.Item("Column_Name", ligne).Value = Str_nom_bloc
        MyDatagridview.Item("Column_Liste", ligne).Value = Str_correspondance

    End Sub
    ''' <summary>
    ''' Same row shape as Ajouter_datagridview_varible_Cartouche, used for the revision rows.
    ''' </summary>
    Private Sub Ajouter_datagridview_varible_Indice_de_revision(ByRef MyDatagridview As DataGridView, Str_nom_bloc As String, Str_nom_attribut As String, Str_correspondance As String)
        Dim ligne As Integer = MyDatagridview.Rows.Add()
        MyDatagridview.Item("Column_Attribut", ligne).Value = Str_nom_attribut
        MyDatagridview.Item("Column_Name", ligne).Value = Str_nom_bloc
        MyDatagridview.Item("Column_Liste", ligne).Value = Str_correspondance
    End Sub

    ''' <summary>
    ''' Same summary rewrite as the two-argument overload, except that the INDICE_ tags receive the
    ''' last filled revision from DataGridView_Indice instead of Str_indice.
    ''' </summary>
    Public Sub Mise_a_jour_sommaire(ByRef db As Database, ByRef Treeview_folios As TreeView, DataGridView_Indice As DataGridView)
        'Modification du sommaire de tous les folios
        Dim str_liste_folio_non_ajour As String = ""
        For i = 0 To Treeview_folios.Nodes.Count - 1
            For n = 0 To Treeview_folios.Nodes.Item(i).Nodes.Count - 1
                str_liste_folio_non_ajour = str_liste_folio_non_ajour & vbCrLf & Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text
            Next
        Next
        ' Takes Column_Indice of the row just above the first row with an empty date: dates filled
        ' in rows 0 to 2 and empty in row 3 give row 2's index. If row 0 has no date, or no date
        ' is empty, the value stays "0".
        Dim str_derniere_indice As String = "0"
        For i = 0 To DataGridView_Indice.RowCount - 1
            If DataGridView_Indice.Item("Column_Date", i).Value = "" Then
                If Not i - 1 < 0 Then
                    ' The i - 1 check keeps row 0 from reading row -1.
                    str_derniere_indice = DataGridView_Indice.Item("Column_Indice", i - 1).Value
                End If
                Exit For

            End If
        Next

        Using TransAffaire As Transaction = db.TransactionManager.StartTransaction() 'Debut transaction bloc 

            Dim acBlkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
            Try
                Using acBlkTblRec As BlockTableRecord = TransAffaire.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each objid As ObjectId In acBlkTblRec
                        Try
                            Using objb As DBObject = TransAffaire.GetObject(objid, OpenMode.ForWrite, False, True)
                                Dim str_type_object As String = ""
                                Try
                                    str_type_object = objb.[GetType]().Name
                                Catch
                                End Try

                                If str_type_object = "BlockReference" Then
                                    Using acBlkRef As BlockReference = objb
                                        ' Same start-X filter as in the other scans.
                                        If acBlkRef.Position.Coordinate(0) >= Double_debut_schema Then 'Vérifie si le block fait bien parti du schéma a mettre à jour
                                            Dim str_nom_block As String = ""
                                            ' Same real-name resolution as in the other scans.
                                            If acBlkRef.IsDynamicBlock = False Then
                                                If acBlkRef.Name.Contains("*") Then
                                                    Using teigha As New Class_DRANERO_Teigha
                                                        str_nom_block = teigha.Str_True_Name_Bloc_ANONYME(db, TransAffaire, acBlkRef)
                                                    End Using
                                                    ' Cas: Bloc Anonyme
                                                Else
                                                    str_nom_block = acBlkRef.Name
                                                End If
                                                ' Cas: Bloc non dynamique
                                            Else
                                                Using teigha As New Class_DRANERO_Teigha
                                                    str_nom_block = teigha.Str_True_Name_Bloc_Dynamique(TransAffaire, acBlkRef)
                                                End Using
                                                ' Cas: Bloc Dynamique
                                            End If
                                            ' Same two summary names as in the other overload.
                                            If str_nom_block = "DRANERO_SOMMAIRE" Or str_nom_block = "DRANERO_SOMMAIRE_50" Then
                                                Using acBlkRefTable As BlockReference = objid.GetObject(OpenMode.ForWrite, False, True)

                                                    ' Clears every attribute before refilling.
                                                    For i As Integer = 0 To acBlkRefTable.AttributeCollection.Count - 1
                                                        Using attRef As AttributeReference = acBlkRefTable.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)

                                                            attRef.TextString = ""

                                                        End Using
                                                    Next
                                                    'Modification du sommaire de tous les  folios
                                                    For i = 0 To Treeview_folios.Nodes.Count - 1
                                                        For n = 0 To Treeview_folios.Nodes.Item(i).Nodes.Count - 1
                                                            'Liste des variables attributs du sommaire quie sont intéressante

                                                            Dim str_texte_folio As String = Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text
                                                            ' Same "Folio nnn - name" parsing as in the other
                                                            ' overload.
                                                            str_texte_folio = str_texte_folio.ToString.Remove(0, 6)
                                                            str_texte_folio = str_texte_folio.ToString.Remove(3, str_texte_folio.Length - 3)
                                                            Dim str_nom_du_folio As String = Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text
                                                            str_nom_du_folio = str_nom_du_folio.ToString.Remove(0, 12)

                                                            Dim Fichier_Ini As New Class_Fichier_Ini
                                                            For j As Integer = 0 To acBlkRefTable.AttributeCollection.Count - 1
                                                                Using attRef As AttributeReference = acBlkRefTable.AttributeCollection(j).GetObject(OpenMode.ForWrite, False, True)
                                                                    ' FOLIO_nnn receives the sheet name.
                                                                    If attRef.Tag = "FOLIO_" & str_texte_folio Then
                                                                        attRef.TextString = str_nom_du_folio
                                                                        str_liste_folio_non_ajour = str_liste_folio_non_ajour.Replace(vbCrLf & Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text, "")
                                                                    ElseIf attRef.Tag = "INDICE_" & str_texte_folio Then
                                                                        ' INDICE_nnn receives the last filled revision.
                                                                        attRef.TextString = str_derniere_indice
                                                                        str_liste_folio_non_ajour = str_liste_folio_non_ajour.Replace(vbCrLf & Treeview_folios.Nodes.Item(i).Nodes.Item(n).Text, "")
                                                                    End If
                                                                End Using
                                                            Next

                                                        Next
                                                    Next

                                                End Using
                                            End If
                                        End If
                                    End Using
                                End If
                            End Using
                        Catch

                        End Try
                    Next

                End Using
            Finally
                If acBlkTbl IsNot Nothing Then
                    acBlkTbl.Dispose()
                End If
            End Try

            TransAffaire.Commit()

        End Using
        ' Shown after the commit, listing nodes that matched no tag.
        If Not str_liste_folio_non_ajour = "" Then
            MsgBox("Pour information impossible de mettre à jour le sommaire pour les folios suivant : " & vbCrLf & str_liste_folio_non_ajour, vbOKOnly + vbInformation, "DRANERO-BrasaNix")
        End If
    End Sub
#End Region
#Region "Carnet Cable"
    Private Sub Modifier_str_message_fin_traitement(ByVal MyDatagridview As DataGridView, ByRef str_message_fin_traitement As String, ByVal i As Integer)
        str_message_fin_traitement = str_message_fin_traitement.Replace(vbCrLf & "Ligne " & i & " - " & MyDatagridview.Item("NOM_DEPART", i).Value & " - " & MyDatagridview.Item("DESCRIPTION", i).Value & " - " & MyDatagridview.Item("REPERE", i).Value, "")
    End Sub
    Private Sub efface_all_valeur_carnet_cables(db As Database)
        Using transAffaire As Transaction = db.TransactionManager.StartTransaction() 'Debut transaction bloc 

            Using acBlkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using acBlkTblRec As BlockTableRecord = transAffaire.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each objid As ObjectId In acBlkTblRec
                        Try


                            Using objb As DBObject = transAffaire.GetObject(objid, OpenMode.ForWrite, False, True)
                                Dim str_type_object As String = ""
                                Try
                                    str_type_object = objb.[GetType]().Name
                                Catch
                                End Try
                                If str_type_object = "BlockReference" Then
                                    Using acBlkRef As BlockReference = objb
                                        If acBlkRef.Position.Coordinate(0) >= Double_debut_schema Then 'Vérifie si le block fait bien parti du schéma a mettre à jour
                                            Dim str_nom_block As String = ""
                                            If acBlkRef.IsDynamicBlock = False Then
                                                If acBlkRef.Name.Contains("*") Then
                                                    Using teigha As New Class_DRANERO_Teigha
                                                        str_nom_block = teigha.Str_True_Name_Bloc_ANONYME(db, transAffaire, acBlkRef)
                                                    End Using
                                                    ' Cas: Bloc Anonyme
                                                Else
                                                    str_nom_block = acBlkRef.Name
                                                End If
                                                ' Cas: Bloc non dynamique
                                            Else
                                                Using teigha As New Class_DRANERO_Teigha
                                                    str_nom_block = teigha.Str_True_Name_Bloc_Dynamique(transAffaire, acBlkRef)
                                                End Using
                                                ' Cas: Bloc Dynamique
                                            End If
                                            If str_nom_block = "DRANERO_CARNET_CABLES" Then
                                                Using acBlkRefTable As BlockReference = objid.GetObject(OpenMode.ForWrite, False, True)


                                                    For i As Integer = 0 To acBlkRefTable.AttributeCollection.Count - 1
                                                        Using attRef As AttributeReference = acBlkRefTable.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)
                                                            attRef.TextString = ""
                                                        End Using
                                                    Next
                                                End Using


                                            End If
                                        End If

                                    End Using
                                End If
                            End Using
                        Catch

                        End Try
                    Next

                End Using

            End Using

            transAffaire.Commit()
        End Using
    End Sub

    Private Sub efface_all_valeur_SCHEMA_BORNIER(db As Database)
        Using transAffaire As Transaction = db.TransactionManager.StartTransaction() 'Debut transaction bloc 

            Using acBlkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using acBlkTblRec As BlockTableRecord = transAffaire.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                    For Each objid As ObjectId In acBlkTblRec
                        Try


                            Using objb As DBObject = transAffaire.GetObject(objid, OpenMode.ForWrite, False, True)
                                Dim str_type_object As String = ""
                                Try
                                    str_type_object = objb.[GetType]().Name
                                Catch
                                End Try
                                If str_type_object = "BlockReference" Then
                                    Using acBlkRef As BlockReference = objb
                                        If acBlkRef.Position.Coordinate(0) >= Double_debut_schema Then 'Vérifie si le block fait bien parti du schéma a mettre à jour
                                            Dim str_nom_block As String = ""
                                            If acBlkRef.IsDynamicBlock = False Then
                                                If acBlkRef.Name.Contains("*") Then
                                                    Using teigha As New Class_DRANERO_Teigha
                                                        str_nom_block = teigha.Str_True_Name_Bloc_ANONYME(db, transAffaire, acBlkRef)
                                                    End Using
                                                    ' Cas: Bloc Anonyme
                                                Else
                                                    str_nom_block = acBlkRef.Name
                                                End If
                                                ' Cas: Bloc non dynamique
                                            Else
                                                Using teigha As New Class_DRANERO_Teigha
                                                    str_nom_block = teigha.Str_True_Name_Bloc_Dynamique(transAffaire, acBlkRef)
                                                End Using
                                                ' Cas: Bloc Dynamique
                                            End If
                                            If str_nom_block = "DRANERO_BORNIERS" Then
                                                Using acBlkRefTable As BlockReference = objid.GetObject(OpenMode.ForWrite, False, True)


                                                    For i As Integer = 0 To acBlkRefTable.AttributeCollection.Count - 1
                                                        Using attRef As AttributeReference = acBlkRefTable.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)
                                                            attRef.TextString = ""
                                                        End Using
                                                    Next
                                                End Using


                                            End If
                                        End If

                                    End Using
                                End If
                            End Using
                        Catch

                        End Try
                    Next

                End Using

            End Using

            transAffaire.Commit()
        End Using
    End Sub
#End Region
#Region "Repérage Elements"
    ''' <summary>
    ''' Numbers the chosen element type in one pass: appends the label rows for the type, collects
    ''' matching schema references into a private element grid sorted by X, fills Column_Repere by
    ''' the type's rule, and writes the values back through
    ''' Save_description_bloc_attributs_carnet_cable. For PDG none of the three rules runs before
    ''' the write-back.
    ''' </summary>
    Public Sub Reperer_Elements(ByRef db As Database, Str_Type_element As Type_element_a_reperer, My_DataGridView_Variable_bloc As DataGridView)
        ' Variable rows are appended on every call, so repeated calls accumulate duplicates;
        ' Teigha_Creation_datagriview_liste_bloc stops at the first match, so they add no element
        ' rows.
        Ajouter_datagridview_varible_bloc_DRANERO_Elements(My_DataGridView_Variable_bloc, Str_Type_element)
        ' The grid is never displayed; AllowUserToAddRows is off so RowCount counts only real rows
        ' and the loops never reach an empty new row.
        Dim My_DataGridView_Liste_Element As DataGridView = New DataGridView()
        My_DataGridView_Liste_Element.AllowUserToAddRows = False
        My_DataGridView_Liste_Element.Columns.Add("Column_HANDEL", "Column_HANDLE")
        My_DataGridView_Liste_Element.Columns.Add("Column_X", "Column_X")
        My_DataGridView_Liste_Element.Columns.Add("Column_Y", "Column_Y")
        My_DataGridView_Liste_Element.Columns.Add("Column_Repere", "Column_Repere")
        My_DataGridView_Liste_Element.Columns.Add("Column_Nom", "Column_Nom")
        My_DataGridView_Liste_Element.Columns.Add("Column_Equivalence", "Column_Equivalence")
        ' Column names are the keys used by Importer_Attribut_dans_datagridview and the numbering
        ' methods; Column_HANDEL keeps that spelling everywhere.
        My_DataGridView_Liste_Element.Columns.Add("Column_Visibilite", "Column_Visibilite")

        Teigha_Creation_datagriview_liste_bloc(db, My_DataGridView_Variable_bloc, My_DataGridView_Liste_Element, Str_Type_element)
        If Str_Type_element = Type_element_a_reperer.Indice_Folio Then
            Reperer_Indice_folio(My_DataGridView_Liste_Element, Str_Type_element)
        ElseIf Str_Type_element = Type_element_a_reperer.Nbre_folios Then
            Reperer_Nombre_folio(My_DataGridView_Liste_Element, Str_Type_element)
        ElseIf Str_Type_element = Type_element_a_reperer.Folios Then
            Reperer_Par_Numero(My_DataGridView_Liste_Element, Str_Type_element)
        End If

        Save_description_bloc_attributs_carnet_cable(db, My_DataGridView_Liste_Element, My_DataGridView_Variable_bloc, Str_Type_element)
    End Sub
    Private Sub Effacer_bloc_en_fonction_visiblite(Listebox_model As ListBox, My_DataGridView_Liste_Element As DataGridView)
        Dim j As Integer = 0
        Do Until j = My_DataGridView_Liste_Element.Rows.Count - 1
            Dim Aj_supp As Boolean = False
            Dim str_visibilite As String = My_DataGridView_Liste_Element.Item("Column_Visibilite", j).Value
            If str_visibilite = Nothing Then
            ElseIf str_visibilite = "" Then
            Else
                Dim Boolean_valeur_trouve As Boolean = False
                For i = 0 To Listebox_model.Items.Count - 1
                    If str_visibilite = Listebox_model.Items(i) Then
                        Boolean_valeur_trouve = True
                        Exit For
                    End If
                Next
                If Not Boolean_valeur_trouve Then

                    My_DataGridView_Liste_Element.Rows.RemoveAt(j)
                    j -= 1

                End If
            End If

            j += 1
        Loop

    End Sub

    Private Sub Trie_Colonne_X_et_Y_Liste_Element(ByRef My_DataGridView_Liste_Element As DataGridView)
        Dim table As Object = New DataTable
        Try
            table.Columns.Add("0", GetType(System.String))
            table.Columns.Add("1", GetType(System.Double))
        Catch ex As Teigha.Runtime.Exception
            ' Display exception message to the user
            MsgBox(ex.Message)
        End Try

        table.Columns.Add("2", GetType(System.Double))
        table.Columns.Add("3", GetType(System.String))
        table.Columns.Add("4", GetType(System.String))
        table.Columns.Add("5", GetType(System.String))


        For j = 0 To My_DataGridView_Liste_Element.RowCount - 1

            table.Rows.Add(My_DataGridView_Liste_Element.Item("Column_HANDEL", j).Value, My_DataGridView_Liste_Element.Item("Column_X", j).Value, My_DataGridView_Liste_Element.Item("Column_Y", j).Value, My_DataGridView_Liste_Element.Item("Column_Repere", j).Value, My_DataGridView_Liste_Element.Item("Column_Nom", j).Value, My_DataGridView_Liste_Element.Item("Column_Equivalence", j).Value)
        Next
        'Trie sur valeur Y
        table.DefaultView.Sort = "[1], [2]"

        My_DataGridView_Liste_Element.DataSource = table
    End Sub


    ''' <summary>
    ''' Puts int_nombre_folio in Column_Repere of each row labelled "Repère - Nombre Folio" or
    ''' "Repère - Folios". Only variable rows labelled for the chosen type are written back, so for
    ''' Nbre_folios the value reaches the attributes mapped as NBRF.
    ''' </summary>
    Private Sub Reperer_Nombre_folio(My_DataGridView_Liste_Element As DataGridView, Str_Elements_a_recuperer As Type_element_a_reperer)
        Dim Str_Elements_a_recuperer_DRANERO As String = ""
        If Str_Elements_a_recuperer = Type_element_a_reperer.Nbre_folios Then
            Str_Elements_a_recuperer_DRANERO = "Repère - Nombre Folio"
        End If

        For j = 0 To My_DataGridView_Liste_Element.Rows.Count - 1
            If My_DataGridView_Liste_Element.Item("Column_Equivalence", j).Value = Str_Elements_a_recuperer_DRANERO Or My_DataGridView_Liste_Element.Item("Column_Equivalence", j).Value = "Repère - Folios" Then
                My_DataGridView_Liste_Element.Item("Column_Repere", j).Value = int_nombre_folio
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as Reperer_Nombre_folio with Str_indice; the write-back uses rows labelled "Repère -
    ''' Indice Folio", which map the INDICE tags.
    ''' </summary>
    Private Sub Reperer_Indice_folio(My_DataGridView_Liste_Element As DataGridView, Str_Elements_a_recuperer As Type_element_a_reperer)
        Dim Str_Elements_a_recuperer_DRANERO As String = Equivalent_DRANERO_Element_a_reperer(Str_Elements_a_recuperer)
        For j = 0 To My_DataGridView_Liste_Element.Rows.Count - 1
            If My_DataGridView_Liste_Element.Item("Column_Equivalence", j).Value = Str_Elements_a_recuperer_DRANERO Or My_DataGridView_Liste_Element.Item("Column_Equivalence", j).Value = "Repère - Folios" Then
                My_DataGridView_Liste_Element.Item("Column_Repere", j).Value = Me.Str_indice
            End If
        Next
    End Sub
    ''' <summary>
    ''' Numbers rows labelled "Repère - Folios" in grid order, which is left to right after the X
    ''' sort. A row whose column count is below 1 takes the next single number; a count k above 0
    ''' gives k + 1 consecutive numbers joined by "-". Rows with other labels are left as they are.
    ''' </summary>
    Private Sub Reperer_Par_Numero(My_DataGridView_Liste_Element As DataGridView, Str_Elements_a_recuperer As Type_element_a_reperer)
        Dim Str_Elements_a_recuperer_DRANERO As String = ""
        If Str_Elements_a_recuperer = Type_element_a_reperer.Folios Then
            Str_Elements_a_recuperer_DRANERO = "Repère - Folios"
        End If
        Dim Str_separateur_alpha As String = ""


        Dim Separateur As String = "-" 'Si deux lignes de texte

        Str_separateur_alpha = "-" 'Cas de folio ne prenant pas de place

        ' Running counter shared by all rows, starting at 1.
        Dim Int_num_Colonne As Integer = 1

        ' " - Item(1) - Item(2) - Item(3)
        For i = 0 To My_DataGridView_Liste_Element.Rows.Count - 1

            If My_DataGridView_Liste_Element.Item("Column_Equivalence", i).Value = Str_Elements_a_recuperer_DRANERO Then
                ' Reset to 0 for each row.
                Dim int_nbre_colonne As Integer = 0 'Nombre de liste possible dans une même ligne
                If Str_Elements_a_recuperer_DRANERO = "Repère - Bornes" Or Str_Elements_a_recuperer_DRANERO = "Repère - Bornes Type 2" Then
                    Dim str_Visibilite As String = My_DataGridView_Liste_Element.Item("Column_Visibilite", i).Value
                    Dim str_Nom_element As String = My_DataGridView_Liste_Element.Item("Column_Nom", i).Value
                    If str_Visibilite = Nothing Then

                        Dim str_choix As String = My_DataGridView_Liste_Element.Item("Column_Nom", i).Value
                        Dim str_test As String = str_choix.Chars(str_choix.Length - 1)
                        Try
                            int_nbre_colonne = Convert.ToInt32(str_test)
                        Catch
                            int_nbre_colonne = 0
                        End Try
                        If int_nbre_colonne = 1 Then
                            int_nbre_colonne = int_nbre_colonne + 1
                        End If
                        int_nbre_colonne = int_nbre_colonne - 1
                        If InStr(str_choix, "BAES") > 0 Then
                            int_nbre_colonne = int_nbre_colonne + 2
                        End If
                        If InStr(str_choix, "TENSION") > 0 Then
                            int_nbre_colonne = int_nbre_colonne + 2
                        End If
                    Else
                        If str_Visibilite.Contains("#") Then
                            Dim tabl_texte() As String = str_Visibilite.Split("#") 'Utilisation du # comme séparateurs

                            Dim str_texte As String = tabl_texte(UBound(tabl_texte))


                            If IsNumeric(str_texte) Then
                                int_nbre_colonne = CInt(int_nbre_colonne + CDbl(str_texte) - 1) 'Si visibilité (pour report de schéma depuis une autre affaire)
                            Else
                                ' Cas: Numéro de visibilité mal renseigné

                            End If
                        Else
                            'Description normale dans le cas de bornes (description forcément au format "X # X" ou "X" avec X un entier ) 
                        End If
                    End If
                End If
                ' Three sheet blocks sorted by X, for example, get 1, 2 and 3.
                If int_nbre_colonne < 1 Then
                    My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = Int_num_Colonne
                    Int_num_Colonne = Int_num_Colonne + 1
                Else

                    My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = ""
                    ' With the counter at 4 and k = 2 the cell becomes "4-5-6" and the counter
                    ' ends at 7; the separator follows every number but the last.
                    For ib = 0 To int_nbre_colonne
                        If Not ib = int_nbre_colonne Then
                            My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = My_DataGridView_Liste_Element.Item("Column_Repere", i).Value & Int_num_Colonne & Separateur
                        Else
                            My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = My_DataGridView_Liste_Element.Item("Column_Repere", i).Value & Int_num_Colonne
                        End If
                        Int_num_Colonne = Int_num_Colonne + 1
                    Next

                End If



            End If

        Next
    End Sub

    ''' <summary>
    ''' Increments a lowercase letter string like a counter: the last character moves to the next
    ''' character code, a "z" wraps to "a" and carries left, and a carry past the first character
    ''' prepends "a". Examples: "" gives "a", "c" gives "d", "az" gives "ba", "zz" gives "aaa". Only
    ''' lowercase "z" wraps; "Z" becomes "[".
    ''' </summary>
    Public Function IncrementString(ByVal strString As String) As String

        Dim strLastChar As String
        Dim l As Long

        ' The length sets the start position and the Mid$ length used to keep the tail.
        l = Len(strString)

        ' Loop through right-most letters
        For i = l To 0 Step -1

            ' Handle case of zzz --> aaaa
            If i = 0 Then
                ' Reached only when every character was "z", or the string is empty.
                strString = "a" & strString
                Exit For
            End If

            ' Move left
            strLastChar = Mid$(strString, i, 1)

            ' Special cases
            If strLastChar = "z" Then

                ' Puts "a" at position i and carries to the left: "az" becomes "aa" at i = 2.
                strString = Left$(strString, i - 1) & "a" & Mid$(strString, i + 1, l)

            Else

                ' Next character code at position i, then stop: "aa" at i = 1 gives "ba".
                strString = Left$(strString, i - 1) & Chr(Asc(strLastChar) + 1) & Mid$(strString, i + 1, l)

                Exit For

            End If

        Next

        ' The result is returned through assignment to the function name.
        IncrementString = strString

    End Function
    Private Sub Reperer_Elements(My_DataGridView_Liste_Element As DataGridView, RadioButton_lettre As RadioButton, CheckBox_folio As CheckBox, TextBox_Texte As TextBox, RadioButton_numero As RadioButton)
        Try
            Dim str_Alpha As String = ""
            Dim int_Num As Integer = 1
            Dim int_N_folio As Integer = 0
            Dim indice_0 As String = "0"
            If int_Num > 9 Then indice_0 = ""
            For i = 0 To My_DataGridView_Liste_Element.Rows.Count - 1
                If Not My_DataGridView_Liste_Element.Item("Column_Equivalence", i).Value = "Repère - Folios" Then
                    If RadioButton_lettre.Checked Then 'Cas lettre
                        If CheckBox_folio.Checked Then 'Cas folio
                            Dim Str_Repère As String = IncrementString(str_Alpha)
                            My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = int_N_folio & TextBox_Texte.Text & Str_Repère.ToUpper
                            str_Alpha = Str_Repère
                        Else
                            Dim Str_Repère As String = IncrementString(str_Alpha)
                            My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = TextBox_Texte.Text & Str_Repère.ToUpper
                            str_Alpha = Str_Repère
                        End If

                    Else 'Cas numéro
                        If CheckBox_folio.Checked Then 'Cas folio
                            My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = int_N_folio & TextBox_Texte.Text & int_Num
                            int_Num = int_Num + 1
                        Else
                            My_DataGridView_Liste_Element.Item("Column_Repere", i).Value = TextBox_Texte.Text & indice_0 & int_Num
                            int_Num = int_Num + 1
                            If int_Num > 9 Then indice_0 = ""
                        End If

                    End If
                Else
                    int_N_folio = int_N_folio + 1
                    If CheckBox_folio.Checked Then 'Cas folio
                        int_Num = 1
                        str_Alpha = ""
                    End If
                End If
            Next
        Catch ex As Teigha.Runtime.Exception
            ' Display exception message to the user
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Appends two mapping rows for the type, one for FDP_FOLIO and one for FDP_PDG. Folios and PDG
    ''' append the same pair, mapping the sheet block's FOLIO tag to "Repère - Folios" and the cover
    ''' block's to "Repère - Page de garde". Values 4 to 7 append nothing.
    ''' </summary>
    Private Sub Ajouter_datagridview_varible_bloc_DRANERO_Elements(ByRef MyDatagridview As DataGridView, Str_Type_element As Type_element_a_reperer)
        If Str_Type_element = Type_element_a_reperer.Nbre_folios Then
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "NBRF", "Repère - Nombre Folio")
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "NBRF", "Repère - Nombre Folio")
        End If
        If Str_Type_element = Type_element_a_reperer.Indice_Folio Then
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "INDICE", "Repère - Indice Folio")
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "INDICE", "Repère - Indice Folio")
        End If
        If Str_Type_element = Type_element_a_reperer.PDG Then
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "FOLIO", "Repère - Folios")
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "FOLIO", "Repère - Page de garde")
        End If
        If Str_Type_element = Type_element_a_reperer.Folios Then
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_FOLIO", "FOLIO", "Repère - Folios")
            Ajouter_datagridview_varible_Cartouche(MyDatagridview, "FDP_PDG", "FOLIO", "Repère - Page de garde")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the children of the "Noeud_Folios" node: clears them, appends the sheet and cover
    ''' mapping rows, collects the references in X order and adds one child per reference. Nothing
    ''' happens when db is Nothing.
    ''' </summary>
    Public Sub Liste_Folios_Dans_TreeView(ByRef db As Database, ByRef My_treeview As TreeView, My_DataGridView_Variable_bloc As DataGridView)
        If Not db = Nothing Then
            My_treeview.Nodes.Item("Noeud_Folios").Nodes.Clear()
            Dim My_DataGridView_Liste_Element As DataGridView
            Ajouter_datagridview_varible_bloc_DRANERO_Elements(My_DataGridView_Variable_bloc, Type_element_a_reperer.Folios)
            Ajouter_datagridview_varible_bloc_DRANERO_Elements(My_DataGridView_Variable_bloc, Type_element_a_reperer.PDG)

            My_DataGridView_Liste_Element = New DataGridView()
            My_DataGridView_Liste_Element.AllowUserToAddRows = False
            My_DataGridView_Liste_Element.Columns.Add("Column_HANDEL", "Column_HANDLE")
            My_DataGridView_Liste_Element.Columns.Add("Column_X", "Column_X")
            My_DataGridView_Liste_Element.Columns.Add("Column_Y", "Column_Y")
            My_DataGridView_Liste_Element.Columns.Add("Column_Repere", "Column_Repere")
            My_DataGridView_Liste_Element.Columns.Add("Column_Nom", "Column_Nom")
            My_DataGridView_Liste_Element.Columns.Add("Column_Equivalence", "Column_Equivalence")

            ' The PDG label plus the sheet label that is accepted in every case collect both cover
            ' and sheet blocks.
            Teigha_Creation_datagriview_liste_bloc(db, My_DataGridView_Variable_bloc, My_DataGridView_Liste_Element, Type_element_a_reperer.PDG)


            ' The variable grid is passed again as the grid for Str_informations_nom_folio, which
            ' appends its own rows to it.
            Insere_les_elements_dans_treeview(db, My_DataGridView_Liste_Element, My_treeview, My_DataGridView_Variable_bloc)
        End If

    End Sub

    ''' <summary>
    ''' Adds one child node per element row with a handle, keyed by that handle. A sheet row reads
    ''' its name and number from its own block, pads the number to three characters and shows "Folio
    ''' 007 - name"; a cover row shows "Folio 000 - Page de garde". Both Mise_a_jour_sommaire
    ''' overloads parse exactly this text, so its layout must stay the same. Each node text is also
    ''' logged.
    ''' </summary>
    Public Sub Insere_les_elements_dans_treeview(ByRef db As Database, ByRef DataGridView_Liste_Element As DataGridView, ByRef My_treeview As TreeView, DataGridView_Infos_Cartouches As DataGridView)


        For j = 0 To DataGridView_Liste_Element.RowCount - 1
            Dim Str_Handle_Element As String = DataGridView_Liste_Element.Item("Column_HANDEL", j).Value
            Dim Str_Equivalence_Element As String = DataGridView_Liste_Element.Item("Column_Equivalence", j).Value
            If Not Str_Handle_Element = "" Then
                If Str_Equivalence_Element = "Repère - Folios" Then
                    Dim Str_nom As String = ""
                    Dim Str_nom_folio As String = ""
                    ' Reads only from the reference with this handle.
                    Str_informations_nom_folio(db, Str_Handle_Element, Str_nom, Str_nom_folio, DataGridView_Infos_Cartouches)
                    If Str_nom_folio = "" Then
                        ' An empty number is shown as "xxx".
                        Str_nom_folio = "xxx"
                    Else
                        ' Pads to three characters: "7" becomes "007", "12" becomes "012"; three
                        ' or more characters are kept as they are.
                        If Str_nom_folio.Count = "2" Then
                            Str_nom_folio = "0" & Str_nom_folio
                        ElseIf Str_nom_folio.Count = "1" Then
                            Str_nom_folio = "00" & Str_nom_folio
                        End If
                    End If
                    ' The node key is the handle, which ties the node back to its block.
                    Dim acNodeRes As TreeNode = My_treeview.Nodes("Noeud_Folios").Nodes.Add(Str_Handle_Element, "Folio " & Str_nom_folio & " - " & Str_nom)
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Folio " & Str_nom_folio & " - " & Str_nom, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                ElseIf Str_Equivalence_Element = "Repère - Page de garde" Then

                    Dim acNodeRes As TreeNode = My_treeview.Nodes("Noeud_Folios").Nodes.Add(Str_Handle_Element, "Folio 000 - Page de garde")
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Folio 000 - Page de garde", Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the sheet name (NOMFOLIO) and number (FOLIO) of the single reference with the given
    ''' handle. Two mapping rows are appended on every call, the import is limited to that handle,
    ''' the two labels are read, and then every Column_Description in the grid is cleared so the
    ''' next call cannot pick up this sheet's values. Both outputs are reset to "" first, so a
    ''' missing attribute yields "".
    ''' </summary>
    Public Sub Str_informations_nom_folio(db As Database, Str_Handle_folio As String, ByRef Str_nom_du_folio As String, ByRef Str_numero_du_folio As String, My_DataGridView_Variable_bloc_nom_folio As DataGridView)
        Str_nom_du_folio = ""
        Str_numero_du_folio = ""
        Ajouter_datagridview_varible_Cartouche(My_DataGridView_Variable_bloc_nom_folio, "FDP_FOLIO", "NOMFOLIO", "Nom du Folio")
        Ajouter_datagridview_varible_Cartouche(My_DataGridView_Variable_bloc_nom_folio, "FDP_FOLIO", "FOLIO", "Repère - Folios")
        Teigha_Importation_info(db, My_DataGridView_Variable_bloc_nom_folio, Str_Handle_folio)
        Dim Fichier_Ini As New Class_Fichier_Ini

        ' The last non-empty match wins; rows appended by earlier calls carry the same labels and
        ' are filled from the same reference, so they give the same text.
        For i = 0 To My_DataGridView_Variable_bloc_nom_folio.RowCount - 1
            If Not My_DataGridView_Variable_bloc_nom_folio.Item("Column_Description", i).Value = Nothing Then
                If Not My_DataGridView_Variable_bloc_nom_folio.Item("Column_Description", i).Value = "" Then
                    If My_DataGridView_Variable_bloc_nom_folio.Item("Column_Liste", i).Value = "Nom du Folio" Then
                        Str_nom_du_folio = My_DataGridView_Variable_bloc_nom_folio.Item("Column_Description", i).Value
                    ElseIf My_DataGridView_Variable_bloc_nom_folio.Item("Column_Liste", i).Value = "Repère - Folios" Then
                        Str_numero_du_folio = My_DataGridView_Variable_bloc_nom_folio.Item("Column_Description", i).Value
                    End If
                End If
            End If
        Next
        ' Clearing is what stops values leaking between calls, since the rows accumulate.
        For i = 0 To My_DataGridView_Variable_bloc_nom_folio.RowCount - 1
            My_DataGridView_Variable_bloc_nom_folio.Item("Column_Description", i).Value = ""
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the layouts: collects cover and sheet references in X order and creates "Folio 0",
    ''' "Folio 1" and so on from the template, one per reference with a bounding box. With none
    ''' found it only shows a message. MyCombobox must list the current layout names, since the
    ''' template is taken from it.
    ''' </summary>
    Public Sub Mise_a_jour_all_presentation(db As Database, ByRef lm As LayoutManager, ByRef MyCombobox As ToolStripComboBox, My_DataGridView_Variable_bloc As DataGridView)

        Dim My_DataGridView_Liste_Element As DataGridView
        Ajouter_datagridview_varible_bloc_DRANERO_Elements(My_DataGridView_Variable_bloc, Type_element_a_reperer.Folios)
        Ajouter_datagridview_varible_bloc_DRANERO_Elements(My_DataGridView_Variable_bloc, Type_element_a_reperer.PDG)

        My_DataGridView_Liste_Element = New DataGridView()
        My_DataGridView_Liste_Element.AllowUserToAddRows = False
        My_DataGridView_Liste_Element.Columns.Add("Column_HANDEL", "Column_HANDLE")
        My_DataGridView_Liste_Element.Columns.Add("Column_X", "Column_X")
        My_DataGridView_Liste_Element.Columns.Add("Column_Y", "Column_Y")
        My_DataGridView_Liste_Element.Columns.Add("Column_Repere", "Column_Repere")
        My_DataGridView_Liste_Element.Columns.Add("Column_Nom", "Column_Nom")
        My_DataGridView_Liste_Element.Columns.Add("Column_Equivalence", "Column_Equivalence")

        ' Same collection as in Liste_Folios_Dans_TreeView.
        Teigha_Creation_datagriview_liste_bloc(db, My_DataGridView_Variable_bloc, My_DataGridView_Liste_Element, Type_element_a_reperer.PDG)

        'Récupération de tous les folios
        'Création d'une présentation pour chaque folio

        If My_DataGridView_Liste_Element.RowCount > 0 Then
            Création_des_presentations_en_fonction_block_modele_space(db, lm, MyCombobox, My_DataGridView_Liste_Element)

        Else
            MsgBox("Aucune présentation trouvé", vbInformation, "DRANERO-BRASANIX")
        End If

    End Sub

    ''' <summary>
    ''' Prepares the template, creates one layout per element row that has a handle, a sheet or
    ''' cover label and a bounding box, then deletes the template. Layout names use a counter in X
    ''' order, not the sheet numbers read from the blocks.
    ''' </summary>
    Private Sub Création_des_presentations_en_fonction_block_modele_space(db As Database, ByRef lm As LayoutManager, ByRef MyCombobox As ToolStripComboBox, ByRef DataGridView_Liste_Element As DataGridView)

        Creation_modele_presentation(MyCombobox, lm)


        Dim int_cpt As Integer = 0
        For j = 0 To DataGridView_Liste_Element.RowCount - 1
            Dim str_handle As String = DataGridView_Liste_Element.Item("Column_HANDEL", j).Value
            Dim Bounding_bloc() As Double
            Using ExtractModel As New Class_DRANERO_Teigha
                ' The helper returns four values, read as X1, Y1, X2, Y2 by
                ' Création_une_presentation.
                Bounding_bloc = ExtractModel.Boundig_bloc_Handle(db, str_handle)
            End Using
            Dim str_equivalence As String = DataGridView_Liste_Element.Item("Column_Equivalence", j).Value
            ' Four zero coordinates mean no box was found for the handle. A box whose coordinates
            ' cancel out, such as (-10, 0, 10, 0), still gets a layout.
            If Not (Bounding_bloc(0) = 0 AndAlso Bounding_bloc(1) = 0 AndAlso Bounding_bloc(2) = 0 AndAlso Bounding_bloc(3) = 0) Then

                If Not str_handle = "" Then
                    If str_equivalence = "Repère - Folios" Or str_equivalence = "Repère - Page de garde" Then 'Cas d'un folio (Page de garde pour info annexe)
                        Création_une_presentation(db, lm, MyCombobox, "Folio " & int_cpt, Bounding_bloc)
                        ' The counter advances only when a layout is created, so skipped rows
                        ' leave no gap: with only rows 0 and 2 valid, they get "Folio 0" and
                        ' "Folio 1".
                        int_cpt = int_cpt + 1
                    End If
                End If
            End If
        Next
        ' Runs after all copies, since each copy is made from the template.
        Suppresion_modele_presentation(db, lm, MyCombobox)

    End Sub
    ''' <summary>
    ''' Renames the first combobox entry other than "Model" to the template name, then deletes the
    ''' other non-Model layouts listed, except any already carrying the template name. The entries
    ''' are the names read before the rename, so the renamed layout is skipped by its old name.
    ''' Example: Model, Layout1, Layout2, Folio 0 leaves Layout1 as the template and deletes Layout2
    ''' and Folio 0. If only "Model" is listed, the rename is attempted with an empty name and any
    ''' Teigha exception is shown.
    ''' </summary>
    Private Sub Creation_modele_presentation(ByRef MyCombobox As ToolStripComboBox, ByRef lm As LayoutManager)
        Dim Boolean_ajout_model As Boolean = False
        Dim j = 0
        Dim str_nom_anc_presentation As String = ""
        For i = j To MyCombobox.Items.Count - 1

            If Not MyCombobox.Items(i) = "Model" Then
                If Not Boolean_ajout_model Then
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création MODEL présentation : " & MyCombobox.Items(i), Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                    str_nom_anc_presentation = MyCombobox.Items(i)
                    Exit For
                Else
                    Boolean_ajout_model = False
                End If
            End If
        Next
        Try
            ' Rename errors are shown in a message box and processing continues.
            lm.RenameLayout(str_nom_anc_presentation, Str_nom_presentation_modele)

        Catch ex As Teigha.Runtime.Exception
            ' Display exception message to the user
            MsgBox(ex.Message)
        End Try
        j = 0
        For i = 0 To MyCombobox.Items.Count - 1

            If Not MyCombobox.Items(i) = "Model" Then
                ' j records that the first non-Model entry, the one just renamed, has been passed,
                ' so it is kept.
                If Not j = 0 Then
                    If Not MyCombobox.Items(i) = str_nom_anc_presentation Then
                        If Not MyCombobox.Items(i) = Str_nom_presentation_modele Then
                            Try
                                ' Each delete failure is shown and the loop continues with the
                                ' next entry.
                                lm.DeleteLayout(MyCombobox.Items(i))

                            Catch ex As Teigha.Runtime.Exception
                                ' Display exception message to the user
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End If

                Else
                    j = 1
                End If

            End If
        Next

    End Sub
    ''' <summary>
    ''' Deletes the template layout and logs it; a Teigha exception is shown instead.
    ''' </summary>
    Private Sub Suppresion_modele_presentation(db As Database, ByRef lm As LayoutManager, ByRef MyCombobox As ToolStripComboBox)

        'Suppresion des anciennes présentations
        Try
            lm.DeleteLayout(Str_nom_presentation_modele)
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Suppression présentation MODEL : " & Str_nom_presentation_modele, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        Catch ex As Teigha.Runtime.Exception
            ' Display exception message to the user
            MsgBox(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Refills the combobox with the drawing's layout names ordered by tab order. Each layout is
    ''' opened in its own transaction to read TabOrder, names and orders go into a throwaway grid,
    ''' the grid is sorted on the integer tab order and non-empty names are added in that order.
    ''' </summary>
    Public Sub Liste_Layout_dans_ToolStripcombobox(ByRef MyCombobox As ToolStripComboBox, ByRef db As Database)
        MyCombobox.Items.Clear()
        Dim My_datagridview As New DataGridView

        'Listes des layout
        My_datagridview.Columns.Add("Column_Name", "Column_Name")
        ' TabOrder cells hold integers, so the sort is numeric.
        My_datagridview.Columns.Add("Column_TabOrder", "Column_TabOrder")

        Using layoutDictionary As DBDictionary = db.LayoutDictionaryId.GetObject(OpenMode.ForRead)
            For Each entry As DBDictionaryEntry In layoutDictionary

                Dim Ligne As Integer = My_datagridview.Rows.Add()
                ' The dictionary entry's value is the layout's ObjectId.
                Dim objid As ObjectId = entry.Value

                Using tm As TransactionManager = db.TransactionManager
                    Using TransAffaire As Transaction = tm.StartTransaction()

                        Using objb As DBObject = TransAffaire.GetObject(objid, OpenMode.ForRead, False, True)
                            Dim layout As Layout = objb
                            My_datagridview.Item("Column_TabOrder", Ligne).Value = layout.TabOrder
                            My_datagridview.Item("Column_Name", Ligne).Value = entry.Key
                        End Using

                    End Using
                End Using

            Next

        End Using

        ' Ascending tab order follows the order of the layout tabs.
        My_datagridview.Sort(My_datagridview.Columns("Column_TabOrder"), System.ComponentModel.ListSortDirection.Ascending)

        For j = 0 To My_datagridview.RowCount - 1

            ' Blank names are skipped.
            If Not My_datagridview.Item("Column_Name", j).Value = "" Then
                MyCombobox.Items.Add(My_datagridview.Item("Column_Name", j).Value)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Copies the template layout under the new name, then in a first transaction moves every
    ''' viewport of that layout to the centre of the bounding box, and in a second sets its
    ''' CustomScale so the box fits with a 2% margin. Viewports are unlocked before each change.
    ''' Example: a box from (0, 0) to (420, 297) gives the centre (210, 148.5).
    ''' </summary>
    Private Sub Création_une_presentation(db As Database, ByRef lm As LayoutManager, ByRef MyCombobox As ToolStripComboBox, Str_Nom_Folio As String, Bounding_bloc() As Double)

        Try
            ' A failed copy is shown; the two passes below then find no layout with this name and
            ' change nothing.
            lm.CopyLayout(Str_nom_presentation_modele, Str_Nom_Folio)
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Création présentation : " & Str_Nom_Folio, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
        Catch ex As Teigha.Runtime.Exception
            ' Display exception message to the user
            MsgBox(ex.Message)
        End Try
        Using ma_transaction2 = db.TransactionManager.StartTransaction
            Using layoutDictionary2 As DBDictionary = db.LayoutDictionaryId.GetObject(OpenMode.ForRead)
                For Each entry As DBDictionaryEntry In layoutDictionary2
                    ' Layouts are found by dictionary key, which is the layout name.
                    If entry.Key = Str_Nom_Folio Then

                        Dim objid As ObjectId = entry.Value

                        Using objb As DBObject = ma_transaction2.GetObject(objid, OpenMode.ForWrite, False, True)
                            Using layout2 As Layout = objb
                                ' The layout's block record holds its paper-space entities,
                                ' viewports among them.
                                Using btr As BlockTableRecord = layout2.BlockTableRecordId.GetObject(OpenMode.ForRead)
                                    For Each idVp As ObjectId In btr

                                        Using objb2 As DBObject = ma_transaction2.GetObject(idVp, OpenMode.ForWrite, False, True)
                                            Dim strTypeObj As String = ""
                                            Try
                                                strTypeObj = objb2.[GetType]().Name
                                            Catch
                                            End Try

                                            Dim Arg_X1 As Double = Bounding_bloc(0)
                                            Dim Arg_Y1 As Double = Bounding_bloc(1)
                                            Dim Arg_X2 As Double = Bounding_bloc(2)
                                            Dim Arg_Y2 As Double = Bounding_bloc(3)


                                            ' Type name test as in the scans: only objects whose
                                            ' class is exactly Viewport are changed.
                                            If strTypeObj = "Viewport" Then
                                                Using acVp As Viewport = objb2

                                                    Try
                                                        ' Unlocked so the view can be changed; the lock is
                                                        ' not restored afterwards.
                                                        acVp.Locked = False
                                                        ' Centre of the box: X1 = 0 and X2 = 420 give 210.
                                                        Dim centreX As Double = (Arg_X1 + Arg_X2) / 2
                                                        Dim centreY As Double = (Arg_Y1 + Arg_Y2) / 2
                                                        Dim Point_coordonee As New Teigha.Geometry.Point2d(centreX, centreY)
                                                        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Mise à jour VUE : " & Str_nom_presentation_modele & " - " & centreX & "/" & centreY, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                        acVp.ViewCenter = Point_coordonee

                                                    Catch ex As Teigha.Runtime.Exception
                                                        ' Display exception message to the user
                                                        MsgBox(ex.Message)
                                                    End Try
                                                End Using
                                            End If
                                        End Using
                                    Next
                                End Using
                            End Using
                        End Using
                    End If
                Next
            End Using
            ' Committed before the scale pass, which runs in a fresh transaction.
            ma_transaction2.Commit()
        End Using

        Using ma_transaction2 = db.TransactionManager.StartTransaction
            Dim objectdictionary As ObjectId = db.LayoutDictionaryId
            Using ob As DBDictionary = objectdictionary.GetObject(OpenMode.ForRead)
                For Each entry As DBDictionaryEntry In ob
                    If entry.Key = Str_Nom_Folio Then

                        Dim objid As ObjectId = entry.Value

                        Using objb As DBObject = ma_transaction2.GetObject(objid, OpenMode.ForWrite, False, True)
                            Using layout2 As Layout = objb
                                Using btr As BlockTableRecord = layout2.BlockTableRecordId.GetObject(OpenMode.ForRead)
                                    For Each idVp As ObjectId In btr

                                        Using objb2 As DBObject = ma_transaction2.GetObject(idVp, OpenMode.ForWrite, False, True)
                                            Dim strTypeObj As String = ""
                                            Try
                                                strTypeObj = objb2.[GetType]().Name
                                            Catch
                                            End Try
                                            Dim Arg_X1 As Double = Bounding_bloc(0)
                                            Dim Arg_Y1 As Double = Bounding_bloc(1)
                                            Dim Arg_X2 As Double = Bounding_bloc(2)
                                            Dim Arg_Y2 As Double = Bounding_bloc(3)

                                            If strTypeObj = "Viewport" Then
                                                Using acVp As Viewport = objb2
                                                    Try
                                                        acVp.Locked = False
                                                        ' Set the center of the viewport
                                                        Dim centreX As Double = (Arg_X1 + Arg_X2) / 2
                                                        Dim centreY As Double = (Arg_Y1 + Arg_Y2) / 2
                                                        Dim Point_coordonee As New Teigha.Geometry.Point2d(centreX, centreY)
                                                        ' Viewport height and width on paper, compared below
                                                        ' with the box's size in model space.
                                                        Dim Largeur_bloc As Double = acVp.Height
                                                        Dim Profondeur_bloc As Double = acVp.Width
                                                        ' Box width and height as absolute values, so the
                                                        ' order of the corners does not matter.
                                                        Dim Largeur_fenetre As Double = Math.Abs(Arg_X1 - Arg_X2)
                                                        Dim Profondeur_fenetre As Double = Math.Abs(Arg_Y1 - Arg_Y2)
                                                        Dim Rapport_X As Double = Largeur_fenetre / Profondeur_bloc
                                                        Dim Rapport_Y As Double = Profondeur_fenetre / Largeur_bloc

                                                        ' Scale needed in each direction: viewport width
                                                        ' over box width and viewport height over box
                                                        ' height. A 400 × 280 viewport and a 420 × 297 box
                                                        ' give 0.9524 and 0.9428.
                                                        Rapport_X = Profondeur_bloc / Largeur_fenetre
                                                        Rapport_Y = Largeur_bloc / Profondeur_fenetre
                                                        ' Margin factor: the fitting scale is reduced by 2%.
                                                        Dim Rapp_zoom As Double = 0.98
                                                        ' The smaller ratio makes both directions fit:
                                                        ' 0.9428 × 0.98 ≈ 0.9239 in the example. A box of
                                                        ' zero width gives an infinite width ratio, so the
                                                        ' height ratio is taken.
                                                        If Rapport_X < Rapport_Y Then
                                                            acVp.CustomScale = Rapport_X * Rapp_zoom
                                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Mise à jour SCALE : " & Str_nom_presentation_modele & " - " & Rapport_X * Rapp_zoom, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                        Else
                                                            acVp.CustomScale = Rapport_Y * Rapp_zoom
                                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Mise à jour SCALE : " & Str_nom_presentation_modele & " - " & Rapport_Y * Rapp_zoom, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                        End If


                                                    Catch ex As Teigha.Runtime.Exception
                                                        ' Display exception message to the user
                                                        MsgBox(ex.Message)
                                                    End Try

                                                End Using
                                            End If


                                        End Using

                                    Next
                                End Using
                            End Using
                        End Using

                    End If
                Next
            End Using

            ' The second commit applies the scale.
            ma_transaction2.Commit()
        End Using

    End Sub
    ''' <summary>
    ''' Returns the largest insertion X among the schema's cover and sheet references, or -1 when
    ''' none is found; the X values come from the element grid, rounded to four decimals.
    ''' </summary>
    Public Function Position_X_Bloc_last_presentation(db As Database, My_DataGridView_Variable_bloc As DataGridView) As Double
        Dim Int_pos_x As Double = 0
        Dim My_DataGridView_Liste_Element As DataGridView
        Ajouter_datagridview_varible_bloc_DRANERO_Elements(My_DataGridView_Variable_bloc, Type_element_a_reperer.Folios)
        Ajouter_datagridview_varible_bloc_DRANERO_Elements(My_DataGridView_Variable_bloc, Type_element_a_reperer.PDG)

        My_DataGridView_Liste_Element = New DataGridView()
        My_DataGridView_Liste_Element.AllowUserToAddRows = False
        My_DataGridView_Liste_Element.Columns.Add("Column_HANDEL", "Column_HANDLE")
        My_DataGridView_Liste_Element.Columns.Add("Column_X", "Column_X")
        My_DataGridView_Liste_Element.Columns.Add("Column_Y", "Column_Y")
        My_DataGridView_Liste_Element.Columns.Add("Column_Repere", "Column_Repere")
        My_DataGridView_Liste_Element.Columns.Add("Column_Nom", "Column_Nom")
        My_DataGridView_Liste_Element.Columns.Add("Column_Equivalence", "Column_Equivalence")

        ' Same collection as in Liste_Folios_Dans_TreeView.
        Teigha_Creation_datagriview_liste_bloc(db, My_DataGridView_Variable_bloc, My_DataGridView_Liste_Element, Type_element_a_reperer.PDG)
        Dim int_rowcount As Integer = My_DataGridView_Liste_Element.RowCount
        ' -1 signals that no reference was collected.
        If int_rowcount = 0 Then
            Int_pos_x = -1
        Else
            For i = 0 To My_DataGridView_Liste_Element.RowCount - 1
                Dim int_valeur_pos_x As Double = My_DataGridView_Liste_Element.Item("Column_X", i).Value
                If Int_pos_x < int_valeur_pos_x Then
                    Int_pos_x = int_valeur_pos_x
                End If
            Next
        End If

        Return Int_pos_x
    End Function

    ''' <summary>
    ''' Returns the insertion X of the model-space entity with the given handle, or -1 when no
    ''' entity has it. No start-X filter is applied. If that entity is not a BlockReference, the
    ''' cast throws, the error is swallowed and the result stays -1.
    ''' </summary>
    Public Function Position_X_Bloc_Handle(db As Database, Str_Handle As String) As Double
        Dim Int_pos_x As Double = -1
        Using teigha_trans As Transaction = db.TransactionManager.StartTransaction()
            Using teigha_blkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                Using teigha_modelSpace As BlockTableRecord = teigha_trans.GetObject(teigha_blkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead)
                    For Each teigha_blkId As ObjectId In teigha_modelSpace
                        Try
                            Using teigha_blkRef As DBObject = teigha_trans.GetObject(teigha_blkId, OpenMode.ForRead, False, True)
                                Dim strtype As String = ""
                                Try
                                    strtype = teigha_blkRef.[GetType]().Name
                                Catch
                                End Try
                                ' Handle compared in string form, as in the other handle lookups.
                                If teigha_blkRef.Handle.ToString = Str_Handle Then
                                    Using acBlkRef As BlockReference = teigha_blkRef
                                        Int_pos_x = acBlkRef.Position.Coordinate(0)
                                        ' Handles are unique within a database, so the scan ends
                                        ' at the first match.
                                        Exit For
                                    End Using
                                End If
                            End Using
                        Catch

                        End Try
                    Next
                End Using
            End Using
        End Using
        Return Int_pos_x
    End Function


End Class 'Class_Outils_Schema
