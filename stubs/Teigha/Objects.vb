' Stand-in for the Teigha DWG SDK: database objects (Teigha.DatabaseServices).
' The object base with state snapshots, XML save/load and copying; symbol tables and records,
' dictionaries, layouts, groups, extended data, and the entities the program handles, with
' their layer, colour, position and extents. Written from the project's callers.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.Reflection
Imports System.Xml.Linq
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Teigha.Runtime

Namespace Teigha.DatabaseServices

    ''' Base of every database object. One live instance per object: GetObject returns it, and
    ''' Dispose does nothing. Its fields are its state: they are snapshotted by transactions and
    ''' written to the drawing file (Long fields hold handles).
    Public Class DBObject
        Inherits GraphicsInterface.Drawable
        Friend Db As Database, H As Long
        Friend OwnerH As Long
        Friend Erased As Boolean
        Friend XD As List(Of TypedValue)

        Public ReadOnly Property Handle As Handle
            Get
                Return New Handle(H)
            End Get
        End Property
        Public ReadOnly Property ObjectId As ObjectId
            Get
                Return New ObjectId(Db, H)
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return Db
            End Get
        End Property
        Public ReadOnly Property ClassID As Guid
            Get
                Return [GetType]().GUID
            End Get
        End Property
        Public Property XData As ResultBuffer
            Get
                Return If(XD Is Nothing, Nothing, New ResultBuffer(XD.ToArray()))
            End Get
            Set(value As ResultBuffer)
                Touch()
                XD = If(value Is Nothing, Nothing, New List(Of TypedValue)(value.Items))
            End Set
        End Property
        Public Sub [Erase]()
            Touch()
            Erased = True
        End Sub
        ''' Open modes are not tracked, so an object is always writable.
        Public Sub UpgradeOpen()
        End Sub
        Friend Sub Touch()
            If Db IsNot Nothing Then Db.Touch(Me)
        End Sub

        ' ---- state: snapshot, copy, file ----
        Private Shared ReadOnly Cache As New Dictionary(Of Type, FieldInfo())
        Private Function Fields() As FieldInfo()
            Dim t = [GetType](), r As FieldInfo() = Nothing
            SyncLock Cache
                If Cache.TryGetValue(t, r) Then Return r
                Dim l As New List(Of FieldInfo), x = t
                Do
                    l.AddRange(x.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Where(Function(f) f.Name <> "Db" AndAlso f.Name <> "H"))
                    If x Is GetType(DBObject) Then Exit Do
                    x = x.BaseType
                Loop
                r = l.ToArray()
                Cache(t) = r
            End SyncLock
            Return r
        End Function
        Private Shared Function Copy(v As Object) As Object
            Return If(TypeOf v Is IList, Activator.CreateInstance(v.GetType(), v), v)
        End Function
        Friend Function Snap() As Object()
            Return Fields().Select(Function(f) Copy(f.GetValue(Me))).ToArray()
        End Function
        Friend Sub Restore(v As Object())
            Dim fs = Fields()
            For i = 0 To fs.Length - 1
                fs(i).SetValue(Me, v(i))
            Next
        End Sub
        ''' A copy outside any database (lists duplicated, handle references kept as they are).
        Friend Function CloneRaw() As DBObject
            Dim c = CType(MemberwiseClone(), DBObject)
            For Each f In Fields()
                f.SetValue(c, Copy(f.GetValue(Me)))
            Next
            c.Db = Nothing : c.H = 0 : c.OwnerH = 0 : c.Erased = False
            Return c
        End Function

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private Shared Function D(x As Double) As String
            Return x.ToString("R", Inv)
        End Function
        Private Shared Function P3(p As Point3d) As String
            Return D(p.X) & " " & D(p.Y) & " " & D(p.Z)
        End Function
        Private Shared Function Nums(s As String) As Double()
            Return s.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Double.Parse(x, Inv)).ToArray()
        End Function
        Private Shared Function Enc(v As Object) As Object
            If TypeOf v Is Long Then Return HexH(CLng(v))
            If TypeOf v Is Double Then Return D(CDbl(v))
            If TypeOf v Is Point3d Then Return P3(CType(v, Point3d))
            If TypeOf v Is Point2d Then Dim p = CType(v, Point2d) : Return D(p.X) & " " & D(p.Y)
            If TypeOf v Is Scale3d Then Dim s = CType(v, Scale3d) : Return P3(New Point3d(s.X, s.Y, s.Z))
            If TypeOf v Is Color Then Return CType(v, Color).Enc()
            If TypeOf v Is List(Of Long) Then Return String.Join(" ", CType(v, List(Of Long)).Select(AddressOf HexH))
            If TypeOf v Is List(Of Point3d) Then Return String.Join(";", CType(v, List(Of Point3d)).Select(AddressOf P3))
            If TypeOf v Is List(Of String) Then Return CType(v, List(Of String)).Select(Function(s) New XElement("i", s))
            If TypeOf v Is List(Of TypedValue) Then Return CType(v, List(Of TypedValue)).Select(Function(t) New XElement("i", New XAttribute("c", t.TypeCode), Convert.ToString(t.Value, Inv)))
            Return Convert.ToString(v, Inv)
        End Function
        Private Shared Function Dec(t As Type, x As XElement) As Object
            Dim s = x.Value
            If t Is GetType(Long) Then Return ParseHex(s)
            If t Is GetType(Point3d) Then Dim n = Nums(s) : Return New Point3d(n(0), n(1), n(2))
            If t Is GetType(Point2d) Then Dim n = Nums(s) : Return New Point2d(n(0), n(1))
            If t Is GetType(Scale3d) Then Dim n = Nums(s) : Return New Scale3d(n(0), n(1), n(2))
            If t Is GetType(Color) Then Return Color.Parse(s)
            If t Is GetType(List(Of Long)) Then Return s.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(AddressOf ParseHex).ToList()
            If t Is GetType(List(Of Point3d)) Then Return s.Split({";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(q) Nums(q)).Select(Function(n) New Point3d(n(0), n(1), n(2))).ToList()
            If t Is GetType(List(Of String)) Then Return x.Elements("i").Select(Function(e) e.Value).ToList()
            If t Is GetType(List(Of TypedValue)) Then Return x.Elements("i").Select(Function(e) New TypedValue(CInt(e.Attribute("c")), e.Value)).ToList()
            Return Convert.ChangeType(s, t, Inv)
        End Function
        Friend Function Save() As XElement
            Dim x As New XElement("O", New XAttribute("t", [GetType]().Name), New XAttribute("h", HexH(H)))
            For Each f In Fields()
                Dim v = f.GetValue(Me)
                If v IsNot Nothing AndAlso f.Name <> "Erased" Then x.Add(New XElement(f.Name.TrimStart("_"c), Enc(v)))
            Next
            Return x
        End Function
        Friend Sub Load(x As XElement)
            For Each f In Fields()
                Dim e = x.Element(f.Name.TrimStart("_"c))
                If e IsNot Nothing Then f.SetValue(Me, Dec(f.FieldType, e))
            Next
        End Sub
    End Class

    ' ---- symbol tables ----

    Public MustInherit Class SymbolTable
        Inherits DBObject
        Friend Recs As New List(Of Long)
        Friend Function Records() As List(Of SymbolTableRecord)
            Return Recs.Select(Function(h) TryCast(Db.Get(h), SymbolTableRecord)).Where(Function(r) r IsNot Nothing).ToList()
        End Function
        ''' Names are matched without regard to case, as in the CAD program.
        Friend Function Find(name As String) As SymbolTableRecord
            Return Records().FirstOrDefault(Function(r) String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
        Friend Function AddRec(r As SymbolTableRecord) As ObjectId
            If Find(r.Name) IsNot Nothing Then Throw Fail(ErrorStatus.DuplicateRecordName, r.Name)
            Touch()
            Db.Reg(r, Me)
            Recs.Add(r.H)
            Return r.ObjectId
        End Function
        Public Function Add(value As SymbolTableRecord) As ObjectId
            Return AddRec(value)
        End Function
        Default Public ReadOnly Property Item(key As String) As ObjectId
            Get
                Dim r = Find(key)
                If r Is Nothing Then Throw Fail(ErrorStatus.KeyNotFound, key)
                Return r.ObjectId
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of ObjectId)
            Return Records().Select(Function(r) r.ObjectId).GetEnumerator()
        End Function
    End Class

    Public Class BlockTable
        Inherits SymbolTable
    End Class
    Public Class LayerTable
        Inherits SymbolTable
    End Class
    Public Class TextStyleTable
        Inherits SymbolTable
    End Class
    Public Class DimStyleTable
        Inherits SymbolTable
    End Class

    Public MustInherit Class SymbolTableRecord
        Inherits DBObject
        Friend NameS As String = ""
        Public Property Name As String
            Get
                Return NameS
            End Get
            Set(value As String)
                Dim bad = "<>/\"":;?,|=`" & If(TypeOf Me Is BlockTableRecord, "", "*")
                If String.IsNullOrEmpty(value) OrElse value.IndexOfAny(bad.ToCharArray()) >= 0 Then Throw Fail(ErrorStatus.InvalidSymbolTableName, value)
                NameS = value
            End Set
        End Property
    End Class

    Public Class LayerTableRecord
        Inherits SymbolTableRecord
        Public Property Color As Color = Color.FromColorIndex(ColorMethod.ByAci, 7)
        Public Property Description As String = ""
        Public Property IsPlottable As Boolean = True
        Public Property IsOff As Boolean
        Public Property IsFrozen As Boolean
        Public Property IsLocked As Boolean
    End Class

    Public Class TextStyleTableRecord
        Inherits SymbolTableRecord
        Public Property FileName As String = "txt"
        ''' True for a record holding a shape file (the symbols of complex linetypes), not a text style.
        Public Property IsShapeFile As Boolean
    End Class

    Public Class DimStyleTableRecord
        Inherits SymbolTableRecord
    End Class

    Public Class ViewportTableRecord
        Inherits SymbolTableRecord
    End Class

    Public Class BlockTableRecord
        Inherits SymbolTableRecord
        Public Shared ReadOnly Property ModelSpace As String = "*Model_Space"
        Public Shared ReadOnly Property PaperSpace As String = "*Paper_Space"
        Friend Ents As New List(Of Long)
        Friend LayoutH As Long
        Friend Xref, Dyn As Boolean
        ''' Dynamic properties given to new references: "name TAB type code TAB value".
        Friend DynDefs As New List(Of String)
        Public Property Comments As String = ""

        Public ReadOnly Property IsFromExternalReference As Boolean
            Get
                Return Xref
            End Get
        End Property
        Public ReadOnly Property IsDynamicBlock As Boolean
            Get
                Return Dyn
            End Get
        End Property
        Public ReadOnly Property IsLayout As Boolean
            Get
                Return LayoutH <> 0
            End Get
        End Property
        Public ReadOnly Property HasAttributeDefinitions As Boolean
            Get
                Return Entities().OfType(Of AttributeDefinition)().Any()
            End Get
        End Property
        Public ReadOnly Property LayoutId As ObjectId
            Get
                Return New ObjectId(Db, LayoutH)
            End Get
        End Property
        Public Function AppendEntity(entity As Entity) As ObjectId
            If Db Is Nothing Then Throw Fail(ErrorStatus.NoDatabase, Name)
            Touch()
            Db.Reg(entity, Me)
            Ents.Add(entity.H)
            Dim vp = TryCast(entity, Viewport)
            If vp IsNot Nothing AndAlso vp.Num = 0 Then vp.Num = Entities().OfType(Of Viewport)().Count()
            Return entity.ObjectId
        End Function
        Friend Function Entities() As List(Of Entity)
            Return Ents.Select(Function(h) TryCast(Db.Get(h), Entity)).Where(Function(e) e IsNot Nothing).ToList()
        End Function
        ''' Enumerates the entity ids present when it starts (changes meanwhile are tolerated).
        Public Function GetEnumerator() As BlockTableRecordEnumerator
            Return New BlockTableRecordEnumerator(Db, Ents.ToArray())
        End Function
        Friend Function ContentExt(skipAttDefs As Boolean) As Extents3d?
            Dim r As Extents3d? = Nothing
            For Each e In Entities()
                If Not (skipAttDefs AndAlso TypeOf e Is AttributeDefinition) Then r = Extents3d.Union(r, e.Ext())
            Next
            Return r
        End Function
        Public Overrides ReadOnly Property Bounds As Extents3d?
            Get
                Return ContentExt(False)
            End Get
        End Property
    End Class

    Public Class BlockTableRecordEnumerator
        Implements IDisposable
        Private ReadOnly Db As Database, Ids As Long()
        Private i As Integer = -1
        Friend Sub New(db As Database, ids As Long())
            Me.Db = db : Me.Ids = ids
        End Sub
        Public Function MoveNext() As Boolean
            Do
                i += 1
            Loop While i < Ids.Length AndAlso Db.Get(Ids(i)) Is Nothing
            Return i < Ids.Length
        End Function
        Public ReadOnly Property Current As ObjectId
            Get
                Return New ObjectId(Db, Ids(i))
            End Get
        End Property
        Public Sub Reset()
            i = -1
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' ---- dictionaries, layouts, groups ----

    Public Structure DBDictionaryEntry
        Public ReadOnly Property Key As String
        Public ReadOnly Property Value As ObjectId
        Friend Sub New(k As String, v As ObjectId)
            Key = k : Value = v
        End Sub
    End Structure

    Public Class DBDictionary
        Inherits DBObject
        Friend Keys As New List(Of String), Vals As New List(Of Long)
        Friend Function Entries() As List(Of DBDictionaryEntry)
            Dim r As New List(Of DBDictionaryEntry)
            For i = 0 To Keys.Count - 1
                If Db.Get(Vals(i)) IsNot Nothing Then r.Add(New DBDictionaryEntry(Keys(i), New ObjectId(Db, Vals(i))))
            Next
            Return r
        End Function
        Private Function IndexOf(key As String) As Integer
            Return Keys.FindIndex(Function(k) String.Equals(k, key, StringComparison.OrdinalIgnoreCase))
        End Function
        ''' The handle stored under key (0 when absent or erased).
        Friend Function Find(key As String) As Long
            Dim i = IndexOf(key)
            Return If(i < 0 OrElse Db.Get(Vals(i)) Is Nothing, 0, Vals(i))
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Entries().Count
            End Get
        End Property
        ''' Stores value under key (adding it to the database if needed); an entry already under
        ''' that key is replaced and its object erased.
        Public Function SetAt(searchKey As String, newValue As DBObject) As ObjectId
            Touch()
            If newValue.Db Is Nothing Then Db.Reg(newValue, Me)
            Dim i = IndexOf(searchKey)
            If i >= 0 Then
                If Vals(i) <> newValue.H Then Db.Get(Vals(i))?.Erase()
                Vals(i) = newValue.H
            Else
                Keys.Add(searchKey) : Vals.Add(newValue.H)
            End If
            If TypeOf newValue Is Group Then CType(newValue, Group).NameS = searchKey
            Return newValue.ObjectId
        End Function
        Friend Sub Rename(oldKey As String, newKey As String)
            Touch()
            Keys(IndexOf(oldKey)) = newKey
        End Sub
        Friend Sub Remove(key As String)
            Touch()
            Dim i = IndexOf(key)
            Keys.RemoveAt(i) : Vals.RemoveAt(i)
        End Sub
        Public Function GetEnumerator() As DbDictionaryEnumerator
            Return New DbDictionaryEnumerator(Entries())
        End Function
    End Class

    Public Class DbDictionaryEnumerator
        Implements IDisposable
        Private ReadOnly L As List(Of DBDictionaryEntry)
        Private i As Integer = -1
        Friend Sub New(l As List(Of DBDictionaryEntry))
            Me.L = l
        End Sub
        Public Function MoveNext() As Boolean
            i += 1
            Return i < L.Count
        End Function
        Public ReadOnly Property Current As DBDictionaryEntry
            Get
                Return L(i)
            End Get
        End Property
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PlotSettings
        Inherits DBObject
        Public Property PlotConfigurationName As String = "DWG To PDF.pc3"
        Friend PaperSize As New Point2d(297, 210)
        Friend StyleSheet As String = ""
        ''' Paper size in millimetres.
        Public Property PlotPaperSize As Point2d
            Get
                Return PaperSize
            End Get
            Friend Set(value As Point2d)
                PaperSize = value
            End Set
        End Property
    End Class

    Public Class Layout
        Inherits PlotSettings
        Friend LName As String = ""
        Friend BtrH As Long
        Public Property TabOrder As Integer
        Public Property LayoutName As String
            Get
                Return LName
            End Get
            Friend Set(value As String)
                LName = value
            End Set
        End Property
        Public ReadOnly Property BlockTableRecordId As ObjectId
            Get
                Return New ObjectId(Db, BtrH)
            End Get
        End Property
        Private Function Space() As BlockTableRecord
            Return CType(Db.Get(BtrH), BlockTableRecord)
        End Function
        ''' The layout's viewports by number; the first is the overall paper viewport.
        Public Function GetViewports() As ObjectIdCollection
            Dim r As New ObjectIdCollection()
            For Each v In Space().Entities().OfType(Of Viewport)().OrderBy(Function(x) x.Num)
                r.Add(v.ObjectId)
            Next
            Return r
        End Function
        Public ReadOnly Property CurrentViewportId As ObjectId
            Get
                Dim v = GetViewports()
                Return If(v.Count > 0, v(0), New ObjectId(Db, 0))
            End Get
        End Property
        Public ReadOnly Property Extents As Extents3d
            Get
                Dim e = Space().Bounds
                Return If(e.HasValue, e.Value, New Extents3d(New Point3d(0, 0, 0), New Point3d(PaperSize.X, PaperSize.Y, 0)))
            End Get
        End Property
    End Class

    ''' A named selection of entities; its name is its key in the group dictionary.
    Public Class Group
        Inherits DBObject
        Friend NameS As String = ""
        Friend Ents As New List(Of Long)
        Public Property Description As String = ""
        Public Property Selectable As Boolean = True
        Public Property Name As String
            Get
                Return NameS
            End Get
            Set(value As String)
                Dim d = If(Db Is Nothing, Nothing, TryCast(Db.Get(OwnerH), DBDictionary))
                If d IsNot Nothing AndAlso d.Find(NameS) = H Then
                    If d.Find(value) <> 0 AndAlso Not String.Equals(value, NameS, StringComparison.OrdinalIgnoreCase) Then Throw Fail(ErrorStatus.DuplicateKey, value)
                    d.Rename(NameS, value)
                End If
                NameS = value
            End Set
        End Property
        Public Sub Append(id As ObjectId)
            Touch()
            Ents.Add(id.H)
        End Sub
        Public Function GetAllEntityIds() As ObjectId()
            Return Ents.Where(Function(x) Db.Get(x) IsNot Nothing).Select(Function(x) New ObjectId(Db, x)).ToArray()
        End Function
    End Class

    Public Class ObjectIdCollection
        Inherits Collection(Of ObjectId)
    End Class

    ''' Only a name for an import; the program uses none of its members.
    Public Class DBObjectCollection
        Inherits Collection(Of DBObject)
    End Class

    ' ---- extended data ----

    Public Structure TypedValue
        Public ReadOnly Property TypeCode As Short
        Public ReadOnly Property Value As Object
        Public Sub New(typeCode As Integer, value As Object)
            Me.TypeCode = CShort(typeCode) : Me.Value = value
        End Sub
    End Structure

    Public Class ResultBuffer
        Inherits RXObject
        Friend ReadOnly Items As List(Of TypedValue)
        Public Sub New(ParamArray values As TypedValue())
            Items = New List(Of TypedValue)(values)
        End Sub
        Public Function GetEnumerator() As ResultBufferEnumerator
            Return New ResultBufferEnumerator(Items)
        End Function
    End Class

    Public Class ResultBufferEnumerator
        Private ReadOnly L As List(Of TypedValue)
        Private i As Integer = -1
        Friend Sub New(l As List(Of TypedValue))
            Me.L = l
        End Sub
        Public Function MoveNext() As Boolean
            i += 1
            Return i < L.Count
        End Function
        Public ReadOnly Property Current As TypedValue
            Get
                Return L(i)
            End Get
        End Property
    End Class

    ' ---- plotting ----

    Public Class PlotSettingsValidator
        Public Shared ReadOnly Property Current As New PlotSettingsValidator()
        ''' <summary>
        ''' This is a fixed two-name list; the real validator lists the plot style sheet files it
        ''' finds on the system.
        ''' </summary>
        Public Function GetPlotStyleSheetList() As System.Collections.Specialized.StringCollection
            Dim r As New System.Collections.Specialized.StringCollection()
            r.AddRange({"acad.ctb", "monochrome.ctb"})
            Return r
        End Function
        Public Sub SetCurrentStyleSheet(plotSet As PlotSettings, styleSheetName As String)
            plotSet.StyleSheet = styleSheetName
        End Sub
    End Class
End Namespace
