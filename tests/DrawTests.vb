''' <summary>
''' AutoCADに作図: the script that the program writes beside itself and the stand-in runs.
''' </summary>
Public Class DrawTests
    Implements IClassFixture(Of AcadConsole)

    ''' <summary>
    ''' xUnit gives every test in this class the same console, so its screen history runs on across
    ''' tests.
    ''' </summary>
    Private ReadOnly Cad As AcadConsole
    Private ReadOnly Form As Form_cloA
    Private ReadOnly CALC As New clo_calc

    Public Sub New(ByVal cad As AcadConsole)
        Me.Cad = cad
        Form = StartForm()
    End Sub

    <Fact>
    Public Sub Draw_job_for_the_defaults_picks_two_points_and_runs_the_script()
        ' Picks from earlier tests are counted first, so that the waits below look for new prompts
        ' only.
        Dim picks As Integer = Cad.Count("点を指定: ")
        ' The click blocks this thread until the draw job ends, so a second thread types the two
        ' points. The second point waits for the second prompt.
        Dim user As New Threading.Thread(
            Sub()
                Cad.WaitFor("点を指定: ", picks + 1)
                Cad.Type("1000,2000")
                Cad.WaitFor("点を指定: ", picks + 2)
                Cad.Type("5000,2000")
            End Sub)
        user.Start()
        Form.Cmd_catTxt.PerformClick()
        user.Join()

        Dim script() As String = WrittenScript()
        ' Lines are split on CRLF only, so a lone vbCr stays inside a line as an Enter.
        ' "osnapcoord" & vbCr & "1" is therefore two answers.
        Assert.Equal({"osnapcoord" & vbCr & "1", "_pline", "0,0"}, script.Take(3))
        Dim centre As List(Of Double()) = Polylines(script)(0)
        ' The script's units are the metres times 1000: dXn(0, 100, 100) = 97.52877 becomes
        ' 97528.77.
        Assert.Equal(97528.77, centre.Last()(0), 0.01)
        Assert.Equal(16371.4, centre.Last()(1), 0.01)
        Dim screen As String = Cad.Screen()
        Assert.Contains("コマンド: 1000.0000,2000.0000,0.0000" & vbLf & "コマンド: 5000.0000,2000.0000,0.0000", screen)
        Assert.Contains("コマンド: _pline", screen)
        ' The history ends in a new idle prompt, so the job leaves the console free for the next
        ' test.
        Assert.EndsWith("コマンド: undo" & vbLf & "コマンド: e" & vbLf & "コマンド: ", screen)
    End Sub

    <Fact>
    Public Sub Division_mode_divides_the_centre_line()
        Form.Opt_dvi.Checked = True
        Form.Text_dvi.Text = "4"
        Dim centre As List(Of Double()) = Polylines(Draw())(0)
        ' Four divisions give five vertices, with both ends included. Vertex 2 sits at 50 m:
        ' Xn(50, 100) ≈ 50·(1 − 0.125²/10) = 49.92193 m.
        Assert.Equal(5, centre.Count)
        Assert.Equal(49921.93, centre(2)(0), 0.01)
        Assert.Equal(2081.01, centre(2)(1), 0.01)
    End Sub

    <Fact>
    Public Sub Right_hand_curve_mirrors_y()
        Form.Opt_cloR.Checked = True
        Dim centre As List(Of Double()) = Polylines(Draw())(0)
        Assert.Equal(97528.77, centre.Last()(0), 0.01)
        ' The x value is unchanged and only the sign of y flips.
        Assert.Equal(-16371.4, centre.Last()(1), 0.01)
    End Sub

    <Fact>
    Public Sub Widths_follow_both_widenings()
        ' Columns of DataGridView2: 0 is the left tick, 1 the left width, 2 the right tick and 3
        ' the right width.
        Form.DataGridView2(0, 0).Value = True
        Form.DataGridView2(1, 0).Value = "3.000"
        Form.DataGridView2(2, 0).Value = True
        Form.DataGridView2(3, 0).Value = "2.000"
        Form.Chk_dWL.Checked = True
        Form.Text_dWL2.Text = "1.000"
        Form.Chk_dWR.Checked = True
        Form.Text_dWR2.Text = "1.000"

        ' Vertex 25 lies 50 m along, halfway.
        Dim lines As List(Of List(Of Double())) = Polylines(Draw())
        ' The left width runs from 3 to 3 + 1 m. DeltaW(3, 4, 100, 50) = 3.5, which is 3500.
        Assert.Equal({3000, 3500, 4000}, Offsets(lines(0), lines(1), 0, 25, 50))
        ' The right edge lies below the centre line, so its offsets are negative. It grows from 2
        ' to 3 m.
        Assert.Equal({-2000, -2500, -3000}, Offsets(lines(0), lines(2), 0, 25, 50))
        Form.Opt_Kousuri.Checked = True
        lines = Polylines(Draw())
        ' DeltaWn(3, 4, 100, 50) = 3 + 0.3125 = 3.3125, which is 3312.5.
        Assert.Equal({3000, 3312.5, 4000}, Offsets(lines(0), lines(1), 0, 25, 50))
    End Sub

    <Fact>
    Public Sub Normals_at_the_start_each_station_and_the_end_on_one_or_both_sides()
        Form.Chk_BL.Checked = True
        Form.Text_BL.Text = "5.000"
        Form.DataGridView1(0, 0).Value = "30.000"
        Dim script() As String = Draw()
        ' Normals go at the start, at the 30 m station and at the end, on both sides: 3 · 2 = 6
        ' lines. Chk_NO2 halves that to 3.
        Assert.Equal(6, script.Count(Function(line) line = "_line"))
        Dim first As Integer = Array.IndexOf(script, "_line")
        ' The first normal's two ends are 5.000 m apart, so 5000 in the script.
        Assert.Equal(5000, Distance(Vertex(script(first + 1)), Vertex(script(first + 2))), 0.01)
        Form.Chk_NO2.Checked = True
        Assert.Equal(3, Draw().Count(Function(line) line = "_line"))
    End Sub

    <Fact>
    Public Sub Station_circles_at_the_start_each_station_and_the_end()
        Form.Chk_NO.Checked = True
        Form.Text_NO.Text = "2.0"
        Form.DataGridView1(0, 0).Value = "30.000"
        Dim script() As String = Draw()
        Dim circles As Integer = Array.IndexOf(script, "_circle")
        ' There is one circle each at the start, at 30 m and at the end.
        Assert.Equal(3, script.Count(Function(line) line = "_circle"))
        ' Radius: half the mark's size times the scale 1:500.
        Assert.EndsWith(vbCr & "500", script(circles + 1))
    End Sub

    <Fact>
    Public Sub Station_labels_on_the_left_and_on_the_right()
        Form.Chk_NOtxt.Checked = True
        Form.DataGridView1(0, 0).Value = "0.000"
        Form.DataGridView1(1, 0).Value = "BP"
        Form.DataGridView1(0, 1).Value = "30.000"
        Form.DataGridView1(1, 1).Value = "No.1"
        ' τrg(30, 100) = 900/20000 = 0.045 rad, about 2.578°. It is rounded to match the angle as
        ' the script writes it.
        Dim degrees As Double = Math.Round(CALC.τrg(30, 100) * 180 / Math.PI, 10)

        Dim script() As String = Draw()
        ' There are two labels, BP and No.1. Each is started by this same text line.
        Assert.Equal(2, script.Count(Function(line) line = "text" & vbCr & "j" & vbCr & "bc"))
        ' The label's line holds the height, the angle and the text. The line before it holds the
        ' insertion point, which must lie above the curve's y at 30 m.
        Dim label As Integer = Array.IndexOf(script, "1250" & vbCr & degrees & vbCr & "No.1")
        Assert.True(Vertex(script(label - 1))(1) > CALC.dYn(0, 30, 100) * 1000)

        Form.Chk_NOtxt2.Checked = True
        script = Draw()
        ' On the right the angle is turned by 180° and the point lies below the curve.
        label = Array.IndexOf(script, "1250" & vbCr & (degrees + 180) & vbCr & "No.1")
        Assert.True(Vertex(script(label - 1))(1) < CALC.dYn(0, 30, 100) * 1000)
    End Sub

    <Fact>
    Public Sub Egg_shape_turns_the_UCS_by_its_start_tangent_and_ends_at_its_radius()
        Form.Text_cloR1.Text = "200.000"
        kaku()
        ' This is the egg shape's start angle τrgR(200, 0, 100) = 0.125 rad in degrees, negative
        ' for the left curve.
        Assert.Equal(-7.1619724391, kakuα)
        Dim centre As List(Of Double()) = Polylines(Draw())(0)
        ' Only the 50 m from R 200 to R 100 is drawn: dXn(200, 50, 100) = 47.60684 m.
        Assert.Equal(47606.84, centre.Last()(0), 0.01)
        Assert.Equal(14290.4, centre.Last()(1), 0.01)
        Form.Opt_cloR.Checked = True
        kaku()
        Assert.Equal(7.1619724391, kakuα)
    End Sub

    <Fact>
    Public Sub A_corrected_value_after_a_warning_lets_the_draw_check_pass()
        Form.Text_cloR1.Text = "50.000"
        ' By clo_calc.L, the default A 100 and R2 100 with R1 50 give 100 − 200 = −100 m. R2 30
        ' then gives 333.33 − 200 = 133.33 m.
        Assert.Equal({"曲線半径確認"}, Answering(DialogResult.OK, AddressOf clo_L))
        Form.Text_cloR2.Text = "30.000"
        Assert.Empty(Answering(DialogResult.OK, Sub() Run(Form, "Chek_Text")))
        ' Chek_1 returning 0 is also what Draw requires before it draws.
        Assert.Equal(0, Chek_1(Form))

        Form.Text_cloA.Text = "0.000"
        ' A = 0 makes τrg divide by 2·A² = 0. It is answered with パラメータ確認.
        Assert.Equal({"パラメータ確認"}, Answering(DialogResult.OK, Sub() Run(Form, "Chek_Text")))
        Form.Text_cloA.Text = "100.000"
        Assert.Empty(Answering(DialogResult.OK, Sub() Run(Form, "Chek_Text")))
        Assert.Equal(0, Chek_1(Form))
    End Sub

    <Fact>
    Public Sub Division_mode_without_centre_line_gives_the_width_lines_their_points()
        Form.Opt_dvi.Checked = True
        Form.Text_dvi.Text = "4"
        Form.Opt_CLFa.Checked = True
        Form.DataGridView2(0, 0).Value = True
        Form.DataGridView2(1, 0).Value = "3.000"
        Dim lines As List(Of List(Of Double())) = Polylines(Draw())
        ' Without the centre line, the left width line is the only polyline, and it still gets the
        ' five division points.
        Assert.Equal(1, lines.Count)
        Assert.Equal(5, lines(0).Count)
    End Sub

    ''' <summary>
    ''' AutoCADに作図 once the points are picked: the check, then the script.
    ''' </summary>
    Private Function Draw() As String()
        ' Every message box is answered OK. An empty list of titles means the check raised no
        ' warning.
        Dim titles As List(Of String) = Answering(DialogResult.OK,
            Sub()
                Run(Form, "Chek_Text")
                Assert.Equal(0, Chek_1(Form))
                Run(Form, "Col_Draw")
            End Sub)
        Assert.Empty(titles)
        Return WrittenScript()
    End Function

    Private Function WrittenScript() As String()
        ' The script is the file CloDrw.scr beside the tests' binaries.
        Return Split(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CloDrw.scr")), vbCrLf)
    End Function

    ''' <summary>
    ''' Each polyline's vertices: "_pline", then a point a line up to the one that ends with Enter.
    ''' </summary>
    Private Shared Function Polylines(ByVal script() As String) As List(Of List(Of Double()))
        Dim lines As New List(Of List(Of Double()))
        For i As Integer = 0 To script.Length - 1
            ' The inner loop moves i on, so the next search starts after this polyline.
            If script(i) <> "_pline" Then Continue For
            Dim vertices As New List(Of Double())
            Do
                i += 1
                vertices.Add(Vertex(script(i)))
            Loop Until script(i).EndsWith(vbCr)
            lines.Add(vertices)
        Next
        Return lines
    End Function

    Private Shared Function Vertex(ByVal text As String) As Double()
        Dim xy() As String = Split(text.TrimEnd(vbCr), ",")
        ' Val reads a dot as the decimal point in any culture. Only x and y are kept.
        Return {Val(xy(0)), Val(xy(1))}
    End Function

    Private Shared Function Distance(ByVal p() As Double, ByVal q() As Double) As Double
        Return Math.Sqrt((p(0) - q(0)) ^ 2 + (p(1) - q(1)) ^ 2)
    End Function

    ''' <summary>
    ''' The edge's offset from the centre line at the vertices given, positive on the left.
    ''' </summary>
    Private Shared Function Offsets(ByVal centre As List(Of Double()), ByVal edge As List(Of Double()), ByVal ParamArray at() As Integer) As Double()
        ' The distance is signed by the y difference and rounded to 2 places. This lets results
        ' such as 3500 compare exactly.
        Return at.Select(Function(i) Math.Round(Distance(centre(i), edge(i)) * Math.Sign(edge(i)(1) - centre(i)(1)), 2)).ToArray()
    End Function
End Class
