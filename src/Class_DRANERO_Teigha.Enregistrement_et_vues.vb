' Helpers on a Teigha drawing database for several jobs: finding the real name behind an anonymous
' block through a handle kept in its XData, and finding a model-space block reference by handle to
' read its 2D box or zoom the display device on it. They also fill WinForms list controls with
' block or layout names, save or save-as the DWG, strip layouts and model-space entities, and copy
' the device's active view into the drawing's active viewport. Most methods open their own
' transaction from db.TransactionManager, and only the methods that change the drawing call
' Commit. Modification_View_Extents_et_save_localisation_view chains the private helpers:
' active_viewport_id picks the viewport object, zoom_extents sizes the view and may fall back to
' get_layout_extents, then the view is written back and committed.
Imports Teigha.BoundaryRepresentation
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsSystem
Imports Teigha.Runtime
Imports Teigha.GraphicsInterface
Imports Teigha.Colors
Imports Teigha.PlottingServices
Imports Teigha.Publishing
Imports Teigha.Branding
Imports Microsoft.Office.Interop


Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable

#Region "Fonctions diverses"

    ''' <summary>
    ''' Works in two passes over the block table. The first pass keeps the value of the last XData
    ''' item with group code 1005 (a database handle) on any record whose name equals the
    ''' reference's name. The second pass looks for the record whose handle text equals that value
    ''' and returns the name given by Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD for it. If no
    ''' handle is found, or no record carries it, the reference's own name is returned unchanged.
    ''' </summary>
    Public Function Str_True_Name_Bloc_ANONYME(ByRef Database As Database, ByRef ta As Teigha.DatabaseServices.Transaction, ByRef Bloc_en_cours As Teigha.DatabaseServices.BlockReference) As String

        'Retourne le vrai nom du bloc ANONYME

        Dim Str_NomduBloc As String = Bloc_en_cours.Name
        Dim Str_HandleBlocDynamique As String = ""
        Using bt As BlockTable = CType(ta.GetObject(Database.BlockTableId,
                                     Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTable)

            ' Every record is visited, so if several matching records or XData items carry a 1005
            ' value, the one read last wins.
            For Each btrId As ObjectId In bt
                Using btr As BlockTableRecord =
                                      CType(ta.GetObject(btrId,
                                       Teigha.DatabaseServices.OpenMode.ForRead),
                                       Teigha.DatabaseServices.BlockTableRecord)
                    If btr.Name = Str_NomduBloc Then
                        If btr.XData IsNot Nothing Then
                            For Each xData As TypedValue In btr.XData
                                ' TypeCode is compared as text, so only an item whose code prints
                                ' exactly as 1005 is taken.
                                If xData.TypeCode.ToString = "1005" Then
                                    Str_HandleBlocDynamique = xData.Value.ToString()
                                End If
                            Next
                        End If
                    End If
                End Using
            Next

            ' The second pass runs only when the first pass found a handle, so an ordinary named
            ' block costs a single scan.
            If Not Str_HandleBlocDynamique = "" Then

                For Each btrId As ObjectId In bt
                    Using btr As BlockTableRecord =
                                      CType(ta.GetObject(btrId,
                                       Teigha.DatabaseServices.OpenMode.ForRead),
                                       Teigha.DatabaseServices.BlockTableRecord)

                        ' This is an exact string comparison between Handle.ToString and the text
                        ' stored in the XData.
                        If btr.Handle.ToString = Str_HandleBlocDynamique Then
                            Str_NomduBloc = Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(ta, btr)
                            ' Leaving both Using blocks with GoTo still disposes btr and bt before
                            ' the name is returned.
                            GoTo suite
                        End If
                    End Using
                Next

            End If

        End Using

suite:

        Return Str_NomduBloc

    End Function

    ''' <summary>
    ''' Runs the same two-pass handle lookup as Str_True_Name_Bloc_ANONYME, starting from a
    ''' BlockTableRecord instead of a block reference, and gives the same fallback to the record's
    ''' own name.
    ''' </summary>
    Public Function Str_True_Name_Bloc_ANONYME_BLOC_TABLE_RECORD(ByRef Database As Database, ByRef ta As Teigha.DatabaseServices.Transaction, ByRef Bloc_en_cours As Teigha.DatabaseServices.BlockTableRecord) As String

        'Retourne le vrai nom du bloc ANONYME

        Dim Str_NomduBloc As String = Bloc_en_cours.Name
        Dim Str_HandleBlocDynamique As String = ""
        Using bt As BlockTable = CType(ta.GetObject(Database.BlockTableId,
                                     Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTable)

            For Each btrId As ObjectId In bt
                Using btr As BlockTableRecord =
                                      CType(ta.GetObject(btrId,
                                       Teigha.DatabaseServices.OpenMode.ForRead),
                                       Teigha.DatabaseServices.BlockTableRecord)
                    If btr.Name = Str_NomduBloc Then
                        If btr.XData IsNot Nothing Then
                            For Each xData As TypedValue In btr.XData
                                If xData.TypeCode.ToString = "1005" Then
                                    Str_HandleBlocDynamique = xData.Value.ToString()
                                End If
                            Next
                        End If
                    End If
                End Using
            Next

            If Not Str_HandleBlocDynamique = "" Then

                For Each btrId As ObjectId In bt
                    Using btr As BlockTableRecord =
                                      CType(ta.GetObject(btrId,
                                       Teigha.DatabaseServices.OpenMode.ForRead),
                                       Teigha.DatabaseServices.BlockTableRecord)

                        If btr.Handle.ToString = Str_HandleBlocDynamique Then
                            Str_NomduBloc = Str_True_Name_Bloc_Dynamique_BLOC_TABLE_RECORD(ta, btr)
                            GoTo suite
                        End If
                    End Using
                Next

            End If

        End Using

suite:

        Return Str_NomduBloc

    End Function

    ''' <summary>
    ''' Returns {minX, minY, maxX, maxY} of the model-space block reference whose handle text equals
    ''' str_handle_Bloc. For example, a block spanning (10,5) to (30,20) gives {10,5,30,20}. When
    ''' nothing matches, or the match cannot be read as a BlockReference, the result stays
    ''' {0,0,0,0}.
    ''' </summary>
    Public Function Boundig_bloc_Handle(ByRef db As Database, ByVal str_handle_Bloc As String) As Double()

        'Retourne les points de la boite englobante du bloc Handle
        Dim Boite(3) As Double : Boundig_bloc_Handle = Boite
        ' The function's return value already points at Boite, so filling these slots fills the
        ' returned array, and the zeros are what callers get when no entity matches.
        Boite(0) = 0
        Boite(1) = 0
        Boite(2) = 0
        Boite(3) = 0

        Using trx As Transaction = db.TransactionManager.StartTransaction()
            Using bt As BlockTable = CType(db.BlockTableId.GetObject(OpenMode.ForRead),
                                           BlockTable)
                Using btr As BlockTableRecord =
                                        CType(trx.GetObject(bt(BlockTableRecord.ModelSpace),
                                        OpenMode.ForRead),
                                        BlockTableRecord)

                    Try
                        For Each Id As ObjectId In btr
                            ' A failure while opening or casting one entity is swallowed here, so
                            ' the scan moves on to the next entity.
                            Try
                                ' OpenMode.ForRead, openErased, openLockedLayer 
                                Using obj As DBObject = trx.GetObject(Id,
                                                                      OpenMode.ForRead,
                                                                      False,
                                                                      True)
                                    Dim str_bloc As String = ""
                                    Try
                                        str_bloc = obj.GetType().Name
                                    Catch
                                    End Try
                                    Dim str_handle_objet As String = obj.Handle.ToString
                                    If str_handle_objet = str_handle_Bloc Then
                                        Using Entites_bloc As BlockReference = CType(obj, BlockReference)
                                            ' Only X and Y of the geometric extents are kept, and
                                            ' Z is dropped.
                                            Boite(0) = Entites_bloc.GeometricExtents.MinPoint.Coordinate(0)
                                            Boite(1) = Entites_bloc.GeometricExtents.MinPoint.Coordinate(1)
                                            Boite(2) = Entites_bloc.GeometricExtents.MaxPoint.Coordinate(0)
                                            Boite(3) = Entites_bloc.GeometricExtents.MaxPoint.Coordinate(1)
                                            ' Returning inside the Using blocks disposes them and
                                            ' the uncommitted read-only transaction.
                                            Return Boundig_bloc_Handle
                                        End Using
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

    End Function

    ''' <summary>
    ''' Scans the current space, not always model space, for the entity whose handle text equals
    ''' str_handle_Bloc. It resizes the device to the panel, then zooms the window onto that block's
    ''' extents. If no entity matches, the view is left unchanged.
    ''' </summary>
    Public Sub Afficher_bloc_Handle(ByRef hDevice As LayoutHelperDevice,
                                    ByRef db As Database,
                                    ByRef Panel1 As Panel,
                                    ByVal str_handle_Bloc As String)

        'Zoom sur l'emprise du bloc Handle
        Using trx As Transaction = db.TransactionManager.StartTransaction()
            Using bt As BlockTable = CType(db.BlockTableId.GetObject(OpenMode.ForRead),
                                           BlockTable)
                ' The current space is opened ForWrite with openErased False and
                ' forceOpenOnLockedLayer True, although the entities themselves are only read.
                Using btr As BlockTableRecord =
                                        CType(db.CurrentSpaceId.GetObject(OpenMode.ForWrite, False, True),
                                        BlockTableRecord)
                    Try
                        For Each Id As ObjectId In btr
                            Try
                                ' OpenMode.ForRead, openErased, openLockedLayer 
                                Using obj As DBObject = trx.GetObject(Id,
                                                                      OpenMode.ForRead,
                                                                      False,
                                                                      True)
                                    Dim str_bloc As String = ""
                                    Try
                                        str_bloc = obj.GetType().Name
                                    Catch
                                    End Try
                                    Dim str_handle_objet As String = obj.Handle.ToString
                                    If str_handle_objet = str_handle_Bloc Then
                                        Using Entites_bloc As BlockReference = CType(obj, BlockReference)
                                            Dim R As System.Drawing.Rectangle = Panel1.Bounds
                                            ' OnSize gets the panel's current bounds before the
                                            ' zoom. If hDevice is not an ImpDevice the cast
                                            ' throws, the inner Try swallows it, and no zoom
                                            ' happens.
                                            CType(hDevice, ImpDevice).OnSize(R)
                                            Try
                                                ZoomWindow(hDevice,
                                                       Entites_bloc.GeometricExtents.MinPoint,
                                                       Entites_bloc.GeometricExtents.MaxPoint)

                                            Catch
                                            End Try
                                            ' The first match ends the method, so any later entity
                                            ' with the same handle text is never looked at.
                                            Exit Sub
                                        End Using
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
    ''' Clears the list, then adds the name of each block table record that does not come from an
    ''' external reference and whose name contains none of "|", "*" or "_Space". For example,
    ''' "Porte" is listed, while "PLAN|Porte", "*U12" and "*Model_Space" are skipped. When db is
    ''' Nothing the list is left as it was.
    ''' </summary>
    Public Sub Liste_Blocks_BD_dans_Checklistbox(ByRef MyCheckdlistbox As CheckedListBox, ByVal db As Database)

        'Liste tous les blocs
        If db = Nothing = False Then
            MyCheckdlistbox.Items.Clear()

            Using trx As Transaction = db.TransactionManager.StartTransaction()
                Using bt As BlockTable = CType(trx.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                    For Each btrId As ObjectId In bt


                        Using btr As BlockTableRecord = CType(trx.GetObject(btrId, OpenMode.ForRead), BlockTableRecord)

                            'si le block n'est pas une Xref

                            If btr.IsFromExternalReference = False Then

                                ' Contains is case-sensitive, so a name such as "A_SPACE" passes
                                ' the "_Space" test.
                                If btr.Name.Contains("|") = False Then
                                    If btr.Name.Contains("*") = False Then

                                        If btr.Name.Contains("_Space") = False Then


                                            MyCheckdlistbox.Items.Add(btr.Name)

                                        End If

                                    End If


                                End If

                            End If
                        End Using
                    Next
                End Using
            End Using

        End If

    End Sub

    ''' <summary>
    ''' Does the same filtering and clearing as Liste_Blocks_BD_dans_Checklistbox, but for a plain
    ''' ListBox.
    ''' </summary>
    Public Sub Liste_Blocks_BD_dans_listbox(ByRef Mylistbox As ListBox, ByVal db As Database)

        'Liste tous les blocs
        If db = Nothing = False Then

            Mylistbox.Items.Clear()

            Using trx As Transaction = db.TransactionManager.StartTransaction()
                Using bt As BlockTable = CType(trx.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                    For Each btrId As ObjectId In bt


                        Using btr As BlockTableRecord = CType(trx.GetObject(btrId, OpenMode.ForRead), BlockTableRecord)

                            'si le block n'est pas une Xref

                            If btr.IsFromExternalReference = False Then

                                If btr.Name.Contains("|") = False Then
                                    If btr.Name.Contains("*") = False Then

                                        If btr.Name.Contains("_Space") = False Then


                                            Mylistbox.Items.Add(btr.Name)

                                        End If

                                    End If
                                End If
                            End If

                        End Using
                    Next
                End Using
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Despite the method name, the layout dictionary is read, not the layer table. Each layout key
    ''' whose upper-case form contains "MODEL" is skipped. For example, "Model" and "Modele A" are
    ''' left out, while "Présentation1" is listed.
    ''' </summary>
    Public Sub Liste_Layer_BD_dans_Checklistbox(ByRef MyCheckdlistbox As CheckedListBox, ByVal db As Database)

        'Liste toutes les presentations
        ' dont le nom ne contient pas MODEL
        If db = Nothing = False Then
            MyCheckdlistbox.Items.Clear()

            Using trx As Transaction = db.TransactionManager.StartTransaction()
                Using Tables As DBDictionary = CType(db.LayoutDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
                    For Each Lay As DBDictionaryEntry In Tables

                        Using db.TransactionManager
                            Using Obj_layout As DBObject = trx.GetObject(Lay.Value, OpenMode.ForRead, False, True)

                                'References the Layout's object
                                Dim Layout_en_cours As Layout = CType(Obj_layout, Layout)

                                If Lay.Key.ToUpper.Contains("MODEL") = False Then
                                    MyCheckdlistbox.Items.Add(Lay.Key)
                                End If
                            End Using
                        End Using
                    Next
                End Using
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Reports the outcome through the ByRef flag: True after a successful Save or a successful
    ''' save-as, and False otherwise. Only Teigha.Runtime.Exception is caught, so any other
    ''' exception, including one thrown by the SaveAs inside the handler, reaches the caller.
    ''' </summary>
    Public Sub Save_DB(ByRef db As Database, Optional ByRef bool_pas_erreur_save As Boolean = True, Optional ByRef OpenFileDialog_DWG As OpenFileDialog = Nothing)

        'Sauvgarde le dwg

        Try
            db.Save()
            bool_pas_erreur_save = True
        Catch ex As Teigha.Runtime.Exception
            bool_pas_erreur_save = False

            ' Only a file-sharing violation offers the save-as path; every other Teigha error
            ' shows a message and sets the flag to False.
            If ex.ErrorStatus = ErrorStatus.FileSharingViolation Then

                If MsgBox("Impossible d'enregistrer le fichier DWG", MsgBoxStyle.YesNo, "Lecture seul") = MsgBoxResult.Yes Then
                    Dim sfd As New SaveFileDialog
                    sfd.Filter = "Fichiers DWG(*.dwg)|*.dwg"
                    sfd.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
                    If sfd.ShowDialog() = DialogResult.OK Then
                        ' Once this save-as succeeds the flag is set back to True. The path of
                        ' the dialog passed in is updated to the new file.
                        db.SaveAs(sfd.FileName, db.OriginalFileVersion)
                        bool_pas_erreur_save = True
                        If OpenFileDialog_DWG Is Nothing = False Then
                            OpenFileDialog_DWG.FileName = sfd.FileName
                        End If
                    Else
                        bool_pas_erreur_save = False
                        Exit Sub
                    End If
                Else
                    bool_pas_erreur_save = False
                    Exit Sub
                End If
            Else
                MsgBox("Erreur sauvegarde, vérifier que votre fichier n'est pas ouvert", MsgBoxStyle.Exclamation, "DRANERO-BrasaNix")

                bool_pas_erreur_save = False
                Exit Sub
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Saves to a path the user picks, in the DwgVersion the caller passes. bool_save is only ever
    ''' set to False here, on cancel or when the file is in use, so the caller must set it to True
    ''' beforehand.
    ''' </summary>
    Public Sub Save_AS_DB(ByRef db As Database, ByRef bool_save As Boolean, ByRef OpenFileDialog_DWG As OpenFileDialog, ByVal FileVersion As DwgVersion)

        'Sauvgarde le dwg

        Dim sfd As New SaveFileDialog
        sfd.Filter = "Fichiers DWG(*.dwg)|*.dwg"
        sfd.InitialDirectory = Form_DRANERO_BrasaNix.STR_InitialDIRECTION()
        If sfd.ShowDialog() = DialogResult.OK Then

            Dim New_Class_Outils As New Class_Outils
            ' The save is attempted only when Class_Outils.FileInUse returns False for the chosen
            ' path. Otherwise a message is shown and nothing is written.
            If New_Class_Outils.FileInUse(sfd.FileName) = False Then
                db.SaveAs(sfd.FileName, FileVersion)
                If OpenFileDialog_DWG Is Nothing = False Then
                    OpenFileDialog_DWG.FileName = sfd.FileName
                End If
            Else
                MsgBox("Fichier en cours d'utilisation", MsgBoxStyle.Exclamation, "DRANERO-BrasaNix")
                bool_save = False
            End If
        Else
            bool_save = False
        End If

    End Sub


    ''' <summary>
    ''' Leaves only Model and a layout named "DRANERO BRASANIX".
    ''' </summary>
    Public Sub Effacer_All_presentation(ByRef db As Database)

        'Efface tout les layouts
        'Cree un layout vide
        Using trx As Transaction = db.TransactionManager.StartTransaction()


            ' Layout creation and deletion go through LayoutManager.Current rather than through db
            ' itself.
            Dim layoutManagerCurrent As LayoutManager = LayoutManager.Current
            ' The new layout is created before the deletion loop, so the loop meets it and skips
            ' it by name.
            layoutManagerCurrent.CreateLayout("DRANERO BRASANIX")
            Using Tables As DBDictionary = CType(db.LayoutDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
                ' The entries are copied into a list first, so layouts are deleted without
                ' changing the dictionary while it is being enumerated.
                Dim entrees As New List(Of DBDictionaryEntry)
                For Each entree As DBDictionaryEntry In Tables
                    entrees.Add(entree)
                Next
                For Each Lay As DBDictionaryEntry In entrees
                    ' Keys are compared in upper case, so "Model" and "model" both match and are
                    ' kept.
                    If Not (Lay.Key.ToUpper) = "MODEL" Then
                        If Not (Lay.Key.ToUpper) = "DRANERO BRASANIX" Then
                            ' A layout that fails to delete is kept, and the loop carries on with
                            ' the rest.
                            Try
                                layoutManagerCurrent.DeleteLayout(Lay.Key)
                            Catch
                            End Try
                        End If
                    End If
                Next
            End Using

            trx.Commit()

        End Using

    End Sub

    ''' <summary>
    ''' Erases every entity in model space and commits the result. Entities are opened ForWrite with
    ''' forceOpenOnLockedLayer True, so objects on locked layers are erased too. An entity that
    ''' fails to open or erase is skipped without stopping the loop.
    ''' </summary>
    Public Sub Effacer_all_espace_object_DB(ByRef db As Database)

        Using trx As Transaction = db.TransactionManager.StartTransaction()

            Using bt As BlockTable = CType(db.BlockTableId.GetObject(OpenMode.ForWrite, False, True),
                                           BlockTable)



                Using btr As BlockTableRecord =
                   CType(trx.GetObject(bt(BlockTableRecord.ModelSpace),
                                       OpenMode.ForWrite, False, True),
                         BlockTableRecord)

                    For Each objId As ObjectId In btr
                        Try
                            Using dbo As DBObject =
                                trx.GetObject(
                                    objId, Teigha.DatabaseServices.OpenMode.ForWrite, False, True)
                                dbo.Erase()
                            End Using

                        Catch
                        End Try


                    Next
                End Using
            End Using

            ' Without this Commit, disposing the transaction would undo every Erase.
            trx.Commit()

        End Using

    End Sub

    Private Sub zoom_extents(ByRef db As Database, ByRef pView As View, ByRef pVpObj As DBObject)

        ' With On Error Resume Next, any failing statement is skipped and the method carries on,
        ' so a failed extents query still reaches ZoomExtents with whatever bbox holds.
        On Error Resume Next

        Using trans As Transaction = db.TransactionManager.StartTransaction()

            Using ve As New AbstractViewPE(pView)


                Using bbox As BoundBlock3d = New BoundBlock3d()
                    Dim resExtSet As Boolean = ve.GetViewExtents(bbox)

                    ' If we have extents and are dealing with the initial
                    ' model space viewport (or no viewport) we do some
                    ' additional checks (to look for reasons to use the
                    ' database extents)

                    Dim pVp As Teigha.DatabaseServices.Viewport = TryCast(pVpObj, Teigha.DatabaseServices.Viewport)
                    ' A ViewportTableRecord from the model-space tab gives Nothing here, so it
                    ' takes the Else branch, and the paper-space fallback is used only when
                    ' GetViewExtents fails.
                    If pVp IsNot Nothing AndAlso
                       pVp.Number = 1 Then

                        ' Drawing "extents" seem really messed up when
                        ' handling viewports ...

                        If Not (resExtSet AndAlso
                                bbox.GetMinimumPoint().X < bbox.GetMaximumPoint().X AndAlso
                                bbox.GetMinimumPoint().Y < bbox.GetMaximumPoint().Y) Then
                            resExtSet = get_layout_extents(db, pView, bbox)

                        End If


                    Else
                        If (Not resExtSet) Then
                            ' Otherwise we fallback to the database Extents
                            resExtSet = get_layout_extents(db, pView, bbox)
                        End If
                    End If

                    ve.ZoomExtents(bbox)
                End Using


            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Always reads the layout owning the PaperSpace block record, whatever view is passed in. It
    ''' unions the geometric extents of that layout's viewports after the first one, transforms the
    ''' union by pView.ViewingMatrix, and stores it in bbox. With no viewports it uses the layout's
    ''' own Extents. The result is True when the minimum and maximum points differ.
    ''' </summary>
    Private Function get_layout_extents(db As Database, pView As View, ByRef bbox As BoundBlock3d) As Boolean

        Using trans As Transaction = db.TransactionManager.StartTransaction()
            Dim btId As ObjectId = db.BlockTableId
            Using bt As BlockTable =
                        CType(btId.GetObject(OpenMode.ForRead), BlockTable)

                btId = bt(BlockTableRecord.PaperSpace)
                Using btr As BlockTableRecord = CType(btId.GetObject(OpenMode.ForRead), BlockTableRecord)

                    btId = btr.LayoutId
                    Using lt As Layout =
                                    CType(btId.GetObject(OpenMode.ForRead), Layout)


                        Dim ext As New Extents3d()
                        If lt.GetViewports().Count > 0 Then
                            Dim first As Boolean = True
                            For Each vpId As ObjectId In lt.GetViewports()
                                If first Then
                                    'Skip first viewport (paper space)
                                    first = False
                                Else
                                    Using vp As Teigha.DatabaseServices.Viewport =
                                        CType(vpId.GetObject(OpenMode.ForRead),
                                              Teigha.DatabaseServices.Viewport)
                                        ' For example, viewports spanning (0,0)-(100,50) and
                                        ' (120,0)-(200,80) give a union of (0,0)-(200,80) before
                                        ' the transform.
                                        ext.AddExtents(vp.GeometricExtents)


                                    End Using
                                End If
                            Next
                            ext.TransformBy(pView.ViewingMatrix)
                            bbox.Set(ext.MinPoint, ext.MaxPoint)

                        Else
                            ext = lt.Extents
                        End If
                        bbox.Set(ext.MinPoint, ext.MaxPoint)
                        Return (ext.MinPoint <> ext.MaxPoint)
                    End Using
                End Using
            End Using
        End Using
    End Function

    Private Shared Function active_viewport_id(database As Database) As ObjectId


        ' When TileMode is set, the model-space tab is active, so the current ViewportTableRecord
        ' is returned. Otherwise the current viewport of the layout owning the current space is
        ' returned.
        If database.TileMode Then
            Return database.CurrentViewportTableRecordId
        End If

        Using btr As BlockTableRecord =
            CType(database.CurrentSpaceId.GetObject(OpenMode.ForRead), BlockTableRecord)


            Using lo As Layout =
                CType(btr.LayoutId.GetObject(OpenMode.ForRead), Layout)

                Return lo.CurrentViewportId

            End Using
        End Using

    End Function


    ''' <summary>
    ''' Opens the active viewport ForWrite and zooms the device's active view to its extents. It
    ''' then copies that view into the viewport through AbstractViewportData and commits, so the new
    ''' view is stored in the database.
    ''' </summary>
    Public Sub Modification_View_Extents_et_save_localisation_view(ByRef db As Database, ByRef hDevice As LayoutHelperDevice)


        ''extents et localisation de la view
        Using trans As Transaction = db.TransactionManager.StartTransaction()

            ' openErased False and forceOpenOnLockedLayer True let a viewport on a locked layer
            ' still be opened for writing.
            Using pVpObj As DBObject = active_viewport_id(db).GetObject(OpenMode.ForWrite, False, True)

                Using ad As New AbstractViewportData(pVpObj)


                    Using pView As View = hDevice.ActiveView
                        zoom_extents(db, pView, pVpObj)

                        ' Assign settings back to the current view
                        ' (This commits any changes made to the view.)

                        ad.SetView(pView)

                        ad.Dispose()

                        pVpObj.Dispose()

                    End Using

                End Using
            End Using
            trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Copies the device's active view as it stands, with no zoom, into the active viewport and
    ''' commits. This keeps the user's current pan and zoom in the database for the next save.
    ''' </summary>
    Public Sub Save_localisation_view(ByRef db As Database, ByRef hDevice As LayoutHelperDevice)

        ''localisation de la view
        Using trans As Transaction = db.TransactionManager.StartTransaction()

            Using pVpObj As DBObject = active_viewport_id(db).GetObject(OpenMode.ForWrite, False, True)

                Dim ad As New AbstractViewportData(pVpObj)

                Dim pView As View = hDevice.ActiveView


                ' Assign settings back to the current view
                ' (This commits any changes made to the view.)

                ad.SetView(pView)
                ad.Dispose()
                pVpObj.Dispose()

            End Using

            trans.Commit()

        End Using

    End Sub

#End Region

End Class
