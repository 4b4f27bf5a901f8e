' Batch edits on a Teigha drawing database: erasing the remains of exploded hatches from block
' definitions, exploding selected block references in model space, recoloring model-space
' entities, setting entity or dimension colors to ByBlock, and gathering the text of one named
' block. Each public method opens its own transaction, walks either the block table or the
' model-space record, and opens objects by id for write. A Try/Catch around each entity means a
' failure on one entity skips it without stopping the pass, and every method commits at the end.
' Blocks are selected by comparing a resolved name, from the class's Str_True_Name_* helpers for
' anonymous or dynamic blocks, with the checked items of a WinForms CheckedListBox. Progress text
' goes to Form_DRANERO_BrasaNix.Maj_texte_information_logiciel.
Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable


    ''' <summary>
    ''' Suppression des hachures explosées 
    ''' </summary>
    ''' <param name="db"></param>
    ''' <param name="CheckedListBox_Save_Layer_Freez"></param>
    ''' <param name="CheckedListBox_save_layer_ON_OFF"></param>
    Public Sub Supprimer_hachure_exploser_DWG_Dans_BLOCS(ByRef db As Teigha.DatabaseServices.Database, CheckedListBox_save_layer_ON_OFF As CheckedListBox, CheckedListBox_Save_Layer_Freez As CheckedListBox)
        ' One transaction covers both the counting pass and the erasing pass for every block, so
        ' nothing reaches the database until the Commit at the end; an exception escaping the
        ' outer loop leaves the drawing unchanged.
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction

            Using acBlkTbl As Teigha.DatabaseServices.BlockTable =
                tr.GetObject(db.BlockTableId,
                                          Teigha.DatabaseServices.OpenMode.ForWrite)

                ' Every record in the block table is visited, but model and paper space records are
                ' skipped below, so only block definitions holding more than 100 Polyline2d or
                ' more than 100 Spline entities are cleaned.
                For Each BTrId As Teigha.DatabaseServices.ObjectId In acBlkTbl
                    ' At this point BTrId still holds the block table record id, so the handle
                    ' logged is that of the record being checked.
                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Vérification si hachure explosée : " & BTrId.Handle.ToString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)


                    ' Both counters are reset for each block record, so the 100 threshold applies
                    ' to one block definition at a time and never to totals across the drawing.
                    Dim Int_spline As Integer = 0
                    Dim Int_Polyline_2d As Integer = 0

                    Using acBlkTblRec As Teigha.DatabaseServices.BlockTableRecord =
                        tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)


                        ' Records without computed extents are skipped, and external references
                        ' and layouts are skipped just below.
                        If acBlkTblRec.Bounds IsNot Nothing = True Then
                            'il faut que cela ne soit pas un lien externe 
                            If acBlkTblRec.IsFromExternalReference = False AndAlso acBlkTblRec.IsLayout = False Then

                                ' The record is opened a second time, and its entities are
                                ' enumerated through this second handle.
                                Using acBlkTblRec_2 As Teigha.DatabaseServices.BlockTableRecord =
                                tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)

                                    ' An explicit enumerator is used instead of For Each so that
                                    ' the same enumerator can be rewound with Reset for the erase
                                    ' pass.
                                    Using ensembles As Teigha.DatabaseServices.BlockTableRecordEnumerator = acBlkTblRec_2.GetEnumerator
                                        While ensembles.MoveNext
                                            ' Any exception while opening or inspecting an entity
                                            ' is swallowed, so that entity is neither counted nor
                                            ' erased.
                                            Try
                                                ' BTrId, the variable of the outer For Each, is
                                                ' overwritten with each entity id; until the next
                                                ' outer iteration it no longer holds the block
                                                ' record id.
                                                BTrId = ensembles.Current
                                                'recupere le BLOC RECORD CONTENTU 
                                                Using acEnt As Object = tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)
                                                    Try
                                                        Dim Str_type As String = ""
                                                        ' Matching is on the exact runtime class name, so
                                                        ' other classes such as Polyline or Polyline3d are
                                                        ' never counted.
                                                        Str_type = acEnt.[GetType]().Name
                                                        If Str_type = "Polyline2d" Then
                                                            'Polyligne Je pense que dans uns hachure explosée il  a beaucoup de polyligne contigue 
                                                            Int_Polyline_2d += 1
                                                        Else
                                                            If Str_type = "Spline" Then
                                                                Int_spline += 1
                                                            End If
                                                        End If

                                                    Catch
                                                    End Try
                                                End Using
                                            Catch
                                            End Try
                                        End While


                                        ' Worked example: a block with 150 Polyline2d and 40
                                        ' Spline entities sets the flag through the polyline test
                                        ' only, and the erase pass removes the 150 polylines but
                                        ' keeps the 40 splines. Exactly 100 of a type does not
                                        ' trigger, because the tests are strictly greater.
                                        Dim Bool_supprimer As Boolean = False
                                        'Hachure exploser les Splines et polyligne 2 créé suite a l'explosion


                                        If Int_Polyline_2d > 100 Then
                                            ' BTrId was overwritten during the enumeration, so the
                                            ' handle in this message is that of the last entity
                                            ' enumerated, not the block's.
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Hachure explosée on supprime ( POLYLIGNE 2D) : " & BTrId.Handle.ToString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            Bool_supprimer = True
                                        End If


                                        If Int_spline > 100 Then
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Hachure explosée on supprime ( SPLINE ) : " & BTrId.Handle.ToString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            Bool_supprimer = True
                                        End If

                                        ' Reset rewinds the enumerator to the first entity. The
                                        ' erase loop then revisits the same entities, because
                                        ' after the counting pass MoveNext would return False at
                                        ' once.
                                        ensembles.Reset()
                                        If Bool_supprimer = True Then
                                            While ensembles.MoveNext
                                                Try
                                                    ' The same overwriting of BTrId happens here, in the
                                                    ' erase pass.
                                                    BTrId = ensembles.Current
                                                    'recupere le BLOC RECORD CONTENTU 
                                                    Using acEnt As Object = tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)

                                                        Try
                                                            Dim Str_type As String = ""
                                                            Str_type = acEnt.[GetType]().Name
                                                            ' Each type's count is tested again here, so only
                                                            ' the type that passed its threshold is erased, even
                                                            ' though Bool_supprimer was set by either one.
                                                            If Str_type = "Polyline2d" Then
                                                                'Polyligne Je pense que dans uns hachure explosée il  a beaucoup de polyligne contigue 
                                                                If Int_Polyline_2d > 100 Then
                                                                    ' The erase call is late-bound on Object. It marks
                                                                    ' the entity erased inside the transaction, and the
                                                                    ' change becomes permanent only when the transaction
                                                                    ' commits.
                                                                    acEnt.erase()
                                                                End If
                                                            Else
                                                                If Str_type = "Spline" Then
                                                                    If Int_spline > 100 Then
                                                                        acEnt.erase()
                                                                    End If
                                                                End If
                                                            End If

                                                        Catch
                                                        End Try
                                                    End Using
                                                Catch
                                                End Try
                                            End While
                                        End If
                                    End Using
                                End Using
                            End If
                        End If
                    End Using


                Next
            End Using
            ' The commit makes every erase from both passes permanent at once.
            tr.Commit()
        End Using
    End Sub




    ''' <summary>
    '''  Exploser les blocs dans l'espace modèle 
    ''' </summary>
    ''' <param name="db"></param>
    ''' <param name="CheckedListBox_BLOC"></param>
    Public Sub Bloc_Exploser_Dans_ESPACE_MODEL(ByRef db As Teigha.DatabaseServices.Database, ByRef CheckedListBox_BLOC As CheckedListBox)
        ' Only entities owned directly by model space are examined. References nested inside block
        ' definitions, or placed on layouts, are never exploded.
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()

            ' The block table is fetched through ObjectId.GetObject rather than tr.GetObject and
            ' is not in a Using, which is why the Finally block disposes it by hand.
            Dim bt As Teigha.DatabaseServices.BlockTable = db.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite, False, True)
            Try
                ' The lookup bt(ModelSpace) resolves the model-space record id from the block
                ' table by its standard name.
                Using btr As Teigha.DatabaseServices.BlockTableRecord = tr.GetObject(bt(Teigha.DatabaseServices.BlockTableRecord.ModelSpace), Teigha.DatabaseServices.OpenMode.ForWrite, False, True)

                    For Each id As Teigha.DatabaseServices.ObjectId In btr

                        Try
                            ' The last GetObject argument lets entities on locked layers be opened
                            ' for write as well.
                            Using ent As Object = tr.GetObject(id, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)

                                Dim Str_type As String = ""
                                Try
                                    ' If reading the type name fails, Str_type stays "" and the
                                    ' entity is left untouched.
                                    Str_type = ent.[GetType]().Name
                                Catch
                                End Try


                                If Str_type = "BlockReference" Then
                                    Using acEnt As Teigha.DatabaseServices.BlockReference = ent
                                        Dim Str_Nom_bloc As String = ""
                                        ' A block name is resolved in three ways. A dynamic
                                        ' reference always goes through
                                        ' Str_True_Name_Bloc_Dynamique. A non-dynamic name
                                        ' containing "*", such as "*U12", goes through
                                        ' Str_True_Name_Bloc_ANONYME. Any other name is used as
                                        ' is.
                                        If acEnt.IsDynamicBlock = False Then
                                            If acEnt.Name.Contains("*") = True Then
                                                'fonction pour récupérer le véritable nom du bloc si bloc anonyme  !!!! 
                                                Using acClassDRANERO_Teigha As New Class_DRANERO_Teigha
                                                    Str_Nom_bloc = acClassDRANERO_Teigha.Str_True_Name_Bloc_ANONYME(db, tr, acEnt)
                                                End Using
                                            Else
                                                Str_Nom_bloc = acEnt.Name
                                            End If
                                        Else
                                            'si bloc dynamique 
                                            Using acClassDRANERO_Teigha As New Class_DRANERO_Teigha
                                                Str_Nom_bloc = acClassDRANERO_Teigha.Str_True_Name_Bloc_Dynamique(tr, acEnt)
                                            End Using
                                        End If
                                        Dim Bool_a_modifier As Boolean = False
                                        ' The comparison is exact and case-sensitive against each
                                        ' checked item's ToString. Unchecked items never match,
                                        ' and an empty checked list explodes nothing.
                                        For i = 0 To CheckedListBox_BLOC.CheckedItems.Count - 1
                                            If Str_Nom_bloc = CheckedListBox_BLOC.CheckedItems(i).ToString Then
                                                Bool_a_modifier = True
                                                Exit For
                                            End If
                                        Next
                                        If Bool_a_modifier Then
                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Explosion bloc  : " & Str_Nom_bloc, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                            ' Exploding runs first, while the reference is still
                                            ' open and not erased, and adds the resulting geometry
                                            ' to model space, the reference's owner. Erase then
                                            ' removes the reference itself, so the drawing keeps
                                            ' the pieces but not the block instance.
                                            acEnt.ExplodeGeometryToOwnerSpace()
                                            acEnt.Erase()
                                        End If
                                    End Using
                                End If
                            End Using

                        Catch
                        End Try
                    Next

                End Using
            Finally
                ' This Finally runs even if opening model space throws. The exception then leaves
                ' the method before the Commit, and the transaction is rolled back.
                If bt IsNot Nothing Then
                    bt.Dispose
                End If
            End Try
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    '''  Modifier Couleur element Espace Model 
    ''' </summary>
    ''' <param name="db"></param>
    Public Sub Modifier_COULEUR_elements_de_Lespace_MODEL(ByRef db As Teigha.DatabaseServices.Database, Int_couleur As Integer)
        ' Only top-level model-space entities are recolored. Geometry inside block definitions
        ' keeps its own colors, although the block references themselves receive the new color.
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()

            Dim bt As Teigha.DatabaseServices.BlockTable = db.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite, False, True)
            Try
                Using btr As Teigha.DatabaseServices.BlockTableRecord = tr.GetObject(bt(Teigha.DatabaseServices.BlockTableRecord.ModelSpace), Teigha.DatabaseServices.OpenMode.ForWrite, False, True)

                    For Each id As Teigha.DatabaseServices.ObjectId In btr

                        Try
                            ' Each entity is opened for write, on locked layers too, so that its
                            ' color can be assigned.
                            Using ent As Object = tr.GetObject(id, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)

                                Dim Type_objet As String = ""
                                Try
                                    Type_objet = ent.[GetType]().Name
                                Catch
                                End Try


                                Try
                                    ' Int_couleur is used as an ACI index. The late-bound Color
                                    ' assignment is wrapped so that any entity that rejects the
                                    ' color, or any failure in building it, is skipped without
                                    ' affecting the rest.
                                    ent.color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, Int_couleur)
                                Catch
                                End Try

                            End Using

                        Catch
                        End Try
                    Next

                End Using
            Finally
                ' The block table is disposed here because no Using owns it; the Finally also runs
                ' when an exception escapes the loop.
                If bt IsNot Nothing Then
                    bt.Dispose
                End If
            End Try
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Modifier COULEUR des éléments dans les blocs 
    ''' </summary>
    ''' <param name="db"></param>
    ''' <param name="CheckedListBox_BLOC"></param>
    Public Sub Bloc_passer_couleur_en_du_bloc(ByRef db As Teigha.DatabaseServices.Database, ByRef CheckedListBox_BLOC As CheckedListBox, Bool_ne_pas_modifier_hachures_solid As Boolean)

        ' Every block table record is visited here, and each one is filtered below by resolved
        ' name, xref status and the pipe character.
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()

            Using acBlkTbl As Teigha.DatabaseServices.BlockTable =
                tr.GetObject(db.BlockTableId,
                              Teigha.DatabaseServices.OpenMode.ForWrite)

                For Each BTrId As Teigha.DatabaseServices.ObjectId In acBlkTbl

                    Using acBlkTblRec_2 As Teigha.DatabaseServices.BlockTableRecord =
                        tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)
                        Dim Str_Nom_bloc As String = ""
                        ' The name is resolved the same way as for block references, but through
                        ' the _BLOC_TABLE_RECORD helpers that take the record instead of a
                        ' reference.
                        If acBlkTblRec_2.IsDynamicBlock = False Then
                            If acBlkTblRec_2.Name.Contains("*") = True Then
                                'fonction pour récupérer le véritable nom du bloc si bloc anonyme  !!!! 
                                Using acClassDRANERO_Teigha As New Class_DRANERO_Teigha
                                    Str_Nom_bloc = acClassDRANERO_Teigha.Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD(db, tr, acBlkTblRec_2)
                                End Using
                            Else
                                Str_Nom_bloc = acBlkTblRec_2.Name
                            End If
                        Else
                            'si bloc dynamique 
                            Using acClassDRANERO_Teigha As New Class_DRANERO_Teigha
                                Str_Nom_bloc = acClassDRANERO_Teigha.Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(tr, acBlkTblRec_2)
                            End Using
                        End If
                        If acBlkTblRec_2.IsFromExternalReference = False Then
                            ' InStr is 1-based and returns 0 when the character is absent. For
                            ' "PLAN|PORTE" it returns 5, so names with a pipe, the form used for
                            ' xref-dependent symbols, are skipped.
                            Dim int_BE As Integer = InStr(Str_Nom_bloc, "|")
                            If int_BE = 0 Then

                                Dim Bool_creer As Boolean = False
                                ' The checked-item match is exact and case-sensitive, as in the
                                ' explode method.
                                For i = 0 To CheckedListBox_BLOC.CheckedItems.Count - 1
                                    If Str_Nom_bloc = CheckedListBox_BLOC.CheckedItems(i).ToString Then
                                        Bool_creer = True
                                        Exit For
                                    End If
                                Next
                                If Bool_creer Then
                                    ' The record is reopened under its own id, which BTrId still
                                    ' holds at this point, before the entity loop overwrites that
                                    ' variable.
                                    Using acBlkTblRec As Teigha.DatabaseServices.BlockTableRecord =
                                        tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)

                                        Using ensembles As Teigha.DatabaseServices.BlockTableRecordEnumerator = acBlkTblRec.GetEnumerator
                                            While ensembles.MoveNext
                                                Try
                                                    BTrId = ensembles.Current

                                                    ' Each entity is opened for write, on locked layers
                                                    ' too. A failure here falls to the outer Catch and
                                                    ' skips only that entity.
                                                    Using ent As Object = tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)

                                                        Dim Str_type As String = ""
                                                        Try
                                                            Str_type = ent.[GetType]().Name
                                                        Catch
                                                        End Try

                                                        ' Solid and Hatch are excluded only when
                                                        ' Bool_ne_pas_modifier_hachures_solid is True. For
                                                        ' example, with the flag True a Hatch keeps its
                                                        ' color while a Line becomes ByBlock; with the flag
                                                        ' False both change.
                                                        Dim Bool_autoriser_fonction As Boolean = True
                                                        If Bool_ne_pas_modifier_hachures_solid = True Then
                                                            If Str_type = "Solid" Then
                                                                Bool_autoriser_fonction = False
                                                            Else
                                                                If Str_type = "Hatch" Then
                                                                    Bool_autoriser_fonction = False
                                                                End If
                                                            End If
                                                        End If


                                                        If Bool_autoriser_fonction Then
                                                            Try
                                                                ' ByBlock with index 0 makes the entity take the
                                                                ' color of the block reference that inserts it. Only
                                                                ' Teigha.Runtime.Exception is caught here, and any
                                                                ' other exception reaches the outer Catch, which
                                                                ' also skips the entity.
                                                                ent.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0)
                                                            Catch er As Teigha.Runtime.Exception
                                                            End Try
                                                        End If


                                                    End Using
                                                Catch
                                                End Try
                                            End While
                                        End Using

                                    End Using
                                End If
                            End If
                        End If

                    End Using
                Next
            End Using

            ' All color changes from every matched block become permanent together at this point.
            tr.Commit()
        End Using
    End Sub


    ''' <summary>
    ''' Récuperer les textes dans un bloc 
    ''' acEnt.GetType().ToString  = "Teigha.DatabaseServices.MText" MTEXT 
    ''' acEnt.GetType().ToString  = "Teigha.DatabaseServices.DBText" DBTEXT
    ''' </summary>
    ''' <param name="db"></param>
    ''' <param name="Str_nom_bloc_a_traiter"></param>
    Public Function Bloc_récupérer_texte(ByRef db As Teigha.DatabaseServices.Database, Str_nom_bloc_a_traiter As String) As String
        ' The accumulated texts are returned, or "" when no block record resolves to
        ' Str_nom_bloc_a_traiter or the matching block holds no MText or DBText.
        Dim Str_infos As String = ""
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()

            Using acBlkTbl As Teigha.DatabaseServices.BlockTable =
                tr.GetObject(db.BlockTableId,
                              Teigha.DatabaseServices.OpenMode.ForWrite)

                For Each BTrId As Teigha.DatabaseServices.ObjectId In acBlkTbl

                    Using acBlkTblRec_2 As Teigha.DatabaseServices.BlockTableRecord =
                                tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)
                        Dim Str_Nom_bloc As String = ""
                        If acBlkTblRec_2.IsDynamicBlock = False Then
                            If acBlkTblRec_2.Name.Contains("*") = True Then
                                'fonction pour récupérer le véritable nom du bloc si bloc anonyme  !!!! 
                                Using acClassDRANERO_Teigha As New Class_DRANERO_Teigha
                                    Str_Nom_bloc = acClassDRANERO_Teigha.Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD(db, tr, acBlkTblRec_2)
                                End Using
                            Else
                                Str_Nom_bloc = acBlkTblRec_2.Name
                            End If
                        Else
                            'si bloc dynamique 
                            Using acClassDRANERO_Teigha As New Class_DRANERO_Teigha
                                Str_Nom_bloc = acClassDRANERO_Teigha.Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(tr, acBlkTblRec_2)
                            End Using
                        End If

                        If acBlkTblRec_2.IsFromExternalReference = False Then
                            ' Every record whose resolved name equals the requested one
                            ' contributes. If several records resolve to the same name, their
                            ' texts are joined in block-table order.
                            If Str_Nom_bloc = Str_nom_bloc_a_traiter Then
                                Using acBlkTblRec As Teigha.DatabaseServices.BlockTableRecord =
                                                        tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)

                                    ' Entities are walked in the record's own order, which sets
                                    ' the order of the parts in the returned string.
                                    Using ensembles As Teigha.DatabaseServices.BlockTableRecordEnumerator = acBlkTblRec.GetEnumerator
                                        While ensembles.MoveNext
                                            Try
                                                BTrId = ensembles.Current
                                                Using ent As Object = tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)
                                                    Dim Str_type As String = ""
                                                    Try
                                                        Str_type = ent.[GetType]().Name
                                                    Catch
                                                    End Try
                                                    Dim Bool_autoriser_fonction As Boolean = True
                                                    If Str_type = "Solid" Then
                                                        Bool_autoriser_fonction = False
                                                    Else
                                                        If Str_type = "Hatch" Then
                                                            Bool_autoriser_fonction = False
                                                        End If
                                                    End If
                                                    ' The test is on the full class name, so only exact
                                                    ' MText and DBText objects match. An
                                                    ' AttributeDefinition, for instance, reports its own
                                                    ' class name and is not collected.
                                                    If ent.GetType().ToString = "Teigha.DatabaseServices.MText" Then
                                                        Using objet As Teigha.DatabaseServices.MText = ent


                                                            If Str_infos = "" Then
                                                                ' Contents is taken as stored, so any MText
                                                                ' formatting codes in it stay in the result.
                                                                Str_infos = objet.Contents
                                                            Else
                                                                ' Parts are joined with "/": an MText "A" followed
                                                                ' by a DBText "B" gives "A/B". If the first text
                                                                ' found is empty, Str_infos is still "" afterwards,
                                                                ' and the next text is added without a leading "/".
                                                                Str_infos = Str_infos & "/" & objet.Contents
                                                            End If
                                                            ' Each collected text is also echoed to the
                                                            ' information log as it is read.
                                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " & objet.Contents, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                        End Using

                                                    End If
                                                    If ent.GetType().ToString = "Teigha.DatabaseServices.DBText" Then
                                                        Using objet As Teigha.DatabaseServices.DBText = ent

                                                            If Str_infos = "" Then
                                                                ' DBText supplies its single-line string through
                                                                ' TextString rather than Contents.
                                                                Str_infos = objet.TextString
                                                            Else
                                                                Str_infos = Str_infos & "/" & objet.TextString
                                                            End If
                                                            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Importations Textes : " & objet.TextString, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                        End Using

                                                    End If
                                                End Using
                                            Catch
                                            End Try
                                        End While
                                    End Using

                                End Using
                            End If
                        End If
                    End Using
                Next
            End Using
            ' The transaction is committed before returning. The result is a plain string, so it
            ' stays valid after the transaction ends.
            tr.Commit()
        End Using
        Return Str_infos
    End Function

    ''' <summary>
    ''' The string is split on backslashes, and only the pieces that hold no brace and start with
    ''' "P" are kept. From each of these the leading P is dropped and "\P" is appended. For
    ''' "Hello\PWorld\PFin" the pieces are "Hello", "PWorld" and "PFin", and the result is
    ''' "World\PFin\P"; "Hello" is dropped because it does not start with P.
    ''' </summary>
    Private Function Modification_texte_couleur_autocad(Str_Texte_model As String) As String
        Dim Str_donne As String = ""
        ' An empty input splits into one empty piece and yields "". A piece such as "C1;Rouge",
        ' which starts with another letter, is dropped entirely.
        Dim Tab_result As String() = Str_Texte_model.Split("\"c)
        For i = 0 To UBound(Tab_result)
            If Not Tab_result(i).Contains("{") Then
                If Not Tab_result(i).Contains("}") Then
                    ' The empty-string test must come first, because AndAlso short-circuits and
                    ' indexing (0) on "" would throw.
                    If Tab_result(i) <> "" AndAlso Tab_result(i)(0) = "P" Then
                        ' VB string literals have no escape sequences, so "\P" is a backslash
                        ' followed by P, the MText paragraph code.
                        Str_donne = Str_donne & Tab_result(i).Substring(1) & "\P"
                    End If
                End If
            End If
        Next
        Return Str_donne
    End Function


    ''' <summary>
    ''' Modifier couleurs des cotations DANS LES BLOCS
    ''' </summary>
    ''' <param name="db"></param>
    Public Sub MOdifier_cotation_couleur_en_du_bloc_DANS_LES_BLOCS(ByRef db As Teigha.DatabaseServices.Database)

        ' Unlike the hatch method, this one does not exclude layouts, so dimensions directly in
        ' model or paper space are also changed when those records have extents.
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()

            Using acBlkTbl As Teigha.DatabaseServices.BlockTable =
                tr.GetObject(db.BlockTableId,
                              Teigha.DatabaseServices.OpenMode.ForWrite)

                For Each BTrId As Teigha.DatabaseServices.ObjectId In acBlkTbl
                    Using acBlkTblRec As Teigha.DatabaseServices.BlockTableRecord =
                    tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)

                        ' Records without computed extents are skipped entirely.
                        If acBlkTblRec.Bounds IsNot Nothing = True Then
                            'il faut que cela ne soit pas un lien externe 
                            If acBlkTblRec.IsFromExternalReference = False Then

                                Using acBlkTblRec_2 As Teigha.DatabaseServices.BlockTableRecord =
                                    tr.GetObject(BTrId, Teigha.DatabaseServices.OpenMode.ForWrite)

                                    ' This loop iterates the record with For Each instead of an
                                    ' explicit enumerator, since it needs only one pass.
                                    For Each Entiter As Teigha.DatabaseServices.ObjectId In acBlkTblRec_2
                                        Try
                                            'recupere le BLOC RECORD CONTENTU 
                                            Using acEnt As Object = tr.GetObject(Entiter, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)
                                                Dim Str_type As String = ""
                                                Try
                                                    Str_type = acEnt.[GetType]().Name
                                                Catch
                                                End Try


                                                ' Only the exact classes RotatedDimension and
                                                ' AlignedDimension are changed. Other dimension
                                                ' classes keep their colors.
                                                If Str_type = "RotatedDimension" Then
                                                    ' Assigning the Object to a typed variable relies on
                                                    ' a runtime conversion, which throws for a mismatch.
                                                    ' The type-name check above prevents that mismatch.
                                                    Dim objet As Teigha.DatabaseServices.RotatedDimension = acEnt

                                                    ' ByBlock with index 0 makes these dimension parts
                                                    ' follow the color of the block reference that
                                                    ' inserts the block.
                                                    objet.Dimclrd = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0) 'Couleur ligne de cote
                                                    objet.Dimclre = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0) 'Couleur lignes d'attache
                                                    objet.Dimclrt = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0) 'Couleur texte
                                                End If
                                                If Str_type = "AlignedDimension" Then
                                                    ' Only aligned dimensions are reported in the log;
                                                    ' rotated ones are changed without a message.
                                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Modification  : " & Str_type, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                    Dim objet As Teigha.DatabaseServices.AlignedDimension = acEnt

                                                    objet.Dimclrd = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0) 'Couleur ligne de cote
                                                    objet.Dimclre = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0) 'Couleur lignes d'attache
                                                    objet.Dimclrt = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0) 'Couleur texte
                                                End If

                                            End Using
                                        Catch
                                        End Try
                                    Next
                                End Using

                            End If
                        End If
                    End Using
                Next
            End Using
            ' The dimension color changes across all blocks are committed together.
            tr.Commit()
        End Using

    End Sub

End Class
