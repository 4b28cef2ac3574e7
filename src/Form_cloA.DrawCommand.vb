' Checks the form's drawing settings, then drives a running AutoCAD session by typing commands
' into it and polling its command line. cmd_catTxt_Click first calls Chek_Text, which sets Chek_1
' to 1 on any rejected input. It then confirms that AutoCAD and a drawing are open and reads two
' picked points through "id" and "lastpoint" into Xo/Yo/Zo/Po and X1/Y1/Z1/P1. kaku() runs before
' a temporary UCS is set, and Col_Draw runs inside an undo group. Text_Acad_1 serves both as the
' outgoing command buffer and as the latest prompt readout.
Partial Friend Class Form_cloA
	Inherits System.Windows.Forms.Form
	Private Sub cmd_catTxt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_catTxt.Click

		' Chek_1 is nonzero after any failed check, so the click stops before AutoCAD is touched.
		Chek_Text()
		If Chek_1 > 0 Then Exit Sub
		' com_Acad fills Acad.procName, Acad.dwgName and Acad.proId; an empty name means there is
		' no process or no open drawing.
		Call acad_Tool.com_Acad()
		If Acad.procName = "" Then
			MessageBox.Show("AutoCADが起動していません", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If
		If Acad.dwgName = "" Then
			MessageBox.Show("図面が開かれていません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If

		On Error GoTo Err_Handler
		' Sent keystrokes reach the foreground window, so AutoCAD is brought forward before its
		' prompt is read or a command is sent.
		AppActivate(Acad.proId)
		GetCommand()
		Text_Acad_1.Text = GetAuto.CommandText
		' Both the full-width and half-width katakana forms of the idle prompt count as idle; any
		' other text means a command is still running.
		If Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: " Then
			AppActivate(Acad.proId)
			Text_Acad_1.Text = "id"
			send_Com(Text_Acad_1.Text)
		Else
			Beep()
			MsgBox("AutoCADが起動していないかコマンド実行中です", MsgBoxStyle.Question, "AutoCAD起動確認")
			Exit Sub
		End If

		' Polls every 100 ms while the user picks a point for "id", with no timeout. Once the idle
		' prompt returns, "lastpoint" is sent so that its echo carries the picked coordinates.
		Do Until (Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: ")
			System.Threading.Thread.Sleep(100)
			GetCommand()
			Text_Acad_1.Text = GetAuto.CommandText
			If Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: " Then
				Text_Acad_1.Text = "lastpoint"
				send_Com(Text_Acad_1.Text)
				GetCommand()
				Text_Acad_1.Text = GetAuto.CommandText
				GoTo Point_X1
			End If
		Loop 

Point_X1: 
		Dim A() As String
		' Expects "lastpoint" to echo the point as "<x,y,z>". Fewer than three comma parts, or no
		' "<", raises an index error that lands in Err_Handler.
		A = Split(Text_Acad_1.Text, "<")
		A = Split(A(1), ">")
		Dim G As String
		G = A(0)
		A = Split(G, ",")
		Dim w As Integer
		For w = 0 To UBound(A)
			Xo = Val(A(0))
			Yo = Val(A(1))
			Zo = Val(A(2))
		Next w
		' Po keeps the raw "x,y,z" text so it can be typed back into the UCS command unchanged.
		Po = G

		send_Esc()

		' The second pick repeats the same id and lastpoint sequence and gives the point that sets
		' the X-axis direction.
		GetCommand()
		Text_Acad_1.Text = GetAuto.CommandText
		If Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: " Then
			AppActivate(Acad.proId)
			Text_Acad_1.Text = "id"
			send_Com(Text_Acad_1.Text)
		Else
			Beep()
			MsgBox("AutoCADが起動していないかコマンド実行中です")
			Exit Sub
		End If

		Do Until (Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: ")
			System.Threading.Thread.Sleep(100)
			GetCommand()
			Text_Acad_1.Text = GetAuto.CommandText
			If Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: " Then
				Text_Acad_1.Text = "lastpoint"
				send_Com(Text_Acad_1.Text)
				GetCommand()
				Text_Acad_1.Text = GetAuto.CommandText
				GoTo Point_X2
			End If
		Loop 

Point_X2: 
		A = Split(Text_Acad_1.Text, "<")
		A = Split(A(1), ">")
		G = A(0)
		A = Split(G, ",")
		Dim t As Integer
		For t = 0 To UBound(A)
			X1 = Val(A(0))
			Y1 = Val(A(1))
			Z1 = Val(A(2))
		Next t
		P1 = G

		send_Esc()

		' Shows both points, for example "0,0,0 10,5,0" for picks at the origin and at (10,5,0).
		Text_Acad_3.Text = Po & " " & P1

		Call kaku()
		GetCommand()
		Text_Acad_1.Text = GetAuto.CommandText
		If Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: " Then
			AppActivate(Acad.proId)
			' "undo be" opens an undo group so that the UCS changes and the drawing can be undone
			' together; "undo e" further down closes it.
			Text_Acad_1.Text = "undo" & vbCr & "be"
			send_Com(Text_Acad_1.Text)
			' vbCr stands for Enter. The first UCS takes origin Po and X axis through P1. The
			' second rotates about Z by kakuα, which kaku() sets before this line.
			Text_Acad_1.Text = "_ucs" & vbCr + "_3" & vbCr & Po & vbCr & P1 & vbCr & vbCr & "_ucs" & vbCr & "_Z" & vbCr & kakuα
			send_Com(Text_Acad_1.Text)
		Else
			Beep()
			MsgBox("AutoCADが起動していないかコマンド実行中です", MsgBoxStyle.Question, "AutoCAD起動確認")
			Exit Sub
		End If

		Call Col_Draw()
		GetCommand()
		Text_Acad_1.Text = GetAuto.CommandText
		If Text_Acad_1.Text = "コマンド: " Or Text_Acad_1.Text = "ｺﾏﾝﾄﾞ: " Then
			AppActivate(Acad.proId)
			' "_P" restores the previous UCS. It is sent twice to step back over both UCS changes
			' made before Col_Draw.
			Text_Acad_1.Text = "_ucs" & vbCr + "_P" & vbCr & vbCr + "_P"
			send_Com(Text_Acad_1.Text)
			Text_Acad_1.Text = "undo" & vbCr & "e"
			send_Com(Text_Acad_1.Text)
		Else
			Beep()
			MsgBox("AutoCADが起動していないかコマンド実行中です", MsgBoxStyle.Question, "AutoCAD起動確認")
			Exit Sub
		End If
		Exit Sub

' Any runtime error after On Error lands here, including failures while parsing the point text.
Err_Handler: 
		Beep()
		MsgBox("予期せぬエラーが発生しました、「クロソイド作図」を終了します。" & vbCr & "ご迷惑をおかけして申し訳ございません", MsgBoxStyle.Question, "エラーが発生しました")
	End Sub
	''' <summary>
	''' Checks run in order and the first failure exits with Chek_1 = 1. The helper checks report
	''' through Msg1, msg2, msg3, msg4, msg5 and msg6, each nonzero on failure.
	''' </summary>
	Private Sub Chek_Text()
		Dim i As Integer
		On Error GoTo Err_Handler
		Chek_1 = 0
		Call chk_R1()
		If Msg1 <> 0 Then
			Chek_1 = 1
			Exit Sub
		End If
		Call chk_A()
		If msg2 <> 0 Then
			Chek_1 = 1
			Exit Sub
		End If

		Dim pli As Single
		Dim buni As Integer
		pli = Val(Text_pit.Text)
		buni = Val(Text_dvi.Text)
		Dim Count_H As Integer
		If Opt_pit.Checked = True And pli <= 0 Then
			Beep()
			MsgBox("作図ピッチ長が入力されていません", MsgBoxStyle.Critical, "作図ピッチ長確認")
			Text_pit.Focus()
			Chek_1 = 1
			Exit Sub
		End If
		' Division mode needs at least 2 divisions.
		If Opt_dvi.Checked = True And buni < 2 Then
			Beep()
			MsgBox("分割数が少なく分割できません", MsgBoxStyle.Critical, "作図分割数確認")
			Text_dvi.Focus()
			Chek_1 = 1
			Exit Sub
		End If
		' In pitch mode pli becomes the segment count. For example, a length of 100 at pitch 3
		' gives Int(33.33) = 33. The mode not chosen counts 0, so its box's value limits nothing.
		If Opt_pit.Checked = True And pli > 0 Then pli = Int(Val(Text_cloL.Text) / Val(Text_pit.Text)) Else pli = 0
		If Opt_dvi.Checked = True And buni >= 2 Then buni = Val(Text_dvi.Text) Else buni = 0

		'=======行数を数える============================================
		' Each row with a non-blank first cell counts as one added distance.
		For i = 0 To DataGridView1.RowCount - 1
			If DataGridView1(0, i).Value <> "" Then
				Count_H += 1
			End If
		Next
		'=======行数を数える============================================

		If ((pli + Count_H) >= 10000 Or (buni + Count_H) >= 10000) Then
			Beep()
			MsgBox("分割数が制限値を超えています。終了します。")
			If Opt_pit.Checked = True Then
				Text_pit.Focus()
			ElseIf Opt_dvi.Checked = True Then 
				Text_dvi.Focus()
			End If
			Chek_1 = 1
			Exit Sub
		End If
		' Counts above 1000 ask for confirmation, and counts above 5000 ask again, so a count of
		' 6000 needs two Yes answers.
		If (pli > 1000 Or buni > 1000) Then
			Beep()
			If MsgBox("分割数が多くなります、作図してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "作図分割数確認") <> MsgBoxResult.Yes Then
				If Opt_pit.Checked = True Then
					Text_pit.Focus()
				ElseIf Opt_dvi.Checked = True Then 
					Text_dvi.Focus()
				End If
				Chek_1 = 1
				Exit Sub
			End If
		End If
		If (pli > 5000 Or buni > 5000) Then
			Beep()
			If MsgBox("分割数が非常に多く5000個を超えます、本当に作図してもよろしいですか？", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "作図分割数確認") <> MsgBoxResult.Yes Then
				If Opt_pit.Checked = True Then
					Text_pit.Focus()
				ElseIf Opt_dvi.Checked = True Then 
					Text_dvi.Focus()
				End If
				Chek_1 = 1
				Exit Sub
			End If
		End If

		' The limit M2 on added distances applies when any of Chk_BL, Chk_NO or Chk_NOtxt is
		' checked.
		If (Chk_BL.CheckState = System.Windows.Forms.CheckState.Checked Or Chk_NO.CheckState = System.Windows.Forms.CheckState.Checked) Then
			If Count_H > M2 Then
				Beep()
				MsgBox("追加距離が制限値(" & M2 & "個)を超えています。終了します。")
				Chek_1 = 1
				Exit Sub
			End If
		End If
		If Chk_NOtxt.CheckState = System.Windows.Forms.CheckState.Checked Then
			If Count_H > M2 Then
				Beep()
				MsgBox("追加距離が制限値(" & M2 & "個)を超えています。終了します。")
				Chek_1 = 1
				Exit Sub
			End If
		End If
		If (Chk_BL.CheckState = System.Windows.Forms.CheckState.Checked Or Chk_NO.CheckState = System.Windows.Forms.CheckState.Checked) Then
			Call chk_plsL()

			If msg3 <> 0 Then
				Chek_1 = 1
				Exit Sub
			End If
		ElseIf Chk_NOtxt.CheckState = System.Windows.Forms.CheckState.Checked Then
			Call chk_plsL()

			If msg3 <> 0 Then
				Chek_1 = 1
				Exit Sub
			End If
		End If
		' Both width lists are checked every time, whatever options are chosen.
		Chk_WL_List()

		If msg5 <> 0 Then
			Chek_1 = 1
			Exit Sub
		End If
		If Chk_dWL.CheckState = System.Windows.Forms.CheckState.Checked Then
			' CDbl raises on blank or non-numeric text, which jumps to Err_Handler. At least one
			' of the two left widening values must be positive.
			If CDbl(Text_dWL1.Text) <= 0 And CDbl(Text_dWL2.Text) <= 0 Then
				Beep()
				MsgBox("左路肩作図を選択しましたが左拡幅量が入力されていません", MsgBoxStyle.Question, "左路肩幅員の確認")
				Chek_1 = 1
				Exit Sub
			End If
		End If
		Chk_WR_List()

		If msg6 <> 0 Then
			Chek_1 = 1
			Exit Sub
		End If
		If Chk_dWR.CheckState = System.Windows.Forms.CheckState.Checked Then
			If CDbl(Text_dWR1.Text) <= 0 And CDbl(Text_dWR2.Text) <= 0 Then
				Beep()
				MsgBox("右路肩作図を選択しましたが右拡幅量が入力されていません", MsgBoxStyle.Question, "右路肩幅員の確認")
				Chek_1 = 1
				Exit Sub
			End If
		End If
		' CDbl on a blank Text_BL raises and ends in Err_Handler rather than this message.
		If Chk_BL.CheckState = System.Windows.Forms.CheckState.Checked And CDbl(Text_BL.Text) <= 0 Then
			Beep()
			MsgBox("横断法線長が入力されていません", MsgBoxStyle.Critical, "横断法線の確認")
			Chek_1 = 1
			Exit Sub
		End If
		If Chk_NOtxt.CheckState = System.Windows.Forms.CheckState.Checked Then
			Call chkNO_list()

			If msg4 <> 0 Then
				Chek_1 = 1
				Exit Sub
			End If
		End If


		Exit Sub
' Conversion errors end here, and Chek_1 is also set so that the click handler stops.
Err_Handler: 
		Beep()
		MsgBox("予期せぬエラーが発生しました、「クロソイド作図」を終了します。" & vbCr & "ご迷惑をおかけして申し訳ございません", MsgBoxStyle.Question, "エラーが発生しました")
		Chek_1 = 1
	End Sub
End Class
