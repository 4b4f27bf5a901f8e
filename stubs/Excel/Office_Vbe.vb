' Stand-in for the Office core (Microsoft.Office.Core: MsoTriState) and VBA extensibility
' (Microsoft.Vbe.Interop) interop types LanraRel names. VBA cannot run here: importing a module
' fails as Excel does when the VBA project cannot be reached.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Core
    Public Enum MsoTriState
        msoFalse = 0
        msoCTrue = 1
    End Enum
End Namespace

Namespace Microsoft.Vbe.Interop
    Public Class VBE
        Public ReadOnly Property ActiveVBProject As New VBProject
    End Class

    Public Class VBProject
        Public ReadOnly Property VBComponents As New VBComponents
    End Class

    Public Class VBComponents
        Private Const Message As String = "Le projet VBA n'est pas accessible : les macros VBA ne peuvent pas s'exécuter ici (pas d'Excel)."

        Public Function Import(FileName As String) As VBComponent
            Throw New COMException(Message & " (" & FileName & ")", &H800A03EC)
        End Function

        Public Sub Remove(VBComponent As VBComponent)
            Throw New COMException(Message, &H800A03EC)
        End Sub
    End Class

    ' No component can exist: Import always fails.
    Public Class VBComponent
        Private Sub New()
        End Sub
    End Class
End Namespace
