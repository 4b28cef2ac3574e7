' Stand-in for AutoCAD, the host program that is not rebuilt here. It serves the named pipe that
' the program's acad_Tool talks to and takes its own console as AutoCAD's command line, holding
' just enough of it for the program: the idle prompt, id, lastpoint, script and Escape; any other
' answer is only echoed. Start: mono acad.exe [drawing name]; no drawing name = no drawing open.
Module AcadStandIn

    Const PipeName As String = "acad_command_line"
    Const Idle As String = "コマンド: "

    Private ReadOnly Gate As New Object
    Private Drawing As String = ""
    Private Prompt As String = Idle
    Private ReadOnly Answer As New Text.StringBuilder
    Private InQuotes, AfterCr As Boolean
    Private LastPoint As String = Point(0, 0, 0)

    Sub Main(ByVal args() As String)
        If args.Length > 0 Then Drawing = args(0)
        Dim server As New Threading.Thread(AddressOf Serve)
        server.IsBackground = True
        server.Start()
        Console.Write(Prompt)
        Do
            ' The console echoes what is typed there, so only keys from the pipe are echoed.
            Dim typed As String = Console.ReadLine()
            If typed Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
            SyncLock Gate
                Type(typed & vbCr, False)
            End SyncLock
        Loop
    End Sub

    ''' <summary>
    ''' One connection a request: "info" answers the process name, its id and the drawing's name;
    ''' "keys" types its text; every request then answers the prompt.
    ''' </summary>
    Private Sub Serve()
        Dim pipe As New IO.Pipes.NamedPipeServerStream(PipeName, IO.Pipes.PipeDirection.InOut)
        Do
            pipe.WaitForConnection()
            Try
                Dim reader As New IO.BinaryReader(pipe)
                Dim writer As New IO.BinaryWriter(pipe)
                Dim request As String = reader.ReadString()
                Dim keys As String = reader.ReadString()
                SyncLock Gate
                    If request = "keys" Then Type(keys, True)
                    If request = "info" Then
                        writer.Write("acad")
                        writer.Write(CStr(Process.GetCurrentProcess().Id))
                        writer.Write(Drawing)
                    End If
                    writer.Write(Prompt)
                End SyncLock
                writer.Flush()
            Catch ex As IO.IOException
            End Try
            pipe.Disconnect()
        Loop
    End Sub

    ''' <summary>
    ''' Typed input: Enter (CR, LF or CRLF) and, outside double quotes, a space end an answer;
    ''' Escape cancels back to the idle prompt.
    ''' </summary>
    Private Sub Type(ByVal keys As String, ByVal echo As Boolean)
        Dim i As Integer = 0
        Do While i < keys.Length
            Dim key As Char = keys(i)
            i += 1
            Dim lf As Boolean = AfterCr And key = vbLf
            AfterCr = (key = vbCr)
            If lf Then Continue Do
            If key = Chr(27) Then
                Answer.Clear()
                InQuotes = False
                Console.WriteLine("*キャンセル*")
                Prompt = Idle
                Console.Write(Prompt)
            ElseIf key = vbCr Or key = vbLf Or (key = " " And Not InQuotes) Then
                Dim text As String = Answer.ToString()
                Answer.Clear()
                If echo Then Console.WriteLine(text)
                Dim script As String = Take(text)
                Console.Write(Prompt)
                ' A script's lines are typed before the rest of the keys.
                keys = script & keys.Substring(i)
                i = 0
                echo = echo Or script <> ""
            Else
                If key = """" Then InQuotes = Not InQuotes
                Answer.Append(key)
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Takes one answer at the current prompt; a script's text comes back to be typed.
    ''' </summary>
    Private Function Take(ByVal text As String) As String
        Dim x, y, z As Double
        Select Case Prompt
            Case Idle
                Select Case text.ToLowerInvariant()
                    Case "id" : Prompt = "点を指定: "
                    Case "lastpoint" : Prompt = "LASTPOINT の新しい値を入力 <" & LastPoint & ">: "
                    Case "script" : Prompt = "スクリプト ファイル名を入力: "
                End Select
            Case "点を指定: "
                If ParsePoint(text, x, y, z) Then
                    LastPoint = Point(x, y, z)
                    Console.WriteLine("X = {0}  Y = {1}  Z = {2}", Fmt(x), Fmt(y), Fmt(z))
                    Prompt = Idle
                End If
            Case "スクリプト ファイル名を入力: "
                Prompt = Idle
                Dim path As String = text.Replace("""", "")
                If IO.File.Exists(path) Then Return IO.File.ReadAllText(path, System.Text.Encoding.Default)
                Console.WriteLine("スクリプト ファイルが見つかりません: " & path)
            Case Else   'LASTPOINT: Enter keeps the point
                If ParsePoint(text, x, y, z) Then
                    LastPoint = Point(x, y, z)
                    Prompt = Idle
                ElseIf text = "" Then
                    Prompt = Idle
                End If
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' x,y or x,y,z; z is 0 when it is left out.
    ''' </summary>
    Private Function ParsePoint(ByVal text As String, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean
        Dim part() As String = text.Split(","c)
        Dim invariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        z = 0
        Return (part.Length = 2 Or part.Length = 3) _
            AndAlso Double.TryParse(part(0), Globalization.NumberStyles.Float, invariant, x) _
            AndAlso Double.TryParse(part(1), Globalization.NumberStyles.Float, invariant, y) _
            AndAlso (part.Length = 2 OrElse Double.TryParse(part(2), Globalization.NumberStyles.Float, invariant, z))
    End Function

    Private Function Point(ByVal x As Double, ByVal y As Double, ByVal z As Double) As String
        Return Fmt(x) & "," & Fmt(y) & "," & Fmt(z)
    End Function

    Private Function Fmt(ByVal value As Double) As String
        Return value.ToString("0.0000", Globalization.CultureInfo.InvariantCulture)
    End Function
End Module
