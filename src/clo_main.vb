' Reads curve parameters from Form_cloA (A, start radius R1, end radius R2), checks the related
' grids and boxes, and writes drawing commands for a clothoid and the lines around it to file
' number 1 through PrintLine. The chk_ subs fill TKyori/Sokuten and WL1/WR1 from the grids and
' leave MsgBox results in the msg fields for the caller to inspect. PitDataSet then builds
' Pit_List, merging the grid distances in through NO_L when station options are ticked. The
' drawing subs reread the form, take points, angles and width changes from the shared clo_calc
' instance, and print polylines, "_line" segments, "_circle" entries or "text" labels. All subs
' share the module fields, and file number 1 must already be open before any drawing sub runs.
Imports System.Math
Module clo_main

    ''' <summary>
    ''' One clo_calc instance serves every sub here; all curve coordinates, angles and width changes
    ''' come from its methods, called with values just read from the form.
    ''' </summary>
    Dim CALC As New clo_calc
    ''' <summary>
    ''' TKyori and Sokuten are parallel: chk_plsL fills both from the same grid row at the same
    ''' index j, and MaxKyori holds how many entries are valid.
    ''' </summary>
    Public TKyori(M2) As Double
    Public Sokuten(M2) As String
    ''' <summary>
    ''' Pit_List holds the distances at which points are computed, with MaxPit valid entries;
    ''' PitDataSet rebuilds it and NO_L may swap in a merged, sorted array, so read it only up to
    ''' MaxPit.
    ''' </summary>
    Public Pit_List(M) As Double
    ''' <summary>
    ''' Scratch values shared by every sub; each sub overwrites the ones it uses, so a value left by
    ''' one call should not be read by another, except where a sub sets it again first, as the
    ''' drawing subs do with Xo1 and Yo1.
    ''' </summary>
    Dim Yn1, Yo1, Yn, L1, R2, A1, R1, Lo1, Xn, Xo1, Xn1, Xn2, Yn2 As Double
    Dim π, τrg, τrgn As Double
    ''' <summary>
    ''' These are Single, so the form inputs and lengths stored here keep about seven significant
    ''' digits before being passed on.
    ''' </summary>
    Dim L, Ln, pit, a, R, dvi, uni As Single
    ''' <summary>
    ''' Set only by kaku: a degree value when R1 &gt; R2, otherwise 0.
    ''' </summary>
    Public kakuα As Double

    ''' <summary>
    ''' Each msg field holds the MsgBox result (OK = 1) after a warning, and is set back to 0 when
    ''' its check passes.
    ''' </summary>
    Public msg2 As Integer
    Public Msg1 As Integer
    Public msg3 As Integer
    Public msg4 As Integer

    Public msg5 As Integer
    Public msg6 As Integer
    ''' <summary>
    ''' WL1 and WR1 have W + 1 = 4 slots; Chk_WL_List and Chk_WR_List fill them with the widths of
    ''' ticked rows, and MaxWL and MaxWR say how many were stored.
    ''' </summary>
    Public WL1(W) As Double
    Public WR1(W) As Double

    ''' <summary>
    ''' M and M2 are the upper bounds of Pit_List and of TKyori and Sokuten; W is that of WL1 and
    ''' WR1. The drawing subs declare a local W that shadows this one.
    ''' </summary>
    Public Const M As Integer = 11000
    ''' <summary>
    ''' Because chk_plsL redims TKyori and Sokuten to M2, at most 201 accepted grid rows can be
    ''' stored.
    ''' </summary>
    Public Const M2 As Integer = 200
    Const W As Integer = 3
    ''' <summary>
    ''' MaxKyori counts accepted rows in TKyori; MaxPit counts valid entries in Pit_List and is the
    ''' loop bound of the polyline subs.
    ''' </summary>
    Public MaxKyori As Integer
    Public MaxPit As Integer
    Public MaxWL As Integer
    Public MaxWR As Integer

    ''' <summary>
    ''' Uses the fixed inputs 75 and 80 instead of form values and only stores its results in module
    ''' fields; Lo1 is reused as the length argument for both the start and end calls.
    ''' </summary>
    Sub clo_Arc1()
        A1 = 75  'パラメータ
        R1 = 80  '始点半径
        Lo1 = CALC.Lo(A1, R1)
        L1 = Lo1

        '始点座標（固定点0, 0）とクロソイド座標値
        Xo1 = CALC.Xo(L1, R1)
        Yo1 = CALC.Yo(L1, R1)

        '終点座標とクロソイド値
        Xn1 = CALC.Xn(L1, A1)
        Yn1 = CALC.Yn(L1, A1)
        τrg = CALC.τrg(L1, A1)
    End Sub

    ''' <summary>
    ''' Reads A and the end radius from the form and takes CALC.Lo of them as the length, then walks
    ''' along that length in steps of 2.
    ''' </summary>
    Sub clo_cl()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.Lo(a, R)

        ' Example: L = 7 gives Int(3.5) = 3 steps, Ln = 2, 4, 6; with L = 6 the step Ln = 6 fails
        ' L > Ln, so only 2 and 4 are used.
        For k As Integer = 1 To Int(L / 2)
            Ln = 2 * k
            If L > Ln Then
                Xn = CALC.Xn(Ln, a)
                Yn = CALC.Yn(Ln, a)
                τrgn = CALC.τrg(Ln, a)

                ' At each step two points are taken from (Xn, Yn): one 5 units along angle π/2 +
                ' τrgn, and one 6 units along that angle plus π, on the opposite side; bb holds 6
                ' and is turned into a number when multiplied.
                Dim aa As Integer = 5
                Dim X80 As Single = Math.Cos(π / 2 + τrgn) * aa + Xn
                Dim Y80 As Single = Math.Sin(π / 2 + τrgn) * aa + Yn
                Dim αw As Double = π / 2 + τrgn + π
                Dim bb As String = 6
                Dim X81 As Single = Math.Cos(αw) * bb + Xn
                Dim Y81 As Single = Math.Sin(αw) * bb + Yn

            End If
        Next k

        '終点座標の確認
        '**************
        Xo1 = CALC.Xo(L, R)
        Yo1 = CALC.Yo(L, R)

    End Sub

    ''' <summary>
    ''' Calculates the length from A, R1 and R2, runs the radius check, then shows the length
    ''' rounded to three decimals.
    ''' </summary>
    Sub clo_L()
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        ' chk_R1 only warns; the length is still written to the form whatever it finds.
        chk_R1()
        ' Example: L = 12.34567 gives Int(12345.67 + 0.5) = 12346, divided by 1000 to 12.346 and
        ' formatted as "12.346".
        Form_cloA.Text_cloL.Text = Format(Int(L * 1000 + 0.5) / 1000, "0.000")
    End Sub

    ''' <summary>
    ''' Warns when a nonzero R1 is not larger than R2, e.g. R1 = 50 with R2 = 80; R1 = 0 skips the
    ''' test, so a zero start radius never raises the warning.
    ''' </summary>
    Sub chk_R1()
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)

        Msg1 = 0
        If R1 <> 0 And R1 <= R2 Then
            Beep()
            Msg1 = MsgBox("卵型で始点半径R1が終点半径R2より小さすぎます", MsgBoxStyle.Question, "曲線半径確認")
        End If

    End Sub

    ''' <summary>
    ''' Warns when A is zero or negative; Val returns 0 when the box has no leading number, so a
    ''' blank field triggers it too. R1 and R2 are reread into the shared fields along the way.
    ''' </summary>
    Sub chk_A()
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        msg2 = 0
        If a <= 0 Then
            Beep()
            msg2 = MsgBox("パラメータAが入力されていません", MsgBoxStyle.Question, "パラメータ確認")
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds TKyori and Sokuten from DataGridView1, with column 0 as the distance and column 1
    ''' as the station name. Rows with a blank or negative distance are skipped, and accepted rows
    ''' pack toward index 0, so a gap in the grid leaves no gap in the arrays.
    ''' </summary>
    Sub chk_plsL()
        Dim j As Integer = 0
        Dim chk As Boolean = False
        ' Clearing and then ReDim without Preserve drops every entry from an earlier check, so old
        ' distances never carry over.
        TKyori = Nothing
        Sokuten = Nothing
        ReDim TKyori(M2)   '追加距離を入れていく
        ReDim Sokuten(M2)
        With Form_cloA.DataGridView1
            For i As Integer = 0 To .RowCount - 1
                If .Item(0, i).Value <> "" Then
                    ' Zero is accepted as a distance, but only a value above zero sets chk; a grid
                    ' holding nothing but zeros still raises the warning.
                    If .Item(0, i).Value >= 0 Then
                        TKyori(j) = Val(.Item(0, i).Value)
                        Sokuten(j) = .Item(1, i).Value
                        j = j + 1
                        If .Item(0, i).Value > 0 Then
                            chk = True
                        End If
                    End If
                End If
            Next
        End With
        ' MaxKyori is stored before the warning, so it stays valid even when the sub leaves early.
        MaxKyori = j

        ' msg3 keeps the MsgBox result on this path and is cleared only when at least one positive
        ' distance was found.
        If chk = False Then
            Beep()
            msg3 = MsgBox("追加距離が入力されていません。作図チェックマークを解除するか距離を入力してください。", MsgBoxStyle.Question, "追加距離入力確認")
            Exit Sub
        End If
        msg3 = 0

    End Sub
    ''' <summary>
    ''' Checks that every row accepted by chk_plsL has a station name, so it must run after chk_plsL
    ''' has set MaxKyori. A cell that was never filled holds Nothing, which VB compares equal to an
    ''' empty string, so the same test catches it.
    ''' </summary>
    Sub chkNO_list()
        Dim chk2 As Boolean = False
        For i As Integer = 0 To MaxKyori - 1
            If Sokuten(i) = "" Then
                chk2 = True
            End If
        Next
        If chk2 = True Then
            Beep()
            msg4 = MsgBox("作図する測点名が入力されていません。作図チェックマークを解除するか測点名を入力してください。", MsgBoxStyle.Question, "測点名入力確認")
            Exit Sub
        End If
        msg4 = 0

    End Sub

    ''' <summary>
    ''' Collects left widths from DataGridView2 (column 0 tick box, column 1 width) into WL1 and
    ''' copies whether any row is ticked onto Chk_WL. Chk_WL is cleared first so it ends checked
    ''' only when this pass finds a ticked row.
    ''' </summary>
    Sub Chk_WL_List()
        Dim chk2 As Boolean = False
        Dim chk3 As Boolean = False
        Dim j As Integer
        Form_cloA.Chk_WL.CheckState = CheckState.Unchecked

        j = 0
        With Form_cloA.DataGridView2

            For i As Integer = 0 To .RowCount - 1
                ' A ticked row with a blank width sets chk3 and is not stored; later filled rows
                ' still pack from index 0. Example: ticked rows with 3.0, blank, 2.5 give WL1 =
                ' 3.0, 2.5, MaxWL = 2 and a warning.
                If .Item(0, i).Value = True Then
                    chk2 = True
                    '幅員の記入があればMaxWLを進める
                    If .Item(1, i).Value = "" Then
                        chk3 = True     '記入がなければchk3=True
                    Else
                        WL1(j) = Val(.Item(1, i).Value)
                        j = j + 1     '記入がある限り配列数を進める
                    End If
                End If
            Next
        End With
        ' MaxWL counts stored widths, not ticked rows.
        MaxWL = j

        ' msg5 keeps the MsgBox result only when a ticked row has no width; every other path ends
        ' with msg5 = 0.
        If chk2 Then
            Form_cloA.Chk_WL.CheckState = CheckState.Checked

            If chk3 Then
                Beep()
                msg5 = MsgBox("左路肩作図を選択しましたが幅員が入力されていません", MsgBoxStyle.Question, "左路肩幅員の確認")
                Exit Sub
            End If
            msg5 = 0

        End If

        msg5 = 0

    End Sub

    ''' <summary>
    ''' Same scheme as Chk_WL_List for the right side: column 2 is the tick box and column 3 the
    ''' width, and results go to WR1, MaxWR, Chk_WR and msg6.
    ''' </summary>
    Sub Chk_WR_List()
        Dim chk2 As Boolean = False
        Dim chk3 As Boolean = False
        Dim j As Integer

        Form_cloA.Chk_WR.CheckState = CheckState.Unchecked

        j = 0
        With Form_cloA.DataGridView2

            For i As Integer = 0 To .RowCount - 1
                If .Item(2, i).Value = True Then
                    chk2 = True
                    '幅員の記入があればMaxWRを進める
                    If .Item(3, i).Value = "" Then
                        chk3 = True     '記入がなければchk3=True
                    Else
                        WR1(j) = Val(.Item(3, i).Value)
                        j = j + 1     '記入がある限り配列数を進める
                    End If
                End If
            Next
        End With
        MaxWR = j

        If chk2 Then
            Form_cloA.Chk_WR.CheckState = CheckState.Checked
            If chk3 Then
                Beep()
                msg6 = MsgBox("右路肩作図を選択しましたが幅員が入力されていません", MsgBoxStyle.Question, "右路肩幅員の確認")
                Exit Sub
            End If
            msg6 = 0

        End If

        msg6 = 0

    End Sub

    Sub NO_list()

    End Sub

    ''' <summary>
    ''' Removes blank entries from List_L, walking from the last index to the first so that removing
    ''' item z never shifts an item still to be visited. With "a", "", "b": z = 2 keeps "b", z = 1
    ''' removes the blank, z = 0 keeps "a".
    ''' </summary>
    Sub spe_del()
        Dim max As Integer
        Dim z As Integer

        ' max is taken once before the loop; an empty list gives -1 and the loop does not run.
        max = Form_cloA.List_L.Items.Count - 1
        For i As Integer = 0 To max
            z = max - i
            If Form_cloA.List_L.Items.Item(z).ToString = "" Then    'listbox
                Form_cloA.List_L.Items.RemoveAt(z)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Merges the TKyori distances into Pit_List, then drops repeats and non-positive values and
    ''' sorts ascending. It needs PitDataSet to have set Pit_List and MaxPit, and chk_plsL to have
    ''' set TKyori and MaxKyori. Example: Pit_List 10, 20 and TKyori 0, 15, 20 become 10, 20, 0, 15,
    ''' 20, then 10, 20, 15, then 10, 15, 20.
    ''' </summary>
    Sub NO_L()
        ' temp has M + 1 slots like Pit_List and becomes the new Pit_List at the end.
        Dim temp(M) As Double
        Dim tempx As Double
        Dim Count As Integer

        ' Appended entries start at index MaxPit, so MaxPit + MaxKyori has to stay within the M +
        ' 1 = 11001 slots.
        For i As Integer = 0 To MaxKyori - 1
            Pit_List(MaxPit + i) = TKyori(i)
        Next i
        MaxPit = MaxPit + MaxKyori

        ' For each entry that is still non-negative, copies after its first occurrence are marked
        ' -1; the first copy reached by z brings Count to 1 and survives. Zeros are never counted,
        ' and entries already marked -1 are passed over as i reaches them.
        For i As Integer = 0 To MaxPit - 1
            Count = 0
            For z As Integer = 0 To MaxPit - 1
                If Pit_List(i) >= 0 Then
                    If Pit_List(i) = Pit_List(z) And Pit_List(i) <> 0 Then
                        Count = Count + 1
                        If Count > 1 Then Pit_List(z) = -1
                    End If
                End If
            Next z
        Next i

        Count = 0
        ' Only values above zero are kept, which removes both the -1 marks and any zero distances;
        ' MaxPit becomes the number kept.
        For i As Integer = 0 To MaxPit - 1
            If Pit_List(i) > 0 Then
                temp(Count) = Pit_List(i)
                Count = Count + 1
            End If
        Next i

        MaxPit = Count

        Pit_List = Nothing


        ' Each pass scans from the end down to i and swaps whenever temp(i) is larger, so
        ' afterwards temp(i) holds the smallest remaining value and the whole array ends in
        ' ascending order.
        For i As Integer = 0 To MaxPit - 1
            For z As Integer = MaxPit - 1 To i Step -1
                If temp(i) > temp(z) Then
                    tempx = temp(i)
                    temp(i) = temp(z)
                    temp(z) = tempx
                End If
            Next
        Next i

        ' Pit_List now refers to temp; entries at MaxPit and beyond stay 0.
        Pit_List = temp


    End Sub

    ''' <summary>
    ''' Builds Pit_List from the curve length, either at a fixed pitch (Opt_pit) or by cutting the
    ''' length into equal parts (Opt_dvi), keeping only points strictly inside the length since the
    ''' drawing subs write the start and end points themselves. If neither option is checked it
    ''' exits with Pit_List emptied and MaxPit left as it was.
    ''' </summary>
    Sub PitDataSet()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)

        Pit_List = Nothing
        ' ReDim without Preserve, so all M + 1 slots start at 0 on every call.
        ReDim Pit_List(M)

        Dim Count As Integer
        Dim linepit As Double

        If Form_cloA.Opt_pit.Checked = True Then
            pit = Val(Form_cloA.Text_pit.Text)
            Count = 0

            ' Example: L = 25 and pitch 10 give Int(2.5) = 2 points, 10 and 20; with L = 20 the
            ' point 20 fails L > linepit and only 10 is kept. A negative pitch gives a negative
            ' bound and no points.
            For i As Integer = 1 To Int(L / pit)
                linepit = pit * i

                If L > linepit Then
                    Pit_List(Count) = linepit
                    Count = Count + 1
                End If
            Next i
            MaxPit = Count

        ElseIf Form_cloA.Opt_dvi.Checked = True Then
            dvi = Val(Form_cloA.Text_dvi.Text)
            Dim linedvi As Double
            ' Example: L = 20 cut into 4 parts gives a spacing of 5 and points 5, 10, 15; the last
            ' multiple equals L and is dropped by the same test. CInt rounds the part count to the
            ' nearest whole number, halves going to the even one.
            linedvi = L / dvi
            Count = 0


            For i As Integer = 1 To CInt(dvi)
                linepit = linedvi * i
                If L > linepit Then
                    Pit_List(Count) = linepit
                    Count = Count + 1
                End If
            Next i

            MaxPit = Count
        Else
            Exit Sub
        End If

        ' When base lines, station circles or station text are ticked, the grid distances are
        ' merged in through NO_L, so TKyori must already hold the current rows; both branches call
        ' the same sub.
        If Form_cloA.Chk_BL.CheckState = CheckState.Checked Or Form_cloA.Chk_NO.CheckState = CheckState.Checked Then
            NO_L()
        ElseIf Form_cloA.Chk_NOtxt.CheckState = CheckState.Checked Then
            NO_L()
        End If

    End Sub

    ''' <summary>
    ''' Writes the centre polyline: the start pair 0,0, each Pit_List point inside the length, and
    ''' the end pair. Coordinates are scaled by uni (1000 under Opt_mmdrw, 1 under Opt_mdrw; if
    ''' neither is ticked uni keeps its last value) and rounded to 10 decimals.
    ''' </summary>
    Sub clo_CLpit()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)
        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If
        Xo1 = 0
        Yo1 = 0
        ' The start pair is 0,0 in both directions; mirroring only changes the later points.
        PrintLine(1, Xo1 & "," & Yo1)
        For i As Integer = 0 To MaxPit - 1
            Dim pitL As Double
            pitL = Pit_List(i)

            If L > pitL Then            'L<pitL=外れ値
                Dim pitLx, pitLy As Double

                ' dXn and dYn are both called with R1, the distance and A; only the dYn value is
                ' negated for Opt_cloR, which mirrors the curve about the X axis.
                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)

                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                End If

                PrintLine(1, pitLx & "," & pitLy)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If
        ' Only the last pair of the group carries a trailing vbCr; the other drawing subs end each
        ' group the same way.
        PrintLine(1, Xn2 & "," & Yn2 & vbCr)

    End Sub

    ''' <summary>
    ''' Writes the same lines as clo_CLpit; it reads the part count into dvi instead of the pitch,
    ''' and neither value is used in the loop, which follows Pit_List as PitDataSet left it.
    ''' </summary>
    Sub clo_CLdvi()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        dvi = Val(Form_cloA.Text_dvi.Text)
        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If

        Xo1 = 0
        Yo1 = 0
        PrintLine(1, Xo1 & "," & Yo1)
        For i As Integer = 0 To MaxPit - 1
            Dim pitL As Double
            pitL = Pit_List(i)

            If L > pitL Then
                Dim pitLx, pitLy As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                End If

                PrintLine(1, pitLx & "," & pitLy)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If
        PrintLine(1, Xn2 & "," & Yn2 & vbCr)

    End Sub

    ''' <summary>
    ''' Writes the left offset polyline: each centre point is moved sideways by the base width plus
    ''' an extra width, along π/2 + τrgR, or π/2 − τrgR with mirrored Y for Opt_cloR. The extra
    ''' width is W1 at the start, W2 at the end and, in between, what DeltaW or DeltaWn returns for
    ''' the distance.
    ''' </summary>
    Sub DWL_pit(SetWL As Double)
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)  '中心線ピッチ

        ' This local W hides the module constant W; SetWL is used only when Chk_WL is ticked,
        ' otherwise the base width is 0.
        Dim W As Single
        If Form_cloA.Chk_WL.CheckState = CheckState.Checked Then
            W = SetWL
        Else
            W = 0
        End If
        ' DataGridView用に、テキストボックス入力の変数を作っておく,左車道幅員
        Dim W1, W2 As Single
        Dim Wp, αp, X1, Y1 As Double
        ' Without Chk_dWL both extra widths are 0 and the line keeps the base width all along.
        If Form_cloA.Chk_dWL.CheckState = CheckState.Checked Then
            W1 = Val(Form_cloA.Text_dWL1.Text)
            W2 = Val(Form_cloA.Text_dWL2.Text)
        Else
            W1 = 0 : W2 = 0
        End If
        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If

        Xo1 = 0
        Yo1 = 0

        ' The start angle is τrgR at distance 0 plus a quarter turn. Example: if τrgR returns 0
        ' and W + W1 = 3.5 with uni = 1000, the start pair is 0,3500, straight up from the origin.
        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = π / 2 - Wp
        End If

        ' Rounding to 10 decimals turns the tiny residue of cos(π/2), about 6e-17 times the width,
        ' into 0 in cases like the one above.
        X1 = Math.Round(Math.Cos(αp) * (W + W1) * uni, 10, MidpointRounding.AwayFromZero) + Xo1
        Y1 = Math.Round(Math.Sin(αp) * (W + W1) * uni, 10, MidpointRounding.AwayFromZero) + Yo1

        PrintLine(1, X1 & "," & Y1)

        ' Entries at or beyond L are skipped, so the offset line has points at the same distances
        ' as the centre polyline.
        For i As Integer = 0 To MaxPit - 1
            Dim pitL As Double
            pitL = Pit_List(i)

            If L > pitL Then
                Dim pitLx, pitLy, X12, Y12 As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = π / 2 + Wp
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = π / 2 - Wp
                End If
                Dim pWL As Single   '新しい車道幅員
                ' Opt_Suritu selects DeltaW and any other state uses DeltaWn; both get the two
                ' extra widths, the length and the current distance.
                If Form_cloA.Opt_Suritu.Checked = True Then
                    pWL = CALC.DeltaW(W1, W2, L, pitL)
                Else
                    pWL = CALC.DeltaWn(W1, W2, L, pitL)
                End If
                Dim dWL11 As Single
                dWL11 = W + pWL
                ' The offset is rounded first and then added to the already rounded centre pair,
                ' so both parts sit on the same 10-decimal grid.
                X12 = Math.Round(Math.Cos(αp) * dWL11 * uni, 10, MidpointRounding.AwayFromZero) + pitLx
                Y12 = Math.Round(Math.Sin(αp) * dWL11 * uni, 10, MidpointRounding.AwayFromZero) + pitLy

                PrintLine(1, X12 & "," & Y12)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If

        ' The end point uses τrgR at the full length and W + W2, so the line ends at the end
        ' offset rather than at the last Pit_List point.
        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = π / 2 - Wp
        End If

        Dim X13, Y13 As Double
        X13 = Math.Round(Math.Cos(αp) * (W + W2) * uni, 10, MidpointRounding.AwayFromZero) + Xn2
        Y13 = Math.Round(Math.Sin(αp) * (W + W2) * uni, 10, MidpointRounding.AwayFromZero) + Yn2

        PrintLine(1, X13 & "," & Y13 & vbCr)

    End Sub


    ''' <summary>
    ''' Same output as DWL_pit with SetWLd as the base width; dvi is read, but the points still come
    ''' from Pit_List.
    ''' </summary>
    Sub DWL_dvi(SetWLd As Double)
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        dvi = Val(Form_cloA.Text_dvi.Text)
        Dim W As Single
        If Form_cloA.Chk_WL.CheckState = CheckState.Checked Then
            W = SetWLd
        Else
            W = 0
        End If

        ' DataGridView用に、テキストボックス入力の変数を作っておく,左車道幅員
        Dim W1, W2 As Single
        Dim Wp, αp, X1, Y1 As Double
        If Form_cloA.Chk_dWL.CheckState = CheckState.Checked Then
            W1 = Val(Form_cloA.Text_dWL1.Text)
            W2 = Val(Form_cloA.Text_dWL2.Text)
        Else
            W1 = 0 : W2 = 0
        End If

        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If
        Xo1 = 0
        Yo1 = 0

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = π / 2 - Wp
        End If

        X1 = Math.Round(Math.Cos(αp) * (W + W1) * uni, 10, MidpointRounding.AwayFromZero) + Xo1
        Y1 = Math.Round(Math.Sin(αp) * (W + W1) * uni, 10, MidpointRounding.AwayFromZero) + Yo1

        PrintLine(1, X1 & "," & Y1)

        For i As Integer = 0 To MaxPit - 1
            Dim pitL As Double
            pitL = Pit_List(i)

            If L > pitL Then
                Dim pitLx, pitLy, X12, Y12 As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = π / 2 + Wp
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = π / 2 - Wp
                End If
                Dim pWL As Single   '新しい車道幅員
                If Form_cloA.Opt_Suritu.Checked = True Then
                    pWL = CALC.DeltaW(W1, W2, L, pitL)
                Else
                    pWL = CALC.DeltaWn(W1, W2, L, pitL)
                End If
                Dim dWL11 As Single
                dWL11 = W + pWL
                X12 = Math.Round(Math.Cos(αp) * dWL11 * uni, 10, MidpointRounding.AwayFromZero) + pitLx
                Y12 = Math.Round(Math.Sin(αp) * dWL11 * uni, 10, MidpointRounding.AwayFromZero) + pitLy

                PrintLine(1, X12 & "," & Y12)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = π / 2 - Wp
        End If

        Dim X13, Y13 As Double
        X13 = Math.Round(Math.Cos(αp) * (W + W2) * uni, 10, MidpointRounding.AwayFromZero) + Xn2
        Y13 = Math.Round(Math.Sin(αp) * (W + W2) * uni, 10, MidpointRounding.AwayFromZero) + Yn2

        PrintLine(1, X13 & "," & Y13 & vbCr)

    End Sub

    ''' <summary>
    ''' Right-side counterpart of DWL_pit: the angle uses 3π/2 instead of π/2, so the points lie on
    ''' the other side of the centre line, and the widths come from Chk_WR, Text_dWR1 and Text_dWR2.
    ''' With τrgR = 0, W + WdR1 = 2 and uni = 1, the start pair is 0,-2.
    ''' </summary>
    Sub DWR_pit(SetWR As Double)
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)
        Dim W As Single
        If Form_cloA.Chk_WR.CheckState = CheckState.Checked Then
            W = SetWR
        Else
            W = 0
        End If

        Dim WdR1, WdR2 As Single
        If Form_cloA.Chk_dWR.CheckState = CheckState.Checked Then
            WdR1 = Val(Form_cloA.Text_dWR1.Text)
            WdR2 = Val(Form_cloA.Text_dWR2.Text)
        Else
            WdR1 = 0 : WdR2 = 0
        End If

        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If
        Xo1 = 0
        Yo1 = 0
        Dim Wp, X1, Y1, αp As Double

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = 3 * π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = 3 * π / 2 - Wp
        End If

        X1 = Math.Round(Math.Cos(αp) * (W + WdR1) * uni, 10, MidpointRounding.AwayFromZero) + Xo1
        Y1 = Math.Round(Math.Sin(αp) * (W + WdR1) * uni, 10, MidpointRounding.AwayFromZero) + Yo1
        PrintLine(1, X1 & "," & Y1)

        For i As Integer = 0 To MaxPit - 1
            Dim pitL As Double
            pitL = Pit_List(i)

            If L > pitL Then
                Dim pitLx, pitLy, X12, Y12 As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = 3 * π / 2 + Wp
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = 3 * π / 2 - Wp

                End If
                Dim pWR As Single
                If Form_cloA.Opt_Suritu.Checked = True Then
                    pWR = CALC.DeltaW(WdR1, WdR2, L, pitL)
                Else
                    pWR = CALC.DeltaWn(WdR1, WdR2, L, pitL)
                End If

                Dim dWR11 As Single
                dWR11 = W + pWR
                X12 = Math.Round(Math.Cos(αp) * dWR11 * uni, 10, MidpointRounding.AwayFromZero) + pitLx
                Y12 = Math.Round(Math.Sin(αp) * dWR11 * uni, 10, MidpointRounding.AwayFromZero) + pitLy

                PrintLine(1, X12 & "," & Y12)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = 3 * π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = 3 * π / 2 - Wp
        End If

        Dim X13, Y13 As Double
        X13 = Math.Round(Math.Cos(αp) * (W + WdR2) * uni, 10, MidpointRounding.AwayFromZero) + Xn2
        Y13 = Math.Round(Math.Sin(αp) * (W + WdR2) * uni, 10, MidpointRounding.AwayFromZero) + Yn2

        PrintLine(1, X13 & "," & Y13 & vbCr)

    End Sub

    ''' <summary>
    ''' Same as DWR_pit with SetWRd as the base width; the part count is read but the loop still
    ''' follows Pit_List.
    ''' </summary>
    Sub DWR_dvi(SetWRd As Double)
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        dvi = Val(Form_cloA.Text_dvi.Text)
        Dim W As Single
        If Form_cloA.Chk_WR.CheckState = CheckState.Checked Then
            W = SetWRd
        Else
            W = 0
        End If

        Dim WdR1, WdR2 As Single
        If Form_cloA.Chk_dWR.CheckState = CheckState.Checked Then
            WdR1 = Val(Form_cloA.Text_dWR1.Text)
            WdR2 = Val(Form_cloA.Text_dWR2.Text)
        Else
            WdR1 = 0 : WdR2 = 0
        End If
        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If

        Xo1 = 0
        Yo1 = 0
        Dim Wp, X1, Y1, αp As Double

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = 3 * π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = 3 * π / 2 - Wp
        End If

        X1 = Math.Round(Math.Cos(αp) * (W + WdR1) * uni, 10, MidpointRounding.AwayFromZero) + Xo1
        Y1 = Math.Round(Math.Sin(αp) * (W + WdR1) * uni, 10, MidpointRounding.AwayFromZero) + Yo1
        PrintLine(1, X1 & "," & Y1)

        For i As Integer = 0 To MaxPit - 1
            Dim pitL As Double
            pitL = Pit_List(i)

            If L > pitL Then
                Dim pitLx, pitLy, X12, Y12 As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = 3 * π / 2 + Wp
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = 3 * π / 2 - Wp

                End If
                Dim pWR As Single
                If Form_cloA.Opt_Suritu.Checked = True Then
                    pWR = CALC.DeltaW(WdR1, WdR2, L, pitL)
                Else
                    pWR = CALC.DeltaWn(WdR1, WdR2, L, pitL)
                End If

                Dim dWR11 As Single
                dWR11 = W + pWR
                X12 = Math.Round(Math.Cos(αp) * dWR11 * uni, 10, MidpointRounding.AwayFromZero) + pitLx
                Y12 = Math.Round(Math.Sin(αp) * dWR11 * uni, 10, MidpointRounding.AwayFromZero) + pitLy

                PrintLine(1, X12 & "," & Y12)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = 3 * π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = 3 * π / 2 - Wp
        End If

        Dim X13, Y13 As Double
        X13 = Math.Round(Math.Cos(αp) * (W + WdR2) * uni, 10, MidpointRounding.AwayFromZero) + Xn2
        Y13 = Math.Round(Math.Sin(αp) * (W + WdR2) * uni, 10, MidpointRounding.AwayFromZero) + Yn2

        PrintLine(1, X13 & "," & Y13 & vbCr)

    End Sub


    ''' <summary>
    ''' Writes one "_line" segment per station on the left, from the centre point out by the Text_BL
    ''' length along π/2 ± τrgR. Segments go at the start, at each TKyori distance strictly between
    ''' 0 and L, and at the end, each as three lines: the command, the centre pair, and the outer
    ''' pair with a trailing vbCr.
    ''' </summary>
    Sub DBL_pit()

        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)
        Dim BL As Single
        ' Without Chk_BL the length is 0, so each segment starts and ends at the same point.
        If Form_cloA.Chk_BL.CheckState = CheckState.Checked Then
            BL = Val(Form_cloA.Text_BL.Text)
        Else
            BL = 0
        End If

        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If

        If Form_cloA.Chk_BL.CheckState = CheckState.Checked Or Form_cloA.Chk_NO.CheckState = CheckState.Checked Then
        ElseIf Form_cloA.Chk_NOtxt.CheckState = CheckState.Checked Then
        End If

        Xo1 = 0
        Yo1 = 0
        Dim Wp, X1, Y1, αp As Double

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = π / 2 - Wp
        End If

        X1 = Math.Round(Math.Cos(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Xo1
        Y1 = Math.Round(Math.Sin(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Yo1
        PrintLine(1, "_line")
        PrintLine(1, Xo1 & "," & Yo1)
        PrintLine(1, X1 & "," & Y1 & vbCr)

        ' This loop follows TKyori, not Pit_List, so segments appear only at distances typed into
        ' DataGridView1; zero distances are skipped because the start segment is already written.
        For i As Integer = 0 To MaxKyori - 1
            Dim pitL As Double
            pitL = TKyori(i)

            If L > pitL And pitL <> 0 Then
                Dim pitLx, pitLy, X12, Y12 As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = π / 2 + Wp
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = π / 2 - Wp
                End If

                X12 = Math.Round(Math.Cos(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + pitLx
                Y12 = Math.Round(Math.Sin(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + pitLy
                PrintLine(1, "_line")
                PrintLine(1, pitLx & "," & pitLy)

                PrintLine(1, X12 & "," & Y12 & vbCr)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = π / 2 - Wp
        End If

        Dim X13, Y13 As Double
        X13 = Math.Round(Math.Cos(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Xn2
        Y13 = Math.Round(Math.Sin(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Yn2
        PrintLine(1, "_line")
        PrintLine(1, Xn2 & "," & Yn2)
        PrintLine(1, X13 & "," & Y13 & vbCr)

    End Sub
    ''' <summary>
    ''' Right counterpart of DBL_pit: same Text_BL length, but the angle is 3π/2 ± τrgR, so each
    ''' segment points to the other side of the centre line.
    ''' </summary>
    Sub DBR_pit()

        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)
        Dim BL As Single
        If Form_cloA.Chk_BL.CheckState = CheckState.Checked Then
            BL = Val(Form_cloA.Text_BL.Text)
        Else
            BL = 0
        End If

        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
        End If

        If Form_cloA.Chk_BL.CheckState = CheckState.Checked Or Form_cloA.Chk_NO.CheckState = CheckState.Checked Then
        ElseIf Form_cloA.Chk_NOtxt.CheckState = CheckState.Checked Then
        End If
        Xo1 = 0
        Yo1 = 0
        Dim Wp, X1, Y1, αp As Double

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = 3 * π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, 0, a)
            αp = 3 * π / 2 - Wp
        End If

        X1 = Math.Round(Math.Cos(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Xo1
        Y1 = Math.Round(Math.Sin(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Yo1
        PrintLine(1, "_line")
        PrintLine(1, Xo1 & "," & Yo1)
        PrintLine(1, X1 & "," & Y1 & vbCr)
        For i As Integer = 0 To MaxKyori - 1
            Dim pitL As Double
            pitL = TKyori(i)

            If L > pitL And pitL <> 0 Then
                Dim pitLx, pitLy, X12, Y12 As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = 3 * π / 2 + Wp
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    Wp = CALC.τrgR(R1, pitL, a)
                    αp = 3 * π / 2 - Wp
                End If

                X12 = Math.Round(Math.Cos(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + pitLx
                Y12 = Math.Round(Math.Sin(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + pitLy
                PrintLine(1, "_line")
                PrintLine(1, pitLx & "," & pitLy)
                PrintLine(1, X12 & "," & Y12 & vbCr)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If

        If Form_cloA.Opt_cloL.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = 3 * π / 2 + Wp
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Wp = CALC.τrgR(R1, L, a)
            αp = 3 * π / 2 - Wp
        End If

        Dim X13, Y13 As Double
        X13 = Math.Round(Math.Cos(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Xn2
        Y13 = Math.Round(Math.Sin(αp) * BL * uni, 10, MidpointRounding.AwayFromZero) + Yn2
        PrintLine(1, "_line")
        PrintLine(1, Xn2 & "," & Yn2)
        PrintLine(1, X13 & "," & Y13 & vbCr)

    End Sub

    ''' <summary>
    ''' Writes a "_circle" entry at the start, at each TKyori distance strictly between 0 and L, and
    ''' at the end; each entry is the command followed by the centre pair, a vbCr and the radius.
    ''' </summary>
    Sub NO_pit()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)

        ' Local R hides the module field R. RNO stays 0 unless Chk_NO is ticked, which gives a
        ' radius of 0.
        Dim R, RNO, SCL As Single
        If Form_cloA.Chk_NO.CheckState = CheckState.Checked Then
            RNO = Val(Form_cloA.Text_NO.Text)
        Else
        End If

        ' A blank or non-positive scale falls back to 1.
        If Val(Form_cloA.Comb_scl.Text) > 0 Then
            SCL = Val(Form_cloA.Comb_scl.Text)
        Else : SCL = 1
        End If
        ' Radius is RNO·SCL/2, divided by a further 1000 under Opt_mdrw: RNO = 2 with SCL = 500
        ' gives 500 under Opt_mmdrw and 0.5 under Opt_mdrw. If neither option is ticked R stays 0
        ' and uni keeps its last value.
        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
            R = RNO * SCL / 2
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
            R = RNO * SCL / 1000 / 2
        End If

        If Form_cloA.Chk_BL.CheckState = CheckState.Checked Or Form_cloA.Chk_NO.CheckState = CheckState.Checked Then
        ElseIf Form_cloA.Chk_NOtxt.CheckState = CheckState.Checked Then
        End If
        Xo1 = 0
        Yo1 = 0

        PrintLine(1, "_circle")
        PrintLine(1, Xo1 & "," & Yo1 & vbCr & R)

        ' As in the base-line subs, only distances strictly between 0 and L get a circle, since
        ' the start and end circles are written outside the loop.
        For i As Integer = 0 To MaxKyori - 1
            Dim pitL As Double
            pitL = TKyori(i)

            If L > pitL And pitL <> 0 Then
                Dim pitLx, pitLy As Double

                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                End If

                PrintLine(1, "_circle")
                PrintLine(1, pitLx & "," & pitLy & vbCr & R)

            End If
        Next i

        Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        If Form_cloA.Opt_cloL.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
        ElseIf Form_cloA.Opt_cloR.Checked = True Then
            Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
        End If

        PrintLine(1, "_circle")
        PrintLine(1, Xn2 & "," & Yn2 & vbCr & R)

    End Sub

    ''' <summary>
    ''' Writes station names as "text" entries on the left of the centre line, each placed R11 from
    ''' its centre point along π/2 ± τrgR. A zero distance in the first row labels the start point
    ''' and one in the last row labels the end point; other rows are labelled where 0 &lt; distance
    ''' &lt; L.
    ''' </summary>
    Sub NOTxt_DrwL()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)
        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)

        Dim KAKU As Double
        Dim α, kakud, Xc, Yc As Double

        Dim R8, R10, R11, R12, SCL As Single
        ' Blank or non-positive Text_NO and Text_NOtxt fall back to 1 before scaling.
        If Val(Form_cloA.Text_NO.Text) > 0 Then
            R10 = Val(Form_cloA.Text_NO.Text)
        Else
            R10 = 1
        End If
        If Val(Form_cloA.Text_NOtxt.Text) > 0 Then
            R12 = Val(Form_cloA.Text_NOtxt.Text)
        Else
            R12 = 1
        End If
        If Val(Form_cloA.Comb_scl.Text) > 0 Then
            SCL = Val(Form_cloA.Comb_scl.Text)
        Else
            SCL = 1
        End If
        ' The offset and R12 are both multiplied by the scale, and divided by 1000 under Opt_mdrw:
        ' Text_NO = 3 with scale 500 gives R11 = 1500, or 1.5.
        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
            R11 = R10 * SCL
            R8 = R10 * SCL
            R12 = R12 * SCL
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
            R11 = R10 * SCL / 1000
            R8 = R10 * SCL / 1000
            R12 = R12 * SCL / 1000
        End If

        ' The first row is written at the origin when its distance is 0 or less.
        If MaxKyori >= 0 And TKyori(0) <= 0 Then
            Xo1 = 0
            Yo1 = 0

            If Form_cloA.Opt_cloL.Checked = True Then
                KAKU = CALC.τrgR(R1, 0, a)
                α = π / 2 + KAKU
                ' kakud is KAKU in degrees rounded to 10 decimals, e.g. 0.1 rad gives
                ' 5.7295779513; for Opt_cloR the sign is flipped to match the negated Y values.
                kakud = Math.Round(KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
            ElseIf Form_cloA.Opt_cloR.Checked = True Then
                KAKU = CALC.τrgR(R1, 0, a)
                α = π / 2 - KAKU
                kakud = Math.Round(-1 * KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
            End If

            Xc = Math.Round(Math.Cos(α) * R11, 10, MidpointRounding.AwayFromZero) + Xo1
            Yc = Math.Round(Math.Sin(α) * R11, 10, MidpointRounding.AwayFromZero) + Yo1
            ' Each label takes three PrintLine calls: the "text" header with its two option lines,
            ' the placement pair, then R12, the degree value and the name, separated by vbCr.
            PrintLine(1, "text" & vbCr & "j" & vbCr & "bc")
            PrintLine(1, Xc & "," & Yc)
            PrintLine(1, R12 & vbCr & kakud & vbCr & Sokuten(0))

        End If

        Dim Mink As Integer
        Dim Maxk As Integer

        ' Mink and Maxk leave out the first or last row when it was already written as the start
        ' or end label. With TKyori 0, 15, 30, 0 (MaxKyori = 4) the loop covers indices 1 to 2.
        If MaxKyori > 0 And TKyori(0) <= 0 Then
            Mink = 1
        ElseIf MaxKyori >= 0 And TKyori(0) > 0 Then
            Mink = 0
        End If
        ' A single row of 0 makes Maxk = -1, so the loop does not run and that one row is written
        ' at both the start and the end.
        If MaxKyori > 0 And TKyori(MaxKyori - 1) <= 0 Then
            Maxk = MaxKyori - 2
        ElseIf MaxKyori >= 0 And TKyori(MaxKyori - 1) > 0 Then
            Maxk = MaxKyori - 1
        End If
        For i As Integer = Mink To Maxk
            Dim pitL As Double
            pitL = TKyori(i)

            ' The loop still tests 0 < distance < L, so rows outside the curve get no label.
            If L > pitL And pitL > 0 Then
                Dim pitLx, pitLy, X12, Y12 As Double
                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    KAKU = CALC.τrgR(R1, pitL, a)
                    α = π / 2 + KAKU
                    kakud = Math.Round(KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    KAKU = CALC.τrgR(R1, pitL, a)
                    α = π / 2 - KAKU
                    kakud = Math.Round(-1 * KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
                End If
                Xc = Math.Round(Math.Cos(α) * R11, 10, MidpointRounding.AwayFromZero) + pitLx
                Yc = Math.Round(Math.Sin(α) * R11, 10, MidpointRounding.AwayFromZero) + pitLy
                PrintLine(1, "text" & vbCr & "j" & vbCr & "bc")
                PrintLine(1, Xc & "," & Yc)
                PrintLine(1, R12 & vbCr & kakud & vbCr & Sokuten(i))

            End If
        Next i

        ' The end label uses the last row's name, the end point and the angle at the full length.
        If MaxKyori > 0 And TKyori(MaxKyori - 1) <= 0 Then
            Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
            If Form_cloA.Opt_cloL.Checked = True Then
                Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
            ElseIf Form_cloA.Opt_cloR.Checked = True Then
                Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
            End If
            If Form_cloA.Opt_cloL.Checked = True Then
                KAKU = CALC.τrgR(R1, L, a)
                α = π / 2 + KAKU
                kakud = Math.Round(KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
            ElseIf Form_cloA.Opt_cloR.Checked = True Then
                KAKU = CALC.τrgR(R1, L, a)
                α = π / 2 - KAKU
                kakud = Math.Round(-1 * KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
            End If
            Xc = Math.Round(Math.Cos(α) * R11, 10, MidpointRounding.AwayFromZero) + Xn2
            Yc = Math.Round(Math.Sin(α) * R11, 10, MidpointRounding.AwayFromZero) + Yn2
            PrintLine(1, "text" & vbCr & "j" & vbCr & "bc")
            PrintLine(1, Xc & "," & Yc)
            PrintLine(1, R12 & vbCr & kakud & vbCr & Sokuten(MaxKyori - 1))


        End If

    End Sub
    ''' <summary>
    ''' Right-side counterpart of NOTxt_DrwL: the label offset uses 3π/2 ± τrgR so it sits on the
    ''' other side, and 180 is added to the degree value; with τrgR = 0 the label is placed straight
    ''' below the point at 180 degrees.
    ''' </summary>
    Sub NOTxt_DrwR()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)

        L = CALC.L(a, R1, R2)
        pit = Val(Form_cloA.Text_pit.Text)

        Dim KAKU As Double
        Dim α, kakud, Xc, Yc As Double
        Dim R8, R10, R11, R12, SCL As Single
        If Val(Form_cloA.Text_NO.Text) > 0 Then
            R10 = Val(Form_cloA.Text_NO.Text)
        Else
            R10 = 1
        End If
        If Val(Form_cloA.Text_NOtxt.Text) > 0 Then
            R12 = Val(Form_cloA.Text_NOtxt.Text)
        Else
            R12 = 1
        End If
        If Val(Form_cloA.Comb_scl.Text) > 0 Then
            SCL = Val(Form_cloA.Comb_scl.Text)
        Else
            SCL = 1
        End If

        If Form_cloA.Opt_mmdrw.Checked = True Then
            uni = 1000
            R8 = R10 * SCL
            R11 = R10 * SCL
            R12 = R12 * SCL
        ElseIf Form_cloA.Opt_mdrw.Checked = True Then
            uni = 1
            R8 = R10 * SCL / 1000
            R11 = R10 * SCL / 1000
            R12 = R12 * SCL / 1000
        End If

        If MaxKyori >= 0 And TKyori(0) <= 0 Then
            Xo1 = 0
            Yo1 = 0

            If Form_cloA.Opt_cloL.Checked = True Then
                KAKU = CALC.τrgR(R1, 0, a)
                α = 3 * π / 2 + KAKU
                ' Example: KAKU = 0.1 gives 5.7295779513 + 180 = 185.7295779513, and
                ' 174.2704220487 under Opt_cloR.
                kakud = Math.Round(KAKU * 180 / π + 180, 10, MidpointRounding.AwayFromZero)
            ElseIf Form_cloA.Opt_cloR.Checked = True Then
                KAKU = CALC.τrgR(R1, 0, a)
                α = 3 * π / 2 - KAKU
                kakud = Math.Round(-1 * KAKU * 180 / π + 180, 10, MidpointRounding.AwayFromZero)
            End If

            Xc = Math.Round(Math.Cos(α) * R11, 10, MidpointRounding.AwayFromZero) + Xo1
            Yc = Math.Round(Math.Sin(α) * R11, 10, MidpointRounding.AwayFromZero) + Yo1
            PrintLine(1, "text" & vbCr & "j" & vbCr & "bc")
            PrintLine(1, Xc & "," & Yc)
            PrintLine(1, R12 & vbCr & kakud & vbCr & Sokuten(0))

        End If

        Dim Mink As Integer
        Dim Maxk As Integer
        ' Same row selection as NOTxt_DrwL: rows already written as the start or end label are
        ' left out of the loop.
        If MaxKyori > 0 And TKyori(0) <= 0 Then
            Mink = 1
        ElseIf MaxKyori >= 0 And TKyori(0) > 0 Then
            Mink = 0
        End If

        If MaxKyori > 0 And TKyori(MaxKyori - 1) <= 0 Then
            Maxk = MaxKyori - 2
        ElseIf MaxKyori >= 0 And TKyori(MaxKyori - 1) > 0 Then
            Maxk = MaxKyori - 1
        End If

        For i As Integer = Mink To Maxk
            Dim pitL As Double
            pitL = TKyori(i)

            If L > pitL And pitL > 0 Then
                Dim pitLx, pitLy, X12, Y12 As Double
                pitLx = Math.Round(CALC.dXn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                If Form_cloA.Opt_cloL.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * uni, 10, MidpointRounding.AwayFromZero)
                    KAKU = CALC.τrgR(R1, pitL, a)
                    α = 3 * π / 2 + KAKU
                    kakud = Math.Round(KAKU * 180 / π + 180, 10, MidpointRounding.AwayFromZero)
                ElseIf Form_cloA.Opt_cloR.Checked = True Then
                    pitLy = Math.Round(CALC.dYn(R1, pitL, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
                    KAKU = CALC.τrgR(R1, pitL, a)
                    α = 3 * π / 2 - KAKU
                    kakud = Math.Round(-1 * KAKU * 180 / π + 180, 10, MidpointRounding.AwayFromZero)
                End If
                Xc = Math.Round(Math.Cos(α) * R11, 10, MidpointRounding.AwayFromZero) + pitLx
                Yc = Math.Round(Math.Sin(α) * R11, 10, MidpointRounding.AwayFromZero) + pitLy
                PrintLine(1, "text" & vbCr & "j" & vbCr & "bc")
                PrintLine(1, Xc & "," & Yc)
                PrintLine(1, R12 & vbCr & kakud & vbCr & Sokuten(i))

            End If
        Next i

        If MaxKyori > 0 And TKyori(MaxKyori - 1) <= 0 Then
            Xn2 = Math.Round(CALC.dXn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
            If Form_cloA.Opt_cloL.Checked = True Then
                Yn2 = Math.Round(CALC.dYn(R1, L, a) * uni, 10, MidpointRounding.AwayFromZero)
            ElseIf Form_cloA.Opt_cloR.Checked = True Then
                Yn2 = Math.Round(CALC.dYn(R1, L, a) * -1 * uni, 10, MidpointRounding.AwayFromZero)
            End If
            If Form_cloA.Opt_cloL.Checked = True Then
                KAKU = CALC.τrgR(R1, L, a)
                α = 3 * π / 2 + KAKU
                kakud = Math.Round(KAKU * 180 / π + 180, 10, MidpointRounding.AwayFromZero)
            ElseIf Form_cloA.Opt_cloR.Checked = True Then
                KAKU = CALC.τrgR(R1, L, a)
                α = 3 * π / 2 - KAKU
                kakud = Math.Round(-1 * KAKU * 180 / π + 180, 10, MidpointRounding.AwayFromZero)
            End If
            Xc = Math.Round(Math.Cos(α) * R11, 10, MidpointRounding.AwayFromZero) + Xn2
            Yc = Math.Round(Math.Sin(α) * R11, 10, MidpointRounding.AwayFromZero) + Yn2
            PrintLine(1, "text" & vbCr & "j" & vbCr & "bc")
            PrintLine(1, Xc & "," & Yc)
            PrintLine(1, R12 & vbCr & kakud & vbCr & Sokuten(MaxKyori - 1))

        End If
    End Sub

    ''' <summary>
    ''' Sets kakuα from the start radius when R1 &gt; R2: the length comes from CALC.Lo(a, R1), and
    ''' τrg at that length is turned into degrees, negated for Opt_cloL and kept positive for
    ''' Opt_cloR. When R1 &lt;= R2 kakuα is 0; when R1 &gt; R2 but neither direction is ticked it
    ''' keeps its earlier value.
    ''' </summary>
    Sub kaku()
        π = PI   '3.141592
        a = Val(Form_cloA.Text_cloA.Text)
        R1 = Val(Form_cloA.Text_cloR1.Text)
        R2 = Val(Form_cloA.Text_cloR2.Text)

        If R1 > R2 Then
            L = CALC.Lo(a, R1)
            Dim KAKU As Double
            Dim α As Double
            If Form_cloA.Opt_cloL.Checked = True Then
                KAKU = CALC.τrg(L, a)
                α = π / 2
                ' Example: τrg = 0.1 gives kakuα = -5.7295779513 here and +5.7295779513 under
                ' Opt_cloR, the reverse of the sign used for labels in NOTxt_DrwL.
                kakuα = Math.Round(-1 * KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
                Exit Sub
            ElseIf Form_cloA.Opt_cloR.Checked = True Then

                KAKU = CALC.τrg(L, a)
                α = π / 2
                kakuα = Math.Round(1 * KAKU * 180 / π, 10, MidpointRounding.AwayFromZero)
                Exit Sub
            Else
            End If
        Else : kakuα = 0


        End If


    End Sub

End Module
