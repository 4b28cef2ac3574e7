''' <summary>
''' The link to AutoCAD's command line. AutoCAD's side serves the named pipe PipeName; each call
''' here is one connection that sends a request and its text, then reads the answer strings.
''' </summary>
Module acad_Tool

    Public Structure AcadProcess
        ''' <summary>AutoCAD's process name, "" when no AutoCAD answers.</summary>
        Public procName As String
        Public proId As Integer
        ''' <summary>The open drawing's name, "" when no drawing is open.</summary>
        Public dwgName As String
    End Structure

    Public Structure AcadCommandLine
        ''' <summary>What AutoCAD's command line shows now: "コマンド: " when it is idle.</summary>
        Public CommandText As String
    End Structure

    Public Acad As AcadProcess
    Public GetAuto As AcadCommandLine

    Public Const PipeName As String = "acad_command_line"

    ''' <summary>
    ''' Finds the running AutoCAD. Nothing answering within a second means it is not running.
    ''' </summary>
    Sub com_Acad()
        Acad.procName = ""
        Acad.dwgName = ""
        Try
            Dim answer() As String = Ask("info", "", 3)
            Acad.procName = answer(0)
            Acad.proId = CInt(answer(1))
            Acad.dwgName = answer(2)
        Catch ex As TimeoutException
        End Try
    End Sub

    Sub GetCommand()
        GetAuto.CommandText = Ask("prompt", "", 1)(0)
    End Sub

    ''' <summary>
    ''' Types the text at the command line and presses Enter; a vbCr inside it is an Enter too.
    ''' </summary>
    Sub send_Com(ByVal text As String)
        Ask("keys", text & vbCr, 1)
    End Sub

    Sub send_Esc()
        Ask("keys", Chr(27), 1)
    End Sub

    Private Function Ask(ByVal request As String, ByVal text As String, ByVal count As Integer) As String()
        Using pipe As New IO.Pipes.NamedPipeClientStream(".", PipeName, IO.Pipes.PipeDirection.InOut)
            pipe.Connect(1000)
            Dim writer As New IO.BinaryWriter(pipe)
            writer.Write(request)
            writer.Write(text)
            writer.Flush()
            Dim reader As New IO.BinaryReader(pipe)
            Dim answer(count - 1) As String
            For i As Integer = 0 To count - 1
                answer(i) = reader.ReadString()
            Next
            Return answer
        End Using
    End Function
End Module
