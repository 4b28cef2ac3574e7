' Builds an AutoCAD script of clothoid drawing commands from the form's settings and hands it to a
' running AutoCAD session, and also prepares the form's inputs and its two data grids. Col_Draw
' checks the shared Acad values, recreates CloDrw.scr beside the executable, and keeps file number
' 1 open while it writes each section. The drawing helpers (clo_CLpit, DWL_pit, DBL_pit and the
' rest) are called between a section's command name and its closing lines. Once the file is
' closed, the script command is sent to AutoCAD. The load handler sizes both grids by screen DPI
' and sets a default for every input, and the grid handlers highlight the cell being edited,
' format numeric columns to three decimals and filter keystrokes.
Partial Class Form_cloA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the whole script and starts it in AutoCAD. Each enabled part (center line, left
    ''' widths, right widths, BL, NO points, NO text) is bracketed by osnapcoord 1 and osnapcoord 2,
    ''' so the parts are independent and any combination of them can be written.
    ''' </summary>
    Private Sub Col_Draw()
        Dim scr_folder As String
        Dim fs As Object
        Dim ts As Object
        ' PitDataSet and com_Acad run before the checks below, which read Acad.procName and
        ' Acad.dwgName. If either is empty, the method returns before any script file is touched.
        PitDataSet()
        com_Acad()

        If Acad.procName = "" Then
            MessageBox.Show("AutoCADが起動していません", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Acad.dwgName = "" Then
            MessageBox.Show("図面が開かれていません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The script always goes to a fixed name in the application folder, so each run replaces
        ' the previous script.
        scr_folder = My.Application.Info.DirectoryPath & "\CloDrw.scr"

        ' The old file is deleted first because CreateTextFile with overwrite False raises an
        ' error when the file already exists. The empty file is closed at once, and VB file I/O
        ' reopens it below.
        fs = CreateObject("scripting.FileSystemobject", "")
        If fs.FileExists(scr_folder) Then
            fs.deletefile(scr_folder)
        End If
        ts = fs.CreateTextFile(scr_folder, False)
        ts.Close()
        fs = Nothing

        Dim polstr As String

        ' The polyline option writes _pline and the spline option writes _spline. Every line or
        ' curve in the script is started with this same command name.
        If Opt_poly.Checked = True Then
            polstr = "_pline"
        ElseIf Opt_sply.Checked = True Then
            polstr = "_spline"
        End If


        ' FILEDIA 0 makes the SCRIPT command read the file name from the command line instead of
        ' opening a dialog. The quotes keep a path with spaces as one argument. The text is held
        ' in Text_Acad_1 until it is sent at the end.
        Text_Acad_1.Text = "filedia 0 script """ & scr_folder & """"
        ' OpenMode.Output truncates the empty file. Number 1 is the handle that every PrintLine in
        ' this method writes to.
        FileOpen(1, scr_folder, OpenMode.Output)

        If Opt_CLTr.Checked = True Then
            ' The vbCr splits the command name and its value onto separate script lines. Setting
            ' the AutoCAD OSNAPCOORD variable to 1 lets coordinates typed by the script override
            ' running object snaps, and the section's end sets it back to 2.
            PrintLine(1, ("osnapcoord" & vbCr & "1"))
            PrintLine(1, (polstr))
            If Opt_pit.Checked = True Then
                clo_CLpit()
            ElseIf Opt_dvi.Checked = True Then
                clo_CLdvi()
            Else
                Exit Sub
            End If
            ' Only the spline command gets this extra Enter after its points. A polyline needs no
            ' further input to finish here.
            If Opt_sply.Checked = True Then
                PrintLine(1, (vbCr))
            End If
            PrintLine(1, ("osnapcoord" & vbCr & "2"))
        End If
        ' Left-side lines are written when either the width box or the variable-width box is
        ' checked.
        If (Chk_WL.CheckState = CheckState.Checked) Or (Chk_dWL.CheckState = CheckState.Checked) Then
            PrintLine(1, ("osnapcoord" & vbCr & "1"))
            Dim i As Integer

            ' When only the variable-width box is checked, exactly one curve is drawn, and 0 is
            ' passed as its offset. Otherwise one curve is drawn per entry of the shared WL1
            ' array.
            If (Chk_WL.CheckState = CheckState.Unchecked) And (Chk_dWL.CheckState = CheckState.Checked) Then
                PrintLine(1, (polstr))
                If Opt_pit.Checked = True Then
                    DWL_pit(0)
                ElseIf Opt_dvi.Checked = True Then
                    DWL_dvi(0)
                Else
                    Exit Sub
                End If
                If Opt_sply.Checked = True Then
                    PrintLine(1, (vbCr))
                End If
            Else
                ' Each pass starts a new command with its own offset. For example, MaxWL = 3
                ' writes three separate polylines or splines, for WL1(0), WL1(1) and WL1(2).
                For i = 0 To MaxWL - 1
                    PrintLine(1, (polstr))
                    If Opt_pit.Checked = True Then
                        DWL_pit(WL1(i))
                    ElseIf Opt_dvi.Checked = True Then
                        DWL_dvi(WL1(i))
                    Else
                        Exit Sub
                    End If
                    If Opt_sply.Checked = True Then
                        PrintLine(1, (vbCr))
                    End If
                Next i
            End If
            PrintLine(1, ("osnapcoord" & vbCr & "2"))
        End If
        ' Mirrors the left-side block, using the right-side checks, MaxWR and the WR1 array.
        If (Chk_WR.CheckState = CheckState.Checked) Or (Chk_dWR.CheckState = CheckState.Checked) Then
            PrintLine(1, ("osnapcoord" & vbCr & "1"))
            Dim i As Integer
            If (Chk_WR.CheckState = CheckState.Unchecked) And (Chk_dWR.CheckState = CheckState.Checked) Then
                PrintLine(1, (polstr))
                If Opt_pit.Checked = True Then
                    DWR_pit(0)
                ElseIf Opt_dvi.Checked = True Then
                    DWR_dvi(0)
                Else
                    Exit Sub
                End If
                If Opt_sply.Checked = True Then
                    PrintLine(1, (vbCr))
                End If
            Else
                For i = 0 To MaxWR - 1
                    PrintLine(1, (polstr))
                    If Opt_pit.Checked = True Then
                        DWR_pit(WR1(i))
                    ElseIf Opt_dvi.Checked = True Then
                        DWR_dvi(WR1(i))
                    Else
                        Exit Sub
                    End If
                    If Opt_sply.Checked = True Then
                        PrintLine(1, (vbCr))
                    End If
                Next i
            End If
            PrintLine(1, ("osnapcoord" & vbCr & "2"))
        End If

        ' With Chk_NO2 checked, only the side chosen by Opt_cloL or Opt_cloR is written. In every
        ' other case, both sides are written, left first.
        If Chk_BL.CheckState = CheckState.Checked Then
            PrintLine(1, ("osnapcoord" & vbCr & "1"))

            If (Chk_NO2.CheckState = CheckState.Checked) And (Opt_cloL.Checked = True) Then
                DBL_pit()
            ElseIf (Chk_NO2.CheckState = CheckState.Checked) And (Opt_cloR.Checked = True) Then
                DBR_pit()
            Else
                DBL_pit()
                DBR_pit()
            End If
            PrintLine(1, ("osnapcoord" & vbCr & "2"))
        End If

        ' Writes the NO points section through NO_pit, inside its own osnapcoord bracket.
        If Chk_NO.CheckState = CheckState.Checked Then
            PrintLine(1, ("osnapcoord" & vbCr & "1"))
            NO_pit()
            PrintLine(1, ("osnapcoord" & vbCr & "2"))
        End If

        If Chk_NOtxt.CheckState = CheckState.Checked Then
            PrintLine(1, ("osnapcoord" & vbCr & "1"))
            ' An unchecked Chk_NOtxt2 places the NO text by the left routine, and a checked one by
            ' the right routine.
            If Chk_NOtxt2.CheckState = CheckState.Unchecked Then
                NOTxt_DrwL()
            Else
                NOTxt_DrwR()
            End If
            PrintLine(1, ("osnapcoord" & vbCr & "2"))
        End If

        ' The file is closed before anything is sent, so AutoCAD reads a complete script. Escape
        ' clears any pending command, and AppActivate focuses the AutoCAD process by its stored id
        ' before the SCRIPT line is sent.
        FileClose(1)
        send_Esc()
        AppActivate(Acad.proId)
        send_Com(Text_Acad_1.Text)
        ' After the SCRIPT command has been sent, FILEDIA is set back to 1.
        Text_Acad_1.Text = "filedia 1"
        send_Com(Text_Acad_1.Text)
    End Sub

    ''' <summary>
    ''' Recalculates through clo_cl. This method has no Handles clause, so it runs only for events
    ''' connected to it with AddHandler.
    ''' </summary>
    Private Sub cmd_calc1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        clo_cl()
    End Sub

    ''' <summary>
    ''' Passes straight to chkNO_list, and like the handler above it carries no Handles clause.
    ''' </summary>
    Private Sub Command24_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        chkNO_list()
    End Sub

    ''' <summary>
    ''' Sets every control to its starting state. The order matters in places: clo_L runs only after
    ''' the A, R1 and R2 boxes already hold their defaults.
    ''' </summary>
    Private Sub Form_cloA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        pass_Siyo()

        ' GetProcessesByName returns every process with this executable's name, the current one
        ' included. A UBound above 0 means at least two are running, so this instance shows a
        ' message and ends.
        If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            MsgBox("すでに起動しています")
            End
        End If

        ' The scale is relative to 120 DPI. At 96 DPI it is 0.8, so a 135-pixel column becomes
        ' 108, and at 144 DPI it is 1.2, which gives 162.
        Dim dpirate As Single
        Using graphics As System.Drawing.Graphics = Panel2.CreateGraphics
            dpirate = graphics.DpiX / 120
        End Using

        DataGridView1.ContextMenuStrip = ContextMenuStrip2
        DataGridView2.ContextMenuStrip = ContextMenuStrip3

        ' The first grid gets 20 rows of fixed height, and all its cells are right-aligned without
        ' wrapping. Only column 0 is locked against resizing.
        With DataGridView1
            .AllowUserToResizeRows = False
            .Columns(0).Resizable = DataGridViewTriState.False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidth = 30 * dpirate
            .Columns(0).Width = 135 * dpirate
            .Columns(1).Width = 135 * dpirate
            .Rows(0).Height = 25 * dpirate
            .RowTemplate.Height = 25 * dpirate
            .RowCount = 20
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            For i As Integer = 0 To 1
                .Columns(i).HeaderCell.Style.Alignment =
                DataGridViewContentAlignment.MiddleCenter
                .Columns(i).DefaultCellStyle.Alignment =
                DataGridViewContentAlignment.MiddleRight
                .Columns(i).DefaultCellStyle.WrapMode = DataGridViewTriState.False
            Next i
        End With

        ' The second grid has four columns, with narrow columns 0 and 2 and wide numeric columns 1
        ' and 3. Only the numeric columns get centered headers and right-aligned cells.
        With DataGridView2
            .AllowUserToResizeRows = False
            .Columns(0).Resizable = DataGridViewTriState.False
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowHeadersWidth = 30 * dpirate
            .Columns(0).Width = 30 * dpirate
            .Columns(1).Width = 130 * dpirate
            .Columns(2).Width = 30 * dpirate
            .Columns(3).Width = 130 * dpirate
            .Rows(0).Height = 25 * dpirate
            .RowTemplate.Height = 25 * dpirate
            .RowCount = 5
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .Columns(1).HeaderCell.Style.Alignment =
                DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment =
                DataGridViewContentAlignment.MiddleRight
            .Columns(1).DefaultCellStyle.WrapMode = DataGridViewTriState.False
            .Columns(3).HeaderCell.Style.Alignment =
                DataGridViewContentAlignment.MiddleCenter
            .Columns(3).DefaultCellStyle.Alignment =
                DataGridViewContentAlignment.MiddleRight
            .Columns(3).DefaultCellStyle.WrapMode = DataGridViewTriState.False
        End With

        ' With adding switched off, the second grid stays at the five rows set above.
        DataGridView2.AllowUserToAddRows = False

        Me.Text = "クロソイド曲線作図 Ver" & My.Application.Info.Version.Major _
                  & "." & My.Application.Info.Version.Minor & "." &
                  My.Application.Info.Version.Revision
        With Text_cloA
            .Text = Format(100, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With
        With Text_cloR1
            .Text = Format(0, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With
        With Text_cloR2
            .Text = Format(100, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With
        ' The L box is read-only for the user and is filled by clo_L from the A, R1 and R2 values
        ' set just above.
        With Text_cloL
            .Text = Format("", "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
            .Enabled = False
        End With
        clo_L()
        ' Val reads only the leading number of the text, and empty text becomes 0, so the box
        ' always ends in "0.000" form.
        Text_cloL.Text = Format(Val(Text_cloL.Text), "0.000")

        Opt_cloL.Checked = True
        Opt_pit.Checked = True
        ' Opt_pit was checked on the line above, so the Else branch always runs at load: the pitch
        ' input stays active and the division input is disabled.
        If Opt_pit.Checked = False Then
            Text_pit.Enabled = False
            Label10.Enabled = False
        Else
            Text_dvi.Enabled = False
            Label9.Enabled = False
        End If

        With Text_pit
            .Text = Format(2, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With
        With Text_dvi
            .Text = Format(50, "0")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        ' Each check box is cleared before its test, so at load every dependent label and text box
        ' takes its disabled branch.
        Chk_WL.CheckState = System.Windows.Forms.CheckState.Unchecked
        If Chk_WL.CheckState = CheckState.Checked Then
            Lbl_WL2.Enabled = True
        Else
            Lbl_WL2.Enabled = False
        End If
        Chk_WR.CheckState = System.Windows.Forms.CheckState.Unchecked
        If Chk_WR.CheckState = CheckState.Checked Then
            Lbl_WR1.Enabled = True
        Else
            Lbl_WR1.Enabled = False
        End If

        Chk_dWL.CheckState = System.Windows.Forms.CheckState.Unchecked

        With Text_dWL1
            If Chk_dWL.CheckState = CheckState.Checked Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            .Text = Format(0, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        With Text_dWL2
            If Chk_dWL.CheckState = CheckState.Checked Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            .Text = Format(0, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        If Chk_dWL.CheckState = CheckState.Checked Then
            Lbl_WL1.Enabled = True
            Lbl_WL2.Enabled = True
            Lbl_WR2.Enabled = True
            Label15.Enabled = True
        Else
            Lbl_WL1.Enabled = False
            Lbl_WL2.Enabled = False
            Lbl_WR2.Enabled = False
            Label15.Enabled = False
        End If

        Chk_dWR.CheckState = System.Windows.Forms.CheckState.Unchecked

        With Text_dWR1
            If Chk_dWR.CheckState = CheckState.Checked Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            .Text = Format(0, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With
        With Text_dWR2
            If Chk_dWR.CheckState = CheckState.Checked Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            .Text = Format(0, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        If Chk_dWR.CheckState = CheckState.Checked Then
            Lbl_WR1.Enabled = True
            Lbl_WR2.Enabled = True
            Label16.Enabled = True
            Label17.Enabled = True
        Else
            Lbl_WR1.Enabled = False
            Lbl_WR2.Enabled = False
            Label16.Enabled = False
            Label17.Enabled = False
        End If

        ' The two slope options are usable only while a variable-width box on either side is
        ' checked, which at load is never the case.
        If Chk_dWL.CheckState = CheckState.Checked Or Chk_dWR.CheckState = CheckState.Checked Then
            Opt_Suritu.Enabled = True
            Opt_Kousuri.Enabled = True
        Else
            Opt_Suritu.Enabled = False
            Opt_Kousuri.Enabled = False
        End If

        Opt_Suritu.Checked = True

        ' Chk_WL is cleared a second time here, and its state has not changed since the earlier
        ' clear.
        Chk_BL.CheckState = System.Windows.Forms.CheckState.Unchecked
        Chk_WL.CheckState = System.Windows.Forms.CheckState.Unchecked


        With Text_BL
            If Chk_BL.CheckState = CheckState.Checked Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            .Text = Format(0, "0.000")
            .MaxLength = 8
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        If Chk_BL.CheckState = CheckState.Checked Then
            Lbl_WL1.Enabled = True
            Chk_NO2.Enabled = True
        Else
            Lbl_WL1.Enabled = False
            Chk_NO2.Enabled = False
        End If

        Chk_NO.CheckState = System.Windows.Forms.CheckState.Unchecked

        With Text_NO
            If Chk_NO.CheckState = CheckState.Checked Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            ' The NO values use one decimal and allow at most four characters, for example "1.0"
            ' or "12.5".
            .Text = Format(1, "0.0")
            .MaxLength = 4
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        If Chk_NO.CheckState = CheckState.Checked Then
            Label18.Enabled = True
        Else
            Label18.Enabled = False
        End If

        Chk_NOtxt.CheckState = System.Windows.Forms.CheckState.Unchecked

        With Text_NOtxt
            If Chk_NOtxt.CheckState = CheckState.Checked Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            .Text = Format(2.5, "0.0")
            .MaxLength = 4
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        If Chk_NOtxt.CheckState = CheckState.Checked Then
            Label19.Enabled = True
            Chk_NOtxt2.Enabled = True
        Else
            Label19.Enabled = False
            Chk_NOtxt2.Enabled = False
        End If
        Opt_mmdrw.Checked = True
        Opt_poly.Checked = True
        Opt_CLTr.Checked = True
        ' The scale list is fixed, and 500 is the starting text. Because .Text is set, another
        ' value can still be typed.
        With Comb_scl
            .Items.Add("1")
            .Items.Add("5")
            .Items.Add("10")
            .Items.Add("20")
            .Items.Add("30")
            .Items.Add("50")
            .Items.Add("100")
            .Items.Add("200")
            .Items.Add("250")
            .Items.Add("500")
            .Items.Add("800")
            .Items.Add("1000")
            .Text = "500"
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With
        ' The label is styled as a hyperlink with a hand cursor, and the link target appears only
        ' as its tooltip.
        With Lbl_URLtxt
            .AutoSize = True
            .ForeColor = Color.Blue
            .Font = New Font("MS UI Gothic", 10, FontStyle.Underline)
            .Cursor = Cursors.Hand
            .Text = "サンプル工房のホームページ"
        End With

        ToolTip1.SetToolTip(Lbl_URLtxt, "http://www.sample-office.example")

        ' The fixed border stops resizing, and MaximizeBox flips whatever value the designer gave
        ' it.
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = Not (Me.MaximizeBox)
    End Sub

    ''' <summary>
    ''' Draws 1-based row numbers in the row headers. For example, row index 0 shows "1" and row
    ''' index 19 shows "20".
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        '列ヘッダーを処理しない
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            'セルを描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            'セルの余白を計算する
            Dim rect As Rectangle = e.CellBounds

            ' The rectangle shrinks by 2 pixels on each side, so a 30×25 header gives a 26×21 area
            ' and the number does not touch the border.
            rect.Inflate(-2, -2)

            '行番号を描画する
            TextRenderer.DrawText(e.Graphics,
                                  (e.RowIndex + 1).ToString(),
                                  e.CellStyle.Font,
                                  rect,
                                  e.CellStyle.ForeColor,
                                  TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            'DataGridViewCellPaintingEventArgs.Handledをtrueにする
            '以降の描画処理が行われないようにする
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The cell to color comes from CurrentCellAddress rather than from e. X is the column and Y is
    ''' the row.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        Dim index_Column As Integer = DataGridView1.CurrentCellAddress.X
        Dim index_Row As Integer = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(index_Column, index_Row).Style.BackColor = Color.Aquamarine
        DataGridView1.Item(index_Column, index_Row).Style.ForeColor = Color.Red
    End Sub


    ''' <summary>
    ''' Color.Empty removes the edit highlight, so the cell falls back to the grid's default colors.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim index_Column As Integer = DataGridView1.CurrentCellAddress.X
        Dim index_Row As Integer = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(index_Column, index_Row).Style.BackColor = Color.Empty
        DataGridView1.Item(index_Column, index_Row).Style.ForeColor = Color.Empty

        ' Column 0 is normalized to three decimals. For example, "12.5" becomes "12.500". An empty
        ' cell, which includes Nothing because VB compares it equal to "", stays blank.
        If index_Column = 0 Then
            If DataGridView1.CurrentCell.Value <> "" Then
                DataGridView1.CurrentCell.Value = Format(Val(DataGridView1.CurrentCell.Value), "0.000")
            End If
        End If
    End Sub


    ''' <summary>
    ''' The grid reuses one editing TextBox across cells. The key filter therefore has to be
    ''' attached or removed each time editing starts, depending on the column.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            Dim dtb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

            ' The handler is always removed first. This stops it from being attached twice, and it
            ' also drops the filter when the new cell is not in Column1.
            RemoveHandler dtb.KeyPress, AddressOf dataGridViewTextBox_KeyPress

            Select Case dgv.CurrentCell.OwningColumn.Name
                Case "Column1"
                    AddHandler dtb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            End Select
        End If
    End Sub

    Private Sub DataGridView2_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView2.CellPainting
        '列ヘッダーを処理しない
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            'セルを描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            'セルの余白を計算する
            Dim rect As Rectangle = e.CellBounds

            rect.Inflate(-2, -2)

            '行番号を描画する
            TextRenderer.DrawText(e.Graphics,
                                  (e.RowIndex + 1).ToString(),
                                  e.CellStyle.Font,
                                  rect,
                                  e.CellStyle.ForeColor,
                                  TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            'DataGridViewCellPaintingEventArgs.Handledをtrueにする
            '以降の描画処理が行われないようにする
            e.Handled = True
        End If
    End Sub

    Private Sub DataGridView2_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView2.CellBeginEdit
        Dim index_Column As Integer = DataGridView2.CurrentCellAddress.X
        Dim index_Row As Integer = DataGridView2.CurrentCellAddress.Y
        DataGridView2.Item(index_Column, index_Row).Style.BackColor = Color.Aquamarine
        DataGridView2.Item(index_Column, index_Row).Style.ForeColor = Color.Red
    End Sub


    ''' <summary>
    ''' Columns 1 and 3 are formatted to three decimals on the same rules as the first grid's column
    ''' 0.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        Dim index_Column As Integer = DataGridView2.CurrentCellAddress.X
        Dim index_Row As Integer = DataGridView2.CurrentCellAddress.Y
        DataGridView2.Item(index_Column, index_Row).Style.BackColor = Color.Empty
        DataGridView2.Item(index_Column, index_Row).Style.ForeColor = Color.Empty
        If index_Column = 1 Or index_Column = 3 Then
            If DataGridView2.CurrentCell.Value <> "" Then
                DataGridView2.CurrentCell.Value = Format(Val(DataGridView2.CurrentCell.Value), "0.000")
            End If
        End If
    End Sub

    Private Sub DataGridView2_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            Dim dtb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

            RemoveHandler dtb.KeyPress, AddressOf dataGridViewTextBox_KeyPress

            ' The numeric filter is applied only to cells in the columns named Column4 and
            ' Column6.
            Select Case dgv.CurrentCell.OwningColumn.Name
                Case "Column4", "Column6"
                    AddHandler dtb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Lets through digits, Backspace, "." and "-" and swallows every other key. For example,
    ''' typing "-1.5" is accepted, while the letter "a" is dropped because Handled is set.
    ''' </summary>
    Private Sub dataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
            e.KeyChar <> ControlChars.Back AndAlso
            e.KeyChar <> "."c AndAlso
            e.KeyChar <> "-"c) Then

            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The copy menu item hands the work to copy_menu.
    ''' </summary>
    Private Sub コピーStrip_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles コピーStrip_2.Click
        copy_menu()
    End Sub
End Class
