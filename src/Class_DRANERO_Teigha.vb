' Draws a QR-code bitmap into a DWG template as one PIXEL block per dark pixel, lists a drawing's
' layouts in tab order in a toolbar combo box, and finds block references stacked on top of each
' other in model space. The duplicate check runs in stages. First a hidden DataGridView is filled
' with block definition names. Then model space references are counted per resolved name and a
' non-plotting red marker layer is ensured. Finally only names counted more than once are
' rescanned pair by pair. Each matching pair draws a circle and a line on that layer and raises
' the shared int_Doublon counter, which the entry method resets, halves and reports.
Imports System.IO
Imports Teigha.DatabaseServices
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Microsoft.Office.Interop
Imports Teigha.GraphicsSystem
Imports Microsoft.VisualBasic.Devices
Imports System.Runtime.InteropServices
Partial Public Class Class_DRANERO_Teigha
    Implements IDisposable

    ''' <summary>
    ''' Set once the first Dispose call has run, so any later Dispose call returns at once and the
    ''' handle is released only a single time.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Owned SafeFileHandle wrapping IntPtr.Zero; it is the only resource Dispose(True) releases.
    ''' </summary>
    Private handle As SafeHandle = New Microsoft.Win32.SafeHandles.SafeFileHandle(IntPtr.Zero, True)

    ''' <summary>
    ''' Counts duplicate markers drawn during one Verification_doublon_blocs_DWG run. It is reset at
    ''' the start of that method, raised by Inserer_ligne_repere_doublon and halved before the final
    ''' message.
    ''' </summary>
    Public int_Doublon As Integer

    ''' <summary>
    ''' Public dispose entry. It releases the handle and then tells the GC that no finalizer run is
    ''' needed for this instance.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Overridable so a derived class can release its own resources. Managed members are disposed
    ''' only when disposing is True.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If disposed = True Then
            Return
        End If
        If disposing Then
            handle.Dispose()
        End If
        disposed = True
    End Sub

    ''' <summary>
    ''' Loads QRCODE.DWG from the directory of the running assembly and inserts one PIXEL block for
    ''' every pixel of My_image that is not opaque white. It saves the result under Str_file_name
    ''' and opens that file with its shell association. A Nothing image does nothing, and a missing
    ''' template only shows a message.
    ''' </summary>
    Public Sub Generer_QR_CODE(ByVal My_image As Bitmap, ByVal Str_file_name As String)
        Dim Str_file_QR_CODE As String = ""
        Dim Str_Path_File_Template As String

        If My_image IsNot Nothing Then

            Str_Path_File_Template = System.Reflection.Assembly.GetExecutingAssembly().Location.ToString
            ' Keeps the assembly path up to and including the last directory separator. For
            ' example, C:\App\Tool.dll gives C:\App\, so the template is searched next to the
            ' binary.
            Dim Str_Path_Automatique As String = Str_Path_File_Template.Substring(0, Str_Path_File_Template.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
            Str_file_QR_CODE = Str_Path_Automatique & "QRCODE.DWG"

            If Not IO.File.Exists(Str_file_QR_CODE) Then
                MsgBox("Fichier introuvable " & Str_file_QR_CODE)
                Exit Sub
            End If

            ' A separate Class_DRANERO_Teigha instance from LanraRel is used only to call
            ' Open_DWG; the Using block disposes it afterwards.
            Using DraneroTeigha As New LanraRel.Class_DRANERO_Teigha
                Dim DB_QR_CODE As New Database
                Try
                    Dim Device As LayoutHelperDevice = Nothing

                    ' Open_DWG is asked to read the template into DB_QR_CODE; every later
                    ' insertion and the save work on that in-memory database.
                    DraneroTeigha.Open_DWG(DB_QR_CODE, Str_file_QR_CODE, Nothing, False)
                    Dim Integer_Abscisse As Integer = 0
                    Dim Integer_Ordonnee As Integer = 0

                    ' Ren walks the image columns (x) and Col walks the rows (y), so every pixel
                    ' is visited once.
                    For Ren = 0 To My_image.Width - 1
                        For Col = 0 To My_image.Height - 1
                            ' Bitmap rows grow downward while drawing Y grows upward, so the row
                            ' is flipped. With a height of 21, row 0 becomes Y = 20 and row 20
                            ' becomes Y = 0, which keeps the code from appearing upside down.
                            Integer_Ordonnee = My_image.Height - 1 - Col
                            ' Color.Name for an opaque white pixel is "ffffffff". Every other
                            ' colour, including partly transparent white, counts as a dark module.
                            If My_image.GetPixel(Ren, Col).Name.ToString <> "ffffffff" Then
                                Dim Point_de_base As New Point3d(Ren, Integer_Ordonnee, 0)
                                ' Each dark pixel becomes a PIXEL block reference on layer 0 with
                                ' colour "0" and scale 1, placed at integer coordinates so the
                                ' modules sit one drawing unit apart. The template must define a
                                ' block named PIXEL.
                                Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(DB_QR_CODE, "PIXEL", "0", "0", 1, Point_de_base)
                            End If
                        Next
                    Next
                    ' Saving with OriginalFileVersion writes the output in the same DWG version as
                    ' the template was read from.
                    DB_QR_CODE.SaveAs(Str_file_name, DB_QR_CODE.OriginalFileVersion)
                    System.Diagnostics.Process.Start(Str_file_name)
                Finally
                    ' The Finally block disposes the database even when loading, inserting or
                    ' saving throws, so the in-memory drawing is not kept alive after an error.
                    DB_QR_CODE.Dispose()
                End Try

            End Using
        End If
    End Sub

    ''' <summary>
    ''' Inserts a reference to the block definition named Str_nom_bloc into model space at ptIns,
    ''' then sets its layer, its colour index and a uniform scale. Any exception before Commit lands
    ''' in the outer empty Catch. The transaction is then disposed without being committed, so
    ''' nothing is added and the caller is not told.
    ''' </summary>
    Public Sub Str_HANDLE_Insertion_Bloc_DYNAMIQUE_Model_Space(ByRef DB As Database, ByVal Str_nom_bloc As String, ByVal Str_Layer As String, ByVal Str_color As String, ByVal Double_Scale As Double, ByVal ptIns As Point3d)
        ' The GripPoints module is loaded through Teigha's DynamicLinker before any block work in
        ' this method.
        Teigha.Runtime.SystemObjects.DynamicLinker.LoadApp("GripPoints", False, False)
        Try
            Using tr As Transaction = DB.TransactionManager.StartTransaction
                Using bt As BlockTable = CType(DB.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                    Dim AttachedBlock1 As ObjectId
                    Using bt1 As BlockTable = CType(DB.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                        ' Indexing the block table by name throws when no definition of that name
                        ' exists, which sends control to the outer Catch.
                        AttachedBlock1 = bt1(Str_nom_bloc)
                        Dim db2 As Database = bt1.Database
                            'Create a block reference to the attached block
                            Using btr As BlockTableRecord = DirectCast(tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True), BlockTableRecord)
                                Using bref As New BlockReference(ptIns, AttachedBlock1)
                                    ' The new reference is appended to model space first, so its
                                    ' ObjectId exists and can be reopened further down to set the
                                    ' scale.
                                    Dim attachedBrefId As ObjectId = btr.AppendEntity(bref)
                                    '------Layer Couleur
                                    bref.Layer = Str_Layer
                                    Using Class_Attributs_new As New Class_Attributs
                                        Dim Str_Index_color As String = Class_Attributs_new.Color_Index(Str_color)
                                        ' Class_Attributs.Color_Index turns the colour text into
                                        ' an index string. That string must convert to Int16,
                                        ' because it is used as an AutoCAD Color Index through
                                        ' ColorMethod.ByAci.
                                        bref.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, CType(Str_Index_color, Int16))
                                    End Using
                                    'Change the scale of our block reference
                                    Using bref_Echelle As BlockReference = CType(attachedBrefId.GetObject(OpenMode.ForWrite, False, True), BlockReference)
                                        Try
                                            Double_Scale = Double_Scale
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            ' The same factor is applied on X, Y and Z. A Teigha
                                            ' error here only shows a message box; the insertion
                                            ' is still committed.
                                            bref_Echelle.ScaleFactors = New Scale3d(Double_Scale, Double_Scale, Double_Scale)
                                        Catch ex As Teigha.Runtime.Exception
                                            MsgBox(ex.Message)
                                        End Try
                                    End Using
                                End Using
                            End Using
                    End Using
                End Using
                ' Commit makes the insertion and its layer, colour and scale permanent in DB.
                tr.Commit()
            End Using 'End transaction
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Fills MyCombobox with the layout names of db, ordered by each layout's TabOrder. Any
    ''' previous items are removed first.
    ''' </summary>
    Public Sub Liste_Layout_dans_ToolStripcombobox(ByRef MyCombobox As ToolStripComboBox, ByRef db As Database)
        MyCombobox.Items.Clear()

        ' A DataGridView that is never shown serves as a two-column table, so its built-in Sort
        ' can order the names by tab position.
        Dim DataGridView_Nomenclature As New DataGridView
        Dim nIndex As Integer
        DataGridView_Nomenclature.Columns.Add("Column_Name", "Column_Name")
        DataGridView_Nomenclature.Columns.Add("Column_TabOrder", "Column_TabOrder")

        ' The layout dictionary maps each layout name to the ObjectId of its Layout object; each
        ' entry produces one grid row.
        Using DraneroDictionnary As DBDictionary = db.LayoutDictionaryId.GetObject(OpenMode.ForRead)
            For Each DraneroBloc1 As DBDictionaryEntry In DraneroDictionnary
                nIndex = DataGridView_Nomenclature.Rows.Add()
                ' Insertion des infos 
                Dim objobjEntity As ObjectId = DraneroBloc1.Value
                ' Every layout is opened in its own short transaction, only long enough to read
                ' TabOrder.
                Using draneroTransManager As TransactionManager = db.TransactionManager
                    Using draneroTransact As Transaction = draneroTransManager.StartTransaction
                        Using draneroDbEntit As DBObject = draneroTransact.GetObject(objobjEntity, OpenMode.ForRead, False, True)
                            Dim eachWsDBBTR As Layout = draneroDbEntit
                            DataGridView_Nomenclature("Column_TabOrder", nIndex).Value = eachWsDBBTR.TabOrder
                            DataGridView_Nomenclature("Column_Name", nIndex).Value = DraneroBloc1.Key
                        End Using
                    End Using
                End Using
            Next
        End Using
        ' Sorts on the integer TabOrder values. For example, layouts stored with TabOrder 2, 0, 1
        ' come out in the order 0, 1, 2, which matches the tab order in the drawing.
        DataGridView_Nomenclature.Sort(DataGridView_Nomenclature.Columns.Item("Column_TabOrder"), System.ComponentModel.ListSortDirection.Ascending)

        For i = 0 To DataGridView_Nomenclature.RowCount - 1
            ' Rows whose name is empty or Nothing are skipped, because Visual Basic string
            ' comparison treats Nothing as equal to "".
            If DataGridView_Nomenclature.Item("Column_Name", i).Value <> "" Then
                MyCombobox.Items.Add(DataGridView_Nomenclature.Item("Column_Name", i).Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes sure the layer DRANERO-VERIFICATIONS exists, creating it red and non-plotting when it
    ''' is missing. Inserer_ligne_repere_doublon assigns its markers to this layer by name, so this
    ''' method has to run before any marker is drawn.
    ''' </summary>
    Private Sub Creer_layer_DRANERO_BRASANIX_VERIFICATIONS(ByRef db As Database)
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Dim bool_layer_trouve As Boolean = False
            ' Layers are compared by exact, case-sensitive name; the search stops at the first
            ' match.
            Using acLyrTbl As LayerTable = tr.GetObject(db.LayerTableId, OpenMode.ForWrite, False, True)
                For Each acObjId As ObjectId In acLyrTbl
                    Using acLyrTblRec As LayerTableRecord = tr.GetObject(acObjId, OpenMode.ForWrite, False, True)

                        If acLyrTblRec.Name = "DRANERO-VERIFICATIONS" Then
                            bool_layer_trouve = True
                            Exit For
                        End If

                    End Using
                Next
            End Using
            ' When the layer already exists nothing is changed. The transaction then ends without
            ' Commit, which loses nothing.
            If bool_layer_trouve = False Then
                Using ActivLayer As LayerTable = CType(db.LayerTableId.GetObject(OpenMode.ForWrite, False, True), LayerTable)
                    Using objNewDim As New LayerTableRecord
                        objNewDim.Name = "DRANERO-VERIFICATIONS"
                        objNewDim.Color = Teigha.Colors.Color.FromColor(System.Drawing.Color.Red)
                        ' Not plottable, so the duplicate markers show on screen but never reach a
                        ' plot.
                        objNewDim.IsPlottable = False
                        ActivLayer.Add(objNewDim)
                    End Using
                End Using
                tr.Commit()
            End If
        End Using 'End transaction
    End Sub

    ''' <summary>
    ''' Entry point of the duplicate check. It collects block names, counts how often each one is
    ''' referenced in model space, ensures the marker layer exists, and rescans only the names
    ''' referenced more than once. It ends with a message box giving the halved marker count.
    ''' </summary>
    Public Sub Verification_doublon_blocs_DWG(ByRef db As Database)
        ' The counter is shared with Inserer_ligne_repere_doublon, so it is cleared here before a
        ' new run.
        int_Doublon = 0

        Dim DataGridView_Nomenclature As DataGridView = Créer_DataGridView_Nomenclature()
        ' Adds one row per named, non-xref block definition that has bounds, each with a quantity
        ' of 0.
        Liste_Blocks_BD_dans_Datagridview_ancienne_version_sans_info_att(db, DataGridView_Nomenclature)
        ' Increments each row's quantity once for every model space reference that resolves to
        ' that name.
        Datagrdiview_Nomenclature_Quantite_ancienne_version_sans_info_att(db, DataGridView_Nomenclature)


        ' The marker layer has to exist before any Verification_doublon call can draw on it.
        Creer_layer_DRANERO_BRASANIX_VERIFICATIONS(db)

        For i = 0 To DataGridView_Nomenclature.RowCount - 1
            Dim Str_nom_bloc As String = DataGridView_Nomenclature.Item("Column_Nom_Bloc", i).Value
            ' Form_DRANERO_BrasaNix receives a progress line naming each block as it is checked.
            Form_DRANERO_BrasaNix.Maj_texte_information_logiciel("Vérification bloc superposé : " & Str_nom_bloc, Form_DRANERO_BrasaNix.Type_Couleur_texte.Noir)
            ' A block referenced only once cannot overlap another copy of itself, so it is
            ' skipped.
            If DataGridView_Nomenclature.Item("Column_Quantité", i).Value > 1 Then
                Verification_doublon(db, Str_nom_bloc)
            End If
        Next

        ' Every duplicate pair is marked twice, once from each member. For example, two stacked
        ' copies A and B draw a marker on B while A is scanned and on A while B is scanned. The
        ' counter reaches 2 and is shown as 1, while three copies at one spot give 6 and are shown
        ' as 3.
        If int_Doublon > 1 Then
            ' Dividing gives a Double that is rounded back to Integer with banker's rounding. An
            ' odd count such as 3 becomes 2, and a count of 1 is left as it is.
            int_Doublon = int_Doublon / 2
        End If
        MsgBox("Vérification effectuée - " & int_Doublon & " doublon(s) trouvé(s). Les doublons sont indiqués par un rond rouge sur le calque DRANERO-VERIFICATION" & vbNewLine & "ATTENTION NOUS NE POUVONS PAS GARANTIR QU'IL NE RESTE PAS DES DOUBLONS", MsgBoxStyle.Information, "DRANERO BrasaNix")

    End Sub

    ''' <summary>
    ''' Walks model space and, for every reference whose resolved name equals
    ''' Str_nom_bloc_a_verifier, asks Verification_position to compare it with all the other
    ''' references of that name. The work is quadratic in the number of copies of the block.
    ''' </summary>
    Private Sub Verification_doublon(ByRef db As Database, ByVal Str_nom_bloc_a_verifier As String)
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                ' Model space is opened for read only; the markers are written by nested
                ' transactions inside Verification_position.
                Using btrSpace As BlockTableRecord = CType(tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)
                    Using btrSpaceEnum As BlockTableRecordEnumerator = btrSpace.GetEnumerator
                        While btrSpaceEnum.MoveNext
                            Try
                                Dim objId As ObjectId = btrSpaceEnum.Current
                                Using ent As DBObject = tr.GetObject(objId, OpenMode.ForRead, False, True)
                                    Dim Str_type_Oject As String = ""
                                    Try
                                        Str_type_Oject = ent.GetType().Name
                                    Catch ex As Exception
                                    End Try
                                    ' The type name must be exactly BlockReference. Objects of
                                    ' derived classes have another type name and are ignored here,
                                    ' as they are in the counting pass.
                                    If Str_type_Oject = "BlockReference" Then
                                        Using br As BlockReference = ent
                                            Dim str_Nom_Block As String = ""
                                            ' Names are resolved the same way as in the counting
                                            ' pass: through Str_True_Name_Bloc_Dynamique for
                                            ' dynamic blocks, through Str_True_Name_Bloc_ANONYME
                                            ' for other anonymous names containing "*", and
                                            ' otherwise br.Name. This keeps the names matching the
                                            ' grid rows.
                                            If br.IsDynamicBlock = False Then
                                                If br.Name.Contains("*") Then
                                                    Using plsteigha As New LanraRel.Class_DRANERO_Teigha
                                                        str_Nom_Block = plsteigha.Str_True_Name_Bloc_ANONYME(db, tr, br)
                                                    End Using
                                                Else
                                                    str_Nom_Block = br.Name
                                                End If
                                            Else
                                                Using plsteigha As New LanraRel.Class_DRANERO_Teigha
                                                    str_Nom_Block = plsteigha.Str_True_Name_Bloc_Dynamique(tr, br)
                                                End Using
                                            End If

                                            If Str_nom_bloc_a_verifier = str_Nom_Block Then
                                                ' The handle of this reference is passed on so that
                                                ' Verification_position does not compare the
                                                ' reference with itself.
                                                Verification_position(db, Str_nom_bloc_a_verifier, br.Position, br.Rotation, br.ScaleFactors, ent.Handle.Value.ToString)
                                            End If
                                        End Using
                                    End If
                                End Using

                            Catch
                            End Try
                        End While
                    End Using
                End Using
            End Using
            ' Commits the read-only scan; the markers were committed in their own transactions.
            tr.Commit()
        End Using 'End transaction

    End Sub

    ''' <summary>
    ''' Looks for another reference with the same resolved name and handle that share its insertion
    ''' X and Y, its rotation to two decimals and its X and Y scale. Each one that matches gets a
    ''' marker from Inserer_ligne_repere_doublon. An error on one entity is swallowed and the scan
    ''' moves on to the next.
    ''' </summary>
    Private Sub Verification_position(ByRef db As Database, ByVal Str_nom_bloc_a_verifier As String, ByVal Position As Point3d, ByVal Rotation As Double, ByVal Scale As Scale3d, ByVal Str_Handle As String)
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = db.BlockTableId.GetObject(OpenMode.ForRead)
                ' Searches model space, and the markers are added to it too.
                Using btrSpace As BlockTableRecord = CType(tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite, False, True), BlockTableRecord)
                    Using btrSpaceEnum As BlockTableRecordEnumerator = btrSpace.GetEnumerator
                        While btrSpaceEnum.MoveNext
                            Try
                                Dim objId As ObjectId = btrSpaceEnum.Current
                                Using ent As DBObject = tr.GetObject(objId, OpenMode.ForRead, False, True)
                                    Dim Str_type_Oject As String = ""
                                    Try
                                        Str_type_Oject = ent.GetType().Name
                                    Catch ex As Exception
                                    End Try
                                    If Str_type_Oject = "BlockReference" Then
                                        Using br As BlockReference = ent
                                            Dim str_Nom_Block As String = ""
                                            If br.IsDynamicBlock = False Then
                                                If br.Name.Contains("*") Then
                                                    Using plsteigha As New LanraRel.Class_DRANERO_Teigha
                                                        str_Nom_Block = plsteigha.Str_True_Name_Bloc_ANONYME(db, tr, br)
                                                    End Using
                                                Else
                                                    str_Nom_Block = br.Name
                                                End If
                                            Else
                                                Using plsteigha As New LanraRel.Class_DRANERO_Teigha
                                                    str_Nom_Block = plsteigha.Str_True_Name_Bloc_Dynamique(tr, br)
                                                End Using
                                            End If

                                            If Str_nom_bloc_a_verifier = str_Nom_Block Then
                                                ' Handles are compared as decimal strings of
                                                ' Handle.Value; the reference being checked has the
                                                ' same string and is skipped.
                                                If Str_Handle <> ent.Handle.Value.ToString Then
                                                    ' X and Y must be exactly equal; Z is not compared,
                                                    ' so copies at different elevations still count as
                                                    ' stacked.
                                                    If Position.X = br.Position.X Then
                                                        If Position.Y = br.Position.Y Then
                                                            ' Rotations in radians are rounded to two decimals
                                                            ' before the comparison. For example, 1.5708 and
                                                            ' 1.571 both become 1.57 and match, while 1.57 and
                                                            ' 1.58 do not.
                                                            Dim Rotation_Arrondi As Double = Math.Round(br.Rotation, 2)
                                                            Dim Rotation_Arrondi_Doublon As Double = Math.Round(Rotation, 2)
                                                            If Rotation_Arrondi = Rotation_Arrondi_Doublon Then
                                                                ' Only the X and Y scale factors are compared, and
                                                                ' they must be exactly equal; the Z scale is
                                                                ' ignored.
                                                                If br.ScaleFactors.X = Scale.X And br.ScaleFactors.Y = Scale.Y Then
                                                                    ' The marker is drawn on the other reference br, so
                                                                    ' each member of a pair marks its partner.
                                                                    Inserer_ligne_repere_doublon(db, br.Position, br.GeometricExtents)
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End Using
                                    End If
                                End Using

                            Catch
                            End Try
                        End While
                    End Using
                End Using
            End Using
            tr.Commit()
        End Using 'End transaction
    End Sub

    ''' <summary>
    ''' Draws one duplicate marker in model space: a circle around the reference's geometric extents
    ''' and a line from the drawing origin to its insertion point, both on DRANERO-VERIFICATIONS.
    ''' The marker is committed in a transaction of its own.
    ''' </summary>
    Private Sub Inserer_ligne_repere_doublon(ByRef db As Database, ByVal Position As Point3d, ByVal GeometricExtents As Extents3d)
        Using tr As Transaction = db.TransactionManager.StartTransaction
            ' The counter is raised as soon as this method is entered, before any entity is
            ' created.
            int_Doublon = int_Doublon + 1

            ' Width and height of the extents box; the larger one is used as the radius.
            Dim rayon_x As Double = GeometricExtents.MaxPoint.Coordinate(0) - GeometricExtents.MinPoint.Coordinate(0)
            Dim rayon_y As Double = GeometricExtents.MaxPoint.Coordinate(1) - GeometricExtents.MinPoint.Coordinate(1)
            Dim rayon As Double
            ' The radius is the longer side, so the circle, centred on the box, encloses the whole
            ' box. For example, extents from (0,0) to (4,2) give a radius of 4 around the centre
            ' (2,1).
            If rayon_x > rayon_y Then
                rayon = rayon_x
            Else
                rayon = rayon_y
            End If
            Dim vertice() As Double
            ReDim vertice(2)
            ' Midpoint of the extents: half the width plus the minimum X, and likewise for Y. Z is
            ' forced to 0.
            vertice(0) = (GeometricExtents.MaxPoint.Coordinate(0) - GeometricExtents.MinPoint.Coordinate(0)) / 2 + GeometricExtents.MinPoint.Coordinate(0)
            vertice(1) = (GeometricExtents.MaxPoint.Coordinate(1) - GeometricExtents.MinPoint.Coordinate(1)) / 2 + GeometricExtents.MinPoint.Coordinate(1)
            vertice(2) = 0

            Using cirPoly As New Circle
                cirPoly.Center = New Teigha.Geometry.Point3d(vertice(0), vertice(1), 0)
                cirPoly.Radius = rayon

                ' The line runs from (0,0,0) to the insertion point flattened to Z = 0, which
                ' leads the eye to small duplicates in a large drawing.
                Using IngLine As New Line(New Point3d(0, 0, 0), New Point3d(Position.X, Position.Y, 0))
                    Using btrSpace As BlockTableRecord = CType(tr.GetObject(CType(tr.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)(BlockTableRecord.ModelSpace), OpenMode.ForWrite), BlockTableRecord)
                        Dim objID_CIRCLE As ObjectId = btrSpace.AppendEntity(cirPoly)

                        Using forMonCalque As Circle = CType(tr.GetObject(objID_CIRCLE, OpenMode.ForWrite), Circle)
                            ' Setting Layer by name requires the layer to exist, which
                            ' Creer_layer_DRANERO_BRASANIX_VERIFICATIONS ensures beforehand.
                            forMonCalque.Layer = "DRANERO-VERIFICATIONS"
                        End Using

                        Dim objID_LINE As ObjectId = btrSpace.AppendEntity(IngLine)

                        Using forMonCalque As Line = CType(tr.GetObject(objID_LINE, OpenMode.ForWrite), Line)
                            forMonCalque.Layer = "DRANERO-VERIFICATIONS"
                        End Using

                    End Using
                End Using
            End Using
            tr.Commit()
        End Using 'End transaction
    End Sub

    ''' <summary>
    ''' Builds the hidden grid used as the bill of materials table. The duplicate check reads the
    ''' Column_Nom_Bloc and Column_Quantité columns by name, so those names must stay unchanged.
    ''' </summary>
    Private Function Créer_DataGridView_Nomenclature() As DataGridView
        Dim DataGridView_Nomenclature As New DataGridView
        DataGridView_Nomenclature.Columns.Add("Column_Nom_Bloc", "Nom du bloc")
        DataGridView_Nomenclature.Columns.Add("Column_IMAGE", "IMAGE")
        DataGridView_Nomenclature.Columns.Add("Column_Nomenclature_Description", "Déscription")
        DataGridView_Nomenclature.Columns.Add("Column_Quantité", "Quantité")
        DataGridView_Nomenclature.Columns.Add("Column_Block_Dyn_Visiblite", "Column_Block_Dyn_Visiblite")
        DataGridView_Nomenclature.Columns.Add("Column_Block_Reference", "Column_Block_Reference")
        DataGridView_Nomenclature.Columns.Add("Column_Quantité_Attribut", "Column_Quantité_Attribut")
        DataGridView_Nomenclature.Columns.Add("Column_Att_Quantite", "Column_Att_Quantite")
        DataGridView_Nomenclature.Columns.Add("Column_Att_Reference", "Column_Att_Reference")

        ' Without the trailing new-row placeholder, RowCount equals the number of real rows, so
        ' loops up to RowCount - 1 read only filled rows.
        DataGridView_Nomenclature.AllowUserToAddRows = False
        DataGridView_Nomenclature.RowHeadersVisible = False

        Créer_DataGridView_Nomenclature = DataGridView_Nomenclature

    End Function

    ''' <summary>
    ''' Adds one row per block definition in db that has bounds, has no "*" or "|" in its name and
    ''' does not come from an external reference. Each row gets the name, the block comments as
    ''' description and a quantity of 0.
    ''' </summary>
    Private Sub Liste_Blocks_BD_dans_Datagridview_ancienne_version_sans_info_att(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView)
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = CType(tr.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)
                For Each btrId As ObjectId In bt
                    Using btr As BlockTableRecord = CType(tr.GetObject(btrId, OpenMode.ForRead), BlockTableRecord)
                        ' Definitions whose Bounds is Nothing get no row.
                        If btr.Bounds IsNot Nothing Then
                            Dim i As Integer
                            ' InStr is 1-based and returns 0 when the character is absent. A "*"
                            ' marks the anonymous and layout blocks such as *Model_Space, which
                            ' are left out.
                            i = InStr(btr.Name, "*")
                            If i = 0 And btr.IsFromExternalReference = False Then
                                Dim j As Integer
                                ' A "|" marks symbols that depend on an external reference, such
                                ' as Xref|Block; these are left out too.
                                j = InStr(btr.Name, "|")
                                If j = 0 Then
                                    Dim nIndex As Integer = DataGridView_Nomenclature.Rows.Add()
                                    DataGridView_Nomenclature("Column_Nom_Bloc", nIndex).Value = btr.Name

                                    DataGridView_Nomenclature("Column_Nomenclature_Description", nIndex).Value = btr.Comments

                                    ' The quantity starts at 0 so that the counting pass can add
                                    ' to it directly.
                                    DataGridView_Nomenclature("Column_Quantité", nIndex).Value = 0
                                End If
                            End If
                        End If
                    End Using
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Counts the model space references of each block name already listed in the grid. A reference
    ''' is counted only when its resolved name matches a row. Names without a row are ignored, and
    ''' an exception on one entity skips only that entity.
    ''' </summary>
    Public Sub Datagrdiview_Nomenclature_Quantite_ancienne_version_sans_info_att(ByRef db As Database, ByRef DataGridView_Nomenclature As DataGridView)
        Using tr As Transaction = db.TransactionManager.StartTransaction
            Using bt As BlockTable = CType(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                Using btrSpace As BlockTableRecord = CType(tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForRead), BlockTableRecord)
                    Using btrSpaceEnum As BlockTableRecordEnumerator = btrSpace.GetEnumerator()
                        While btrSpaceEnum.MoveNext
                            Try
                                Dim objId As ObjectId = btrSpaceEnum.Current
                                Using ent As DBObject = tr.GetObject(objId, OpenMode.ForRead, False, True)
                                    Dim Str_type_Oject As String = ""
                                    Try
                                        Str_type_Oject = ent.GetType().Name
                                    Catch ex As Exception
                                    End Try
                                    ' The exact type-name test limits the count to plain
                                    ' BlockReference objects.
                                    If Str_type_Oject = "BlockReference" Then
                                        Using br As BlockReference = ent
                                            Dim str_Nom_Block As String = ""
                                            ' The name resolution here must give the same results
                                            ' as in Verification_doublon and
                                            ' Verification_position. Otherwise the counts and the
                                            ' duplicate scan would disagree about which references
                                            ' share a block.
                                            If br.IsDynamicBlock = False Then
                                                If br.Name.Contains("*") Then
                                                    Using plsteigha As New LanraRel.Class_DRANERO_Teigha
                                                        str_Nom_Block = plsteigha.Str_True_Name_Bloc_ANONYME(db, tr, br)
                                                    End Using
                                                Else
                                                    str_Nom_Block = br.Name
                                                End If
                                            Else
                                                Using plsteigha As New LanraRel.Class_DRANERO_Teigha
                                                    str_Nom_Block = plsteigha.Str_True_Name_Bloc_Dynamique(tr, br)
                                                End Using
                                            End If
                                            ' Rows are searched linearly and only the first row
                                            ' with the name is incremented; the definition names
                                            ' in the grid are unique.
                                            For r = 0 To DataGridView_Nomenclature.RowCount - 1
                                                If DataGridView_Nomenclature("Column_Nom_Bloc", r).Value = str_Nom_Block Then
                                                    ' The cell holds an Object, and the increment relies
                                                    ' on late binding to add 1 to the integer stored
                                                    ' there.
                                                    DataGridView_Nomenclature("Column_Quantité", r).Value = DataGridView_Nomenclature("Column_Quantité", r).Value + 1
                                                    Exit For
                                                End If
                                            Next
                                        End Using
                                    End If
                                End Using
                            Catch
                            End Try
                        End While
                    End Using
                End Using
            End Using
        End Using
    End Sub

End Class
