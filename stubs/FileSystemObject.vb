' Stand-in for the Windows scripting component Scripting.FileSystemObject, which has no COM
' here: the program's CreateObject("Scripting.FileSystemObject") finds this class by its ProgId.
' It holds only what By Mode calls, OpenTextFile for reading and, on the stream it returns,
' AtEndOfStream, ReadLine and Close, and reads through System.IO.
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
Public Class FileSystemObject

    ' IOMode 1 is reading, the only mode the program asks for.
    Public Function OpenTextFile(ByVal FileName As String, ByVal IOMode As Integer) As TextStream
        Return New TextStream(New System.IO.StreamReader(FileName))
    End Function

End Class

Public Class TextStream

    Private ReadOnly Reader As System.IO.StreamReader

    Public Sub New(ByVal Reader As System.IO.StreamReader)
        Me.Reader = Reader
    End Sub

    Public ReadOnly Property AtEndOfStream() As Boolean
        Get
            Return Reader.EndOfStream
        End Get
    End Property

    Public Function ReadLine() As String
        Return Reader.ReadLine()
    End Function

    Public Sub Close()
        Reader.Close()
    End Sub

End Class
