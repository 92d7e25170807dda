' Stand-in for the Scripting.FileSystemObject COM class, which this machine does not have. CreateObject
' finds it by its ProgId. It holds only the two members that Form1.TraverseFolder calls, and moves with
' System.IO, which raises an error when the destination already exists.
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
Public Class FileSystemObject

    Public Sub MoveFile(ByVal source As String, ByVal destination As String)
        System.IO.File.Move(source, destination)
    End Sub

    Public Sub MoveFolder(ByVal source As String, ByVal destination As String)
        System.IO.Directory.Move(source, destination)
    End Sub

End Class
