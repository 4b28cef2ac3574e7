' Loads a saved parameter file into the form's text boxes, option buttons, check boxes and two
' grids, and gives those grids clipboard copy and paste, clearing, row insertion and row deletion.
' Data_Open reads the file one line at a time. Each line begins with a three-character tag and a
' semicolon, which picks the control that receives the text after it. F01 lines add rows to
' DataGridView2 and H01 lines add rows to DataGridView1. GridCpy and GridPastKAI exchange tab- and
' line-separated text with the clipboard, turning check-box cells into the text "True" or "False"
' and back into Booleans. Every grid helper except GridAllDelete and GridAllClear works from the
' grid's current cell or selection, so a current cell must exist before they are called.
Imports VB = Microsoft.VisualBasic

Partial Friend Class Form_cloA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each line is tested against every tag on its own, so a line whose tag matches none is
    ''' skipped. Only the text between the first and second semicolons is used: "A01;abc;def" puts
    ''' "abc" in Text_cloA. Since each tag tested includes its semicolon, Split always yields an
    ''' element at index 1, though it may be empty.
    ''' </summary>
    Sub Data_Open()
        Dim objFSO, objFile1
        Dim filePath As String
        Dim con_char As String
        Dim t_sprit As String
        Dim row As Integer = 0
        Dim row2 As Integer = 0
        ' Starts at 0 so the caller can tell a clean load from a failed one. The handler at err20
        ' stores the message box's result here, which is nonzero.
        setErr2 = 0
        'ファイル読込
        On Error GoTo err20
        filePath = PathName
        ' Both objects are late-bound. With only a path, openTextFile opens the file for reading,
        ' and it raises an error if the file is missing.
        objFSO = CreateObject("Scripting.FileSystemObject")
        objFile1 = objFSO.openTextFile(filePath)

        ' The grids are cleared only after the file opened, so a failed open leaves their old rows
        ' in place. Once they are cleared, the file's rows replace the old ones rather than adding
        ' to them.
        With DataGridView1
            .Rows.Clear()
        End With

        With DataGridView2
            .Rows.Clear()
        End With

        Do Until objFile1.AtEndOfStream
            '１行読み込み
            con_char = objFile1.readLine()
            '''''''''''''''''''''''''
            'text parameter
            If VB.Left(con_char, 4) = "A01;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_cloA.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "A02;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_cloR1.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "A03;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_cloR2.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "A04;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_cloL.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "B01;" Then
                t_sprit = Split(con_char, ";")(1)
                ' Any value other than the two listed leaves both option buttons as they were. The
                ' same holds for every Select Case below.
                Select Case t_sprit
                    Case "cloL"
                        Me.Opt_cloL.Checked = True
                    Case "cloR"
                        Me.Opt_cloR.Checked = True
                End Select
            End If
            If VB.Left(con_char, 4) = "C01;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "pit"
                        Me.Opt_pit.Checked = True
                    Case "dvi"
                        Me.Opt_dvi.Checked = True
                End Select
            End If
            If VB.Left(con_char, 4) = "C02;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_pit.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "C03;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_dvi.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "D05;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "1"
                        ' Only "1" and "0" change the check box. Any other text leaves its state
                        ' as it was.
                        Me.Chk_dWL.CheckState = System.Windows.Forms.CheckState.Checked
                    Case "0"
                        Me.Chk_dWL.CheckState = System.Windows.Forms.CheckState.Unchecked
                End Select
            End If
            If VB.Left(con_char, 4) = "D06;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_dWL1.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "D07;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_dWL2.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "D08;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "1"
                        Me.Chk_dWR.CheckState = System.Windows.Forms.CheckState.Checked
                    Case "0"
                        Me.Chk_dWR.CheckState = System.Windows.Forms.CheckState.Unchecked
                End Select
            End If
            If VB.Left(con_char, 4) = "D09;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_dWR1.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "D10;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_dWR2.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "D11;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "Suritu"
                        Me.Opt_Suritu.Checked = True
                    Case "Kousuri"
                        Me.Opt_Kousuri.Checked = True
                End Select
            End If


            If VB.Left(con_char, 4) = "E01;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "1"
                        Me.Chk_BL.CheckState = System.Windows.Forms.CheckState.Checked
                    Case "0"
                        Me.Chk_BL.CheckState = System.Windows.Forms.CheckState.Unchecked
                End Select
            End If
            If VB.Left(con_char, 4) = "E02;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "1"
                        Me.Chk_NO.CheckState = System.Windows.Forms.CheckState.Checked
                    Case "0"
                        Me.Chk_NO.CheckState = System.Windows.Forms.CheckState.Unchecked
                End Select
            End If
            If VB.Left(con_char, 4) = "E03;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "1"
                        Me.Chk_NOtxt.CheckState = System.Windows.Forms.CheckState.Checked
                    Case "0"
                        Me.Chk_NOtxt.CheckState = System.Windows.Forms.CheckState.Unchecked
                End Select
            End If
            If VB.Left(con_char, 4) = "E04;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_BL.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "E05;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_NO.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "E06;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Text_NOtxt.Text = t_sprit
            End If
            If VB.Left(con_char, 4) = "E07;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "1"
                        Me.Chk_NO2.CheckState = System.Windows.Forms.CheckState.Checked
                    Case "0"
                        Me.Chk_NO2.CheckState = System.Windows.Forms.CheckState.Unchecked
                End Select
            End If
            If VB.Left(con_char, 4) = "E08;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "1"
                        Me.Chk_NOtxt2.CheckState = System.Windows.Forms.CheckState.Checked
                    Case "0"
                        Me.Chk_NOtxt2.CheckState = System.Windows.Forms.CheckState.Unchecked
                End Select
            End If

            '開始点座標
            If VB.Left(con_char, 4) = "F01;" Then
                t_sprit = Split(con_char, ";")(1)
                ' A line with fewer than four comma-separated values raises an error and ends the
                ' load through err20. Values past the fourth are ignored.
                Dim sprit2() As String = Split(t_sprit, ",")
                ' The check-box columns get Booleans: Mono paints a check box ticked only for a
                ' Boolean, not for the text "True".
                DataGridView2.Rows.Add(CBool(sprit2(0)), sprit2(1), CBool(sprit2(2)), sprit2(3))
                row = row + 1
            End If
            '座標追加
            If VB.Left(con_char, 4) = "H01;" Then
                t_sprit = Split(con_char, ";")(1)
                ' The line needs at least two comma-separated values. Fewer raise an error and end
                ' the load through err20, and values past the second are ignored. The values go
                ' into the cells as text, with no number check.
                Dim sprit2() As String = Split(t_sprit, ",")
                DataGridView1.Rows.Add(sprit2(0), sprit2(1))
                row2 = row2 + 1
            End If

            If VB.Left(con_char, 4) = "G01;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "mm"
                        Me.Opt_mmdrw.Checked = True
                    Case "m"
                        Me.Opt_mdrw.Checked = True
                End Select
            End If
            If VB.Left(con_char, 4) = "G02;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "poly"
                        Me.Opt_poly.Checked = True
                    Case "sply"
                        Me.Opt_sply.Checked = True
                End Select
            End If
            If VB.Left(con_char, 4) = "G03;" Then
                t_sprit = Split(con_char, ";")(1)
                Select Case t_sprit
                    Case "CLTr"
                        Me.Opt_CLTr.Checked = True
                    Case "CLFa"
                        Me.Opt_CLFa.Checked = True
                End Select
            End If
            If VB.Left(con_char, 4) = "G04;" Then
                t_sprit = Split(con_char, ";")(1)
                Me.Comb_scl.Text = t_sprit
            End If

        Loop

        ' The grid keeps at least 20 rows, and when more than 20 are loaded it gets two blank rows
        ' beyond them. For example, 25 H01 lines give 27 rows, and 8 H01 lines give 20 rows, the
        ' last 12 of them blank. Since 20 is never below row2 in the Else branch, no loaded row is
        ' cut off.
        If row2 > 20 Then
            DataGridView1.RowCount = row2 + 2
        Else
            DataGridView1.RowCount = 20
        End If

        ' Releasing the reference after closing makes the handler's IsNot Nothing test false if a
        ' later step fails.
        objFile1.Close()
        objFile1 = Nothing
        '生データ読込終了
        DataGridView2.Refresh()
        DataGridView1.Refresh()

        Exit Sub
' Any failure after the open lands here. Rows and fields read before the failing line stay on the
' form.
err20:
        ' The file is closed here too, once it was opened.
        If objFile1 IsNot Nothing Then objFile1.Close()
        Beep()
        ' The dialog shows only an OK button, so setErr2 receives MsgBoxResult.Ok.
        setErr2 = MsgBox("予期せぬエラーが発生しました、データ読込みを中断します。" _
        & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「setErr2」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Copies the selected cells as text without headers, then leaves only plain text on the
    ''' clipboard. GridPastKAI can then read it back, in this form or in another grid.
    ''' </summary>
    Public Sub GridCpy(ByVal Grid As DataGridView)
        'クリップボードへコピー
        Grid.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        ' Mono copies a check box holding a Boolean or Nothing as empty text, where Windows copies
        ' "True" or "False", which GridPastKAI accepts: for the copy only, each holds that text.
        For Each cell As DataGridViewCell In Grid.SelectedCells
            ' CBool(Nothing) is False, so an untouched check box is copied as "False" and
            ' afterwards holds a False Boolean rather than Nothing.
            If TypeOf cell Is DataGridViewCheckBoxCell Then cell.Value = CStr(CBool(cell.Value))
        Next
        Clipboard.SetDataObject(Grid.GetClipboardContent)
        ' ... and then gets its Boolean back, as Mono ticks a box only for a Boolean.
        For Each cell As DataGridViewCell In Grid.SelectedCells
            If TypeOf cell Is DataGridViewCheckBoxCell Then cell.Value = CBool(cell.Value)
        Next
        'フォーマット解除
        Dim dt As Object
        ' Reading the text and setting it again replaces the clipboard's contents with that text
        ' alone. This drops the other formats that GetClipboardContent placed there with it.
        dt = Clipboard.GetData(DataFormats.Text)
        ' Mono's clipboard holds no empty text, so an empty cell's copy reads back as Nothing, which
        ' SetDataObject refuses; it is put back as the empty text it was.
        Clipboard.SetDataObject(If(dt, String.Empty))

    End Sub

    ''' <summary>
    ''' Pastes starting at the current cell, row by row and cell by cell. The grid gains rows when
    ''' needed but never columns. Each check stops the paste at the first bad value, so cells
    ''' written before that point keep their new values.
    ''' </summary>
    Public Sub GridPastKAI(ByVal Grid As DataGridView)
        Dim tmp As String
        ' Rows are split at line ends and cells on tab, the layout spreadsheet copies use.
        tmp = Clipboard.GetDataObject().GetData(DataFormats.UnicodeText)
        With Grid
            Dim rowMax As Integer = .RowCount
            Dim colMax As Integer = .ColumnCount
            Dim offsetR As Integer = .CurrentCell.RowIndex
            Dim offsetC As Integer = .CurrentCell.ColumnIndex
            ' A row ends at CRLF, or at LF alone as in Mono's copy of a grid. A spreadsheet's copied
            ' text ends with one, which ends the last row and adds none. An empty text (Nothing from
            ' Replace, or from Mono's clipboard) stays one empty cell.
            tmp = Replace(tmp, vbCrLf, vbLf)
            ' For example, "1<TAB>2<CRLF>3<TAB>4<CRLF>" becomes "1<TAB>2<LF>3<TAB>4" and splits
            ' into two rows of two cells.
            If VB.Right(tmp, 1) = vbLf Then tmp = tmp.Remove(tmp.Length - 1)
            Dim oneRow() As String = Split(tmp, vbLf)
            Dim cntRow As Integer = oneRow.Length
            '行数チェック
            If rowMax < offsetR + cntRow Then
                Grid.RowCount = offsetR + cntRow
            End If
            For i As Integer = 0 To UBound(oneRow)
                Dim twoRow() As String = Split(oneRow(i), vbTab)
                Dim cntCol As Integer = twoRow.Length
                '列数チェック
                If colMax < offsetC + cntCol Then
                    Beep()
                    MsgBox("列数が少なすぎます。", , )
                    Exit Sub
                End If
                For j As Integer = 0 To UBound(twoRow)
                    'チェックボックス問題
                    If TypeOf Grid(offsetC + j, offsetR + i) Is DataGridViewCheckBoxCell _
                    AndAlso twoRow(j) <> "FALSE" And twoRow(j) <> "TRUE" And twoRow(j) <> "False" And twoRow(j) <> "True" Then
                        Beep()
                        MsgBox("チェックボックスに基準外の値を貼り付けようとしています。", , )
                        Exit Sub
                    End If

                    ' In DataGridView1 only column 0 must be numeric, and it is stored as text
                    ' with three decimals: "12.5" becomes "12.500". Every other column takes the
                    ' pasted text unchanged.
                    If Grid.Name = "DataGridView1" Then
                        If offsetC + j = 0 Then
                            If IsNumeric(twoRow(j)) Then
                                .Item(offsetC + j, offsetR + i).Value = Format(Val(twoRow(j)), "0.000")
                            Else
                                Beep()
                                MsgBox("追加距離に、基準外の値を貼り付けようとしています。", , )
                                Exit Sub
                            End If
                        Else
                            .Item(offsetC + j, offsetR + i).Value = twoRow(j)
                        End If

                    ElseIf Grid.Name = "DataGridView2" Then

                        ' In DataGridView2, columns 1 and 3 get the same numeric check and
                        ' three-decimal text as DataGridView1's column 0. Any other column takes
                        ' the text, or a Boolean for a check box.
                        Select Case offsetC + j
                            Case 1, 3
                                If IsNumeric(twoRow(j)) Then
                                    .Item(offsetC + j, offsetR + i).Value = Format(Val(twoRow(j)), "0.000")
                                Else
                                    Beep()
                                    MsgBox("幅員に、基準外の値を貼り付けようとしています。", , )
                                    Exit Sub
                                End If
                            Case Else
                                ' A check box's pasted "True" or "False" is stored as a Boolean, as
                                ' Mono ticks a box only for a Boolean, not for the text.
                                .Item(offsetC + j, offsetR + i).Value = If(TypeOf Grid(offsetC + j, offsetR + i) Is DataGridViewCheckBoxCell, CObj(CBool(twoRow(j))), twoRow(j))
                        End Select

                    End If

                Next
            Next
        End With

    End Sub

    Private Sub Text_WL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_WL.TextChanged

    End Sub

    Private Sub Frame3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frame3.Enter

    End Sub

    ''' <summary>
    ''' Blanks the selected cells but leaves the grid's shape alone. When the whole grid or any full
    ''' row is selected, it does nothing and leaves those cases to the row operations.
    ''' </summary>
    Public Sub GridDelete(ByVal Grid As DataGridView)
        With Grid
            If .AreAllCellsSelected(True) = True OrElse .SelectedRows.Count > 0 Then Exit Sub
            Dim colIndex As Integer
            colIndex = .CurrentCell.ColumnIndex
            Dim intCntI As Integer
            With Grid
                For intCntI = 0 To .SelectedCells.Count - 1
                    ' Check-box cells are skipped and keep their state, so GridCpy and GridPastKAI
                    ' still find a value CBool accepts there.
                    If TypeOf .SelectedCells(intCntI) Is DataGridViewCheckBoxCell Then Continue For
                    .SelectedCells(intCntI).Value = String.Empty
                Next

            End With
        End With
    End Sub

    ''' <summary>
    ''' Removes every row after a Yes, then creates the same number of empty rows. The row count is
    ''' unchanged, but every cell goes back to its default value.
    ''' </summary>
    Public Sub GridAllDelete(ByVal Grid As DataGridView)
        Dim answer = MsgBox("すべてのデータを削除してよろしいですか？。", MsgBoxStyle.YesNo, "すべて削除確認")
        If answer = MsgBoxResult.No Then Exit Sub
        With Grid
            Dim saveRowCount As Integer
            saveRowCount = .RowCount
            .Rows.Clear()
            .RowCount = saveRowCount
        End With
    End Sub

    ''' <summary>
    ''' Unlike GridAllDelete, it keeps the rows and writes an empty string into every cell,
    ''' check-box cells included. Unlike GridDelete, it skips no column.
    ''' </summary>
    Public Sub GridAllClear(ByVal Grid As DataGridView)
        Dim answer = MsgBox("すべてのデータを削除してよろしいですか？。", MsgBoxStyle.YesNo, "すべて削除確認")
        If answer = MsgBoxResult.No Then Exit Sub

        With Grid
            Dim intRowCount As Integer
            Dim intColCount As Integer
            Dim intCntJ, intCntI As Integer

            intRowCount = .RowCount
            intColCount = .ColumnCount
            For intCntI = 0 To intRowCount - 1
                For intCntJ = 0 To intColCount - 1
                    .Item(intCntJ, intCntI).Value = String.Empty
                Next
            Next
        End With
    End Sub

    Public Sub GridInsrt(ByVal Grid As DataGridView)
        With Grid
            Dim rowIndex As Integer
            rowIndex = .CurrentCell.RowIndex
            Dim selRows As Integer
            selRows = .SelectedRows.Count
            Dim i As Integer
            ' A current cell with a negative row index, such as one in a header, stops the insert
            ' before any row changes.
            If rowIndex < 0 Then
                Beep()
                MsgBox("行が正しく選択されていません")
                Exit Sub
            End If
            ' Insertion counts whole rows selected from their headers, so a plain cell selection
            ' is refused with a message.
            If selRows <= 0 Then
                Beep()
                MsgBox("左の行ヘッダーをクリックして、行全体を選択してください")
                Exit Sub
            End If
            ' This assumes the selected rows form one block that ends at the current row. Each
            ' pass inserts a blank row at i (Mono's InsertCopy would put the copied row object into
            ' the first cell). For example, with the current row 5 and 3 rows selected, new rows go
            ' in at 3, 4 and 5, and the old rows 3 to 5 move down to 6 to 8.
            For i = rowIndex - selRows + 1 To rowIndex
                .Rows.Insert(i, 1)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Deletes every fully selected row. The current row is used only to check that a row is
    ''' selected, not to choose which rows are removed.
    ''' </summary>
    Public Sub GridGyoDel(ByVal Grid As DataGridView)
        With Grid
            Dim rowIndex As Integer
            rowIndex = .CurrentCell.RowIndex
            Dim selRows As Integer
            selRows = .SelectedRows.Count
            If rowIndex < 0 Then
                Beep()
                MsgBox("行が正しく選択されていません")
                Exit Sub
            End If
            ' As in GridInsrt, only rows selected from their headers count, so a cell selection
            ' alone removes nothing.
            If selRows <= 0 Then
                Beep()
                MsgBox("左の行ヘッダーをクリックして、行全体を選択してください")
                Exit Sub
            End If
            Dim row As DataGridViewRow
            For Each row In .SelectedRows
                ' The uncommitted new row at the bottom cannot be removed from a DataGridView, so
                ' it is skipped and stays in place.
                If row.IsNewRow = False Then
                    .Rows.Remove(row)
                End If
            Next
        End With
    End Sub
End Class
