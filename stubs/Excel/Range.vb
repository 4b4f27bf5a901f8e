' Stand-in for the Excel interop assembly (Microsoft.Office.Interop.Excel): Range (cells, rows,
' columns, values, formats) and Shapes.AddPicture, only the members LanraRel calls, working on a
' ClosedXML worksheet. Ranges read as 1-based Object(,) arrays, an empty cell reads Nothing, a
' leading ' forces text and is not stored, as in Excel.
Imports System.Globalization
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Range
        Friend ReadOnly Feuille As IXLWorksheet
        Friend ReadOnly L1, C1, L2, C2 As Integer
        ' What Item counts: 0 cells, 1 rows (Rows), 2 columns (Columns).
        Private ReadOnly Sorte As Integer

        Friend Sub New(Feuille As IXLWorksheet, L1 As Integer, C1 As Integer, L2 As Integer, C2 As Integer, Sorte As Integer)
            If L1 < 1 OrElse C1 < 1 OrElse L2 < L1 OrElse C2 < C1 OrElse L2 > Lignes_max OrElse C2 > Colonnes_max Then
                Throw Erreur_Excel("La plage demandée sort de la feuille.")
            End If
            Me.Feuille = Feuille
            Me.L1 = L1 : Me.C1 = C1 : Me.L2 = L2 : Me.C2 = C2 : Me.Sorte = Sorte
        End Sub

        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim n As Integer = CInt(RowIndex)
                If Sorte = 1 Then Return New Range(Feuille, L1 + n - 1, C1, L1 + n - 1, C2, 1)
                If Sorte = 2 Then Return New Range(Feuille, L1, C1 + n - 1, L2, C1 + n - 1, 2)
                ' With ColumnIndex omitted, CInt gives 0 and the cell left of C1 is taken (an
                ' error when C1 is 1), where Excel counts the nth cell across the rows of the
                ' range.
                Return New Range(Feuille, L1 + n - 1, C1 + CInt(ColumnIndex) - 1, L1 + n - 1, C1 + CInt(ColumnIndex) - 1, 0)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Feuille, L1, C1, L2, C2, 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Feuille, L1, C1, L2, C2, 2)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Feuille, L1, 1, L2, Colonnes_max, 1)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Feuille, 1, C1, Lignes_max, C2, 2)
            End Get
        End Property

        Public Function Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Return New Range(Feuille, L1, C1, If(Omis(RowSize), L2, L1 + CInt(RowSize) - 1), If(Omis(ColumnSize), C2, C1 + CInt(ColumnSize) - 1), Sorte)
        End Function

        ' One cell gives its value; a block gives a 1-based Object(,). A 2-D array (any base) is
        ' written from its first element, cells past its end get #N/A; anything else fills the block.
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                If L1 = L2 AndAlso C1 = C2 Then Return Lire(Feuille.Cell(L1, C1).Value)
                Dim Tableau = Array.CreateInstance(GetType(Object), {L2 - L1 + 1, C2 - C1 + 1}, {1, 1})
                For Each Cellule In Feuille.Range(L1, C1, L2, C2).CellsUsed(XLCellsUsedOptions.Contents)
                    Tableau.SetValue(Lire(Cellule.Value), Cellule.Address.RowNumber - L1 + 1, Cellule.Address.ColumnNumber - C1 + 1)
                Next
                Return Tableau
            End Get
            Set(Valeur As Object)
                Dim Tableau = TryCast(Valeur, Array)
                ' A 1-D array is set aside and then goes to Ecrire whole, which blanks every cell,
                ' where Excel writes its items along each row.
                If Tableau IsNot Nothing AndAlso Tableau.Rank <> 2 Then Tableau = Nothing
                For l = L1 To L2
                    For c = C1 To C2
                        If Tableau Is Nothing Then
                            Ecrire(Feuille.Cell(l, c), Valeur)
                        ElseIf l - L1 < Tableau.GetLength(0) AndAlso c - C1 < Tableau.GetLength(1) Then
                            Ecrire(Feuille.Cell(l, c), Tableau.GetValue(Tableau.GetLowerBound(0) + l - L1, Tableau.GetLowerBound(1) + c - C1))
                        Else
                            Feuille.Cell(l, c).Value = XLError.NoValueAvailable
                        End If
                    Next
                Next
            End Set
        End Property

        Private Shared Function Lire(Valeur As XLCellValue) As Object
            Select Case Valeur.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return Valeur.GetBoolean()
                Case XLDataType.Number : Return Valeur.GetNumber()
                Case XLDataType.Text : Return Valeur.GetText()
                Case XLDataType.DateTime : Return Valeur.GetDateTime()
                Case XLDataType.TimeSpan : Return Valeur.GetUnifiedNumber()
                ' Error values come back as their text, such as #N/A, where Excel gives them as
                ' Int32 error codes.
                Case Else : Return Valeur.ToString()
            End Select
        End Function

        ' As Excel takes a value: text is read like typed input (numbers become numbers) unless it
        ' starts with ', which is dropped and keeps the rest as text.
        Private Shared Sub Ecrire(Cellule As IXLCell, Valeur As Object)
            Select Case If(Valeur Is Nothing, TypeCode.Empty, Type.GetTypeCode(Valeur.GetType()))
                Case TypeCode.String, TypeCode.Char
                    Dim Texte As String = CStr(Valeur)
                    Dim Nombre As Double
                    If Texte.StartsWith("'") Then
                        Cellule.Value = Texte.Substring(1)
                        Cellule.Style.IncludeQuotePrefix = True
                    ElseIf Texte = "" Then
                        Cellule.Value = Blank.Value
                    ElseIf Double.TryParse(Texte, NumberStyles.Float, CultureInfo.CurrentCulture, Nombre) AndAlso Math.Abs(Nombre) <= Double.MaxValue Then
                        Cellule.Value = Nombre
                    Else
                        Cellule.Value = Texte
                    End If
                Case TypeCode.Boolean : Cellule.Value = CBool(Valeur)
                Case TypeCode.DateTime : Cellule.Value = CDate(Valeur)
                Case TypeCode.SByte To TypeCode.Decimal : Cellule.Value = CDbl(Valeur)
                Case Else : Cellule.Value = Blank.Value ' Nothing, DBNull, Missing, other objects
            End Select
        End Sub

        Public Sub ClearContents()
            Feuille.Range(L1, C1, L2, C2).Clear(XLClearOptions.Contents)
        End Sub

        ' Fits the used part of these columns (or rows), as Excel's AutoFit on Columns / Rows.
        Public Sub AutoFit()
            If Sorte = 0 Then Throw Erreur_Excel("La méthode AutoFit ne s'applique qu'à des lignes ou des colonnes.")
            Dim Utilise = Feuille.RangeUsed()
            If Utilise Is Nothing Then Return
            Dim Der_l = Math.Min(L2, Utilise.LastRow().RowNumber()), Der_c = Math.Min(C2, Utilise.LastColumn().ColumnNumber())
            If Der_l < L1 OrElse Der_c < C1 Then Return
            If Sorte = 2 Then
                For c = C1 To Der_c
                    Feuille.Column(c).AdjustToContents(L1, Der_l)
                Next
            Else
                For l = L1 To Der_l
                    Feuille.Row(l).AdjustToContents(C1, Der_c)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Row heights can be set but not read here, unlike Excel.
        ''' </summary>
        Public WriteOnly Property RowHeight As Double
            Set(value As Double)
                Feuille.Rows(L1, L2).Height = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        ' Whole columns and whole rows take the format on the column / row itself.
        Friend Function Style_xl() As IXLStyle
            If L1 = 1 AndAlso L2 = Lignes_max Then Return Feuille.Columns(C1, C2).Style
            If C1 = 1 AndAlso C2 = Colonnes_max Then Return Feuille.Rows(L1, L2).Style
            Return Feuille.Range(L1, C1, L2, C2).Style
        End Function
    End Class

    Public Class Font
        Private ReadOnly Plage As Range

        Friend Sub New(Plage As Range)
            Me.Plage = Plage
        End Sub

        Public WriteOnly Property Bold As Boolean
            Set(value As Boolean)
                Plage.Style_xl().Font.Bold = value
            End Set
        End Property
    End Class

    Public Class Interior
        Private ReadOnly Plage As Range

        Friend Sub New(Plage As Range)
            Me.Plage = Plage
        End Sub

        ' An OLE colour (&HBBGGRR), as ColorTranslator.ToOle gives.
        Public WriteOnly Property Color As Object
            Set(value As Object)
                Dim Ole As Integer = CInt(value)
                Plage.Style_xl().Fill.BackgroundColor = XLColor.FromArgb(Ole And &HFF, (Ole >> 8) And &HFF, (Ole >> 16) And &HFF)
            End Set
        End Property
    End Class

    Public Class Borders
        Private ReadOnly Plage As Range

        Friend Sub New(Plage As Range)
            Me.Plage = Plage
        End Sub

        ' xlLineStyleNone (-4142) removes the borders; any other style draws thin lines around and
        ' between the cells.
        Public WriteOnly Property LineStyle As Object
            Set(value As Object)
                Dim Trait = If(CInt(value) = -4142, XLBorderStyleValues.None, XLBorderStyleValues.Thin)
                Dim Bordure = Plage.Style_xl().Border
                Bordure.OutsideBorder = Trait
                Bordure.InsideBorder = Trait
            End Set
        End Property
    End Class

    Public Class Shapes
        Private ReadOnly Feuille As IXLWorksheet

        Friend Sub New(Feuille As IXLWorksheet)
            Me.Feuille = Feuille
        End Sub

        ' The picture is always embedded (ClosedXML cannot link a file). Points become pixels at 96 dpi.
        Public Sub AddPicture(Filename As String, LinkToFile As Microsoft.Office.Core.MsoTriState, SaveWithDocument As Microsoft.Office.Core.MsoTriState,
                              Left As Single, Top As Single, Width As Single, Height As Single)
            Feuille.AddPicture(Filename).MoveTo(CInt(Left * 4 / 3), CInt(Top * 4 / 3)).WithSize(CInt(Width * 4 / 3), CInt(Height * 4 / 3))
        End Sub
    End Class

End Namespace
