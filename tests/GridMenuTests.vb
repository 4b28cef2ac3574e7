''' <summary>
''' The right-click menus: ContextMenuStrip2 on DataGridView1, ContextMenuStrip3 on DataGridView2.
''' </summary>
Public Class GridMenuTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own form.
    ''' </summary>
    Private ReadOnly Form As Form_cloA = StartForm()

    <Fact>
    Public Sub Copy_a_block_and_paste_it_elsewhere_on_both_grids()
        With Form.DataGridView1
            ' DataGridView1's columns are filled in order: 0 is the station and 1 is its name.
            .Rows(0).SetValues("1.000", "a")
            .Rows(1).SetValues("2.000", "b")
            SelectBlock(Form.DataGridView1, 0, 0, 1, 1)
            ' A right click inside the block leaves it selected.
            Click(Form.DataGridView1, MouseButtons.Right, .GetCellDisplayRectangle(1, 0, False))
            ' An empty list means the item showed no message box.
            Assert.Empty(Choose(Form.ContextMenuStrip2, Form.コピーStrip_2))
            ' The paste puts the block's top-left cell at the current cell, so it fills rows 5 and
            ' 6.
            .CurrentCell = .Item(0, 5)
            Assert.Empty(Choose(Form.ContextMenuStrip2, Form.貼り付けStrip_2))
            Assert.Equal({"1.000", "a", "2.000", "b"}, {.Item(0, 5).Value, .Item(1, 5).Value, .Item(0, 6).Value, .Item(1, 6).Value})
        End With
        ' The left boxes and widths become the right ones; a right click on a box leaves its tick.
        With Form.DataGridView2
            .Rows(0).SetValues(True, "3.000", False, "")
            .Rows(1).SetValues(False, "3.500", False, "")
            SelectBlock(Form.DataGridView2, 0, 0, 1, 1)
            Click(Form.DataGridView2, MouseButtons.Right, .GetCellDisplayRectangle(0, 0, False))
            Assert.Empty(Choose(Form.ContextMenuStrip3, Form.コピーStrip_3))
            ' Pasting at column 2 moves the block two columns over: the left tick and width become
            ' the right ones. Cell (0, 0) stays True, so the right click left the tick alone.
            .CurrentCell = .Item(2, 0)
            Assert.Empty(Choose(Form.ContextMenuStrip3, Form.貼り付けStrip_3))
            Assert.Equal({True, True, "3.000", False, "3.500"}, {.Item(0, 0).Value, .Item(2, 0).Value, .Item(3, 0).Value, .Item(2, 1).Value, .Item(3, 1).Value})
            ' An empty width copies, and pasted it meets the width rule.
            SelectBlock(Form.DataGridView2, 1, 2, 1, 2)
            Assert.Empty(Choose(Form.ContextMenuStrip3, Form.コピーStrip_3))
            .CurrentCell = .Item(3, 0)
            ' An empty width pasted into (3, 0) brings up MKcloArc1 instead of pasting silently.
            Assert.Equal({"MKcloArc1"}, Choose(Form.ContextMenuStrip3, Form.貼り付けStrip_3))
        End With
    End Sub

    <Fact>
    Public Sub Paste_from_a_spreadsheet_adds_no_empty_row()
        ' The text ends in CRLF, as spreadsheet text does, which leaves an empty last piece that
        ' must not become a row.
        Clipboard.SetText("1.5" & vbTab & "No.1" & vbCrLf & "2.5" & vbTab & "No.2" & vbCrLf)
        Form.DataGridView1.CurrentCell = Form.DataGridView1(0, 0)
        Assert.Empty(Choose(Form.ContextMenuStrip2, Form.貼り付けStrip_2))
        ' The stations come back with three decimals: "1.5" becomes "1.500".
        Assert.Equal({"1.500", "No.1", "2.500", "No.2", Nothing}, {Form.DataGridView1(0, 0).Value, Form.DataGridView1(1, 0).Value, Form.DataGridView1(0, 1).Value, Form.DataGridView1(1, 1).Value, Form.DataGridView1(0, 2).Value})
        ' The grid stays at 20 rows.
        Assert.Equal(20, Form.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub Clear_a_selection_then_everything_on_both_grids()
        Form.DataGridView1.Rows(0).SetValues("1.000", "a")
        ' Only row 0's name cell is selected. Clearing it leaves "" there and keeps the station.
        SelectBlock(Form.DataGridView1, 1, 0, 1, 0)
        Assert.Empty(Choose(Form.ContextMenuStrip2, Form.選択消去Strip_2))
        Assert.Equal({"1.000", ""}, {Form.DataGridView1(0, 0).Value, Form.DataGridView1(1, 0).Value})
        ' The Yes answer to すべて削除確認 clears every cell to Nothing without removing rows.
        Assert.Equal({"すべて削除確認"}, Choose(Form.ContextMenuStrip2, Form.全消去Strip_2))
        Assert.Null(Form.DataGridView1(0, 0).Value)
        Assert.Equal(20, Form.DataGridView1.RowCount)

        ' A check box keeps its tick when a selection is cleared.
        Dim rows As Integer = Form.DataGridView2.RowCount
        Form.DataGridView2.Rows(0).SetValues(True, "3.000", False, "")
        SelectBlock(Form.DataGridView2, 0, 0, 1, 0)
        Assert.Empty(Choose(Form.ContextMenuStrip3, Form.選択消去Strip_3))
        ' The tick stays True while the width becomes "".
        Assert.Equal({True, ""}, {Form.DataGridView2(0, 0).Value, Form.DataGridView2(1, 0).Value})
        Assert.Equal({"すべて削除確認"}, Choose(Form.ContextMenuStrip3, Form.全消去Strip_3))
        Assert.Null(Form.DataGridView2(0, 0).Value)
        Assert.Equal(rows, Form.DataGridView2.RowCount)
    End Sub

    <Fact>
    Public Sub Insert_and_delete_whole_rows()
        With Form.DataGridView1
            .Rows(0).SetValues("1.000", "a")
            .Rows(1).SetValues("2.000", "b")
            .CurrentCell = .Item(0, 1)
            .Rows(1).Selected = True
            ' The insert goes above the selected row 1, so "2.000" moves down to row 2 and the
            ' grid grows to 21 rows.
            Assert.Empty(Choose(Form.ContextMenuStrip2, Form.行を挿入Strip_2))
            Assert.Equal({"1.000", Nothing, "2.000"}, {.Item(0, 0).Value, .Item(0, 1).Value, .Item(0, 2).Value})
            Assert.Equal(21, .RowCount)

            .ClearSelection()
            .CurrentCell = .Item(0, 0)
            .Rows(0).Selected = True
            ' Deleting row 0 moves "2.000" up and brings the count back to 20.
            Assert.Empty(Choose(Form.ContextMenuStrip2, Form.行を削除Strip_2))
            Assert.Equal({Nothing, "2.000"}, {.Item(0, 0).Value, .Item(0, 1).Value})
            Assert.Equal(20, .RowCount)
        End With
    End Sub

    <Fact>
    Public Sub A_row_header_click_makes_that_row_the_one_inserted_above()
        With Form.DataGridView1
            .Rows(2).SetValues("3.000", "c")
            ' First a cell on row 6 is clicked, so the header click must move the insert point
            ' back to row 2.
            Click(Form.DataGridView1, MouseButtons.Left, .GetCellDisplayRectangle(0, 6, False))
            Dim header As Drawing.Rectangle = .GetRowDisplayRectangle(2, False)
            ' The full row rectangle is narrowed to the header, so the click's centre lands on the
            ' header.
            header.Width = .RowHeadersWidth
            Click(Form.DataGridView1, MouseButtons.Left, header)
            Assert.Empty(Choose(Form.ContextMenuStrip2, Form.行を挿入Strip_2))
            Assert.Equal({Nothing, "3.000"}, {.Item(0, 2).Value, .Item(0, 3).Value})
        End With
    End Sub

    ''' <summary>
    ''' Presses, clicks and releases the button in the middle of the rectangle, through the grid's own
    ''' mouse handling, as a click does.
    ''' </summary>
    Private Shared Sub Click(ByVal grid As DataGridView, ByVal button As MouseButtons, ByVal place As Drawing.Rectangle)
        ' The place clicked is the centre of the rectangle, with one click and no wheel movement.
        Dim e As New MouseEventArgs(button, 1, place.X + place.Width \ 2, place.Y + place.Height \ 2, 0)
        For Each handler As String In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
            ' The grid's protected mouse handlers are called through reflection, with no real
            ' mouse involved.
            GetType(DataGridView).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {e})
        Next
    End Sub

    ''' <summary>
    ''' Opens the menu on its grid and clicks the item, answering Yes to its question; returns the
    ''' titles of the message boxes that opened.
    ''' </summary>
    Private Shared Function Choose(ByVal menu As ContextMenuStrip, ByVal item As ToolStripMenuItem) As List(Of String)
        ' Showing the menu first raises its Opening event before the item is clicked.
        menu.Show(New Drawing.Point(100, 100))
        Return Answering(DialogResult.Yes, AddressOf item.PerformClick)
    End Function

    Private Shared Sub SelectBlock(ByVal grid As DataGridView, ByVal col1 As Integer, ByVal row1 As Integer, ByVal col2 As Integer, ByVal row2 As Integer)
        ' Setting the current cell selects that cell. ClearSelection then drops that selection
        ' while the current cell stays at the block's corner.
        grid.CurrentCell = grid(col1, row1)
        grid.ClearSelection()
        For row As Integer = row1 To row2
            For col As Integer = col1 To col2
                grid(col, row).Selected = True
            Next
        Next
    End Sub
End Class
