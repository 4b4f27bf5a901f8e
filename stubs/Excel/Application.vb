' Stand-in for the Excel interop assembly (Microsoft.Office.Interop.Excel): Application, Workbooks,
' Workbook, Sheets and Worksheet, only the members LanraRel calls. Excel itself (a host program) is
' not here: workbooks are real .xlsx files opened and written with ClosedXML. VBA cannot run, so
' Run fails the way Excel fails on a macro it cannot run.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Friend Module Outils_Excel
        Friend Const Lignes_max As Integer = 1048576, Colonnes_max As Integer = 16384

        ' Excel's error for a failed method (0x800A03EC), and an omitted Optional argument.
        Friend Function Erreur_Excel(Message As String) As COMException
            Return New COMException(Message, &H800A03EC)
        End Function

        Friend Function Omis(Valeur As Object) As Boolean
            Return Valeur Is Nothing OrElse TypeOf Valeur Is Missing
        End Function
    End Module

    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
    End Enum

    ' Named in declarations only.
    Public Class QueryTables
    End Class

    Public Interface _QueryTable
    End Interface

    Public Class _Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public ReadOnly Property VBE As New Microsoft.Vbe.Interop.VBE
        ''' <summary>
        ''' DisplayAlerts, Visible and UserControl are only stored; nothing in this stub reads them.
        ''' </summary>
        Public Property DisplayAlerts As Boolean = True
        Public Property Visible As Boolean
        Public Property UserControl As Boolean

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                ' The workbook added or opened last stands for the active one, or Nothing when
                ' none is open; nothing here can activate another, unlike Excel, where the user or
                ' Activate may change it.
                Return Workbooks.Liste.LastOrDefault()
            End Get
        End Property

        Public Function Run(Macro As Object, ParamArray Args() As Object) As Object
            Throw Erreur_Excel("Impossible d'exécuter la macro '" & CStr(Macro) & "' : les macros VBA ne peuvent pas s'exécuter ici (pas d'Excel).")
        End Function

        Public Sub Quit()
            For Each Classeur In Workbooks.Liste.ToArray()
                Classeur.Close(False)
            Next
        End Sub
    End Class

    Public Class Application
        Inherits _Application
    End Class

    Public Class Workbooks
        Friend ReadOnly Liste As New List(Of Workbook)

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                ' Only a number is taken: a workbook name, which Excel accepts, fails in CInt
                ' here.
                If CInt(Index) < 1 OrElse CInt(Index) > Liste.Count Then Throw New COMException("Index hors plage.", &H8002000B)
                Return Liste(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>
        ''' Template is ignored and the new workbook always has the one sheet Feuil1, where Excel
        ''' uses the template and its own sheet count.
        ''' </summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim Classeur_xl As New XLWorkbook
            Classeur_xl.AddWorksheet("Feuil1")
            Liste.Add(New Workbook(Me, Classeur_xl, ""))
            Return Liste.Last()
        End Function

        ''' <summary>
        ''' Every Optional argument, ReadOnly and Password included, is ignored, where Excel applies
        ''' them.
        ''' </summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing, Optional Format As Object = Nothing,
                             Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing, Optional IgnoreReadOnlyRecommended As Object = Nothing,
                             Optional Origin As Object = Nothing, Optional Delimiter As Object = Nothing, Optional Editable As Object = Nothing, Optional Notify As Object = Nothing,
                             Optional Converter As Object = Nothing, Optional AddToMru As Object = Nothing) As Workbook
            If Not File.Exists(Filename) Then Throw Erreur_Excel("Le fichier '" & Filename & "' est introuvable.")
            Dim Classeur_xl As XLWorkbook
            Try
                ' Read into memory: the file stays free and can be saved over.
                Classeur_xl = New XLWorkbook(New MemoryStream(File.ReadAllBytes(Filename)))
            Catch ex As Exception
                Throw Erreur_Excel("Le fichier '" & Filename & "' n'est pas un classeur lisible ici (.xlsx/.xlsm) : " & ex.Message)
            End Try
            Liste.Add(New Workbook(Me, Classeur_xl, Filename))
            Return Liste.Last()
        End Function
    End Class

    Public Class _Workbook
        Friend ReadOnly Classeurs As Workbooks
        Friend ReadOnly Classeur_xl As XLWorkbook
        Private Chemin As String

        Friend Sub New(Classeurs As Workbooks, Classeur_xl As XLWorkbook, Chemin As String)
            Me.Classeurs = Classeurs
            Me.Classeur_xl = Classeur_xl
            Me.Chemin = Chemin
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Dim Feuille = Classeur_xl.Worksheets.FirstOrDefault(Function(f) f.TabActive)
                If Feuille Is Nothing Then Feuille = Classeur_xl.Worksheets.FirstOrDefault()
                Return If(Feuille Is Nothing, Nothing, New Worksheet(Feuille))
            End Get
        End Property

        Public Sub Save()
            If Chemin = "" Then Throw Erreur_Excel("Ce classeur n'a pas encore de fichier : utiliser SaveAs.")
            ' Saved through memory: no check on the extension and the source may be the target.
            Using Flux As New MemoryStream
                Classeur_xl.SaveAs(Flux)
                File.WriteAllBytes(Chemin, Flux.ToArray())
            End Using
        End Sub

        ''' <summary>
        ''' AccessMode is ignored here.
        ''' </summary>
        Public Sub SaveAs(Filename As Object, Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange)
            Chemin = CStr(Filename)
            Save()
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            ' An omitted SaveChanges closes without saving and without asking, where Excel asks
            ' the user when the workbook has changes; RouteWorkbook is ignored.
            If Not Omis(SaveChanges) AndAlso CBool(SaveChanges) Then
                If Not Omis(Filename) Then Chemin = CStr(Filename)
                Save()
            End If
            Classeurs.Liste.Remove(DirectCast(Me, Workbook))
            Classeur_xl.Dispose()
        End Sub
    End Class

    Public Class Workbook
        Inherits _Workbook

        Friend Sub New(Classeurs As Workbooks, Classeur_xl As XLWorkbook, Chemin As String)
            MyBase.New(Classeurs, Classeur_xl, Chemin)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly Classeur As _Workbook

        Friend Sub New(Classeur As _Workbook)
            Me.Classeur = Classeur
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Dim Feuille As IXLWorksheet = Nothing
                If TypeOf Index Is String Then
                    Classeur.Classeur_xl.TryGetWorksheet(CStr(Index), Feuille)
                ElseIf CInt(Index) >= 1 AndAlso CInt(Index) <= Classeur.Classeur_xl.Worksheets.Count Then
                    Feuille = Classeur.Classeur_xl.Worksheet(CInt(Index))
                End If
                If Feuille Is Nothing Then Throw New COMException("Index hors plage.", &H8002000B)
                Return New Worksheet(Feuille)
            End Get
        End Property

        ' A new sheet goes before the active one and becomes active, as in Excel.
        Public Function Add() As Worksheet
            Dim Actif = Classeur.ActiveSheet
            Dim n As Integer = 1
            While Classeur.Classeur_xl.Worksheets.Contains("Feuil" & n)
                n += 1
            End While
            Dim Feuille = Classeur.Classeur_xl.AddWorksheet("Feuil" & n, If(Actif Is Nothing, 1, Actif.Feuille.Position))
            Feuille.SetTabActive()
            Return New Worksheet(Feuille)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Classeur.Classeur_xl.Worksheets.Select(Function(f) New Worksheet(f)).ToList().GetEnumerator()
        End Function
    End Class

    Public Class _Worksheet
        Friend ReadOnly Feuille As IXLWorksheet

        Friend Sub New(Feuille As IXLWorksheet)
            Me.Feuille = Feuille
        End Sub

        Public Property Name As String
            Get
                Return Feuille.Name
            End Get
            Set(value As String)
                If Feuille.Name <> value Then Feuille.Name = value
            End Set
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Feuille, 1, 1, Lignes_max, Colonnes_max, 0)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return Cells.Rows
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Cells.Columns
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Feuille)
            End Get
        End Property

        ' Functions, not a property: the code also calls the accessor get_Range by name.
        Public Function Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Dim A = Plage_de(Cell1)
            If Omis(Cell2) Then Return A
            Dim B = Plage_de(Cell2)
            Return New Range(Feuille, Math.Min(A.L1, B.L1), Math.Min(A.C1, B.C1), Math.Max(A.L2, B.L2), Math.Max(A.C2, B.C2), 0)
        End Function

        Public Function get_Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Return Range(Cell1, Cell2)
        End Function

        Private Function Plage_de(Cellule As Object) As Range
            If TypeOf Cellule Is Range Then Return Cellule
            If Not TypeOf Cellule Is String Then Throw Erreur_Excel("La méthode Range a échoué : une adresse (texte) ou une plage est attendue.")
            Dim Adresse = Feuille.Range(CStr(Cellule)).RangeAddress
            Return New Range(Feuille, Adresse.FirstAddress.RowNumber, Adresse.FirstAddress.ColumnNumber, Adresse.LastAddress.RowNumber, Adresse.LastAddress.ColumnNumber, 0)
        End Function
    End Class

    Public Class Worksheet
        Inherits _Worksheet

        Friend Sub New(Feuille As IXLWorksheet)
            MyBase.New(Feuille)
        End Sub
    End Class

End Namespace
