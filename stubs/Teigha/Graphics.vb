' Stand-in for the Teigha DWG SDK: rendering and export (Teigha.GraphicsInterface,
' Teigha.GraphicsSystem, Teigha.Export_Import, and the view helpers of DatabaseServices).
' A renderer is not rebuilt: devices keep a camera (centre and field size) that zooms and
' dollies, bitmap devices give blank images of the asked size, and PDF export writes a minimal
' valid PDF with one blank page per exported layout. Written from the project's callers.
Imports System.Drawing
Imports System.Text
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Namespace Teigha.GraphicsInterface

    Public Class Drawable
        Inherits RXObject
        Public Overridable ReadOnly Property Bounds As Extents3d?
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class ContextForDbDatabase
        Inherits RXObject
        Friend ReadOnly Db As Database
        Public Property UseGsModel As Boolean
        Public Sub New(database As Database)
            Db = database
        End Sub
    End Class

    ''' A blank 24-bit image, bottom-up rows padded to 4 bytes, filled with the background.
    Public Class GIRasterImage
        Inherits RXObject
        Private ReadOnly W, Ht As Integer, Back As System.Drawing.Color
        Friend Sub New(w As Integer, h As Integer, back As System.Drawing.Color)
            Me.W = w : Ht = h : Me.Back = back
        End Sub
        Public Function ScanLines() As Byte()
            Dim stride = (W * 3 + 3) And Not 3, r(stride * Ht - 1) As Byte
            For y = 0 To Ht - 1
                For x = 0 To W - 1
                    r(y * stride + x * 3) = Back.B : r(y * stride + x * 3 + 1) = Back.G : r(y * stride + x * 3 + 2) = Back.R
                Next
            Next
            Return r
        End Function
    End Class
End Namespace

Namespace Teigha.GraphicsSystem

    Public Class GsModule
        Inherits RXObject
        Public Function CreateDevice() As Device
            Return New Device()
        End Function
        Public Function CreateBitmapDevice() As Device
            Return New Device With {.IsBitmap = True}
        End Function
    End Class

    ''' A device: a size, a background, views, and properties ("RasterImage" for bitmap devices).
    Public Class Device
        Inherits RXObject
        Friend IsBitmap As Boolean
        Friend Target As Device
        Friend Size As New Rectangle(0, 0, 1, 1)
        Friend Back As System.Drawing.Color = System.Drawing.Color.Black
        Friend ReadOnly Views As New List(Of View)
        Private ReadOnly Props As New Runtime.Dictionary()

        ''' <summary>
        ''' Only index 0 (the background) differs between the two palettes, and every other index is
        ''' plain white or plain black, whereas the real DarkPalette and LightPalette hold the full
        ''' 256-colour ACI set of distinct colours.
        ''' </summary>
        Private Shared Function Palette(light As Boolean) As System.Drawing.Color()
            Return Enumerable.Range(0, 256).Select(Function(i) If(i = 0, If(light, System.Drawing.Color.White, System.Drawing.Color.Black), If(light, System.Drawing.Color.Black, System.Drawing.Color.White))).ToArray()
        End Function
        Public Shared ReadOnly Property DarkPalette As System.Drawing.Color() = Palette(False)
        Public Shared ReadOnly Property LightPalette As System.Drawing.Color() = Palette(True)

        ''' The properties of the device drawn on (a layout helper shares its device's).
        Public ReadOnly Property Properties As Runtime.Dictionary
            Get
                Return If(Target Is Nothing, Props, Target.Props)
            End Get
        End Property
        Public WriteOnly Property BackgroundColor As System.Drawing.Color
            Set(value As System.Drawing.Color)
                Back = value
                If Target IsNot Nothing Then Target.Back = value
            End Set
        End Property
        Public Sub SetLogicalPalette(palette As System.Drawing.Color())
            Back = palette(0)
            If Target IsNot Nothing Then Target.Back = palette(0)
        End Sub
        Public Sub OnSize(rect As Rectangle)
            Size = rect
            For Each v In Views
                v.Fit(rect)
            Next
            If Target IsNot Nothing Then Target.OnSize(rect) Else Update(rect)
        End Sub
        Public Sub Update(rect As Rectangle)
            If Target IsNot Nothing Then Target.Update(rect) : Return
            If IsBitmap AndAlso Size.Width > 0 AndAlso Size.Height > 0 Then Props.AtPut("RasterImage", New GraphicsInterface.GIRasterImage(Size.Width, Size.Height, Back))
        End Sub
        Public ReadOnly Property NumViews As Integer
            Get
                Return Views.Count
            End Get
        End Property
        Public Function ViewAt(index As Integer) As View
            Return Views(index)
        End Function
    End Class

    Public Class ImpDevice
        Inherits Device
    End Class

    Public Class LayoutHelperDevice
        Inherits ImpDevice
        ''' One view of the database's current space, drawn on device.
        Public Shared Function SetupActiveLayoutViews(device As Device, contextForDbDatabase As GraphicsInterface.ContextForDbDatabase) As LayoutHelperDevice
            Dim l As New LayoutHelperDevice With {.Target = device, .Size = device.Size, .Back = device.Back}
            Dim v As New View With {.Db = contextForDbDatabase.Db}
            v.ZoomTo(v.SpaceExtents())
            l.Views.Add(v)
            Return l
        End Function
        Public ReadOnly Property ActiveView As View
            Get
                Return Views(0)
            End Get
        End Property
    End Class

    ''' A camera: the world point at the centre and the field size; eye coordinates are world
    ''' coordinates relative to the centre.
    Public Class View
        Inherits RXObject
        Friend Db As Database
        Friend Center As New Point3d(0, 0, 0)
        Friend FW As Double = 1, FH As Double = 1
        Public ReadOnly Property FieldWidth As Double
            Get
                Return FW
            End Get
        End Property
        Public ReadOnly Property FieldHeight As Double
            Get
                Return FH
            End Get
        End Property
        Public ReadOnly Property ViewingMatrix As Matrix3d
            Get
                ' This matrix is only a translation to the camera centre; the real viewing matrix
                ' also rotates world coordinates onto the view direction and twist, which this
                ' view does not model.
                Return Matrix3d.Displacement(New Point3d(0, 0, 0) - Center)
            End Get
        End Property
        Public Sub Zoom(zoomFactor As Double)
            If zoomFactor > 0 Then FW /= zoomFactor : FH /= zoomFactor
        End Sub
        Public Sub Dolly(x As Double, y As Double, z As Double)
            Center = Center + New Vector3d(x, y, z)
        End Sub
        Public Sub Dolly(dollyVector As Vector3d)
            Center = Center + dollyVector
        End Sub
        Friend Function SpaceExtents() As Extents3d?
            If Db Is Nothing Then Return Nothing
            Return CType(Db.Get(Db.CurrentSpaceId.H), BlockTableRecord).Bounds
        End Function
        Friend Sub ZoomTo(e As Extents3d?)
            If Not e.HasValue Then Return
            Dim a = e.Value.MinPoint, b = e.Value.MaxPoint
            Center = New Point3d((a.X + b.X) / 2, (a.Y + b.Y) / 2, (a.Z + b.Z) / 2)
            FW = Math.Max(b.X - a.X, 0.000001) : FH = Math.Max(b.Y - a.Y, 0.000001)
        End Sub
        ''' Widens the field to the device's proportions.
        Friend Sub Fit(r As Rectangle)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Dim k = r.Width / r.Height
            If FW / FH < k Then FW = FH * k Else FH = FW / k
        End Sub
    End Class

    Public Class PageParams
        Friend W As Double = 297, Ht As Double = 210
        ''' Paper size in millimetres and margins.
        Public Sub setParams(paperWidth As Double, paperHeight As Double, leftMargin As Double, bottomMargin As Double, rightMargin As Double, topMargin As Double)
            ' The four margins are accepted but dropped here, while the real page parameters keep
            ' them for the export.
            W = paperWidth : Ht = paperHeight
        End Sub
    End Class

    Public Class PageParamsCollection
        Friend ReadOnly Items As New List(Of PageParams)
        Public Sub Add(value As PageParams)
            Items.Add(value)
        End Sub
    End Class
End Namespace

Namespace Teigha.DatabaseServices

    ''' View helper: eye transform, extents and zoom of a device view.
    Public Class AbstractViewPE
        Inherits RXObject
        Private ReadOnly V As GraphicsSystem.View
        Public Sub New(view As GraphicsSystem.View)
            V = view
        End Sub
        Public ReadOnly Property WorldToEye As Matrix3d
            Get
                Return V.ViewingMatrix
            End Get
        End Property
        ''' The extents of the shown space, in eye coordinates.
        Public Function GetViewExtents(extents As BoundBlock3d) As Boolean
            Dim e = V.SpaceExtents()
            If Not e.HasValue Then Return False
            Dim x = e.Value
            x.TransformBy(V.ViewingMatrix)
            extents.Set(x.MinPoint, x.MaxPoint)
            Return True
        End Function
        ''' Frames a box given in eye coordinates.
        Public Sub ZoomExtents(extents As BoundBlock3d)
            Dim c = V.Center
            V.ZoomTo(New Extents3d(extents.GetMinimumPoint(), extents.GetMaximumPoint()))
            V.Center = V.Center + c.GetAsVector()
        End Sub
        ''' Takes the camera of another view.
        Public Sub SetView(view As GraphicsSystem.View)
            V.Center = view.Center : V.FW = view.FW : V.FH = view.FH
        End Sub
    End Class

    ''' Writes a view back into a viewport (its view centre).
    Public Class AbstractViewportData
        Inherits RXObject
        Private ReadOnly O As DBObject
        Public Sub New(viewport As DBObject)
            O = viewport
        End Sub
        Public Sub SetView(view As GraphicsSystem.View)
            Dim vp = TryCast(O, Viewport)
            If vp IsNot Nothing Then vp.ViewCenter = New Point2d(view.Center.X, view.Center.Y)
        End Sub
    End Class
End Namespace

Namespace Teigha.Export_Import

    Public Enum PDFExportFlags
        kZeroFlag = 0
        kEmbededTTF = 1
        kEmbededOptimizedTTF = 3
    End Enum

    Public Enum PRCCompressionLevel
        kLevel_3 = 3
    End Enum

    Public Enum PDFExportVersions
        kPDFv1_6 = 16
    End Enum

    Public Class mPDFExportParams
        Inherits RXObject
        Public Property Database As Database
        Public Property OutputStream As FileStreamBuf
        ''' <summary>
        ''' ExportPDF in this stub does not read Flags, UseHLR, the compression, encoding and DPI
        ''' settings, PrcBrepCompressionLevel or Versions, and always writes a 1.6 header, whereas
        ''' the real export applies them to its output.
        ''' </summary>
        Public Property Flags As PDFExportFlags
        Public Property Title As String = ""
        Public Property Author As String = ""
        Public Property Subject As String = ""
        Public Property Keywords As String = ""
        Public Property Creator As String = ""
        Public Property Producer As String = ""
        Public Property UseHLR As Boolean
        Public Property FlateCompression As Boolean
        Public Property ASCIIHEXEncodeStream As Boolean
        Public Property DCTCompression As Boolean
        Public Property UsePrcTessellationCompression As Boolean
        Public Property bwImagesDPI As UInteger = 400
        Public Property hatchDPI As UInteger = 150
        Public Property PrcBrepCompressionLevel As PRCCompressionLevel
        Public Property Versions As PDFExportVersions
        Public Property Layouts As System.Collections.Specialized.StringCollection
        Public Property PageParams As GraphicsSystem.PageParamsCollection
    End Class

    Public Class Export_Import
        ''' Writes one blank page per listed layout of the database (the current layout when
        ''' none is listed), sized from the page parameters or the layout's paper size.
        ''' Returns 0 on success.
        Public Shared Function ExportPDF(pParams As mPDFExportParams) As UInteger
            Dim db = pParams.Database
            If db Is Nothing OrElse pParams.OutputStream Is Nothing Then Return CUInt(ErrorStatus.InvalidInput)
            Dim names As New List(Of String)
            If pParams.Layouts IsNot Nothing Then names.AddRange(pParams.Layouts.Cast(Of String)())
            If names.Count = 0 Then names.Add(db.CurLayout)
            Dim sizes As New List(Of Point2d)
            For Each n In names
                Dim l = db.FindLayout(n)
                If l Is Nothing Then Continue For
                Dim pp = If(pParams.PageParams Is Nothing OrElse pParams.PageParams.Items.Count <= sizes.Count, Nothing, pParams.PageParams.Items(sizes.Count))
                sizes.Add(If(pp Is Nothing, l.PlotPaperSize, New Point2d(pp.W, pp.Ht)))
            Next
            If sizes.Count = 0 Then Return CUInt(ErrorStatus.LayoutNotFound)

            Dim s As New StringBuilder("%PDF-1.6" & vbLf), offs As New List(Of Integer)
            Dim obj = Sub(body As String)
                          offs.Add(s.Length)
                          s.Append(offs.Count & " 0 obj" & vbLf & body & vbLf & "endobj" & vbLf)
                      End Sub
            Dim n2 = sizes.Count, pdfStr = Function(t As String) "(" & If(t, "").Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ")"
            obj("<< /Type /Catalog /Pages 2 0 R >>")
            obj("<< /Type /Pages /Kids [" & String.Join(" ", Enumerable.Range(0, n2).Select(Function(i) (3 + 2 * i) & " 0 R")) & "] /Count " & n2 & " >>")
            For i = 0 To n2 - 1
                Dim w = Math.Round(sizes(i).X * 72 / 25.4, 2).ToString(Globalization.CultureInfo.InvariantCulture)
                Dim h = Math.Round(sizes(i).Y * 72 / 25.4, 2).ToString(Globalization.CultureInfo.InvariantCulture)
                obj("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & w & " " & h & "] /Resources << >> /Contents " & (4 + 2 * i) & " 0 R >>")
                obj("<< /Length 0 >>" & vbLf & "stream" & vbLf & vbLf & "endstream")
            Next
            obj("<< /Title " & pdfStr(pParams.Title) & " /Author " & pdfStr(pParams.Author) & " /Subject " & pdfStr(pParams.Subject) &
                " /Keywords " & pdfStr(pParams.Keywords) & " /Creator " & pdfStr(pParams.Creator) & " /Producer " & pdfStr(pParams.Producer) & " >>")
            Dim xref = s.Length
            s.Append("xref" & vbLf & "0 " & (offs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offs
                s.Append(o.ToString("D10") & " 00000 n " & vbLf)
            Next
            s.Append("trailer" & vbLf & "<< /Size " & (offs.Count + 1) & " /Root 1 0 R /Info " & offs.Count & " 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Dim bytes = Encoding.GetEncoding("ISO-8859-1").GetBytes(s.ToString())
            pParams.OutputStream.Stream.Write(bytes, 0, bytes.Length)
            pParams.OutputStream.Stream.Flush()
            Return 0
        End Function
    End Class
End Namespace
