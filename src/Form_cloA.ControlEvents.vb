' Handles the events of this form's controls. DataGridView1 and DataGridView2 each have a
' right-click menu whose items call FormSet commands on whichever grid opened the menu; under
' Mono, Grid_MouseDown saves the selection and ContextMenuStrip_Opening puts it back. The numeric
' text boxes share one pattern: Enter selects the text, KeyPress lets only digits, the period and
' Backspace through, and Leave rewrites the text through Val and Format, and three of them then
' call clo_main.clo_L. Check boxes and option buttons enable or disable the boxes and labels that
' depend on them, and some labels are set by more than one box. The open and save buttons put the
' chosen path in PathName around a call to Data_Open or Data_Seve.
Partial Class Form_cloA
    Inherits System.Windows.Forms.Form

    Private Sub ContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening, ContextMenuStrip3.Opening
        ' ContextMenuStrip2 belongs to DataGridView1, and any other sender (here only
        ' ContextMenuStrip3) belongs to DataGridView2; the FormSet commands the menu items call
        ' take no grid argument, so this choice decides which grid they change.
        FormSet.MenuGrid = If(sender Is ContextMenuStrip2, DataGridView1, DataGridView2)
        ' Mono's right click also flips a check box, as a left click does, and ends any earlier edit
        ' first: under Mono a check box whose edited value differs from its value here was flipped by
        ' this click, so it is flipped back once the edit has ended (CancelEdit would leave the edit
        ' colour on). On Windows a box ticked by a left click stays unsaved till its edit ends, so the
        ' test is made under Mono only.
        Dim box As DataGridViewCell = FormSet.MenuGrid.CurrentCell
        ' This must be read before EndEdit, because once the edit is committed the edited value
        ' and the value agree and the test would always be False. For example, a box at False that
        ' Mono's click flipped reads edited True against value False, so flipped is True.
        Dim flipped As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing AndAlso TypeOf box Is DataGridViewCheckBoxCell AndAlso CBool(box.EditedFormattedValue) <> CBool(box.Value)
        ' Mono opens the grid's menu on a cell being edited too (Windows opens the edit box's own),
        ' and a copy then has no text for GridCpy to put on the clipboard: the edit is ended first.
        FormSet.MenuGrid.EndEdit()
        ' This runs after EndEdit has written the flipped value, and setting Value to its negation
        ' undoes the click: the True written by the edit becomes False again.
        If flipped Then box.Value = Not CBool(box.Value)
        ' Puts back the current cell and the selection that Mono's right click moved (see
        ' Grid_MouseDown).
        If MenuCells IsNot Nothing Then
            ' The current cell goes back first, because moving the current cell changes the
            ' selection; the saved rows and cells are then marked selected on top of it, in the
            ' same order Grid_MouseUp uses.
            FormSet.MenuGrid.CurrentCell = MenuCell
            For Each row As DataGridViewRow In MenuRows
                row.Selected = True
            Next
            For Each cell As DataGridViewCell In MenuCells
                cell.Selected = True
            Next
            ' It is cleared so that a menu opened without a right press on a grid finds Nothing
            ' and leaves the selection alone, instead of restoring an older saved state.
            MenuCells = Nothing
        End If
    End Sub

    ' The current cell, the selected rows and the selected cells as they were before a right click
    ' on a grid.
    Private MenuCell As DataGridViewCell
    Private MenuRows() As DataGridViewRow
    ''' <summary>
    ''' MenuCells also serves as the flag that a saved state is waiting: Grid_MouseDown always fills
    ''' it, even with an empty array, and ContextMenuStrip_Opening sets it back to Nothing.
    ''' </summary>
    Private MenuCells() As DataGridViewCell

    ''' <summary>
    ''' Mono moves the selection and the current cell to the cell under a right click before the menu
    ''' opens, where Windows leaves both alone. Its MouseDown event comes before that move, so both
    ''' are kept here and put back in ContextMenuStrip_Opening.
    ''' </summary>
    Private Sub Grid_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown, DataGridView2.MouseDown
        ' Left and middle presses save nothing, so only the right press that opens the menu
        ' replaces the saved state.
        If e.Button <> MouseButtons.Right Then Exit Sub
        Dim grid As DataGridView = sender
        MenuCell = grid.CurrentCell
        ' ReDim to Count - 1 gives exactly Count slots, so 3 selected rows give indices 0 to 2;
        ' with nothing selected it becomes ReDim(-1), an empty array, and CopyTo copies nothing.
        ReDim MenuRows(grid.SelectedRows.Count - 1)
        ' The copy is made now, while the selection is still the one from before the right click.
        grid.SelectedRows.CopyTo(MenuRows, 0)
        ReDim MenuCells(grid.SelectedCells.Count - 1)
        grid.SelectedCells.CopyTo(MenuCells, 0)
    End Sub

    ''' <summary>
    ''' A click on a row header makes that row's first cell current on Windows, but not under Mono,
    ''' which raises no RowHeaderMouseClick either. GridInsrt and GridGyoDel count from the current
    ''' row, so it is made current here and the rows that were selected are selected again.
    ''' </summary>
    Private Sub Grid_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseUp, DataGridView2.MouseUp
        Dim grid As DataGridView = sender
        Dim hit As DataGridView.HitTestInfo = grid.HitTest(e.X, e.Y)
        ' Left releases over cells, column headers or the top-left corner are ignored. HitTest
        ' uses the release point, so a drag that ends on a row header also goes on.
        If e.Button <> MouseButtons.Left OrElse hit.Type <> DataGridViewHitTestType.RowHeader Then Exit Sub
        ' The selection is copied before CurrentCell is set, because setting it changes the
        ' selection.
        Dim rows(grid.SelectedRows.Count - 1) As DataGridViewRow
        grid.SelectedRows.CopyTo(rows, 0)
        ' Column 0 of the clicked row becomes current, as Windows does on its own; hit.RowIndex is
        ' the row of the clicked header.
        grid.CurrentCell = grid(0, hit.RowIndex)
        For Each row As DataGridViewRow In rows
            row.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' These are the items of ContextMenuStrip2, DataGridView1's menu: paste, clear selection,
    ''' clear all, insert row and delete row, with no copy. Each one only forwards to FormSet, which
    ''' acts on the grid chosen in ContextMenuStrip_Opening.
    ''' </summary>
    Private Sub 貼り付けStrip_2_Click(sender As Object, e As EventArgs) Handles 貼り付けStrip_2.Click
        Call FormSet.Paste_menu()
    End Sub

    Private Sub 選択消去Strip_2_Click(sender As Object, e As EventArgs) Handles 選択消去Strip_2.Click
        Call FormSet.SetDele_menu()
    End Sub

    Private Sub 全消去Strip_2_Click(sender As Object, e As EventArgs) Handles 全消去Strip_2.Click
        Call FormSet.Dele_menu()
    End Sub

    Private Sub 行を挿入Strip_2_Click(sender As Object, e As EventArgs) Handles 行を挿入Strip_2.Click
        Call FormSet.Gyoin_menu()
    End Sub

    Private Sub 行を削除Strip_2_Click(sender As Object, e As EventArgs) Handles 行を削除Strip_2.Click
        Call FormSet.GyoDele_menu()
    End Sub

    ''' <summary>
    ''' ContextMenuStrip3, DataGridView2's menu, has copy but no row insert or delete; its paste and
    ''' clear items call the same FormSet methods as the first grid's menu.
    ''' </summary>
    Private Sub コピーStrip_3_Click(sender As Object, e As EventArgs) Handles コピーStrip_3.Click
        Call FormSet.copy_menu()
    End Sub

    Private Sub 貼り付けStrip_3_Click(sender As Object, e As EventArgs) Handles 貼り付けStrip_3.Click
        Call FormSet.Paste_menu()
    End Sub

    Private Sub 選択消去Strip_3_Click(sender As Object, e As EventArgs) Handles 選択消去Strip_3.Click
        Call FormSet.SetDele_menu()
    End Sub

    Private Sub 全消去Strip_3_Click(sender As Object, e As EventArgs) Handles 全消去Strip_3.Click
        Call FormSet.Dele_menu()
    End Sub

    ''' <summary>
    ''' InStr of the text in itself gives 1 for any non-empty text and 0 for empty text. A non-empty
    ''' box therefore gets all its text selected (start 0, length the whole text), and an empty box
    ''' is left as it is. The other Enter handlers below repeat this.
    ''' </summary>
    Private Sub Text_cloA_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_cloA.Enter
        Dim i As Integer
        With Text_cloA
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_cloR1_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_cloR1.Enter
        Dim i As Integer
        With Text_cloR1
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_cloR2_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_cloR2.Enter
        Dim i As Integer
        With Text_cloR2
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_pit_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_pit.Enter
        Dim i As Integer
        With Text_pit
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_dvi_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dvi.Enter
        Dim i As Integer
        With Text_dvi
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_cloA_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_cloA.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Only digits (codes 48 to 57), the period (46) and Backspace (8) get through. Every other
        ' key, other control keys included, becomes Chr(0) and is marked handled, so the box never
        ' sees it. More than one period can still be typed.
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        ' Codes above 57 cover letters and every character past '9'. Together with the line above,
        ' 'a' (97) and '-' (45) are both dropped.
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This is the same filter as Text_cloA_KeyPress; the copies below differ only where noted.
    ''' </summary>
    Private Sub Text_cloR1_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_cloR1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_cloR2_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_cloR2.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_pit_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_pit.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_dvi_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_dvi.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Unlike the other filters, this one does not let the period (46) through, so the box
        ' takes whole numbers only.
        If KeyAscii < 48 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_cloA_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_cloA.Leave
        ' Val reads the leading number and stops at the first character it cannot use. So "12.5"
        ' becomes "12.500", "1.2.3" (possible, since several periods can be typed) becomes
        ' "1.200", and an empty box becomes "0.000".
        Text_cloA.Text = Format(Val(Text_cloA.Text), "0.000")
        ' clo_main.clo_L runs after the text is rewritten, so it sees the formatted value. Of the
        ' Leave handlers here, only those of Text_cloA, Text_cloR1 and Text_cloR2 call it.
        clo_main.clo_L()
    End Sub

    Private Sub Text_cloR1_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_cloR1.Leave
        Text_cloR1.Text = Format(Val(Text_cloR1.Text), "0.000")
        clo_main.clo_L()
    End Sub

    Private Sub Text_cloR2_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_cloR2.Leave
        Text_cloR2.Text = Format(Val(Text_cloR2.Text), "0.000")
        clo_main.clo_L()
    End Sub

    ''' <summary>
    ''' Text_pit and Text_dvi are reformatted but, unlike the three boxes above, do not call
    ''' clo_main.clo_L.
    ''' </summary>
    Private Sub Text_pit_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_pit.Leave
        Text_pit.Text = Format(Val(Text_pit.Text), "0.000")
    End Sub

    Private Sub Text_dvi_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dvi.Leave
        ' Format "0" gives a whole number; since the filter keeps the period out, the typed text
        ' is already whole, so "07" becomes "7".
        Text_dvi.Text = Format(Val(Text_dvi.Text), "0")
    End Sub

    Private Sub Opt_pit_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Opt_pit.CheckedChanged
        ' eventSender.Checked is resolved at run time through late binding. Only the button that
        ' becomes checked acts; the one being cleared also raises CheckedChanged but falls
        ' through, so each switch is done once. Opt_dvi_CheckedChanged is the mirror of this
        ' handler.
        If eventSender.Checked Then
            Text_pit.Enabled = True
            Text_dvi.Enabled = False
            Label10.Enabled = True
            Label9.Enabled = False
        End If
    End Sub

    Private Sub Opt_dvi_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Opt_dvi.CheckedChanged
        If eventSender.Checked Then
            Text_dvi.Enabled = True
            Text_pit.Enabled = False
            Label9.Enabled = True
            Label10.Enabled = False
        End If
    End Sub

    Private Sub Chk_WL_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Chk_WL.CheckStateChanged
        ' The indeterminate state falls into the disable branch.
        If Chk_WL.CheckState = CheckState.Checked Then
            Text_WL.Enabled = True
            ' Lbl_WL2 is also set by Chk_dWL_CheckStateChanged, so it takes the state given by
            ' whichever of the two boxes changed last.
            Lbl_WL2.Enabled = True
        Else
            Text_WL.Enabled = False
            Lbl_WL2.Enabled = False
        End If
    End Sub

    Private Sub Chk_WR_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Chk_WR.CheckStateChanged
        If Chk_WR.CheckState = CheckState.Checked Then
            Text_WR.Enabled = True
            ' Lbl_WR1 is shared in the same way with Chk_dWR_CheckStateChanged.
            Lbl_WR1.Enabled = True
        Else
            Text_WR.Enabled = False
            Lbl_WR1.Enabled = False
        End If
    End Sub

    Private Sub Chk_dWL_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Chk_dWL.CheckStateChanged
        ' Lbl_WL1, Lbl_WL2, Lbl_WR2, Opt_Suritu and Opt_Kousuri are also set by the handlers of
        ' Chk_BL, Chk_WL or Chk_dWR. For example, clearing Chk_dWR disables both options even
        ' while Chk_dWL stays checked.
        If Chk_dWL.CheckState = CheckState.Checked Then
            Text_dWL1.Enabled = True
            Text_dWL2.Enabled = True
            Lbl_WL1.Enabled = True
            Lbl_WL2.Enabled = True
            Lbl_WR2.Enabled = True
            Label15.Enabled = True
            Opt_Suritu.Enabled = True
            Opt_Kousuri.Enabled = True
        Else
            Text_dWL1.Enabled = False
            Text_dWL2.Enabled = False
            Lbl_WL1.Enabled = False
            Lbl_WL2.Enabled = False
            Lbl_WR2.Enabled = False
            Label15.Enabled = False
            Opt_Suritu.Enabled = False
            Opt_Kousuri.Enabled = False
        End If
    End Sub

    Private Sub Chk_dWR_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Chk_dWR.CheckStateChanged
        ' Opt_Suritu and Opt_Kousuri are set here as well as by Chk_dWL, and Lbl_WR1 as well as by
        ' Chk_WR; the last of these handlers to run decides their state.
        If Chk_dWR.CheckState = CheckState.Checked Then
            Text_dWR1.Enabled = True
            Text_dWR2.Enabled = True
            Lbl_WR1.Enabled = True
            Lbl_WR2.Enabled = True
            Label16.Enabled = True
            Label17.Enabled = True
            Opt_Suritu.Enabled = True
            Opt_Kousuri.Enabled = True
        Else
            Text_dWR1.Enabled = False
            Text_dWR2.Enabled = False
            Lbl_WR1.Enabled = False
            Lbl_WR2.Enabled = False
            Label16.Enabled = False
            Label17.Enabled = False
            Opt_Suritu.Enabled = False
            Opt_Kousuri.Enabled = False
        End If
    End Sub

    Private Sub Text_WL_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_WL.Enter
        Dim i As Integer
        With Text_WL
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_WR_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_WR.Enter
        Dim i As Integer
        With Text_WR
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_dWL1_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWL1.Enter
        Dim i As Integer
        With Text_dWL1
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_dWL2_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWL2.Enter
        Dim i As Integer
        With Text_dWL2
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_dWR1_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWR1.Enter
        Dim i As Integer
        With Text_dWR1
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_dWR2_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWR2.Enter
        Dim i As Integer
        With Text_dWR2
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub Text_WL_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_WL.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_WR_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_WR.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_dWL1_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_dWL1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_dWL2_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_dWL2.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_dWR1_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_dWR1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_dWR2_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_dWR2.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' As with the other Leave handlers, any text, even empty text, leaves as a number with three
    ''' decimals. None of these six handlers calls clo_main.clo_L.
    ''' </summary>
    Private Sub Text_WL_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_WL.Leave
        Text_WL.Text = Format(Val(Text_WL.Text), "0.000")
    End Sub

    Private Sub Text_WR_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_WR.Leave
        Text_WR.Text = Format(Val(Text_WR.Text), "0.000")
    End Sub

    Private Sub Text_dWL1_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWL1.Leave
        Text_dWL1.Text = Format(Val(Text_dWL1.Text), "0.000")
    End Sub

    Private Sub Text_dWL2_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWL2.Leave
        Text_dWL2.Text = Format(Val(Text_dWL2.Text), "0.000")
    End Sub

    Private Sub Text_dWR1_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWR1.Leave
        Text_dWR1.Text = Format(Val(Text_dWR1.Text), "0.000")
    End Sub

    Private Sub Text_dWR2_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_dWR2.Leave
        Text_dWR2.Text = Format(Val(Text_dWR2.Text), "0.000")
    End Sub

    Private Sub Text_BL_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_BL.Enter
        Dim i As Integer
        With Text_BL
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
            ' An empty box gets the text "0", since the Integer 0 is converted to a string on
            ' assignment. Only the Enter handlers of Text_BL, Text_NO and Text_NOtxt do this; a
            ' non-empty box is selected and left unchanged.
            If i <= 0 Then .Text = 0
        End With
    End Sub

    Private Sub Text_NO_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_NO.Enter
        Dim i As Integer
        With Text_NO
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
            If i <= 0 Then .Text = 0
        End With
    End Sub

    Private Sub Text_NOtxt_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_NOtxt.Enter
        Dim i As Integer
        With Text_NOtxt
            i = InStr(.Text, .Text)
            If i > 0 Then .SelectionStart = i - 1 : .SelectionLength = Len(.Text)
            If i <= 0 Then .Text = 0
        End With
    End Sub

    Private Sub Text_BL_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_BL.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_BL_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_BL.Leave
        Text_BL.Text = Format(Val(Text_BL.Text), "0.000")
    End Sub

    Private Sub Text_NO_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_NO.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_NO_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_NO.Leave
        ' One decimal place is kept here, so "7" becomes "7.0" and an empty box becomes "0.0".
        Text_NO.Text = Format(Val(Text_NO.Text), "0.0")
    End Sub

    Private Sub Text_NOtxt_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text_NOtxt.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text_NOtxt_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles Text_NOtxt.Leave
        Text_NOtxt.Text = Format(Val(Text_NOtxt.Text), "0.0")
    End Sub

    Private Sub Chk_BL_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Chk_BL.CheckStateChanged
        ' Chk_BL also enables or disables Chk_NO2 and shares Lbl_WL1 with Chk_dWL; Chk_NOtxt below
        ' enables Chk_NOtxt2 in the same way.
        If Chk_BL.CheckState = CheckState.Checked Then
            Text_BL.Enabled = True
            Lbl_WL1.Enabled = True
            Chk_NO2.Enabled = True
        Else
            Text_BL.Enabled = False
            Lbl_WL1.Enabled = False
            Chk_NO2.Enabled = False
        End If
    End Sub

    Private Sub Chk_NO_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Chk_NO.CheckStateChanged
        If Chk_NO.CheckState = CheckState.Checked Then
            Text_NO.Enabled = True
            Label18.Enabled = True
        Else
            Text_NO.Enabled = False
            Label18.Enabled = False
        End If
    End Sub

    Private Sub Chk_NOtxt_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Chk_NOtxt.CheckStateChanged
        If Chk_NOtxt.CheckState = CheckState.Checked Then
            Text_NOtxt.Enabled = True
            Label19.Enabled = True
            Chk_NOtxt2.Enabled = True
        Else
            Text_NOtxt.Enabled = False
            Label19.Enabled = False
            Chk_NOtxt2.Enabled = False
        End If
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        ' TopMost is turned off first because Show opens Dialog1 without blocking, and a topmost
        ' form would stay above it.
        TopMost = False
        Dialog1.Show()
    End Sub

    ''' <summary>
    ''' Comb_scl gets the same filter of digits, period and Backspace as the text boxes.
    ''' </summary>
    Private Sub Comb_scl_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Comb_scl.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 And KeyAscii <> 46 And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii > 57 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Opt_Suritu_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Opt_Suritu.CheckedChanged
        ' This acts only when the sender becomes checked, and then Opt_Suritu.Checked is True.
        ' Opt_Suritu takes one OLE colour and Opt_Kousuri the other, and
        ' Opt_Kousuri_CheckedChanged swaps them, so the checked option of the pair is drawn
        ' differently from the other.
        If eventSender.Checked Then
            If Opt_Suritu.Checked = True Then
                Opt_Suritu.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF00FF)
                Opt_Kousuri.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
            Else
                Opt_Suritu.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
                Opt_Kousuri.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF00FF)
            End If
        End If
    End Sub

    Private Sub Opt_Kousuri_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles Opt_Kousuri.CheckedChanged
        If eventSender.Checked Then
            If Opt_Kousuri.Checked = True Then
                Opt_Kousuri.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF00FF)
                Opt_Suritu.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
            Else
                Opt_Kousuri.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
                Opt_Suritu.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF00FF)
            End If
        End If
    End Sub

    Private Sub Lbl_URLtxt_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Lbl_URLtxt.Click
        ' The address is passed to Process.Start, and the label then turns magenta.
        Process.Start("http://www.curve-tools.example/")
        Lbl_URLtxt.ForeColor = System.Drawing.Color.Magenta
    End Sub

    Private Sub Cmd_help_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Cmd_help.Click
        ' The help file is looked for in the folder the program started from, with the name joined
        ' by a backslash.
        Process.Start(Application.StartupPath & "\クロソイド曲線作図.chm")
    End Sub

    Private Sub Lbl_WL1_Click(sender As Object, e As EventArgs) Handles Lbl_WL1.Click

    End Sub

    Private Sub Frm_clo1_Enter(sender As Object, e As EventArgs) Handles Frm_clo1.Enter

    End Sub

    Private Sub Text_dWL1_TextChanged(sender As Object, e As EventArgs) Handles Text_dWL1.TextChanged

    End Sub

    Private Sub Frame4_Enter(sender As Object, e As EventArgs) Handles Frame4.Enter

    End Sub

    Private Sub cmd_open_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmd_open.Click
        With CommonDialog1Open
            ' There are two filter entries, and the .alr entry is shown first because FilterIndex
            ' is left at its default of 1.
            .Filter = "ｸﾛｿｲﾄﾞﾌｧｲﾙ(*.alr)|*.alr|" & "ﾃｷｽﾄﾌｧｲﾙ(*.txt)|*.txt"
            .FileName = ".alr"
            ' Any error from the dialog or from Data_Open jumps straight to Err_Exit, so the
            ' handler ends without a message and skips the line that clears PathName.
            On Error GoTo Err_Exit

            If .ShowDialog() = DialogResult.OK Then
                ' Data_Open takes no argument, so the chosen path is put in PathName just for the
                ' length of the call and cleared after it.
                PathName = .FileName
                Data_Open()
                PathName = ""
            End If
Err_Exit:
        End With
    End Sub

    Private Sub Cmd_Save_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Cmd_Save.Click
        With CommonDialog1Save

            ' With OverwritePrompt the dialog asks before an existing file is replaced, so
            ' Data_Seve is reached only after the user agrees.
            .OverwritePrompt = True
            .Title = "クロソイド曲線作図のデータ保存"
            .Filter = "ｸﾛｿｲﾄﾞﾌｧｲﾙ(*.alr)|*.alr|" & "ﾃｷｽﾄﾌｧｲﾙ(*.txt)|*.txt"
            .FileName = "新しいファイル.alr"
            ' A cancelled dialog just returns a result other than OK and skips the save. Errors
            ' raised by ShowDialog or Data_Seve jump to Cancel_Save, which ends the handler.
            On Error GoTo Cancel_Save

            'ファイルの保存
            If (.ShowDialog() = DialogResult.OK) Then
                ' As in cmd_open_Click, PathName holds the chosen path only while Data_Seve runs.
                PathName = .FileName
                Data_Seve()
                PathName = ""
            End If

Cancel_Save:
        End With
    End Sub

End Class
