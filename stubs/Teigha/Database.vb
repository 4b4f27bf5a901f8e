' Stand-in for the Teigha DWG SDK: the drawing database (Teigha.DatabaseServices).
' An in-memory database of objects keyed by hex handle, with nested transactions that roll
' back when not committed, the layout manager, and load/save in the stand-in's own plain XML
' format under the file names the program uses. Written from the project's callers.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports Teigha.Geometry
Imports Teigha.Runtime

Namespace Teigha.DatabaseServices

    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    Public Enum FileOpenMode
        OpenForReadAndReadShare = 1
        OpenForReadAndWriteNoShare = 2
        OpenForReadAndAllShare = 3
    End Enum

    Public Enum DwgVersion
        AC1015 = 23
        AC1018 = 25
        AC1021 = 27
        AC1024 = 29
        AC1027 = 31
        AC1032 = 33
        Newest = 33
    End Enum

    Public Structure Handle
        Public ReadOnly Property Value As Long
        Public Sub New(value As Long)
            Me.Value = value
        End Sub
        ''' Hexadecimal, upper case, as stored in the program's grids.
        Public Overrides Function ToString() As String
            Return Value.ToString("X")
        End Function
    End Structure

    Public Structure ObjectId
        Friend ReadOnly Db As Database, H As Long
        Friend Sub New(db As Database, h As Long)
            Me.Db = db : Me.H = h
        End Sub
        Public ReadOnly Property Handle As Handle
            Get
                Return New Handle(H)
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return Db
            End Get
        End Property
        ''' Opens the object (through the top transaction when one is active).
        Public Function GetObject(mode As OpenMode, Optional openErased As Boolean = False, Optional forceOpenOnLockedLayer As Boolean = False) As DBObject
            ' The mode, forceOpenOnLockedLayer and transaction state are ignored here. Every open,
            ' even ForRead, allows changes and records a snapshot, and an entity on a locked layer
            ' opens without complaint. The real SDK distinguishes read from write opens and
            ' refuses a write open on a locked layer unless it is forced.
            If Db Is Nothing Then Throw Fail(ErrorStatus.NullObjectId, "")
            Return Db.Open(H, openErased)
        End Function
        Public Overrides Function ToString() As String
            Return "(" & H & ")"
        End Function
    End Structure

    Public Class HostApplicationServices
        Public Shared Property WorkingDatabase As Database
    End Class

    Public Class TransactionManager
        Inherits RXObject
        Private ReadOnly Db As Database
        Friend Sub New(db As Database)
            Me.Db = db
        End Sub
        Public Function StartTransaction() As Transaction
            Dim t As New Transaction(Db)
            Db.Trs.Add(t)
            Return t
        End Function
    End Class

    ''' Records the state of every object it opens; Commit keeps the changes (merging them into
    ''' the enclosing transaction), Abort or Dispose without Commit puts the states back and
    ''' removes the objects created meanwhile.
    Public Class Transaction
        Inherits RXObject
        Private ReadOnly Db As Database
        Friend ReadOnly Snaps As New Dictionary(Of DBObject, Object())
        Friend ReadOnly Created As New HashSet(Of DBObject)
        Private Done As Boolean
        Friend Sub New(db As Database)
            Me.Db = db
        End Sub
        ''' <summary>
        ''' Opening through a transaction behaves the same as opening through the id directly. The
        ''' object is recorded in the top transaction of the list, not necessarily in this
        ''' transaction.
        ''' </summary>
        Public Function GetObject(id As ObjectId, mode As OpenMode, Optional openErased As Boolean = False, Optional forceOpenOnLockedLayer As Boolean = False) As DBObject
            Return id.GetObject(mode, openErased, forceOpenOnLockedLayer)
        End Function
        ''' <summary>
        ''' The body is empty and both arguments are ignored. In the real SDK this call is what
        ''' enrolls a new object in the transaction. Here, Database.Reg does that enrolling instead,
        ''' so an object added to the database without this call is still removed on abort.
        ''' </summary>
        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
            ' Objects join the transaction when they are added to the database.
        End Sub
        Public Sub Commit()
            Finish(True)
        End Sub
        Public Sub Abort()
            Finish(False)
        End Sub
        Public Overrides Sub Dispose()
            Finish(False)
        End Sub
        Private Sub Finish(keep As Boolean)
            If Done Then Return
            Done = True
            Dim i = Db.Trs.IndexOf(Me)
            If i < 0 Then Return
            Db.Trs.RemoveAt(i)
            If keep Then
                If i = 0 Then Return
                Dim outer = Db.Trs(i - 1)
                For Each kv In Snaps
                    If Not outer.Snaps.ContainsKey(kv.Key) AndAlso Not outer.Created.Contains(kv.Key) Then outer.Snaps.Add(kv.Key, kv.Value)
                Next
                outer.Created.UnionWith(Created)
            Else
                For Each kv In Snaps
                    kv.Key.Restore(kv.Value)
                Next
                For Each o In Created
                    Db.Objs.Remove(o.H)
                    o.Erased = True
                Next
            End If
        End Sub
    End Class

    Public Class Database
        Inherits RXObject
        Friend Objs As New Dictionary(Of Long, DBObject)
        Friend NextH As Long
        Friend BtH, LtH, TsH, DsH, LayH, GrpH, VpH As Long
        Friend CurLayout As String = "Model"
        Friend Ver As DwgVersion = DwgVersion.Newest
        Friend ReadOnly Trs As New List(Of Transaction)
        ''' While a layout-manager operation runs: the objects it touched (they are then taken out
        ''' of the open transactions, so its changes stay even if those are rolled back).
        Friend LmSet As HashSet(Of DBObject)
        Private ReadOnly Tm As TransactionManager
        Private FileName_ As String = ""

        Public Sub New()
            Me.New(True, False)
        End Sub
        ''' Without a default drawing the database is still given the base tables, so that it is
        ''' usable; ReadDwgFile replaces everything anyway.
        Public Sub New(buildDefaultDrawing As Boolean, noDocument As Boolean)
            Tm = New TransactionManager(Me)
            BuildDefault()
        End Sub

        Private Sub BuildDefault()
            Objs.Clear() : Trs.Clear() : NextH = 1 : CurLayout = "Model"
            BtH = Reg(New BlockTable, Nothing).H
            LtH = Reg(New LayerTable, Nothing).H
            TsH = Reg(New TextStyleTable, Nothing).H
            DsH = Reg(New DimStyleTable, Nothing).H
            LayH = Reg(New DBDictionary, Nothing).H
            GrpH = Reg(New DBDictionary, Nothing).H
            VpH = Reg(New ViewportTableRecord With {.NameS = "*Active"}, Nothing).H
            Table(LtH).AddRec(New LayerTableRecord With {.Name = "0", .Color = Colors.Color.FromColorIndex(Colors.ColorMethod.ByAci, 7)})
            Table(TsH).AddRec(New TextStyleTableRecord With {.Name = "Standard"})
            Table(DsH).AddRec(New DimStyleTableRecord With {.Name = "Standard"})
            Dim ms As New BlockTableRecord With {.Name = BlockTableRecord.ModelSpace}
            Table(BtH).AddRec(ms)
            Dim lay As New Layout With {.LayoutName = "Model", .BtrH = ms.H}
            CType(Objs(LayH), DBDictionary).SetAt("Model", lay)
            ms.LayoutH = lay.H
            NewLayout("Layout1")
        End Sub

        ''' Registers a new object under a fresh handle; it joins the top transaction as created.
        Friend Function Reg(o As DBObject, owner As DBObject) As DBObject
            If o.Db IsNot Nothing Then Throw Fail(ErrorStatus.AlreadyInDb, o.GetType().Name)
            o.Db = Me : o.H = NextH : NextH += 1
            o.OwnerH = If(owner Is Nothing, 0, owner.H)
            Objs(o.H) = o
            If LmSet IsNot Nothing Then
                LmSet.Add(o)
            ElseIf Trs.Count > 0 Then
                Trs(Trs.Count - 1).Created.Add(o)
            End If
            Return o
        End Function

        ''' Records the object's state in the top transaction before it changes.
        Friend Sub Touch(o As DBObject)
            If LmSet IsNot Nothing Then LmSet.Add(o) : Return
            If Trs.Count = 0 Then Return
            Dim t = Trs(Trs.Count - 1)
            If Not t.Snaps.ContainsKey(o) AndAlso Not t.Created.Contains(o) Then t.Snaps.Add(o, o.Snap())
        End Sub

        Friend Function Open(h As Long, openErased As Boolean) As DBObject
            Dim o As DBObject = Nothing
            If Not Objs.TryGetValue(h, o) OrElse (o.Erased AndAlso Not openErased) Then Throw Fail(ErrorStatus.WasErased, New Handle(h).ToString())
            Touch(o)
            Return o
        End Function

        ''' The live object of a handle, or Nothing when it is gone or erased.
        Friend Function [Get](h As Long) As DBObject
            Dim o As DBObject = Nothing
            If Objs.TryGetValue(h, o) AndAlso Not o.Erased Then Return o
            Return Nothing
        End Function

        Friend Function Table(h As Long) As SymbolTable
            Return CType(Objs(h), SymbolTable)
        End Function
        Friend Function Id(h As Long) As ObjectId
            Return New ObjectId(Me, h)
        End Function

        Public ReadOnly Property Filename As String
            Get
                Return FileName_
            End Get
        End Property
        Public ReadOnly Property OriginalFileVersion As DwgVersion
            Get
                Return Ver
            End Get
        End Property
        Public ReadOnly Property TransactionManager As TransactionManager
            Get
                Return Tm
            End Get
        End Property
        Public ReadOnly Property BlockTableId As ObjectId
            Get
                Return Id(BtH)
            End Get
        End Property
        Public ReadOnly Property LayerTableId As ObjectId
            Get
                Return Id(LtH)
            End Get
        End Property
        Public ReadOnly Property TextStyleTableId As ObjectId
            Get
                Return Id(TsH)
            End Get
        End Property
        Public ReadOnly Property DimStyleTableId As ObjectId
            Get
                Return Id(DsH)
            End Get
        End Property
        Public ReadOnly Property LayoutDictionaryId As ObjectId
            Get
                Return Id(LayH)
            End Get
        End Property
        Public ReadOnly Property GroupDictionaryId As ObjectId
            Get
                Return Id(GrpH)
            End Get
        End Property
        Public ReadOnly Property CurrentViewportTableRecordId As ObjectId
            Get
                Return Id(VpH)
            End Get
        End Property
        Public ReadOnly Property TileMode As Boolean
            Get
                Return CurLayout = "Model"
            End Get
        End Property
        ''' Model space when the model tab is current, else the current layout's paper space.
        Public ReadOnly Property CurrentSpaceId As ObjectId
            Get
                Dim l = FindLayout(CurLayout)
                Return Id(If(l Is Nothing, Table(BtH).Find(BlockTableRecord.ModelSpace).H, l.BtrH))
            End Get
        End Property
        Public ReadOnly Property Extmax As Point3d
            Get
                ' Extents are worked out from the model-space entities on every read, and an empty
                ' drawing gives the origin. The real SDK returns the stored header value, which is
                ' not recalculated on each read and is not the origin for an empty drawing.
                Dim e = Table(BtH).Find(BlockTableRecord.ModelSpace).Bounds
                Return If(e.HasValue, e.Value.MaxPoint, New Point3d(0, 0, 0))
            End Get
        End Property

        Friend ReadOnly Property LayoutDict As DBDictionary
            Get
                Return CType(Objs(LayH), DBDictionary)
            End Get
        End Property
        Friend Function FindLayout(name As String) As Layout
            Dim h = LayoutDict.Find(name)
            Return If(h = 0, Nothing, TryCast([Get](h), Layout))
        End Function

        ''' Creates a paper layout with its own paper-space block and overall viewport (number 1).
        Friend Function NewLayout(name As String) As Layout
            Dim bt = Table(BtH), n = -1, bname = BlockTableRecord.PaperSpace
            While bt.Find(bname) IsNot Nothing
                n += 1 : bname = BlockTableRecord.PaperSpace & n
            End While
            Dim ps As New BlockTableRecord With {.Name = bname}
            bt.AddRec(ps)
            Dim tab = 0
            For Each e In LayoutDict.Entries()
                tab = Math.Max(tab, CType(Objs(e.Value.H), Layout).TabOrder)
            Next
            Dim lay As New Layout With {.LayoutName = name, .BtrH = ps.H, .TabOrder = tab + 1}
            LayoutDict.SetAt(name, lay)
            ps.LayoutH = lay.H
            Dim sz = lay.PlotPaperSize
            ps.AppendEntity(New Viewport With {.Num = 1, .CenterPoint = New Point3d(sz.X / 2, sz.Y / 2, 0), .Width = sz.X, .Height = sz.Y, .ViewCenter = New Point2d(sz.X / 2, sz.Y / 2)})
            Return lay
        End Function

        ''' Copies block definition src (from any database) into this one and returns its handle.
        ''' An existing block of that name is kept, or refilled when replace is set; anonymous
        ''' blocks from another database get a fresh anonymous name.
        Friend Function ImportBlock(src As BlockTableRecord, Optional destName As String = Nothing, Optional replace As Boolean = False) As Long
            If src.Db Is Me AndAlso destName Is Nothing Then Return src.H
            Dim bt = Table(BtH), name = If(destName, src.Name)
            Dim r = CType(bt.Find(name), BlockTableRecord)
            If destName Is Nothing AndAlso name.StartsWith("*") AndAlso Not name.Contains("_Space") Then r = Nothing : name = "*U" & NextH
            If r IsNot Nothing AndAlso Not replace Then Return r.H
            If r Is Nothing Then
                r = New BlockTableRecord With {.Name = name}
                bt.AddRec(r)
            Else
                Touch(r)
                For Each e In r.Entities()
                    e.Erase()
                Next
                r.Ents.Clear()
            End If
            r.Comments = src.Comments : r.Dyn = src.Dyn : r.Xref = src.Xref
            r.DynDefs = New List(Of String)(src.DynDefs)
            If src.XD IsNot Nothing Then
                r.XD = New List(Of TypedValue)
                For Each tv In src.XD
                    Dim b As BlockTableRecord = Nothing
                    If tv.TypeCode = 1005 AndAlso src.Db IsNot Me Then b = TryCast(src.Db.Get(ParseHex(CStr(tv.Value))), BlockTableRecord)
                    r.XD.Add(If(b Is Nothing, tv, New TypedValue(1005, New Handle(ImportBlock(b)).ToString())))
                Next
            End If
            For Each e In src.Entities()
                e.CopyTo(r)
            Next
            Return r.H
        End Function

        ''' Adds a copy of layer name from database src when this database lacks it.
        Friend Sub ImportLayer(src As Database, name As String)
            Dim lt = Table(LtH)
            If lt.Find(name) IsNot Nothing Then Return
            Dim l = TryCast(src.Table(src.LtH).Find(name), LayerTableRecord)
            lt.AddRec(If(l Is Nothing, New LayerTableRecord With {.Name = name}, CType(l.CloneRaw(), LayerTableRecord)))
        End Sub

        ''' Copies block sourceBlockName of sourceDb here as destinationBlockName (an existing
        ''' definition of that name is replaced).
        Public Function Insert(destinationBlockName As String, sourceBlockName As String, dataBase As Database, preserveSourceDatabase As Boolean) As ObjectId
            ' preserveSourceDatabase is ignored. The source database is always left untouched
            ' because entities are copied, not moved.
            Dim b = TryCast(dataBase.Table(dataBase.BtH).Find(sourceBlockName), BlockTableRecord)
            If b Is Nothing Then Throw Fail(ErrorStatus.KeyNotFound, sourceBlockName)
            Return Id(ImportBlock(b, destinationBlockName, True))
        End Function

        ''' Makes block blockName from the model space of dataBase, and copies every block
        ''' definition of dataBase that this database lacks.
        Public Function Insert(blockName As String, dataBase As Database, preserveSourceDatabase As Boolean) As ObjectId
            ' preserveSourceDatabase is ignored here as well, so the source drawing always keeps
            ' its objects.
            For Each b As BlockTableRecord In dataBase.Table(dataBase.BtH).Records()
                If Not b.Name.StartsWith("*") Then ImportBlock(b)
            Next
            Return Id(ImportBlock(CType(dataBase.Table(dataBase.BtH).Find(BlockTableRecord.ModelSpace), BlockTableRecord), blockName, True))
        End Function

        ' ---- files ----

        Public Sub ReadDwgFile(fileName As String, mode As FileOpenMode, allowCPConversion As Boolean, password As String, Optional partialLoad As Boolean = False)
            ' The mode, allowCPConversion, password and partialLoad arguments are ignored. The
            ' file is read completely into memory and is not kept open, so no share mode or lock
            ' stays in force afterwards. Any file that is not this stub's XML format, including a
            ' real DWG file, is rejected as BadDwgHeader.
            Dim full As String, root As XElement
            Try
                full = Path.GetFullPath(fileName)
                root = XDocument.Load(New MemoryStream(File.ReadAllBytes(full))).Root
            Catch ex As FileNotFoundException
                Throw Fail(ErrorStatus.FileNotFound, fileName)
            Catch ex As DirectoryNotFoundException
                Throw Fail(ErrorStatus.FileNotFound, fileName)
            Catch ex As IOException
                Throw Fail(ErrorStatus.FileSharingViolation, fileName & " : " & ex.Message)
            Catch ex As System.Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
                Throw Fail(ErrorStatus.FileAccessErr, fileName & " : " & ex.Message)
            Catch ex As System.Exception
                Throw Fail(ErrorStatus.BadDwgHeader, fileName)
            End Try
            If root.Name.LocalName <> FileTag Then Throw Fail(ErrorStatus.BadDwgHeader, fileName)
            Try
                Dim loaded As New Dictionary(Of Long, DBObject)
                For Each x In root.Elements("O")
                    Dim t = GetType(DBObject).Assembly.GetType("Teigha.DatabaseServices." & CStr(x.Attribute("t")))
                    Dim o = CType(Activator.CreateInstance(t, True), DBObject)
                    o.Db = Me : o.H = ParseHex(CStr(x.Attribute("h")))
                    o.Load(x)
                    loaded.Add(o.H, o)
                Next
                Dim a = Function(n As String) ParseHex(CStr(root.Attribute(n)))
                Dim bt = a("bt"), lt = a("lt"), ts = a("ts"), ds = a("ds"), lay = a("lay"), grp = a("grp"), vp = a("vp")
                For Each hh In {bt, lt, ts, ds, lay, grp, vp}
                    If Not loaded.ContainsKey(hh) Then Throw New InvalidDataException()
                Next
                Objs = loaded : Trs.Clear()
                BtH = bt : LtH = lt : TsH = ts : DsH = ds : LayH = lay : GrpH = grp : VpH = vp
                NextH = a("next") : CurLayout = CStr(root.Attribute("layout"))
                Ver = CType(CInt(root.Attribute("version")), DwgVersion)
                FileName_ = full
            Catch ex As System.Exception
                Throw Fail(ErrorStatus.BadDwgHeader, fileName)
            End Try
        End Sub

        Public Sub Save()
            If FileName_ = "" Then Throw Fail(ErrorStatus.FileAccessErr, "no file name")
            Write(FileName_)
        End Sub

        Public Sub SaveAs(fileName As String, version As DwgVersion)
            Dim full As String
            Try
                full = Path.GetFullPath(fileName)
            Catch ex As System.Exception
                Throw Fail(ErrorStatus.FileAccessErr, fileName)
            End Try
            ' The version is only recorded in the written XML and reported back by
            ' OriginalFileVersion. The file layout stays the same for every version, whereas the
            ' real SDK writes a drawing in the format of the requested release.
            Ver = version
            Write(full)
            FileName_ = full
        End Sub

        Private Const FileTag = "TeighaStandInDrawing"

        Private Sub Write(full As String)
            Dim root As New XElement(FileTag,
                New XAttribute("version", CInt(Ver)), New XAttribute("next", HexH(NextH)), New XAttribute("layout", CurLayout),
                New XAttribute("bt", HexH(BtH)), New XAttribute("lt", HexH(LtH)), New XAttribute("ts", HexH(TsH)), New XAttribute("ds", HexH(DsH)),
                New XAttribute("lay", HexH(LayH)), New XAttribute("grp", HexH(GrpH)), New XAttribute("vp", HexH(VpH)))
            For Each o In Objs.Values.Where(Function(x) Not x.Erased).OrderBy(Function(x) x.H)
                root.Add(o.Save())
            Next
            Try
                Dim ms As New MemoryStream()
                root.Save(ms)
                File.WriteAllBytes(full, ms.ToArray())
            Catch ex As IOException When Not TypeOf ex Is DirectoryNotFoundException
                Throw Fail(ErrorStatus.FileSharingViolation, full & " : " & ex.Message)
            Catch ex As System.Exception
                Throw Fail(ErrorStatus.FileAccessErr, full & " : " & ex.Message)
            End Try
        End Sub
    End Class

    ''' One manager for the process, acting on HostApplicationServices.WorkingDatabase. Its
    ''' operations are permanent at once: they are not undone by an enclosing transaction.
    Public Class LayoutManager
        Inherits RXObject
        Public Shared ReadOnly Property Current As New LayoutManager()

        Private Shared Function Db() As Database
            If HostApplicationServices.WorkingDatabase Is Nothing Then Throw Fail(ErrorStatus.NoDatabase, "")
            Return HostApplicationServices.WorkingDatabase
        End Function

        Private Shared Function Find(d As Database, name As String) As Layout
            Dim l = d.FindLayout(name)
            If l Is Nothing Then Throw Fail(ErrorStatus.LayoutNotFound, name)
            Return l
        End Function

        Private Shared Sub CheckNew(d As Database, name As String)
            If String.IsNullOrWhiteSpace(name) OrElse name.IndexOfAny("<>/\"":;?*|,=`".ToCharArray()) >= 0 Then Throw Fail(ErrorStatus.InvalidInput, name)
            If d.LayoutDict.Find(name) <> 0 Then Throw Fail(ErrorStatus.DuplicateKey, name)
        End Sub

        ''' Runs a change with its touched objects kept out of the open transactions.
        Private Shared Function Run(Of T)(f As Func(Of Database, T)) As T
            Dim d = Db()
            d.LmSet = New HashSet(Of DBObject)
            Try
                Return f(d)
            Finally
                For Each tr In d.Trs
                    For Each o In d.LmSet
                        tr.Snaps.Remove(o) : tr.Created.Remove(o)
                    Next
                Next
                d.LmSet = Nothing
            End Try
        End Function

        Public Property CurrentLayout As String
            Get
                Return Db().CurLayout
            End Get
            Set(value As String)
                Dim d = Db()
                d.CurLayout = Find(d, value).LayoutName
            End Set
        End Property

        Public Function CreateLayout(newName As String) As ObjectId
            Return Run(Function(d)
                           CheckNew(d, newName)
                           Return d.NewLayout(newName).ObjectId
                       End Function)
        End Function

        Public Sub RenameLayout(oldName As String, newName As String)
            Run(Function(d)
                    Dim l = Find(d, oldName)
                    If l.LayoutName = "Model" Then Throw Fail(ErrorStatus.NotApplicable, oldName)
                    If newName = oldName Then Return 0
                    CheckNew(d, newName)
                    d.LayoutDict.Rename(oldName, newName)
                    d.Touch(l) : l.LayoutName = newName
                    If d.CurLayout = oldName Then d.CurLayout = newName
                    Return 0
                End Function)
        End Sub

        Public Sub DeleteLayout(delName As String)
            Run(Function(d)
                    Dim l = Find(d, delName)
                    If l.LayoutName = "Model" Then Throw Fail(ErrorStatus.CannotDeleteLayout, delName)
                    If d.LayoutDict.Entries().Count <= 2 Then Throw Fail(ErrorStatus.CannotDeleteLayout, delName & " : last layout")
                    Dim btr = CType(d.Get(l.BtrH), BlockTableRecord)
                    For Each e In btr.Entities()
                        e.Erase()
                    Next
                    btr.Erase() : l.Erase()
                    d.LayoutDict.Remove(delName)
                    If d.CurLayout = delName Then d.CurLayout = "Model"
                    If btr.Name = BlockTableRecord.PaperSpace Then
                        ' Another layout's block takes over the "*Paper_Space" name.
                        Dim nxt = d.LayoutDict.Entries().Select(Function(e) CType(d.Get(e.Value.H), Layout)).Where(Function(x) x.LayoutName <> "Model").OrderBy(Function(x) x.TabOrder).First()
                        Dim b = d.Get(nxt.BtrH)
                        d.Touch(b) : CType(b, BlockTableRecord).Name = BlockTableRecord.PaperSpace
                    End If
                    Return 0
                End Function)
        End Sub

        ''' Copies a layout with all its paper-space entities (viewports included).
        Public Sub CopyLayout(copyName As String, newName As String)
            Run(Function(d)
                    Dim l = Find(d, copyName)
                    If l.LayoutName = "Model" Then Throw Fail(ErrorStatus.NotApplicable, copyName)
                    CheckNew(d, newName)
                    Dim n = d.NewLayout(newName)
                    Dim src = CType(d.Get(l.BtrH), BlockTableRecord), dst = CType(d.Get(n.BtrH), BlockTableRecord)
                    For Each e In dst.Entities()
                        e.Erase()
                    Next
                    dst.Ents.Clear()
                    For Each e In src.Entities()
                        e.CopyTo(dst)
                    Next
                    n.PlotConfigurationName = l.PlotConfigurationName : n.PlotPaperSize = l.PlotPaperSize
                    Return 0
                End Function)
        End Sub
    End Class

    Friend Module Util
        Friend Function Fail(status As ErrorStatus, detail As String) As Runtime.Exception
            Return New Runtime.Exception(status, detail)
        End Function
        Friend Function ParseHex(s As String) As Long
            Return Long.Parse(s, NumberStyles.HexNumber, CultureInfo.InvariantCulture)
        End Function
        Friend Function HexH(h As Long) As String
            Return h.ToString("X")
        End Function
    End Module
End Namespace
