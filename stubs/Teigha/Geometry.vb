' Stand-in for the Teigha DWG SDK: geometry (Teigha.Geometry) and colours (Teigha.Colors).
' Plain 3D points, vectors, affine matrices, extents and ACI colours, written from the
' project's callers.
Imports System.Globalization

Namespace Teigha.Geometry

    Public Structure Point3d
        Public ReadOnly X As Double, Y As Double, Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub
        Public ReadOnly Property Coordinate(i As Integer) As Double
            Get
                Return If(i = 0, X, If(i = 1, Y, Z))
            End Get
        End Property
        Default Public ReadOnly Property Item(i As Integer) As Double
            Get
                Return Coordinate(i)
            End Get
        End Property
        Public Function TransformBy(m As Matrix3d) As Point3d
            Return m.Apply(Me)
        End Function
        Public Function GetAsVector() As Vector3d
            Return New Vector3d(X, Y, Z)
        End Function
        Public Shared Operator -(a As Point3d, b As Point3d) As Vector3d
            Return New Vector3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator
        Public Shared Operator +(a As Point3d, v As Vector3d) As Point3d
            Return New Point3d(a.X + v.X, a.Y + v.Y, a.Z + v.Z)
        End Operator
        ''' <summary>
        ''' Coordinates are compared exactly in this stub, unlike Teigha, where point equality
        ''' allows for the global tolerance. Points that differ only by rounding after a transform
        ''' therefore count as unequal here.
        ''' </summary>
        Public Shared Operator =(a As Point3d, b As Point3d) As Boolean
            Return a.X = b.X AndAlso a.Y = b.Y AndAlso a.Z = b.Z
        End Operator
        Public Shared Operator <>(a As Point3d, b As Point3d) As Boolean
            Return Not a = b
        End Operator
        Public Overrides Function ToString() As String
            Return String.Format(CultureInfo.InvariantCulture, "({0},{1},{2})", X, Y, Z)
        End Function
    End Structure

    Public Structure Point2d
        Public ReadOnly X As Double, Y As Double
        Public Sub New(x As Double, y As Double)
            Me.X = x : Me.Y = y
        End Sub
    End Structure

    Public Structure Vector3d
        Public ReadOnly X As Double, Y As Double, Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub
        Public Shared Operator /(v As Vector3d, d As Double) As Vector3d
            Return New Vector3d(v.X / d, v.Y / d, v.Z / d)
        End Operator
    End Structure

    Public Structure Scale3d
        Public ReadOnly X As Double, Y As Double, Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x : Me.Y = y : Me.Z = z
        End Sub
    End Structure

    ''' Affine 3D transform stored as 3 rows of 4 (the default value is the identity).
    Public Structure Matrix3d
        Private ReadOnly m As Double()
        Friend Sub New(v As Double())
            m = v
        End Sub
        Private ReadOnly Property V As Double()
            Get
                Return If(m, {1.0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0})
            End Get
        End Property
        Public Shared Function Displacement(d As Vector3d) As Matrix3d
            Return New Matrix3d({1.0, 0, 0, d.X, 0, 1, 0, d.Y, 0, 0, 1, d.Z})
        End Function
        ''' Scaling by (sx,sy,sz), then rotation about Z by angle, then move to origin pt.
        Friend Shared Function Insert(pt As Point3d, angle As Double, s As Scale3d) As Matrix3d
            Dim c = Math.Cos(angle), n = Math.Sin(angle)
            Return New Matrix3d({c * s.X, -n * s.Y, 0, pt.X, n * s.X, c * s.Y, 0, pt.Y, 0, 0, s.Z, pt.Z})
        End Function
        Public Shared Operator *(a As Matrix3d, b As Matrix3d) As Matrix3d
            Dim x = a.V, y = b.V, r(11) As Double
            For i = 0 To 2
                For j = 0 To 3
                    r(i * 4 + j) = x(i * 4) * y(j) + x(i * 4 + 1) * y(4 + j) + x(i * 4 + 2) * y(8 + j) + If(j = 3, x(i * 4 + 3), 0)
                Next
            Next
            Return New Matrix3d(r)
        End Operator
        Friend Function Apply(p As Point3d) As Point3d
            Dim a = V
            Return New Point3d(a(0) * p.X + a(1) * p.Y + a(2) * p.Z + a(3), a(4) * p.X + a(5) * p.Y + a(6) * p.Z + a(7), a(8) * p.X + a(9) * p.Y + a(10) * p.Z + a(11))
        End Function
        ''' Mean linear scale of the transform (for radii and text heights).
        Friend ReadOnly Property Scale As Double
            Get
                Dim a = V
                Return Math.Sqrt(Math.Abs(a(0) * a(5) - a(1) * a(4)))
            End Get
        End Property
        ''' Rotation angle about Z.
        Friend ReadOnly Property Angle As Double
            Get
                Return Math.Atan2(V(4), V(0))
            End Get
        End Property
    End Structure

    Public Structure Extents3d
        Private lo, hi As Point3d
        Private ok As Boolean
        Public Sub New(min As Point3d, max As Point3d)
            lo = min : hi = max : ok = True
        End Sub
        ''' Grows the box to hold other; a box made with no points takes other as it is.
        Public Sub AddExtents(other As Extents3d)
            If ok Then other = Union(Me, other).Value
            lo = other.lo : hi = other.hi : ok = True
        End Sub
        Public ReadOnly Property MinPoint As Point3d
            Get
                Return lo
            End Get
        End Property
        Public ReadOnly Property MaxPoint As Point3d
            Get
                Return hi
            End Get
        End Property
        Public Sub TransformBy(m As Matrix3d)
            Dim r As Extents3d? = Nothing
            For i = 0 To 7
                r = Union(r, New Point3d(If((i And 1) > 0, hi.X, lo.X), If((i And 2) > 0, hi.Y, lo.Y), If((i And 4) > 0, hi.Z, lo.Z)).TransformBy(m))
            Next
            lo = r.Value.lo : hi = r.Value.hi
        End Sub
        Friend Shared Function Union(a As Extents3d?, p As Point3d) As Extents3d
            If Not a.HasValue Then Return New Extents3d(p, p)
            Dim b = a.Value.MinPoint, c = a.Value.MaxPoint
            Return New Extents3d(New Point3d(Math.Min(b.X, p.X), Math.Min(b.Y, p.Y), Math.Min(b.Z, p.Z)), New Point3d(Math.Max(c.X, p.X), Math.Max(c.Y, p.Y), Math.Max(c.Z, p.Z)))
        End Function
        Friend Shared Function Union(a As Extents3d?, b As Extents3d?) As Extents3d?
            If Not b.HasValue Then Return a
            Return Union(Union(a, b.Value.MinPoint), b.Value.MaxPoint)
        End Function
    End Structure

    Public Class BoundBlock3d
        Implements IDisposable
        Private lo, hi As Point3d
        Public Function [Set](p1 As Point3d, p2 As Point3d) As BoundBlock3d
            lo = p1 : hi = p2
            Return Me
        End Function
        Public Function GetMinimumPoint() As Point3d
            Return lo
        End Function
        Public Function GetMaximumPoint() As Point3d
            Return hi
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

Namespace Teigha.Colors

    Public Enum ColorMethod
        ByLayer = 192
        ByBlock = 193
        ByColor = 194
        ByAci = 195
    End Enum

    ''' An immutable colour: an AutoCAD colour index (0 = by block, 256 = by layer) or an RGB value.
    Public Class Color
        Public ReadOnly Property ColorMethod As ColorMethod
        Public ReadOnly Property ColorIndex As Short
        Friend ReadOnly Argb As Integer
        Private Sub New(m As ColorMethod, i As Short, argb As Integer)
            ColorMethod = m : ColorIndex = i : Me.Argb = argb
        End Sub
        Public Shared Function FromColorIndex(method As ColorMethod, index As Short) As Color
            If method = ColorMethod.ByBlock Then index = 0
            If method = ColorMethod.ByLayer Then index = 256
            If index < 0 OrElse index > 256 Then Throw New Runtime.Exception(Runtime.ErrorStatus.InvalidInput, "colour index " & index)
            If method = ColorMethod.ByAci Then method = If(index = 0, ColorMethod.ByBlock, If(index = 256, ColorMethod.ByLayer, ColorMethod.ByAci))
            Return New Color(method, index, 0)
        End Function
        Public Shared Function FromColor(c As System.Drawing.Color) As Color
            ' The index is the nearest of the seven basic colours (1 red ... 7 white).
            Dim best As Short = 7, bd = Integer.MaxValue
            For i As Short = 1 To 7
                Dim r = If(i = 1 Or i = 2 Or i = 6 Or i = 7, 255, 0), g = If(i >= 2 And i <= 4 Or i = 7, 255, 0), b = If(i >= 4, 255, 0)
                Dim d = (c.R - r) ^ 2 + (c.G - g) ^ 2 + (c.B - b) ^ 2
                If d < bd Then bd = CInt(d) : best = i
            Next
            Return New Color(ColorMethod.ByColor, best, c.ToArgb())
        End Function
        Friend Function Enc() As String
            Return CInt(ColorMethod) & ";" & ColorIndex & ";" & Argb
        End Function
        Friend Shared Function Parse(s As String) As Color
            Dim p = s.Split(";"c)
            Return New Color(CType(CInt(p(0)), ColorMethod), CShort(p(1)), CInt(p(2)))
        End Function
    End Class
End Namespace
