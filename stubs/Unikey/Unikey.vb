' Stand-in for the Unikey USB licence dongle and its .NET access (namespaces Unikey, Unikey.Net).
' A device is not rebuilt here: no dongle is ever present, so the search finds none and nothing
' can be opened or read. No key, setting or date changes that.

Namespace Unikey
    Public Class UnikeyException
        Inherits Exception

        Public Sub New(Message As String)
            MyBase.New(Message)
        End Sub
    End Class
End Namespace

Namespace Unikey.Net
    Public NotInheritable Class UnikeyDongle
        Private Const Absent As String = "Aucun dongle Unikey n'est branché."

        Private Sub New()
        End Sub

        ' The dongles plugged in: there are none here.
        Public Shared Function Find() As UnikeyDongle()
            Return New UnikeyDongle() {}
        End Function

        Public Sub Open()
            Throw New Global.Unikey.UnikeyException(Absent)
        End Sub

        Public Function ReadEndDate() As String
            Throw New Global.Unikey.UnikeyException(Absent)
        End Function

        Public Function ReadNumber() As String
            Throw New Global.Unikey.UnikeyException(Absent)
        End Function

        Public Sub Close()
        End Sub
    End Class
End Namespace
