' Edits existing entities in a drawing database, finding them by handle string. It can change a
' model-space block reference's colour, X/Y position and layer, change text and multiline text in
' model space or in paper-space layouts, and set one attribute value by tag. Each public method
' opens its own transaction, walks the block table records it searches, compares each entity's
' handle with the given string, applies only the arguments that differ from their defaults, and
' commits. Moving a block reference calls the private helper that re-applies attribute definitions
' so the attributes follow the block. If a handle matches nothing, the methods change nothing and
' raise no error.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Partial Public Class Class_Attributs
    Implements IDisposable

#Region "Enumération"
    ''' <summary>
    ''' Three check outcomes with explicit integer values, so any code that stores or compares them
    ''' as numbers keeps 0, 1 and 2 fixed.
    ''' </summary>
    Public Enum Type_erreur_verification
        Verification_OK = 0
        Vérification_Erreur = 1
        Vérification_Non_present = 2
    End Enum
#End Region

#Region "Blocs"
    ''' <summary>
    ''' Zero and Nothing mean "leave unchanged", so this method cannot move a block to X = 0 or Y =
    ''' 0 or request colour index 0. Str_Handle must match Handle.ToString, which is the hexadecimal
    ''' form of the handle. Only model space is searched.
    ''' </summary>
    Public Sub Bloc_Modification_Informations(ByVal db As Database, ByVal Str_Handle As String, Optional ByVal Double_Position_X As Double = 0,
                                   Optional ByVal DOuble_Position_Y As Double = 0, Optional ByVal Int_COuleur As Integer = 0, Optional ByVal Str_Layer As String = Nothing) 'MODIFICATION des INFORMAITONS d'un bloc         


        ' Start a transaction
        Using acTrans As Transaction = db.TransactionManager.StartTransaction()
            ' Open the Block table for read
            Using acBlkTbl As BlockTable = acTrans.GetObject(db.BlockTableId, OpenMode.ForRead)
                ' Only the model-space record is scanned, so a block reference with this handle
                ' that sits in a paper-space layout is never found here.
                Using acBlkTblRec As BlockTableRecord = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                                OpenMode.ForWrite)
                    ' Each entity gets its own Try. An entity that fails to open or cast is
                    ' skipped, and the scan continues with the next one.
                    For Each acObjId As ObjectId In acBlkTblRec
                        Try


                            ' openErased is False and forceOpenOnLockedLayer is True, so entities
                            ' on locked layers can still be opened for write and edited.
                            Using acEnt As DBObject = acTrans.GetObject(acObjId,
                                                           OpenMode.ForWrite, False, True)
                                Dim str_Classe As String = ""
                                Try
                                    str_Classe = acEnt.GetType.Name
                                Catch
                                End Try

                                ' This is an exact match on the runtime class name, so subclasses
                                ' of BlockReference, which report other names, are skipped.
                                If str_Classe = "BlockReference" Then

                                    Using acBlkRef As BlockReference = acEnt

                                        ' The string comparison is exact. A handle passed in
                                        ' another letter case or with leading zeros will not
                                        ' match.
                                        If acBlkRef.Handle.ToString = Str_Handle Then


                                            ' An index outside the valid ACI range makes
                                            ' FromColorIndex or the assignment throw. The empty
                                            ' Catch swallows it and the remaining edits still run.
                                            If Int_COuleur <> 0 Then
                                                Try
                                                    acBlkRef.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, Int_COuleur)
                                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(acBlkRef.Handle.ToString & " - Mise à jour couleur  = " & Int_COuleur, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                Catch
                                                End Try

                                            End If

                                            ' Only X is replaced, and the current Y and Z are
                                            ' kept. For example, a position of (10, 20, 0) with X
                                            ' = 15 becomes (15, 20, 0).
                                            If Double_Position_X <> 0 Then
                                                Try

                                                    Dim acPoiInsNew As Point3d = New Point3d(Double_Position_X, acBlkRef.Position.Coordinate(1), acBlkRef.Position.Coordinate(2))

                                                    acBlkRef.Position = acPoiInsNew
                                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(acBlkRef.Handle.ToString & " - Mise à jour position X = " & Double_Position_X, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                    ' The attributes are repositioned after each axis
                                                    ' change. Passing both X and Y therefore runs the
                                                    ' helper twice, once for each move.
                                                    Maj_Positions_Attribut_Deplacement(acBlkRef, acTrans)
                                                Catch Ex As Teigha.Runtime.Exception

                                                End Try
                                            End If

                                            ' This branch has no local Try. An exception here
                                            ' jumps to the per-entity Catch, so the layer change
                                            ' and Exit For are skipped and the scan goes on. The
                                            ' colour and X changes already made are still
                                            ' committed.
                                            If DOuble_Position_Y <> 0 Then
                                                Dim acPoiInsNew As Point3d = New Point3d(acBlkRef.Position.Coordinate(0), DOuble_Position_Y, acBlkRef.Position.Coordinate(2))

                                                acBlkRef.Position = acPoiInsNew
                                                Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(acBlkRef.Handle.ToString & " - Mise à jour position Y = " & DOuble_Position_Y, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                Maj_Positions_Attribut_Deplacement(acBlkRef, acTrans)
                                            End If
                                            ' In Visual Basic a string compared with Nothing
                                            ' treats Nothing as "", so an empty string also means
                                            ' "keep the layer". A layer name that does not exist
                                            ' throws, and the exception is swallowed.
                                            If Str_Layer <> Nothing Then
                                                Try
                                                    acBlkRef.Layer = Str_Layer
                                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(acBlkRef.Handle.ToString & " - Mise à jour CALQUE = " & Str_Layer, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
                                                Catch
                                                End Try
                                            End If

                                            ' Handles are unique, so scanning stops after the
                                            ' first match and its edits.
                                            Exit For

                                        End If

                                    End Using


                                End If

                            End Using
                        Catch

                        End Try


                    Next


                End Using

            End Using
            ' Commit runs even when no entity matched. Any edits that succeeded before a swallowed
            ' exception are kept.
            acTrans.Commit()
        End Using
    End Sub
#End Region

#Region "TEXTE"

    ''' <summary>
    ''' For MText only content, colour and layer are applied, and the position arguments are
    ''' ignored. For DBText all six edits can apply. The same zero/Nothing conventions as the block
    ''' method hold. No Exit For follows a match, so the whole of model space is always scanned.
    ''' </summary>
    Public Sub TEXTE_Modification_Informations(ByVal db As Database, ByVal Str_Handle As String, Optional ByVal Double_Position_X As Double = 0, Optional ByVal DOuble_Position_Y As Double = 0, Optional ByVal Int_COuleur As Integer = 0, Optional ByVal Str_Layer As String = Nothing, Optional Str_texte As String = Nothing)


        ' Start a transaction
        Using acTrans As Transaction = db.TransactionManager.StartTransaction()
            ' Open the Block table for read
            Using acBlkTbl As BlockTable = acTrans.GetObject(db.BlockTableId, OpenMode.ForRead)
                Using acBlkTblRec As BlockTableRecord = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                            OpenMode.ForWrite)



                    For Each acObjId As ObjectId In acBlkTblRec
                        Try

                            Using acEnt As DBObject = acTrans.GetObject(acObjId,
                                                       OpenMode.ForWrite, False, True)

                                ' The handle is checked before the type name is read, so only the
                                ' matching entity pays for the class lookup.
                                If acEnt.Handle.ToString = Str_Handle Then
                                    Dim str_Classe As String = ""
                                    Try
                                        str_Classe = acEnt.GetType.Name
                                    Catch
                                    End Try

                                    ' As with the block method, the test is an exact class-name
                                    ' match. Any other entity type carrying this handle is opened
                                    ' for write but left unchanged.
                                    If str_Classe = "MText" Then


                                        Using acMtext As MText = acEnt

                                            ' An empty Str_texte compares equal to Nothing, so
                                            ' this method cannot clear a text to an empty string.
                                            If Str_texte <> Nothing Then
                                                ' Contents receives the string as-is, so any MText
                                                ' formatting codes in it are interpreted, not shown
                                                ' literally.
                                                acMtext.Contents = Str_texte
                                            End If
                                            If Int_COuleur <> 0 Then
                                                Try
                                                    acMtext.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, Int_COuleur)
                                                Catch
                                                End Try

                                            End If

                                            If Str_Layer <> Nothing Then
                                                Try
                                                    acMtext.Layer = Str_Layer
                                                Catch
                                                End Try
                                            End If
                                        End Using
                                    End If

                                    If str_Classe = "DBText" Then

                                        ' The variable name suggests MText, but this block handles
                                        ' single-line DBText. Its TextString carries no MText
                                        ' formatting codes.
                                        Using acMtext As DBText = acEnt

                                            If Str_texte <> Nothing Then
                                                acMtext.TextString = Str_texte
                                            End If

                                            If Int_COuleur <> 0 Then
                                                Try
                                                    acMtext.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, Int_COuleur)

                                                Catch
                                                End Try
                                            End If

                                            If Str_Layer <> Nothing Then
                                                Try
                                                    acMtext.Layer = Str_Layer
                                                Catch
                                                End Try
                                            End If

                                            ' This works like the block method: only X is
                                            ' replaced, and Y and Z come from the current
                                            ' position. Failures are swallowed locally.
                                            If Double_Position_X <> 0 Then
                                                Try
                                                    Dim acPoiInsNew As Point3d = New Point3d(Double_Position_X, acMtext.Position.Coordinate(1), acMtext.Position.Coordinate(2))
                                                    acMtext.Position = acPoiInsNew


                                                Catch Ex As Teigha.Runtime.Exception
                                                End Try
                                            End If

                                            ' There is no local Try here. A failure falls through
                                            ' to the per-entity Catch, and the edits already made
                                            ' stay and are committed.
                                            If DOuble_Position_Y <> 0 Then
                                                Dim acPoiInsNew As Point3d = New Point3d(acMtext.Position.Coordinate(0), DOuble_Position_Y, acMtext.Position.Coordinate(2))
                                                acMtext.Position = acPoiInsNew
                                            End If

                                        End Using

                                    End If

                                End If

                            End Using
                        Catch

                        End Try
                    Next


                End Using

            End Using
            acTrans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' This is the paper-space counterpart of TEXTE_Modification_Informations. It searches every
    ''' layout whose dictionary key is not exactly "Model" and applies the same edits with the same
    ''' rules. Every layout is scanned to the end even after a match.
    ''' </summary>
    Public Sub TEXTE_PAPIER_Modification_Informations(ByVal db As Database, ByVal Str_Handle As String, Optional ByVal Double_Position_X As Double = 0, Optional ByVal DOuble_Position_Y As Double = 0, Optional ByVal Int_COuleur As Integer = 0, Optional ByVal Str_Layer As String = Nothing, Optional Str_texte As String = Nothing)


        ' Start a transaction
        Using acTrans As Transaction = db.TransactionManager.StartTransaction()

            ' The layout dictionary maps layout names to layout objects. Each layout's own block
            ' table record holds the entities drawn on that sheet.
            Using acLyDict As DBDictionary = acTrans.GetObject(db.LayoutDictionaryId, OpenMode.ForRead)
                For Each acLyEntry As DBDictionaryEntry In acLyDict
                    Dim acLoId As ObjectId = acLyEntry.Value

                    ' The key comparison is case-sensitive under the default binary comparison. It
                    ' skips the model layout, which TEXTE_Modification_Informations covers.
                    If acLyEntry.Key <> "Model" Then
                        Using acLayout As DBObject = acTrans.GetObject(acLoId, OpenMode.ForRead, False, True)
                            Using acLo As Layout = acLayout
                                ' The layout's record is opened for write so the matching text can
                                ' be changed in place.
                                Using acBtr As BlockTableRecord = acLo.BlockTableRecordId.GetObject(OpenMode.ForWrite)
                                    For Each acObjId As ObjectId In acBtr
                                        ' As in model space, an entity that fails to open or
                                        ' throws during an edit is skipped. Its completed edits
                                        ' still go to the commit at the end.
                                        Try

                                            Using acEnt As DBObject = acTrans.GetObject(acObjId,
                                                                   OpenMode.ForWrite, False, True)

                                                If acEnt.Handle.ToString = Str_Handle Then
                                                    Dim str_Classe As String = ""
                                                    Try
                                                        str_Classe = acEnt.GetType.Name
                                                    Catch
                                                    End Try

                                                    ' MText in a layout gets content, colour and layer
                                                    ' only. The X and Y arguments are ignored for it,
                                                    ' just as in the model-space version.
                                                    If str_Classe = "MText" Then


                                                        Using acMtext As MText = acEnt

                                                            If Str_texte <> Nothing Then
                                                                acMtext.Contents = Str_texte
                                                            End If
                                                            If Int_COuleur <> 0 Then
                                                                Try
                                                                    acMtext.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, Int_COuleur)
                                                                Catch
                                                                End Try

                                                            End If

                                                            If Str_Layer <> Nothing Then
                                                                Try
                                                                    acMtext.Layer = Str_Layer
                                                                Catch
                                                                End Try
                                                            End If
                                                        End Using
                                                    End If

                                                    If str_Classe = "DBText" Then

                                                        Using acMtext As DBText = acEnt

                                                            If Str_texte <> Nothing Then
                                                                acMtext.TextString = Str_texte
                                                            End If

                                                            If Int_COuleur <> 0 Then
                                                                Try
                                                                    acMtext.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, Int_COuleur)

                                                                Catch
                                                                End Try
                                                            End If

                                                            If Str_Layer <> Nothing Then
                                                                Try
                                                                    acMtext.Layer = Str_Layer
                                                                Catch
                                                                End Try
                                                            End If

                                                            ' Only DBText honours the position arguments here. X
                                                            ' replaces just the first coordinate and keeps Y and
                                                            ' Z.
                                                            If Double_Position_X <> 0 Then
                                                                Try
                                                                    Dim acPoiInsNew As Point3d = New Point3d(Double_Position_X, acMtext.Position.Coordinate(1), acMtext.Position.Coordinate(2))
                                                                    acMtext.Position = acPoiInsNew


                                                                Catch Ex As Teigha.Runtime.Exception
                                                                End Try
                                                            End If

                                                            If DOuble_Position_Y <> 0 Then
                                                                Dim acPoiInsNew As Point3d = New Point3d(acMtext.Position.Coordinate(0), DOuble_Position_Y, acMtext.Position.Coordinate(2))
                                                                acMtext.Position = acPoiInsNew
                                                            End If

                                                        End Using

                                                    End If

                                                End If

                                            End Using
                                        Catch

                                        End Try
                                    Next
                                End Using

                            End Using
                        End Using
                    End If
                Next
            End Using
            ' Commit runs even if no layout held the handle, in which case nothing has changed.
            acTrans.Commit()
        End Using

    End Sub
#End Region

#Region "Attributs"

    ''' <summary>
    ''' This sets the value of one attribute on one model-space block reference. The first attribute
    ''' reference whose Tag equals Str_TAG gets Str_Textstring. With the default binary comparison
    ''' the tag match is case-sensitive. If the tag is absent, nothing changes and no error is
    ''' raised.
    ''' </summary>
    Public Sub Bloc_Modification_ATTRIBUTS(ByVal db As Database, ByVal Str_Handle As String, ByVal Str_TAG As String, ByVal Str_Textstring As String) 'MODIFICATION des ATTIBUTS AVEC TAG pour un seul black

        ' Start a transaction
        Using acTrans As Transaction = db.TransactionManager.StartTransaction()
            Using acBlkTbl As BlockTable = db.BlockTableId.GetObject(OpenMode.ForWrite)
                Using acBlkTblRec As BlockTableRecord = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                                        OpenMode.ForWrite)
                    ' The per-entity Try swallows failures from opening, casting or writing an
                    ' attribute. The scan then simply moves on.
                    For Each acObjId As ObjectId In acBlkTblRec

                        Try

                            Using acEnt As DBObject = acTrans.GetObject(acObjId, OpenMode.ForWrite, False, True)
                                Dim str_Classe As String = ""
                                Try
                                    str_Classe = acEnt.GetType.Name
                                Catch

                                End Try
                                If str_Classe = "BlockReference" Then

                                    Using acBlkRef As BlockReference = acEnt

                                        If acBlkRef.Handle.ToString = Str_Handle Then

                                            Dim Bool_Tag_Trouve As Boolean = False
                                            ' The attributes are walked by index. The
                                            ' AttributeCollection holds the ObjectIds of the
                                            ' attribute references, not the objects themselves.
                                            For i As Integer = 0 To acBlkRef.AttributeCollection.Count - 1
                                                Using acAttRef As AttributeReference =
                                                          acBlkRef.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)

                                                    ' Only the first attribute with this tag is written.
                                                    ' If duplicate tags exist on the block, the later
                                                    ' ones stay unchanged.
                                                    If acAttRef.Tag = Str_TAG Then
                                                        acAttRef.TextString = Str_Textstring
                                                        Bool_Tag_Trouve = True
                                                        ' This Exit For leaves only the inner attribute
                                                        ' loop. The flag set just above is what lets the
                                                        ' outer entity loop stop as well.
                                                        Exit For
                                                    End If
                                                End Using
                                            Next
                                            ' When the handle matched but the tag was not found,
                                            ' the flag stays False. The scan then continues
                                            ' through the rest of model space without finding
                                            ' another match.
                                            If Bool_Tag_Trouve Then
                                                Exit For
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
            ' Commit persists the new attribute value. When nothing matched, it commits an
            ' unchanged database.
            acTrans.Commit()
        End Using

    End Sub
    ''' <summary>
    ''' This is the paper-space counterpart of Bloc_Modification_ATTRIBUTS, and it logs each
    ''' successful write to the main form. It has no per-entity Try, so any exception leaves the
    ''' method. The Using block then disposes the transaction without a commit, which discards all
    ''' changes.
    ''' </summary>
    Public Sub Bloc_Modification_ATTRIBUTS_PAPIER(ByVal db As Database, ByVal Str_Handle As String, ByVal Str_TAG As String, ByVal Str_Textstring As String) 'MODIFICATION des ATTIBUTS AVEC TAG pour un seul bloc PAPIER

        ' Start a transaction
        Using acTrans As Transaction = db.TransactionManager.StartTransaction()

            Using acLyDict As DBDictionary = db.LayoutDictionaryId.GetObject(OpenMode.ForRead)
                For Each acLyEntry As DBDictionaryEntry In acLyDict
                    Dim acLoId As ObjectId = acLyEntry.Value

                    ' The model layout is skipped. Model-space blocks are handled by
                    ' Bloc_Modification_ATTRIBUTS.
                    If acLyEntry.Key <> "Model" Then
                        Using acLayout As DBObject = acTrans.GetObject(acLoId, OpenMode.ForRead, False, True)
                            Using acLo As Layout = acLayout
                                Dim acBtrId As ObjectId = acLo.BlockTableRecordId
                                Using acBtr As BlockTableRecord = acBtrId.GetObject(OpenMode.ForWrite)

                                    For Each acObjId As ObjectId In acBtr

                                        ' The entity is opened with forceOpenOnLockedLayer True,
                                        ' so blocks on locked layers can be edited. A failure to
                                        ' open still propagates, because no Catch surrounds it
                                        ' here.
                                        Using acEnt As DBObject = acTrans.GetObject(acObjId, OpenMode.ForWrite, False, True)
                                            Dim str_Classe As String = ""
                                            Try
                                                str_Classe = acEnt.GetType.Name
                                            Catch

                                            End Try
                                            If str_Classe = "BlockReference" Then

                                                Using acBlkRef As BlockReference = acEnt

                                                    If acBlkRef.Handle.ToString = Str_Handle Then

                                                        Dim Bool_Tag_Trouve As Boolean = False
                                                        For i As Integer = 0 To acBlkRef.AttributeCollection.Count - 1
                                                            Using acAttRef As AttributeReference =
                                                          acBlkRef.AttributeCollection(i).GetObject(OpenMode.ForWrite, False, True)

                                                                If acAttRef.Tag = Str_TAG Then
                                                                    acAttRef.TextString = Str_Textstring
                                                                    ' The message is logged only after TextString has
                                                                    ' been assigned. A log line therefore means the
                                                                    ' value was set within this transaction.
                                                                    Form_DRANERO_BrasaNix.Maj_texte_information_logiciel(acBlkRef.Handle.ToString & " - Mise à jour Attributs  : " & acAttRef.Tag & " = " & Str_Textstring, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)

                                                                    Bool_Tag_Trouve = True
                                                                    Exit For
                                                                End If
                                                            End Using

                                                        Next
                                                        If Bool_Tag_Trouve Then
                                                            ' This stops scanning only the current layout's
                                                            ' record. The outer loop still visits the remaining
                                                            ' layouts.
                                                            Exit For
                                                        End If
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
            acTrans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Realigns every attribute reference of a moved block with its attribute definition. For each
    ''' reference it finds the definition with the same tag in the block definition. It then calls
    ''' SetAttributeFromBlock with the block's current transform and restores the reference's own
    ''' text. Position, height, rotation and similar properties come from the definition again, so
    ''' any per-reference adjustments to them are replaced.
    ''' </summary>
    Private Sub Maj_Positions_Attribut_Deplacement(ByRef bRef As BlockReference, ByRef tm As Transaction)
        ' Any error skips to the next statement instead of stopping. One failing attribute or
        ' definition does not block the others, but a failed step may leave that attribute only
        ' partly updated.
        On Error Resume Next
        Dim acAttCol As AttributeCollection = bRef.AttributeCollection
        ' A block with no attributes skips opening its definition entirely.
        If acAttCol.Count > 0 Then
            Using acBlkDef As BlockTableRecord = tm.GetObject(bRef.BlockTableRecord, OpenMode.ForWrite)
                For Each acAttId As ObjectId In acAttCol
                    Using acAttRef As AttributeReference = tm.GetObject(acAttId, OpenMode.ForWrite, False, True)
                        ' Every attribute reference scans the whole block definition. The cost
                        ' grows with attribute count times definition entity count.
                        For Each acDefObjId As ObjectId In acBlkDef
                            Using acObj As DBObject = tm.GetObject(acDefObjId, OpenMode.ForRead)
                                If TypeOf acObj Is AttributeDefinition Then
                                    Dim acAttDef As AttributeDefinition = acObj
                                    ' The tags are matched with the default binary comparison. A
                                    ' reference whose tag has no definition, or differs only in
                                    ' case, is left where it was.
                                    If acAttRef.Tag = acAttDef.Tag Then
                                        ' SetAttributeFromBlock copies the definition's default
                                        ' text onto the reference. The current value is saved
                                        ' first so that it survives.
                                        Dim Str_Valeur As String = acAttRef.TextString
                                        ' BlockTransform includes the new insertion point, so the
                                        ' attribute moves with it. For example, moving a block
                                        ' from X = 10 to X = 15 shifts each matched attribute 5
                                        ' units along X, relative to its definition.
                                        acAttRef.SetAttributeFromBlock(acAttDef, bRef.BlockTransform)
                                        ' This restores the value read before the reset. Without
                                        ' it, every moved block would show its definition defaults
                                        ' instead of its actual attribute values.
                                        acAttRef.TextString = Str_Valeur
                                    End If
                                End If
                            End Using
                        Next
                    End Using
                Next
            End Using
        End If
    End Sub

#End Region
End Class
