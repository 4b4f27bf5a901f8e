' Stand-in for the Teigha DWG SDK: entities (Teigha.DatabaseServices).
' Block references with attributes and dynamic-block properties, texts, lines, circles,
' polylines, hatches, dimensions, viewports and the other entity classes the program names,
' each with layer, colour, points, approximate extents, transform, copy and explode.
' Written from the project's callers.
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Teigha.Runtime

Namespace Teigha.DatabaseServices

    Public Class Entity
        Inherits DBObject
        Friend Lay As String = "0"
        Friend Col As Color = Color.FromColorIndex(ColorMethod.ByLayer, 256)
        Friend Pts As New List(Of Point3d)

        ''' The layer must exist in the entity's database.
        Public Property Layer As String
            Get
                Return Lay
            End Get
            Set(value As String)
                If Db IsNot Nothing AndAlso Db.Table(Db.LtH).Find(value) Is Nothing Then Throw Fail(ErrorStatus.KeyNotFound, "layer " & value)
                Lay = value
            End Set
        End Property
        Public Property Color As Color
            Get
                Return Col
            End Get
            Set(value As Color)
                If value Is Nothing Then Throw Fail(ErrorStatus.InvalidInput, "color")
                Col = value
            End Set
        End Property
        Public ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim e = Ext()
                If Not e.HasValue Then Throw Fail(ErrorStatus.InvalidExtents, [GetType]().Name)
                Return e.Value
            End Get
        End Property
        Public Function GeometryExtentsBestFit() As Extents3d
            Return GeometricExtents
        End Function
        Public Overrides ReadOnly Property Bounds As Extents3d?
            Get
                Return Ext()
            End Get
        End Property
        Public Sub ExplodeGeometryToOwnerSpace()
            Dim o = If(Db Is Nothing, Nothing, TryCast(Db.Get(OwnerH), BlockTableRecord))
            If o Is Nothing Then Throw Fail(ErrorStatus.NoDatabase, [GetType]().Name)
            Explode(o, Nothing)
        End Sub
        Public Sub ExplodeGeometryToBlock(blockTableRecord As BlockTableRecord, ids As ObjectIdCollection)
            If Db Is Nothing Then Throw Fail(ErrorStatus.NoDatabase, [GetType]().Name)
            Explode(blockTableRecord, ids)
        End Sub

        Friend Overridable Function Ext() As Extents3d?
            Dim r As Extents3d? = Nothing
            For Each p In Pts
                r = Extents3d.Union(r, p)
            Next
            Return r
        End Function
        Friend Overridable Sub Xform(m As Matrix3d)
            For i = 0 To Pts.Count - 1
                Pts(i) = Pts(i).TransformBy(m)
            Next
        End Sub
        ''' Appends a copy of this entity to target (which may be in another database).
        Friend Overridable Function CopyTo(target As BlockTableRecord) As Entity
            Dim c = CType(CloneRaw(), Entity)
            If target.Db IsNot Db Then target.Db.ImportLayer(Db, Lay)
            target.AppendEntity(c)
            Return c
        End Function
        ''' Adds the simpler entities this one is made of to target.
        Friend Overridable Sub Explode(target As BlockTableRecord, ids As ObjectIdCollection)
            Dim c = CopyTo(target)
            If ids IsNot Nothing Then ids.Add(c.ObjectId)
        End Sub
        Friend Shared Function Box(x0 As Double, y0 As Double, x1 As Double, y1 As Double, m As Matrix3d) As Extents3d
            Dim e As New Extents3d(New Point3d(x0, y0, 0), New Point3d(x1, y1, 0))
            e.TransformBy(m)
            Return e
        End Function
    End Class

    Public Class BlockReference
        Inherits Entity
        Friend BtrH, DynH As Long
        Friend Rot As Double
        Friend Scl As New Scale3d(1, 1, 1)
        Friend Atts As New List(Of Long)
        ''' Dynamic properties: "name TAB type code TAB value".
        Friend DynProps As New List(Of String)

        Friend Sub New()
        End Sub
        Public Sub New(position As Point3d, blockTableRecord As ObjectId)
            Pts.Add(position)
            BtrH = blockTableRecord.H
            Dim b = If(blockTableRecord.Db Is Nothing, Nothing, TryCast(blockTableRecord.Db.Get(BtrH), DatabaseServices.BlockTableRecord))
            If b IsNot Nothing Then DynProps = New List(Of String)(b.DynDefs)
        End Sub
        Private Function Def(h As Long) As DatabaseServices.BlockTableRecord
            Return If(Db Is Nothing, Nothing, TryCast(Db.Get(h), DatabaseServices.BlockTableRecord))
        End Function
        Friend Function AttRefs() As List(Of AttributeReference)
            Return Atts.Select(Function(x) If(Db Is Nothing, Nothing, TryCast(Db.Get(x), AttributeReference))).Where(Function(a) a IsNot Nothing).ToList()
        End Function

        ''' The name of the referenced record (an anonymous "*U…" name for modified dynamic blocks).
        Public ReadOnly Property Name As String
            Get
                Dim d = Def(BtrH)
                Return If(d Is Nothing, "", d.Name)
            End Get
        End Property
        Public Property Position As Point3d
            Get
                Return Pts(0)
            End Get
            Set(value As Point3d)
                Pts(0) = value
            End Set
        End Property
        Public Property Rotation As Double
            Get
                Return Rot
            End Get
            Set(value As Double)
                Rot = value
            End Set
        End Property
        Public Property ScaleFactors As Scale3d
            Get
                Return Scl
            End Get
            Set(value As Scale3d)
                For Each v In {value.X, value.Y, value.Z}
                    If v = 0 OrElse Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Throw Fail(ErrorStatus.InvalidInput, "scale " & v)
                Next
                Scl = value
            End Set
        End Property
        Public ReadOnly Property BlockTransform As Matrix3d
            Get
                Return Matrix3d.Insert(Pts(0), Rot, Scl)
            End Get
        End Property
        Public ReadOnly Property BlockTableRecord As ObjectId
            Get
                Return New ObjectId(Db, BtrH)
            End Get
        End Property
        Public ReadOnly Property DynamicBlockTableRecord As ObjectId
            Get
                Return New ObjectId(Db, If(DynH <> 0, DynH, BtrH))
            End Get
        End Property
        Public ReadOnly Property IsDynamicBlock As Boolean
            Get
                Dim d = Def(If(DynH <> 0, DynH, BtrH))
                Return d IsNot Nothing AndAlso d.Dyn
            End Get
        End Property
        Public ReadOnly Property AttributeCollection As AttributeCollection
            Get
                Return New AttributeCollection(Me)
            End Get
        End Property
        Public ReadOnly Property DynamicBlockReferencePropertyCollection As DynamicBlockReferencePropertyCollection
            Get
                Return New DynamicBlockReferencePropertyCollection(Me)
            End Get
        End Property
        ''' Makes a plain block newBlockName of the current geometry and points this reference to it.
        Public Sub ConvertToStaticBlock(newBlockName As String)
            Dim d = Def(BtrH)
            If d Is Nothing Then Throw Fail(ErrorStatus.NoDatabase, newBlockName)
            If Db.Table(Db.BtH).Find(newBlockName) IsNot Nothing Then Throw Fail(ErrorStatus.DuplicateRecordName, newBlockName)
            Touch()
            Dim h = Db.ImportBlock(d, newBlockName)
            Dim r = Def(h)
            r.Dyn = False : r.DynDefs.Clear() : r.XD = Nothing
            BtrH = h : DynH = 0 : DynProps.Clear()
        End Sub

        Friend Overrides Function Ext() As Extents3d?
            Dim r As Extents3d? = Nothing, d = Def(BtrH)
            If d IsNot Nothing Then
                Dim c = d.ContentExt(True)
                If c.HasValue Then
                    Dim e = c.Value
                    e.TransformBy(BlockTransform)
                    r = e
                End If
            End If
            For Each a In AttRefs()
                r = Extents3d.Union(r, a.Ext())
            Next
            Return r
        End Function
        Friend Overrides Sub Xform(m As Matrix3d)
            MyBase.Xform(m)
            Rot += m.Angle
            Dim s = m.Scale
            Scl = New Scale3d(Scl.X * s, Scl.Y * s, Scl.Z * s)
            For Each a In AttRefs()
                a.Xform(m)
            Next
        End Sub
        Friend Overrides Function CopyTo(target As DatabaseServices.BlockTableRecord) As Entity
            Dim c = CType(MyBase.CopyTo(target), BlockReference), d = target.Db
            If d IsNot Db Then
                Dim b = Def(BtrH), y = Def(DynH)
                If b IsNot Nothing Then c.BtrH = d.ImportBlock(b)
                If y IsNot Nothing Then c.DynH = d.ImportBlock(y)
            End If
            c.Atts = New List(Of Long)
            For Each a In AttRefs()
                If d IsNot Db Then d.ImportLayer(Db, a.Lay)
                c.Atts.Add(d.Reg(a.CloneRaw(), c).H)
            Next
            Return c
        End Function
        ''' The definition's entities (not its attribute definitions) placed by the block
        ''' transform, and the attributes as plain texts.
        Friend Overrides Sub Explode(target As DatabaseServices.BlockTableRecord, ids As ObjectIdCollection)
            Dim d = Def(BtrH), m = BlockTransform
            Dim parts As New List(Of Entity)
            If d IsNot Nothing Then
                For Each e In d.Entities()
                    If TypeOf e Is AttributeDefinition Then Continue For
                    Dim c = e.CopyTo(target)
                    c.Xform(m)
                    If c.Lay = "0" Then c.Lay = Lay
                    If c.Col.ColorMethod = ColorMethod.ByBlock Then c.Col = Col
                    parts.Add(c)
                Next
            End If
            For Each a In AttRefs()
                Dim t As New DBText With {.Text = a.Text, .Ht = a.Ht, .TRot = a.TRot, .Lay = a.Lay, .Col = a.Col}
                t.Pts(0) = a.Pts(0)
                target.AppendEntity(t)
                parts.Add(t)
            Next
            If ids IsNot Nothing Then parts.ForEach(Sub(p) ids.Add(p.ObjectId))
        End Sub
    End Class

    ''' The attribute references of a block reference, in order.
    Public Class AttributeCollection
        Private ReadOnly B As BlockReference
        Friend Sub New(b As BlockReference)
            Me.B = b
        End Sub
        Private Function Ids() As List(Of ObjectId)
            Return B.AttRefs().Select(Function(a) a.ObjectId).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return B.AttRefs().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Dim l = Ids()
                If index < 0 OrElse index >= l.Count Then Throw Fail(ErrorStatus.InvalidInput, "index " & index)
                Return l(index)
            End Get
        End Property
        Public Function AppendAttribute(attributeToAppend As AttributeReference) As ObjectId
            If B.Db Is Nothing Then Throw Fail(ErrorStatus.NoDatabase, "")
            B.Touch()
            B.Atts.Add(B.Db.Reg(attributeToAppend, B).H)
            Return attributeToAppend.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator(Of ObjectId)
            Return Ids().GetEnumerator()
        End Function
    End Class

    Public Class DynamicBlockReferencePropertyCollection
        Implements IDisposable
        Private ReadOnly B As BlockReference
        Friend Sub New(b As BlockReference)
            Me.B = b
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return B.DynProps.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As DynamicBlockReferenceProperty
            Get
                If index < 0 OrElse index >= B.DynProps.Count Then Throw Fail(ErrorStatus.InvalidInput, "index " & index)
                Return New DynamicBlockReferenceProperty(B, index)
            End Get
        End Property
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class DynamicBlockReferenceProperty
        Private ReadOnly B As BlockReference, I As Integer
        Friend Sub New(b As BlockReference, i As Integer)
            Me.B = b : Me.I = i
        End Sub
        Private Function Part(k As Integer) As String
            Dim p = B.DynProps(I).Split(ControlChars.Tab)
            Return If(k < p.Length, p(k), "")
        End Function
        Public ReadOnly Property PropertyName As String
            Get
                Return Part(0)
            End Get
        End Property
        ''' 1 marks the visibility-state property.
        Public ReadOnly Property PropertyTypeCode As Short
            Get
                Dim c As Short
                Short.TryParse(Part(1), c)
                Return c
            End Get
        End Property
        ''' <summary>
        ''' Reading always gives the stored text, and writing accepts any value and stores it as
        ''' text without checking it, unlike Teigha, where the value comes back typed by the
        ''' property (a number for a distance, for example) and a value the block does not allow is
        ''' rejected.
        ''' </summary>
        Public Property Value As Object
            Get
                Return Part(2)
            End Get
            Set(v As Object)
                B.DynProps(I) = Part(0) & ControlChars.Tab & Part(1) & ControlChars.Tab & Convert.ToString(v)
            End Set
        End Property
    End Class

    ' ---- texts ----

    Public Class DBText
        Inherits Entity
        Friend Text As String = ""
        Friend Ht As Double = 2.5
        Friend TRot As Double
        Public Sub New()
            Pts.Add(New Point3d(0, 0, 0))
        End Sub
        Public Property TextString As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = If(value, "")
            End Set
        End Property
        Public Property Position As Point3d
            Get
                Return Pts(0)
            End Get
            Set(value As Point3d)
                Pts(0) = value
            End Set
        End Property
        Public Property Height As Double
            Get
                Return Ht
            End Get
            Set(value As Double)
                If value <= 0 Then Throw Fail(ErrorStatus.InvalidInput, "height " & value)
                Ht = value
            End Set
        End Property
        Public Property Rotation As Double
            Get
                Return TRot
            End Get
            Set(value As Double)
                TRot = value
            End Set
        End Property
        ''' About 0.6 × height per character, from the insertion point.
        Friend Overrides Function Ext() As Extents3d?
            If Text = "" Then Return Nothing
            Return Box(0, 0, Text.Length * Ht * 0.6, Ht, Matrix3d.Insert(Pts(0), TRot, New Scale3d(1, 1, 1)))
        End Function
        Friend Overrides Sub Xform(m As Matrix3d)
            MyBase.Xform(m)
            Ht *= m.Scale : TRot += m.Angle
        End Sub
    End Class

    Public Class AttributeDefinition
        Inherits DBText
        Public Property Tag As String = ""
    End Class

    Public Class AttributeReference
        Inherits DBText
        Public Property Tag As String = ""
        ''' Takes tag, default text, height, layer and colour of the definition, placed by the
        ''' reference's transform.
        Public Sub SetAttributeFromBlock(attributeDefinition As AttributeDefinition, blockTransform As Matrix3d)
            Tag = attributeDefinition.Tag : Text = attributeDefinition.Text
            Pts(0) = attributeDefinition.Pts(0).TransformBy(blockTransform)
            Ht = attributeDefinition.Ht * blockTransform.Scale : TRot = attributeDefinition.TRot + blockTransform.Angle
            Lay = attributeDefinition.Lay : Col = attributeDefinition.Col
        End Sub
        ''' <summary>
        ''' The body is empty in this stub, so the position set by SetAttributeFromBlock is kept as
        ''' it is, unlike Teigha, where this recomputes the attribute's placement from its
        ''' justification and alignment point.
        ''' </summary>
        Public Sub AdjustAlignment(alignmentDb As Database)
        End Sub
    End Class

    ''' Multiline text; lines are separated by "\P" or line breaks, top-left attachment.
    Public Class MText
        Inherits Entity
        Public Property Contents As String = ""
        Public Property TextHeight As Double = 2.5
        Public Property Width As Double
        Public Sub New()
            Pts.Add(New Point3d(0, 0, 0))
        End Sub
        Public Property Location As Point3d
            Get
                Return Pts(0)
            End Get
            Set(value As Point3d)
                Pts(0) = value
            End Set
        End Property
        Private Function Lines() As String()
            Return Contents.Split({"\P", vbCrLf, vbLf}, StringSplitOptions.None)
        End Function
        Friend Overrides Function Ext() As Extents3d?
            If Contents = "" Then Return Nothing
            Dim l = Lines(), w = Math.Max(Width, l.Max(Function(s) s.Length) * TextHeight * 0.6)
            Return Box(Pts(0).X, Pts(0).Y - l.Length * TextHeight * 1.667, Pts(0).X + w, Pts(0).Y, New Matrix3d())
        End Function
        Friend Overrides Sub Xform(m As Matrix3d)
            MyBase.Xform(m)
            TextHeight *= m.Scale : Width *= m.Scale
        End Sub
        ''' One text per line.
        Friend Overrides Sub Explode(target As BlockTableRecord, ids As ObjectIdCollection)
            Dim l = Lines()
            For i = 0 To l.Length - 1
                Dim t As New DBText With {.Text = l(i), .Ht = TextHeight, .Lay = Lay, .Col = Col}
                t.Pts(0) = New Point3d(Pts(0).X, Pts(0).Y - (i + 1) * TextHeight * 1.667 + TextHeight * 0.667, Pts(0).Z)
                target.AppendEntity(t)
                If ids IsNot Nothing Then ids.Add(t.ObjectId)
            Next
        End Sub
    End Class

    ' ---- curves and others ----

    Public Class Line
        Inherits Entity
        Public Sub New()
            Me.New(New Point3d(0, 0, 0), New Point3d(0, 0, 0))
        End Sub
        Public Sub New(pointer1 As Point3d, pointer2 As Point3d)
            Pts.Add(pointer1) : Pts.Add(pointer2)
        End Sub
        Public Property StartPoint As Point3d
            Get
                Return Pts(0)
            End Get
            Set(value As Point3d)
                Pts(0) = value
            End Set
        End Property
        Public Property EndPoint As Point3d
            Get
                Return Pts(1)
            End Get
            Set(value As Point3d)
                Pts(1) = value
            End Set
        End Property
    End Class

    Public Class Circle
        Inherits Entity
        Public Property Radius As Double
        Public Sub New()
            Pts.Add(New Point3d(0, 0, 0))
        End Sub
        Public Property Center As Point3d
            Get
                Return Pts(0)
            End Get
            Set(value As Point3d)
                Pts(0) = value
            End Set
        End Property
        Friend Overrides Function Ext() As Extents3d?
            Dim c = Pts(0)
            Return New Extents3d(New Point3d(c.X - Radius, c.Y - Radius, c.Z), New Point3d(c.X + Radius, c.Y + Radius, c.Z))
        End Function
        Friend Overrides Sub Xform(m As Matrix3d)
            MyBase.Xform(m)
            Radius *= m.Scale
        End Sub
    End Class

    ''' Lightweight polyline; its vertices are the entity's points.
    Public Class Polyline
        Inherits Entity
        ''' <summary>
        ''' The bulge, start width and end width are ignored in this stub, so every segment stays
        ''' straight and width-free, unlike Teigha, where each vertex keeps its bulge and widths.
        ''' The vertex also gets a Z of 0 whatever the polyline's elevation.
        ''' </summary>
        Public Sub AddVertexAt(index As Integer, pt As Point2d, bulge As Double, startWidth As Double, endWidth As Double)
            Pts.Insert(index, New Point3d(pt.X, pt.Y, 0))
        End Sub
    End Class

    Public Class Polyline2d
        Inherits Entity
    End Class
    Public Class Spline
        Inherits Entity
    End Class
    Public Class Solid
        Inherits Entity
    End Class
    Public Class Wipeout
        Inherits Entity
    End Class

    Public Enum HatchPatternType
        UserDefined = 0
        PreDefined = 1
        CustomDefined = 2
    End Enum

    ''' A hatch; its boundary is the entity's points.
    Public Class Hatch
        Inherits Entity
        Friend Pattern As String = "SOLID"
        Public ReadOnly Property PatternName As String
            Get
                Return Pattern
            End Get
        End Property
        ''' <summary>
        ''' The pattern type argument is ignored here and only the name is stored, unlike Teigha,
        ''' where the hatch also records the pattern type that was set.
        ''' </summary>
        Public Sub SetHatchPattern(patternType As HatchPatternType, patternName As String)
            Pattern = patternName
        End Sub
    End Class

    Public MustInherit Class Dimension
        Inherits Entity
        Public Property Dimclrd As Color = Color.FromColorIndex(ColorMethod.ByBlock, 0)
        Public Property Dimclre As Color = Color.FromColorIndex(ColorMethod.ByBlock, 0)
        Public Property Dimclrt As Color = Color.FromColorIndex(ColorMethod.ByBlock, 0)
    End Class
    Public Class RotatedDimension
        Inherits Dimension
    End Class
    Public Class AlignedDimension
        Inherits Dimension
    End Class

    ''' A paper-space viewport (number 1 is the layout's overall paper view).
    Public Class Viewport
        Inherits Entity
        Friend Num As Integer
        Friend VpScale As Double = 1
        Public Property Locked As Boolean
        Public Property ViewCenter As Point2d
        Public Property Width As Double = 100
        Public Property Height As Double = 100
        Public Sub New()
            Pts.Add(New Point3d(0, 0, 0))
        End Sub
        Public ReadOnly Property Number As Integer
            Get
                Return Num
            End Get
        End Property
        Public Property CenterPoint As Point3d
            Get
                Return Pts(0)
            End Get
            Set(value As Point3d)
                Pts(0) = value
            End Set
        End Property
        Public Property CustomScale As Double
            Get
                Return VpScale
            End Get
            Set(value As Double)
                If Not value > 0 OrElse Double.IsInfinity(value) Then Throw Fail(ErrorStatus.InvalidInput, "scale " & value)
                VpScale = value
            End Set
        End Property
        Friend Overrides Function Ext() As Extents3d?
            Dim c = Pts(0)
            Return New Extents3d(New Point3d(c.X - Width / 2, c.Y - Height / 2, c.Z), New Point3d(c.X + Width / 2, c.Y + Height / 2, c.Z))
        End Function
        Friend Overrides Sub Xform(m As Matrix3d)
            MyBase.Xform(m)
            Width *= m.Scale : Height *= m.Scale
        End Sub
    End Class
End Namespace
