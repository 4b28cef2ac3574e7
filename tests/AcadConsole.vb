''' <summary>
''' The AutoCAD stand-in with a drawing open, started as a process; the test types at its console
''' as a user would.
''' </summary>
Public Class AcadConsole
    Implements IDisposable

    Private ReadOnly Cad As Process
    Private ReadOnly Shown As New Text.StringBuilder

    Public Sub New()
        Dim start As New ProcessStartInfo("mono", "acad.exe 図面1.dwg") With {
            .UseShellExecute = False,
            .RedirectStandardInput = True,
            .RedirectStandardOutput = True,
            .StandardOutputEncoding = Text.Encoding.UTF8,
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        Cad = Process.Start(start)
        ' Reads one character at a time, because a prompt ends without a newline and a line reader
        ' would hold it back.
        Dim reader As New Threading.Thread(
            Sub()
                Do
                    Dim key As Integer = Cad.StandardOutput.Read()
                    If key < 0 Then Exit Do
                    SyncLock Shown
                        Shown.Append(ChrW(key))
                    End SyncLock
                Loop
            End Sub)
        reader.IsBackground = True
        reader.Start()
        ' Returns only once the first idle prompt has been shown.
        WaitFor("コマンド: ", 1)
    End Sub

    ''' <summary>
    ''' Its console: the history and the current prompt.
    ''' </summary>
    Public Function Screen() As String
        SyncLock Shown
            Return Shown.ToString()
        End SyncLock
    End Function

    Public Function Count(ByVal text As String) As Integer
        ' The count is the number of pieces minus one. A history with two prompts splits into
        ' three pieces.
        Return Split(Screen(), text).Length - 1
    End Function

    Public Sub WaitFor(ByVal text As String, ByVal times As Integer)
        Dim waited As Integer = 0
        Do Until Count(text) >= times
            Threading.Thread.Sleep(50)
            waited += 50
            If waited > 30000 Then Throw New TimeoutException(text & " not shown: " & Screen())
        Loop
    End Sub

    Public Sub Type(ByVal line As String)
        Cad.StandardInput.WriteLine(line)
        Cad.StandardInput.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cad.Kill()
    End Sub
End Class
