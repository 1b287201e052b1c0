' Stand-in for the Windows Script Runtime's Scripting.FileSystemObject, a COM object these
' machines don't have. CreateObject("Scripting.FileSystemObject") finds it by its ProgId. It holds
' only what Form1 calls, and like the real object in ASCII mode it reads and writes one character
' per byte in the Windows code page 1252.
<Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function OpenTextFile(FileName As String, IOMode As Integer) As TextStream
        Return New TextStream With {.Reader = New StreamReader(FileName, Encoding.GetEncoding(1252))}
    End Function

    Public Function CreateTextFile(FileName As String, Overwrite As Boolean) As TextStream
        Return New TextStream With {.Writer = New StreamWriter(FileName, False, Encoding.GetEncoding(1252))}
    End Function
End Class

Public Class TextStream
    Friend Reader As StreamReader
    Friend Writer As StreamWriter

    Public Function Read(Characters As Integer) As String
        Dim Buffer(Characters - 1) As Char
        Return New String(Buffer, 0, Reader.ReadBlock(Buffer, 0, Characters))
    End Function

    Public ReadOnly Property AtEndOfStream As Boolean
        Get
            Return Reader.Peek() = -1
        End Get
    End Property

    Public Sub Write(Text As String)
        Writer.Write(Text)
    End Sub

    Public Sub WriteLine(Text As String)
        Writer.Write(Text & vbCrLf)
    End Sub

    Public Sub Close()
        If Reader IsNot Nothing Then Reader.Close()
        If Writer IsNot Nothing Then Writer.Close()
    End Sub
End Class
