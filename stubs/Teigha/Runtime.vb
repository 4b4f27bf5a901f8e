' Stand-in for the Teigha DWG SDK: runtime services (Teigha.Runtime).
' The base object type, the SDK's exception with its ErrorStatus, activation services, the
' module loader, property dictionaries and file streams, written from the project's callers.
Imports System.IO

Namespace Teigha.Runtime

    ''' Base of the SDK's objects. Dispose is harmless (callers dispose objects still in use);
    ''' = and <> compare references and accept Nothing on either side.
    Public Class RXObject
        Implements IDisposable
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
        Public Shared Operator =(a As RXObject, b As RXObject) As Boolean
            Return a Is b
        End Operator
        Public Shared Operator <>(a As RXObject, b As RXObject) As Boolean
            Return a IsNot b
        End Operator
    End Class

    Public Enum ErrorStatus
        OK = 0
        NotApplicable = 3
        InvalidInput = 5
        KeyNotFound = 40
        DuplicateKey = 41
        WasErased = 85
        NullObjectId = 91
        InvalidExtents = 106
        DuplicateRecordName = 119
        BadDwgHeader = 128
        FileNotFound = 131
        FileAccessErr = 134
        FileSharingViolation = 135
        InvalidSymbolTableName = 140
        NoDatabase = 210
        LayoutNotFound = 226
        CannotDeleteLayout = 227
        AlreadyInDb = 300
    End Enum

    ''' The SDK's exception: every failure of the stand-in is raised as this type.
    Public Class Exception
        Inherits System.Exception
        Public ReadOnly Property ErrorStatus As ErrorStatus
        Friend Sub New(status As ErrorStatus, detail As String)
            MyBase.New("e" & status.ToString() & If(String.IsNullOrEmpty(detail), "", " : " & detail))
            ErrorStatus = status
        End Sub
    End Class

    ''' Library activation and start-up: nothing to do in the stand-in.
    Public Class Services
        Inherits RXObject
        Public Shared Sub odActivate(userInfo As String, userSignature As String)
        End Sub
    End Class

    Public Class SystemObjects
        Public Shared ReadOnly Property DynamicLinker As New DynamicLinker()
    End Class

    ''' Loads applications (no-op) and graphics modules (a plain renderer stand-in).
    Public Class DynamicLinker
        Public Sub LoadApp(name As String, silent As Boolean, demandLoad As Boolean)
        End Sub
        Public Function LoadModule(name As String, silent As Boolean, demandLoad As Boolean) As RXObject
            Return New GraphicsSystem.GsModule()
        End Function
    End Class

    Public Class RxVariant
        Inherits RXObject
        Friend ReadOnly Value As Object
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class

    ''' A property dictionary (device properties).
    Public Class Dictionary
        Inherits RXObject
        Friend ReadOnly Items As New Dictionary(Of String, RXObject)
        Public Function Contains(key As String) As Boolean
            Return Items.ContainsKey(key)
        End Function
        Public Sub AtPut(key As String, value As RXObject)
            Items(key) = value
        End Sub
        Public Function At(key As String) As RXObject
            Dim v As RXObject = Nothing
            If Not Items.TryGetValue(key, v) Then Throw New Exception(ErrorStatus.KeyNotFound, key)
            Return v
        End Function
    End Class

    Public Enum FileShareMode
        kShareDenyNo = 64
    End Enum

    Public Enum FileCreationDisposition
        kCreateAlways = 2
    End Enum

    ''' An output file stream; the file is created (or emptied) at once and closed on Dispose.
    Public Class FileStreamBuf
        Inherits RXObject
        Friend ReadOnly Stream As FileStream
        Public Sub New(fileName As String, openForRead As Boolean, share As FileShareMode, disposition As FileCreationDisposition)
            Try
                Stream = New FileStream(fileName, If(disposition = FileCreationDisposition.kCreateAlways, FileMode.Create, FileMode.OpenOrCreate), If(openForRead, FileAccess.ReadWrite, FileAccess.Write), FileShare.ReadWrite)
            Catch ex As System.Exception
                Throw New Exception(ErrorStatus.FileAccessErr, fileName & " : " & ex.Message)
            End Try
        End Sub
        Public Overrides Sub Dispose()
            Stream.Dispose()
        End Sub
    End Class
End Namespace
