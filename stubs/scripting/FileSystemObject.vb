' Stand-in for Windows' Scripting.FileSystemObject (COM), which can't be had here. CreateObject
' finds it by its ProgId. It holds only the members the program calls, and reads and writes text
' in Encoding.Default, the encoding of FileOpen/PrintLine.
<Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function FileExists(ByVal path As String) As Boolean
        Return IO.File.Exists(path)
    End Function

    Public Sub DeleteFile(ByVal path As String)
        IO.File.Delete(path)
    End Sub

    ''' <summary>
    ''' With overwrite False an existing file is an error.
    ''' </summary>
    Public Function CreateTextFile(ByVal path As String, ByVal overwrite As Boolean) As TextStream
        Dim file As New IO.FileStream(path, If(overwrite, IO.FileMode.Create, IO.FileMode.CreateNew))
        Return New TextStream(New IO.StreamWriter(file, Text.Encoding.Default))
    End Function

    Public Function OpenTextFile(ByVal path As String) As TextStream
        Return New TextStream(New IO.StreamReader(path, Text.Encoding.Default))
    End Function
End Class

Public Class TextStream
    Private ReadOnly reader As IO.StreamReader
    Private ReadOnly file As IDisposable

    Friend Sub New(ByVal writer As IO.StreamWriter)
        file = writer
    End Sub

    Friend Sub New(ByVal reader As IO.StreamReader)
        Me.reader = reader
        file = reader
    End Sub

    Public ReadOnly Property AtEndOfStream As Boolean
        Get
            Return reader.EndOfStream
        End Get
    End Property

    Public Function ReadLine() As String
        Return reader.ReadLine()
    End Function

    Public Sub Close()
        file.Dispose()
    End Sub
End Class
