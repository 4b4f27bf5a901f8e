' Reads block references from a drawing database into a DataGridView and also logs, explodes or
' enriches block data. The two row-creating imports first register their columns. They then walk
' the entities of model space, or of each non-Model layout. For each BlockReference they resolve
' its real name, turning anonymous and dynamic references into their defining name through
' Class_DRANERO_Teigha, and compare it with the requested name after
' Str_Convertir_texte_en_variable has converted it. Each match gets a new row of fixed columns,
' and Importer_Attribut_dans_datagridview then adds its attributes to that same row.
' Ajouter_ATTRIBUT_Datagrdiview__ESPACE_MODEL adds no rows: it attaches a second block type to
' rows already filled, matching on their DRANERO-POSITION_X values. Dissocier_blocs is the one
' method that changes the drawing, exploding model-space references and committing.
Imports LanraRel.Form_DRANERO_BrasaNix
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Partial Public Class Class_Attributs
    Implements IDisposable






    ''' <summary>
    ''' Adds one row per model-space reference of the requested block, optionally keeping only
    ''' references that carry a matching attribute tag; DataGridView_Blocs must be the grid whose
    ''' columns are registered just below.
    ''' </summary>
    Public Sub Importer_Datagrdiview_ATTRIBUT_ESPACE_MODEL(ByRef DataGridView_Blocs As DataGridView, database As Database, ByRef Str_name_bloc_a_importer As String, Str_Name_DWG As String, Optional Str_only_texte_att As String = "")

        ' The parameter is ByRef, so the caller's variable is replaced by the converted name; the
        ' comparison with each resolved block name below uses this converted form.
        Str_name_bloc_a_importer = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_name_bloc_a_importer)

        ' The cell writes below address cells by these exact column names through
        ' DataGridView.Item, so every name used later in this method must be registered here
        ' first.
        Using Class_DRANERO As New Class_DRANERO_Teigha

            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-DWG", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-TYPE", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-HANDLE", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-POSITION_X", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-POSITION_Y", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-NOM_BLOC", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-COULEUR", False, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-LAYER", False, True)

        End Using


        ' Set to True once at least one row has been added for the requested block.
        Dim bool_Importation As Boolean = False
        '------------------------------------------------------------------------
        ' Espace MODEL
        '------------------------------------------------------------------------
        Using acTrans As Teigha.DatabaseServices.Transaction = database.TransactionManager.StartTransaction
            ' Nothing is modified here, so the transaction is never committed and simply ends when
            ' the Using block disposes it.
            Using BlockTable As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)
                Using BlockTableRecord As BlockTableRecord = acTrans.GetObject(BlockTable(BlockTableRecord.ModelSpace), OpenMode.ForRead)

                    For Each doc As ObjectId In BlockTableRecord
                        ' Any exception raised while handling one entity is swallowed here, so
                        ' only that entity is skipped. If the exception comes after Rows.Add, the
                        ' row stays in the grid partly filled.
                        Try

                            ' The fourth argument opens entities on locked layers as well; erased
                            ' entities are not opened.
                            Using acObj As DBObject = acTrans.GetObject(doc, OpenMode.ForRead, False, True)
                                Dim str_nom_type As String = ""


                                Try
                                    ' The runtime type name is compared as text, so only objects
                                    ' whose exact class is BlockReference pass; a derived class
                                    ' with another name is skipped. If reading the name fails, it
                                    ' stays empty and the entity is ignored.
                                    str_nom_type = acObj.GetType.Name
                                Catch

                                End Try


                                If str_nom_type = "BlockReference" Then

                                    Using objBlockReference As BlockReference = acObj

                                        Dim bool_importation_bloc = True
                                        Dim str_name_block As String = ""


                                        ' Names are resolved in three ways. A dynamic reference
                                        ' always goes through Str_True_Name_Bloc_Dynamique. A
                                        ' non-dynamic reference whose name contains "*", such as
                                        ' an anonymous "*U12", goes through
                                        ' Str_True_Name_Bloc_ANONYME. Any other reference keeps
                                        ' its own Name.
                                        If objBlockReference.IsDynamicBlock = False Then
                                            If objBlockReference.Name.Contains("*") = True Then

                                                Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                    str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME(database, acTrans, objBlockReference)
                                                End Using

                                            Else
                                                str_name_block = objBlockReference.Name
                                            End If

                                        Else
                                            Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(acTrans, objBlockReference)
                                            End Using


                                        End If

                                        ' Exact, case-sensitive comparison with the converted
                                        ' requested name.
                                        If Str_name_bloc_a_importer = str_name_block Then

                                            Dim bool_importe_att As Boolean = True

                                            ' With a filter set, a reference is kept only if at
                                            ' least one attribute tag, upper-cased, contains the
                                            ' filter text. References without attributes are then
                                            ' dropped. The filter itself is not upper-cased, so
                                            ' "REF" matches the tag "ref_1", while "ref" matches
                                            ' no tag that contains letters.
                                            If Str_only_texte_att <> "" Then
                                                bool_importe_att = False
                                                For i As Integer = 0 To objBlockReference.AttributeCollection.Count - 1
                                                    Using attRef As AttributeReference = objBlockReference.AttributeCollection(i).GetObject(OpenMode.ForRead, False, True)
                                                        Dim att_texte = attRef.Tag
                                                        If att_texte.ToString.ToUpper.Contains(Str_only_texte_att) = True Then
                                                            bool_importe_att = True
                                                            Exit For

                                                        End If
                                                    End Using
                                                Next
                                            End If


                                            If bool_importe_att = True Then

                                                bool_Importation = True

                                                ' Rows.Add returns the index of the new row, and
                                                ' every cell of that row is then addressed by column
                                                ' name and that index.
                                                Dim indexrow As Integer = DataGridView_Blocs.Rows.Add()
                                                DataGridView_Blocs.Item("DRANERO-DWG", indexrow).Value = Str_Name_DWG
                                                ' The enum name is stored as text, which tells these
                                                ' rows apart from the ATTRIBUTS_PAPER rows written
                                                ' by the paper-space import.
                                                DataGridView_Blocs.Item("DRANERO-TYPE", indexrow).Value = Form_DRANERO_BrasaNix.Type_Importation.ATTRIBUTS_MODEL.ToString

                                                DataGridView_Blocs.Item("DRANERO-NOM_BLOC", indexrow).Value = str_name_block
                                                ' The ACI colour index is passed as text to
                                                ' Couleur_en_texte. The white back colour is set on
                                                ' the COULEUR and LAYER cells only.
                                                DataGridView_Blocs.Item("DRANERO-COULEUR", indexrow).Value = Couleur_en_texte(objBlockReference.Color.ColorIndex.ToString)
                                                DataGridView_Blocs.Item("DRANERO-COULEUR", indexrow).Style.BackColor = Color.White

                                                DataGridView_Blocs.Item("DRANERO-LAYER", indexrow).Value = objBlockReference.Layer.ToString
                                                DataGridView_Blocs.Item("DRANERO-LAYER", indexrow).Style.BackColor = Color.White

                                                ' The handle is read from the ObjectId; it is the
                                                ' same handle that the paper-space import reads from
                                                ' the entity itself.
                                                Dim str_handle_bloc As String = doc.Handle.ToString

                                                DataGridView_Blocs.Item("DRANERO-HANDLE", indexrow).Value = str_handle_bloc
                                                ' Only X and Y of the insertion point are stored, as
                                                ' Doubles, and Z is dropped.
                                                ' Ajouter_ATTRIBUT_Datagrdiview__ESPACE_MODEL later
                                                ' parses these X values back to match blocks to
                                                ' rows.
                                                DataGridView_Blocs.Item("DRANERO-POSITION_X", indexrow).Value = objBlockReference.Position.Coordinate(0)
                                                DataGridView_Blocs.Item("DRANERO-POSITION_Y", indexrow).Value = objBlockReference.Position.Coordinate(1)
                                                ' The attributes are written into the same row. The
                                                ' tag filter is passed on, and the fourth argument
                                                ' is False here, whereas the row-enrichment method
                                                ' passes True.
                                                Importer_Attribut_dans_datagridview(objBlockReference, DataGridView_Blocs, indexrow, False, Str_only_texte_att)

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
        End Using


    End Sub

    '####################################################################################################################################

    Public Sub Importer_Datagrdiview_ANONYMOUS_BLOC(database As Database)

        '------------------------------------------------------------------------
        ' Espace MODEL
        '------------------------------------------------------------------------
        Using acTrans As Teigha.DatabaseServices.Transaction = database.TransactionManager.StartTransaction

            ' This walk writes nothing to a grid. For each non-dynamic model-space reference whose
            ' name contains "*", it logs the reference's ClassID in red through
            ' Maj_texte_information_logiciel.
            Using BlockTable As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)
                Using BlockTableRecord As BlockTableRecord = acTrans.GetObject(BlockTable(BlockTableRecord.ModelSpace), OpenMode.ForRead)

                    For Each doc As ObjectId In BlockTableRecord
                        Try

                            ' Each entity is wrapped in its own Try, so an entity that cannot be
                            ' opened or read is skipped silently.
                            Using acObj As DBObject = acTrans.GetObject(doc, OpenMode.ForRead, False, True)

                                Dim str_nom_type As String = ""

                                Try
                                    str_nom_type = acObj.GetType.Name
                                Catch

                                End Try

                                If str_nom_type = "BlockReference" Then

                                    Using objBlockReference As BlockReference = acObj


                                        Dim bool_importation_bloc = True
                                        Dim str_name_block As String = ""

                                        ' Dynamic references are excluded before the "*" test, so
                                        ' only plain anonymous references are logged.
                                        If objBlockReference.IsDynamicBlock = False Then
                                            If objBlockReference.Name.Contains("*") = True Then
                                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(objBlockReference.ClassID.ToString, Type_Couleur_texte.Rouge)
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
        End Using

        ' The end marker is written after the transaction is disposed, whether or not anything was
        ' logged.
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("///////////////////////// FIN //////////////////////", Type_Couleur_texte.Noir)


    End Sub
    ''' <summary>
    ''' Walks every record of the block table, which includes block definitions and the model and
    ''' paper space records. For each record with extended data, it logs in red every xdata string
    ''' value; no grid is touched.
    ''' </summary>
    Public Sub Importer_Datagrdiview_ANONYMOUS_BLOC2(database As Database)

        Using acTrans As Teigha.DatabaseServices.Transaction = database.TransactionManager.StartTransaction

            Using acBlkTbl As BlockTable = acTrans.GetObject(database.BlockTableId, OpenMode.ForRead)

                ' Step through each record in the Block table
                For Each acBlkTblId As ObjectId In acBlkTbl

                    Using acBlkTblRec As BlockTableRecord = acTrans.GetObject(acBlkTblId, OpenMode.ForRead)
                        ' Records without extended data return Nothing here and are skipped.
                        If acBlkTblRec.XData IsNot Nothing Then
                            Dim objEnum As ResultBufferEnumerator = acBlkTblRec.XData.GetEnumerator
                            While (objEnum.MoveNext())
                                Dim acTypValue As TypedValue = objEnum.Current
                                ' The group code is compared as text; 1000 is the DXF
                                ' extended-data string code, so application names (1001) and all
                                ' other codes are ignored.
                                If acTypValue.TypeCode.ToString = "1000" Then

                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(acTypValue.Value.ToString, Type_Couleur_texte.Rouge)

                                End If

                            End While
                        End If

                    End Using

                Next


            End Using
            ' Every object was opened for read, so this commit changes nothing in the drawing.
            acTrans.Commit()

        End Using
        Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("///////////////////////// FIN //////////////////////", Type_Couleur_texte.Noir)

    End Sub

    '####################################################################################################################################

    Public Sub Dissocier_blocs(ByRef DataGridView_Blocs As DataGridView, database As Database)

        Dim Str_complement As String = InputBox("Saisir chiffre pour différencier")
        Dim int_complement As Integer = 0

        Dim bool_traitement As Boolean = False

        ' The block table and model space are opened for write because exploding appends new
        ' entities to model space.
        Using acTrans As Teigha.DatabaseServices.Transaction = database.TransactionManager.StartTransaction

            Using BlockTable As BlockTable = database.BlockTableId.GetObject(OpenMode.ForWrite)
                Using BlockTableRecord As BlockTableRecord = acTrans.GetObject(BlockTable(BlockTableRecord.ModelSpace), OpenMode.ForWrite)

                    For Each doc As ObjectId In BlockTableRecord
                        Try

                            ' The entity is opened for read and is upgraded only when it is about
                            ' to be erased.
                            Using acObj As DBObject = acTrans.GetObject(doc, OpenMode.ForRead, False, True)

                                Dim str_nom_type As String = ""

                                Try
                                    str_nom_type = acObj.GetType.Name
                                Catch

                                End Try

                                If str_nom_type = "BlockReference" Then

                                    Using objBlockReference As BlockReference = acObj


                                        Dim bool_importation_bloc = True
                                        Dim str_name_block As String = ""


                                        ' The name is resolved the same way as in the imports; the
                                        ' explode decision below depends only on the attribute
                                        ' tags.
                                        If objBlockReference.IsDynamicBlock = False Then
                                            If objBlockReference.Name.Contains("*") = True Then

                                                Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                    str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME(database, acTrans, objBlockReference)
                                                End Using

                                            Else
                                                str_name_block = objBlockReference.Name
                                            End If

                                        Else
                                            Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(acTrans, objBlockReference)
                                            End Using


                                        End If

                                        For i As Integer = 0 To objBlockReference.AttributeCollection.Count - 1
                                            Using attRef As AttributeReference = objBlockReference.AttributeCollection(i).GetObject(OpenMode.ForRead, False, True)
                                                Dim att_texte = attRef.Tag

                                                ' The block is exploded as soon as any attribute tag
                                                ' lacks "DRANERO", and Exit For keeps it to one
                                                ' explosion per reference. References without
                                                ' attributes are never exploded.
                                                If att_texte.ToString.ToUpper.Contains("DRANERO") = False Then
                                                    Dim attIds As New ObjectIdCollection()

                                                    ' The reference's geometry is added to model space
                                                    ' while the reference is still intact. Only then is
                                                    ' the reference upgraded to write mode and erased,
                                                    ' since Erase needs a write-open object.
                                                    objBlockReference.ExplodeGeometryToBlock(BlockTableRecord, attIds)
                                                    objBlockReference.UpgradeOpen()
                                                    objBlockReference.Erase()

                                                    Exit For
                                                End If

                                            End Using
                                        Next


                                    End Using

                                End If
                            End Using
                        Catch ex As Teigha.Runtime.Exception

                            ' Only Teigha exceptions are caught and shown, one message box per
                            ' failing entity. Any other exception type leaves through the Using
                            ' blocks before Commit, so the transaction is disposed without being
                            ' committed.
                            MsgBox(ex.Message)

                        End Try


                    Next
                End Using
            End Using

            ' Committing keeps every explosion and erasure made in the loop; if execution never
            ' gets here, none of them are saved.
            acTrans.Commit()

        End Using

    End Sub


    '######################################################################################################################################################################################

    Public Sub Ajouter_ATTRIBUT_Datagrdiview__ESPACE_MODEL(ByRef DataGridView_Blocs As DataGridView, database As Database, ByRef Str_name_bloc_a_importer As String, Str_Name_DWG As String, bool_info_dynamique As Boolean, Double_distance As Integer)


        ' Same conversion as in the model-space import, and it also reaches the caller through
        ' ByRef. No columns are registered here, so the grid must already hold rows from an
        ' earlier import.
        Str_name_bloc_a_importer = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_name_bloc_a_importer)
        Dim bool_Importation As Boolean = False
        '------------------------------------------------------------------------
        ' Espace MODEL
        '------------------------------------------------------------------------


        Using acTrans As Teigha.DatabaseServices.Transaction = database.TransactionManager.StartTransaction

            Using BlockTable As BlockTable = database.BlockTableId.GetObject(OpenMode.ForRead)
                Using BlockTableRecord As BlockTableRecord = acTrans.GetObject(BlockTable(BlockTableRecord.ModelSpace), OpenMode.ForRead)

                    ' Each entity has its own Try, so a failure on one reference, including a
                    ' failed row lookup or cell write, skips only that reference.
                    For Each Record_ObjectId As ObjectId In BlockTableRecord
                        Try

                            Using acObj As DBObject = acTrans.GetObject(Record_ObjectId, OpenMode.ForRead, False, True)

                                Dim str_nom_type As String = ""

                                Try
                                    str_nom_type = acObj.GetType.Name
                                Catch

                                End Try


                                If str_nom_type = "BlockReference" Then

                                    Using objBlockReference As BlockReference = acObj

                                        Dim bool_importation_bloc = True
                                        Dim str_name_block As String = ""


                                        If objBlockReference.IsDynamicBlock = False Then
                                            If objBlockReference.Name.Contains("*") = True Then

                                                Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                    str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME(database, acTrans, objBlockReference)
                                                End Using

                                            Else
                                                str_name_block = objBlockReference.Name
                                            End If

                                        Else
                                            Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(acTrans, objBlockReference)
                                            End Using


                                        End If

                                        ' Only references whose resolved name equals the converted
                                        ' requested name are attached to a row.
                                        If Str_name_bloc_a_importer = str_name_block Then

                                            bool_Importation = True
                                            ' -1 means that no row has been found for this
                                            ' reference yet.
                                            Dim int_index As Integer = -1

                                            ' Rows are scanned from first to last, and the first
                                            ' row whose stored X lies strictly between its own
                                            ' value and that value plus Double_distance wins. For
                                            ' example, with a row X of 100 and a distance of 50, a
                                            ' block at X 120 matches, but blocks at exactly 100 or
                                            ' 150 do not. Y is never compared.
                                            For i As Integer = 0 To DataGridView_Blocs.Rows.Count - 1

                                                ' The cell value is turned into text, every ","
                                                ' becomes "." and the result is parsed with the
                                                ' invariant culture, so "2,5" and "2.5" both read as
                                                ' 2.5 whatever the current culture. An empty POSITION_X
                                                ' cell throws here, and the outer Catch then drops
                                                ' this block.
                                                Dim Double_position_X_DTG As Double = Double.Parse(DataGridView_Blocs.Item("DRANERO-POSITION_X", i).Value.ToString.Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                                                ' Double_distance is declared Integer, so the window
                                                ' width is always a whole number of drawing units.
                                                Dim Double_position_X_DTG_Distance As Double = Double_position_X_DTG + Double_distance

                                                If Double_position_X_DTG < objBlockReference.Position.Coordinate(0) Then
                                                    If objBlockReference.Position.Coordinate(0) < Double_position_X_DTG_Distance Then
                                                        int_index = i
                                                        Exit For
                                                    End If
                                                End If

                                            Next

                                            ' A reference that falls in no row's window is
                                            ' silently ignored.
                                            If int_index <> -1 Then
                                                ' DRANERO-COMPLEMENT-ATT and
                                                ' DRANERO-COMPLEMENT-VISU are not created by this
                                                ' method and must already exist, otherwise the
                                                ' indexer throws and the Catch skips the block. When
                                                ' several blocks match the same row, the last one
                                                ' processed overwrites the cells.
                                                DataGridView_Blocs.Item("DRANERO-COMPLEMENT-ATT", int_index).Value = str_name_block

                                                ' Attributes are appended to the matched row. The
                                                ' fourth argument is True here and no tag filter is
                                                ' passed.
                                                Importer_Attribut_dans_datagridview(objBlockReference, DataGridView_Blocs, int_index, True, "")

                                                ' The visibility value is fetched only when the
                                                ' caller asks for it and the reference is dynamic.
                                                If bool_info_dynamique = True Then
                                                    If objBlockReference.IsDynamicBlock = True Then
                                                        Using odb As DynamicBlockReferencePropertyCollection = objBlockReference.DynamicBlockReferencePropertyCollection
                                                            Dim des As Integer = odb.Count

                                                            For j As Integer = 0 To des - 1
                                                                ' The property name is compared exactly, including
                                                                ' case and the accent, and only the first match is
                                                                ' written.
                                                                If odb(j).PropertyName = "Visibilité" Then
                                                                    DataGridView_Blocs.Item("DRANERO-COMPLEMENT-VISU", int_index).Value = odb(j).Value.ToString
                                                                    Exit For
                                                                End If

                                                            Next
                                                        End Using

                                                    End If
                                                End If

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
        End Using


    End Sub

    ''' <summary>
    ''' Same row layout as the model-space import, but walks every layout except "Model" and records
    ''' the layout name in DRANERO-PRESENTATION. No tag filter is applied.
    ''' </summary>
    Public Sub Importer_Datagrdiview_ATTRIBUT_ESPACE_PAPIER(ByRef DataGridView_Blocs As DataGridView, database As Database, ByRef Str_name_bloc_a_importer As String, Str_Name_DWG As String)

        ' As in the other imports, the caller's variable receives the converted name through
        ' ByRef.
        Str_name_bloc_a_importer = Form_DRANERO_BrasaNix.Str_Convertir_texte_en_variable(Str_name_bloc_a_importer)

        Using Class_DRANERO As New Class_DRANERO_Teigha

            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-DWG", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-TYPE", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-HANDLE", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-POSITION_X", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-POSITION_Y", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-NOM_BLOC", True, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-COULEUR", False, True)
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-LAYER", False, True)
            ' This column is specific to paper space and receives the layout name of each matching
            ' reference.
            Class_DRANERO.Ajouter_colonne_datagridview(DataGridView_Blocs, "DRANERO-PRESENTATION", False, True)

        End Using
        Dim bool_Importation As Boolean = False


        ' This transaction is committed at the end, unlike the read-only model-space import.
        Using acTrans As Teigha.DatabaseServices.Transaction = database.TransactionManager.StartTransaction

            ' The layout dictionary maps each layout name to its Layout object; each layout points
            ' to the block table record holding its entities.
            Using acBlkTbl As DBDictionary = database.LayoutDictionaryId.GetObject(OpenMode.ForRead)
                For Each DBDictionaryEntry As DBDictionaryEntry In acBlkTbl

                    Dim Id_Layout As ObjectId = DBDictionaryEntry.Value

                    ' Skips the entry whose key is exactly "Model", so that only paper layouts are
                    ' read.
                    If DBDictionaryEntry.Key = "Model" Then
                    Else

                        Using acObj As DBObject = acTrans.GetObject(Id_Layout, OpenMode.ForRead, False, True)
                            Using Layout As Layout = acObj

                                ' Although opened for write, the layout's record is only iterated
                                ' and read below.
                                Using acBlkTblRec As BlockTableRecord = Layout.BlockTableRecordId.GetObject(OpenMode.ForWrite)
                                    For Each doc As ObjectId In acBlkTblRec

                                        ' There is no per-entity Try here. An exception on any
                                        ' entity leaves the whole method, so the transaction is
                                        ' disposed without Commit. Rows already added stay in the
                                        ' grid.
                                        Using acObj_Bloc As DBObject = acTrans.GetObject(doc, OpenMode.ForRead, False, True)

                                            Dim str_nom_type As String = ""

                                            Try

                                                str_nom_type = acObj_Bloc.GetType.Name
                                            Catch

                                            End Try

                                            If str_nom_type = "BlockReference" Then
                                                Using objBlockReference As BlockReference = acObj_Bloc


                                                    Dim bool_importation_bloc = True
                                                    Dim str_name_block As String = ""


                                                    ' Names are resolved by the same three-way rule as
                                                    ' in the model-space import.
                                                    If objBlockReference.IsDynamicBlock = False Then
                                                        If objBlockReference.Name.Contains("*") = True Then

                                                            Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                                str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_ANONYME(database, acTrans, objBlockReference)
                                                            End Using


                                                        Else
                                                            str_name_block = objBlockReference.Name
                                                        End If
                                                    Else
                                                        Using Class_DRANERO_Teigha As New Class_DRANERO_Teigha
                                                            str_name_block = Class_DRANERO_Teigha.Str_True_Name_Bloc_Dynamique(acTrans, objBlockReference)
                                                        End Using

                                                    End If

                                                    ' Exact, case-sensitive match. No attribute-tag
                                                    ' filter is applied here, so every reference with
                                                    ' the requested name gets a row.
                                                    If Str_name_bloc_a_importer = str_name_block Then

                                                        bool_Importation = True

                                                        Dim indexrow As Integer = DataGridView_Blocs.Rows.Add()
                                                        DataGridView_Blocs.Item("DRANERO-DWG", indexrow).Value = Str_Name_DWG
                                                        ' Marks these rows as paper-space imports, as
                                                        ' opposed to ATTRIBUTS_MODEL.
                                                        DataGridView_Blocs.Item("DRANERO-TYPE", indexrow).Value = Form_DRANERO_BrasaNix.Type_Importation.ATTRIBUTS_PAPER.ToString

                                                        DataGridView_Blocs.Item("DRANERO-NOM_BLOC", indexrow).Value = str_name_block
                                                        DataGridView_Blocs.Item("DRANERO-COULEUR", indexrow).Value = Couleur_en_texte(objBlockReference.Color.ColorIndex.ToString)
                                                        DataGridView_Blocs.Item("DRANERO-COULEUR", indexrow).Style.BackColor = Color.White

                                                        DataGridView_Blocs.Item("DRANERO-LAYER", indexrow).Value = objBlockReference.Layer.ToString
                                                        DataGridView_Blocs.Item("DRANERO-LAYER", indexrow).Style.BackColor = Color.White

                                                        ' The handle is read from the entity itself; it is
                                                        ' the same value the model-space import reads from
                                                        ' the ObjectId.
                                                        Dim str_handle_bloc As String = objBlockReference.Handle.ToString

                                                        DataGridView_Blocs.Item("DRANERO-HANDLE", indexrow).Value = str_handle_bloc
                                                        DataGridView_Blocs.Item("DRANERO-POSITION_X", indexrow).Value = objBlockReference.Position.Coordinate(0)
                                                        DataGridView_Blocs.Item("DRANERO-POSITION_Y", indexrow).Value = objBlockReference.Position.Coordinate(1)

                                                        ' LayoutName is the name of the layout being walked,
                                                        ' so references with the same handle layout can be
                                                        ' told apart by layout.
                                                        DataGridView_Blocs.Item("DRANERO-PRESENTATION", indexrow).Value = Layout.LayoutName

                                                        ' No tag filter and False as the fourth argument, as
                                                        ' in an unfiltered model-space import.
                                                        Importer_Attribut_dans_datagridview(objBlockReference, DataGridView_Blocs, indexrow, False, "")


                                                    End If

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
            ' Nothing in this method changes the drawing, so this commit only closes the
            ' transaction.
            acTrans.Commit()
        End Using

    End Sub


End Class
