' Stand-in for the COM Microsoft Scripting Runtime (scrrun.dll), which these machines lack: only
' the members that WindowOrder2 calls, reading and writing real files as UTF-8 without a byte
' order mark.

Public Enum IOMode
    ForReading = 1
End Enum

Public Class FileSystemObjectClass
    Private Shared ReadOnly TextEncoding As New UTF8Encoding(False)

    Public Function FileExists(ByVal FileSpec As String) As Boolean
        Return File.Exists(FileSpec)
    End Function

    Public Function OpenTextFile(ByVal FileName As String, ByVal IOMode As IOMode) As TextStream
        Return New TextStream(New StringReader(File.ReadAllText(FileName, TextEncoding)), Nothing)
    End Function

    Public Function CreateTextFile(ByVal FileName As String, ByVal Overwrite As Boolean) As TextStream
        Dim Mode As FileMode = If(Overwrite, FileMode.Create, FileMode.CreateNew)
        Return New TextStream(Nothing, New StreamWriter(New FileStream(FileName, Mode), TextEncoding))
    End Function
End Class

Public Class TextStream
    Private ReadOnly Reader As TextReader
    Private ReadOnly Writer As TextWriter

    Friend Sub New(ByVal Reader As TextReader, ByVal Writer As TextWriter)
        Me.Reader = Reader
        Me.Writer = Writer
    End Sub

    Public Function ReadAll() As String
        Return Reader.ReadToEnd()
    End Function

    Public Sub Write(ByVal Text As String)
        Writer.Write(Text)
    End Sub

    Public Sub Close()
        If Writer IsNot Nothing Then Writer.Close()
        If Reader IsNot Nothing Then Reader.Close()
    End Sub
End Class
