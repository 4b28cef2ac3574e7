' Writes the form's clothoid settings to the text file at PathName, one tagged line per setting in
' a fixed order. Data_Seve first replaces any existing file. It then writes text boxes as
' "code;text", check boxes as 1 or 0, option pairs as a keyword, and the two grids as row blocks
' between start and end markers. Any error jumps to one handler that sets setErr1 and closes file
' number 1.
Partial Friend Class Form_cloA
    Inherits System.Windows.Forms.Form

    Public Sub Data_Seve()
        ' setErr1 is cleared here and is set again only when the handler at L0 runs, so a caller
        ' can test it after the call to detect a failed save.
        setErr1 = 0
        On Error GoTo L0
        Dim fso As Object
        Dim fileName As String = PathName
        Dim col As Integer
        ' The old file is deleted before an empty one is created and closed, because
        ' CreateTextFile with False does not overwrite an existing file.
        fso = CreateObject("scripting.FileSystemobject")
        If fso.FileExists(fileName) Then
            fso.deletefile(fileName)
        End If
        fso.CreateTextFile(fileName, False).Close()
        fso = Nothing

        ' File number 1 stays open until FileClose at the end or in the handler; if number 1 is
        ' already in use, this open fails and control goes to L0.
        FileOpen(1, fileName, OpenMode.Output)
        PrintLine(1, "//このファイルはクロソイド作図のデータ保存ファイルです。//")
        PrintLine(1, "by_BRABETRA")
        PrintLine(1, "//////////////////////////////////////////////////////////")
        PrintLine(1, "A01;" & Text_cloA.Text)
        PrintLine(1, "A02;" & Text_cloR1.Text)
        PrintLine(1, "A03;" & Text_cloR2.Text)
        PrintLine(1, "A04;" & Text_cloL.Text)
        ' If neither option of a pair is checked, no line is written for that code, so B01, C01,
        ' D11 and the G codes can be missing from the file.
        If Opt_cloL.Checked Then
            PrintLine(1, "B01;cloL")
        ElseIf Opt_cloR.Checked Then
            PrintLine(1, "B01;cloR")
        End If
        If Opt_pit.Checked Then
            PrintLine(1, "C01;pit")
        ElseIf Opt_dvi.Checked Then
            PrintLine(1, "C01;dvi")
        End If
        PrintLine(1, "C02;" & Text_pit.Text)
        PrintLine(1, "C03;" & Text_dvi.Text)
        If Chk_dWL.CheckState = CheckState.Checked Then
            PrintLine(1, "D05;1")
        Else
            PrintLine(1, "D05;0")
        End If
        PrintLine(1, "D06;" & Text_dWL1.Text)
        PrintLine(1, "D07;" & Text_dWL2.Text)
        If Chk_dWR.CheckState = CheckState.Checked Then
            PrintLine(1, "D08;1")
        Else
            PrintLine(1, "D08;0")
        End If
        PrintLine(1, "D09;" & Text_dWR1.Text)
        PrintLine(1, "D10;" & Text_dWR2.Text)
        If Opt_Suritu.Checked Then
            PrintLine(1, "D11;Suritu")
        ElseIf Opt_Kousuri.Checked Then
            PrintLine(1, "D11;Kousuri")
        End If
        If Chk_BL.CheckState = CheckState.Checked Then
            PrintLine(1, "E01;1")
        Else
            PrintLine(1, "E01;0")
        End If
        If Chk_NO.CheckState = CheckState.Checked Then
            PrintLine(1, "E02;1")
        Else
            PrintLine(1, "E02;0")
        End If
        If Chk_NOtxt.CheckState = CheckState.Checked Then
            PrintLine(1, "E03;1")
        Else
            PrintLine(1, "E03;0")
        End If
        PrintLine(1, "E04;" & Text_BL.Text)
        PrintLine(1, "E05;" & Text_NO.Text)
        PrintLine(1, "E06;" & Text_NOtxt.Text)
        If Chk_NO2.CheckState = CheckState.Checked Then
            PrintLine(1, "E07;1")
        Else
            PrintLine(1, "E07;0")
        End If
        If Chk_NOtxt2.CheckState = CheckState.Checked Then
            PrintLine(1, "E08;1")
        Else
            PrintLine(1, "E08;0")
        End If

        ' Each DataGridView2 row becomes one line of four comma-separated cells, between the F00
        ' and F99 markers.
        PrintLine(1, "F00;")
        With DataGridView2
            Dim rowIndex As Integer = -1
            Dim cellText As String
            For Each row As DataGridViewRow In .Rows
                rowIndex += 1
                If rowIndex = .Rows.Count Then Exit For
                For col = 0 To 3
                    cellText = CStr(.Item(col, rowIndex).Value)
                    If col = 0 OrElse col = 2 Then
                        ' Comparing a String to Nothing is also true for an empty string, so blank
                        ' cells in columns 0 and 2 are written as False; a row holding True, 10,
                        ' empty, 5 gives F01;True,10,False,5.
                        If cellText = Nothing Then
                            cellText = CStr(False)
                        End If
                    End If
                    If col = 0 Then
                        Print(1, "F01;")
                    End If
                    Print(1, cellText)
                    ' A comma follows columns 0 to 2 but not column 3, so each row has three
                    ' separators.
                    If 2 >= col Then
                        Print(1, ","c)
                    End If
                Next
                ' Print adds no line end, so each row is finished here with CR LF.
                Print(1, vbCrLf)
            Next
        End With
        PrintLine(1, "F99;")

        PrintLine(1, "H00;")
        With DataGridView1
            Dim rowIndex As Integer = -1
            For Each row As DataGridViewRow In .Rows
                rowIndex += 1
                ' Here the last row is skipped, so a grid with three rows writes two H01 lines of
                ' two cells each, such as H01;12.5,3.
                If rowIndex = .Rows.Count - 1 Then Exit For
                For col = 0 To 1
                    Dim cellText As String = CStr(.Item(col, rowIndex).Value)
                    If col = 0 Then
                        Print(1, "H01;")
                    End If
                    Print(1, cellText)
                    If 0 >= col Then
                        Print(1, ","c)
                    End If
                Next
                Print(1, vbCrLf)
            Next
        End With
        PrintLine(1, "H99;")

        ' The G settings are written after the H block, so the file order does not follow the
        ' letter order of the codes.
        If Opt_mmdrw.Checked Then
            PrintLine(1, "G01;mm")
        ElseIf Opt_mdrw.Checked Then
            PrintLine(1, "G01;m")
        End If
        If Opt_poly.Checked Then
            PrintLine(1, "G02;poly")
        ElseIf Opt_sply.Checked Then
            PrintLine(1, "G02;sply")
        End If
        If Opt_CLTr.Checked Then
            PrintLine(1, "G03;CLTr")
        ElseIf Opt_CLFa.Checked Then
            PrintLine(1, "G03;CLFa")
        End If
        PrintLine(1, "G04;" & Comb_scl.Text)
        PrintLine(1, "//以上設定保存ファイル終了//")
        FileClose(1)
        Exit Sub
L0:
        Beep()
        setErr1 = MsgBox("予期せぬエラーが発生しました、データ保存を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「setErr1」", MsgBoxStyle.Question, "エラーが発生しました")
        ' File number 1 is freed, so that the next save or draw can open it again.
        FileClose(1)
    End Sub
End Class
