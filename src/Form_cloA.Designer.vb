Partial Class Form_cloA
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_cloA))
		Dim dataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim dataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim dataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.Frm_clo1 = New System.Windows.Forms.GroupBox
		Me.Text_cloR1 = New System.Windows.Forms.TextBox
		Me.Text_cloA = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Text_cloL = New System.Windows.Forms.TextBox
		Me.Text_cloR2 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Opt_cloR = New System.Windows.Forms.RadioButton
		Me.Opt_cloL = New System.Windows.Forms.RadioButton
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Text_dvi = New System.Windows.Forms.TextBox
		Me.Text_pit = New System.Windows.Forms.TextBox
		Me.Opt_dvi = New System.Windows.Forms.RadioButton
		Me.Opt_pit = New System.Windows.Forms.RadioButton
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.Fra_Suritu = New System.Windows.Forms.GroupBox
		Me.Opt_Kousuri = New System.Windows.Forms.RadioButton
		Me.Opt_Suritu = New System.Windows.Forms.RadioButton
		Me.DataGridView2 = New System.Windows.Forms.DataGridView
		Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn
		Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn
		Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Label20 = New System.Windows.Forms.Label
		Me.Label18 = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.Lbl_WR2 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Lbl_WR1 = New System.Windows.Forms.Label
		Me.Text_dWR2 = New System.Windows.Forms.TextBox
		Me.Lbl_WL2 = New System.Windows.Forms.Label
		Me.Text_dWR1 = New System.Windows.Forms.TextBox
		Me.Chk_dWR = New System.Windows.Forms.CheckBox
		Me.Lbl_WL1 = New System.Windows.Forms.Label
		Me.Text_dWL2 = New System.Windows.Forms.TextBox
		Me.Text_dWL1 = New System.Windows.Forms.TextBox
		Me.Chk_dWL = New System.Windows.Forms.CheckBox
		Me.Chk_WR = New System.Windows.Forms.CheckBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.Text_WR = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.Text_WL = New System.Windows.Forms.TextBox
		Me.Chk_WL = New System.Windows.Forms.CheckBox
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.DataGridView1 = New System.Windows.Forms.DataGridView
		Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.Label23 = New System.Windows.Forms.Label
		Me.Label22 = New System.Windows.Forms.Label
		Me.Label21 = New System.Windows.Forms.Label
		Me.Text_NOtxt = New System.Windows.Forms.TextBox
		Me.Chk_NOtxt2 = New System.Windows.Forms.CheckBox
		Me.Text_NO = New System.Windows.Forms.TextBox
		Me.Chk_NO2 = New System.Windows.Forms.CheckBox
		Me.Text_BL = New System.Windows.Forms.TextBox
		Me.Chk_NOtxt = New System.Windows.Forms.CheckBox
		Me.Chk_NO = New System.Windows.Forms.CheckBox
		Me.Chk_BL = New System.Windows.Forms.CheckBox
		Me.Fra_Acad = New System.Windows.Forms.GroupBox
		Me.Button16 = New System.Windows.Forms.Button
		Me.Lbl_URLtxt = New System.Windows.Forms.Label
		Me.Label24 = New System.Windows.Forms.Label
		Me.Cmd_Save = New System.Windows.Forms.Button
		Me.cmd_open = New System.Windows.Forms.Button
		Me.Cmd_help = New System.Windows.Forms.Button
		Me.Cmd_catTxt = New System.Windows.Forms.Button
		Me.Fra_BL = New System.Windows.Forms.GroupBox
		Me.Comb_scl = New System.Windows.Forms.ComboBox
		Me.Frm_CL = New System.Windows.Forms.GroupBox
		Me.Opt_CLFa = New System.Windows.Forms.RadioButton
		Me.Opt_CLTr = New System.Windows.Forms.RadioButton
		Me.Fra_line = New System.Windows.Forms.GroupBox
		Me.Opt_sply = New System.Windows.Forms.RadioButton
		Me.Opt_poly = New System.Windows.Forms.RadioButton
		Me.Fra_mm = New System.Windows.Forms.GroupBox
		Me.Opt_mdrw = New System.Windows.Forms.RadioButton
		Me.Opt_mmdrw = New System.Windows.Forms.RadioButton
		Me.Lbl_com = New System.Windows.Forms.Label
		Me.Lbl_hist = New System.Windows.Forms.Label
		Me.Text_Acad_1 = New System.Windows.Forms.TextBox
		Me.Text_Acad_2 = New System.Windows.Forms.TextBox
		Me.List_L = New System.Windows.Forms.ListBox
		Me.List_kari = New System.Windows.Forms.ListBox
		Me.List_txt = New System.Windows.Forms.ListBox
		Me.Text_Acad_3 = New System.Windows.Forms.TextBox
		Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
		Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Fra_Var = New System.Windows.Forms.GroupBox
		Me.Opt_2000 = New System.Windows.Forms.RadioButton
		Me.Opt_R12 = New System.Windows.Forms.RadioButton
		Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.コピーStrip_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.貼り付けStrip_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
		Me.選択消去Strip_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.全消去Strip_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
		Me.行を挿入Strip_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.行を削除Strip_2 = New System.Windows.Forms.ToolStripMenuItem
		Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.コピーStrip_3 = New System.Windows.Forms.ToolStripMenuItem
		Me.貼り付けStrip_3 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.選択消去Strip_3 = New System.Windows.Forms.ToolStripMenuItem
		Me.全消去Strip_3 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Frm_clo1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Fra_Suritu.SuspendLayout()
		CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame4.SuspendLayout()
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel2.SuspendLayout()
		Me.Fra_Acad.SuspendLayout()
		Me.Fra_BL.SuspendLayout()
		Me.Frm_CL.SuspendLayout()
		Me.Fra_line.SuspendLayout()
		Me.Fra_mm.SuspendLayout()
		Me.Fra_Var.SuspendLayout()
		Me.ContextMenuStrip2.SuspendLayout()
		Me.ContextMenuStrip3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frm_clo1
		'
		Me.Frm_clo1.Controls.Add(Me.Text_cloR1)
		Me.Frm_clo1.Controls.Add(Me.Text_cloA)
		Me.Frm_clo1.Controls.Add(Me.Label8)
		Me.Frm_clo1.Controls.Add(Me.Label7)
		Me.Frm_clo1.Controls.Add(Me.Label6)
		Me.Frm_clo1.Controls.Add(Me.Label5)
		Me.Frm_clo1.Controls.Add(Me.Text_cloL)
		Me.Frm_clo1.Controls.Add(Me.Text_cloR2)
		Me.Frm_clo1.Controls.Add(Me.Label4)
		Me.Frm_clo1.Controls.Add(Me.Label3)
		Me.Frm_clo1.Controls.Add(Me.Label2)
		Me.Frm_clo1.Controls.Add(Me.Label1)
		Me.Frm_clo1.Location = New System.Drawing.Point(13, 12)
		Me.Frm_clo1.Name = "Frm_clo1"
		Me.Frm_clo1.Size = New System.Drawing.Size(247, 146)
		Me.Frm_clo1.TabIndex = 0
		Me.Frm_clo1.TabStop = False
		Me.Frm_clo1.Text = "クロソイド要素"
		'
		'Text_cloR1
		'
		Me.Text_cloR1.Location = New System.Drawing.Point(122, 43)
		Me.Text_cloR1.Name = "Text_cloR1"
		Me.Text_cloR1.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me.Text_cloR1.Size = New System.Drawing.Size(85, 19)
		Me.Text_cloR1.TabIndex = 7
		Me.Text_cloR1.Text = "0"
		Me.Text_cloR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Text_cloA
		'
		Me.Text_cloA.Location = New System.Drawing.Point(121, 21)
		Me.Text_cloA.Name = "Text_cloA"
		Me.Text_cloA.Size = New System.Drawing.Size(85, 19)
		Me.Text_cloA.TabIndex = 6
		Me.Text_cloA.Text = "Text1"
		Me.Text_cloA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(212, 93)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(14, 12)
		Me.Label8.TabIndex = 4
		Me.Label8.Text = "m"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(212, 69)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(14, 12)
		Me.Label7.TabIndex = 4
		Me.Label7.Text = "m"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(212, 46)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(14, 12)
		Me.Label6.TabIndex = 4
		Me.Label6.Text = "m"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(212, 23)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(14, 12)
		Me.Label5.TabIndex = 4
		Me.Label5.Text = "m"
		'
		'Text_cloL
		'
		Me.Text_cloL.Location = New System.Drawing.Point(121, 90)
		Me.Text_cloL.Name = "Text_cloL"
		Me.Text_cloL.Size = New System.Drawing.Size(85, 19)
		Me.Text_cloL.TabIndex = 3
		Me.Text_cloL.Text = "Text2"
		Me.Text_cloL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Text_cloR2
		'
		Me.Text_cloR2.Location = New System.Drawing.Point(121, 66)
		Me.Text_cloR2.Name = "Text_cloR2"
		Me.Text_cloR2.Size = New System.Drawing.Size(85, 19)
		Me.Text_cloR2.TabIndex = 3
		Me.Text_cloR2.Text = "100"
		Me.Text_cloR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(11, 93)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(105, 12)
		Me.Label4.TabIndex = 2
		Me.Label4.Text = "曲線長             L："
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(11, 69)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(105, 12)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "始点曲線半径  R2："
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(11, 46)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(105, 12)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "始点曲線半径  R1："
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(11, 23)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(103, 12)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "パラメータ  　　　　A："
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.Opt_cloR)
		Me.Frame1.Controls.Add(Me.Opt_cloL)
		Me.Frame1.Location = New System.Drawing.Point(10, 167)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Size = New System.Drawing.Size(250, 51)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "作図方向"
		'
		'Opt_cloR
		'
		Me.Opt_cloR.AutoSize = True
		Me.Opt_cloR.Location = New System.Drawing.Point(142, 21)
		Me.Opt_cloR.Name = "Opt_cloR"
		Me.Opt_cloR.Size = New System.Drawing.Size(55, 16)
		Me.Opt_cloR.TabIndex = 0
		Me.Opt_cloR.TabStop = True
		Me.Opt_cloR.Text = "右曲り"
		Me.Opt_cloR.UseVisualStyleBackColor = True
		'
		'Opt_cloL
		'
		Me.Opt_cloL.AutoSize = True
		Me.Opt_cloL.Location = New System.Drawing.Point(16, 21)
		Me.Opt_cloL.Name = "Opt_cloL"
		Me.Opt_cloL.Size = New System.Drawing.Size(55, 16)
		Me.Opt_cloL.TabIndex = 0
		Me.Opt_cloL.TabStop = True
		Me.Opt_cloL.Text = "左曲り"
		Me.Opt_cloL.UseVisualStyleBackColor = True
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.Label10)
		Me.Frame2.Controls.Add(Me.Label9)
		Me.Frame2.Controls.Add(Me.Text_dvi)
		Me.Frame2.Controls.Add(Me.Text_pit)
		Me.Frame2.Controls.Add(Me.Opt_dvi)
		Me.Frame2.Controls.Add(Me.Opt_pit)
		Me.Frame2.Location = New System.Drawing.Point(12, 229)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Size = New System.Drawing.Size(248, 82)
		Me.Frame2.TabIndex = 2
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "作図ピッチ or 作図分割数"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(214, 54)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(29, 12)
		Me.Label10.TabIndex = 2
		Me.Label10.Text = "分割"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(213, 27)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(14, 12)
		Me.Label9.TabIndex = 2
		Me.Label9.Text = "m"
		'
		'Text_dvi
		'
		Me.Text_dvi.Location = New System.Drawing.Point(123, 51)
		Me.Text_dvi.Name = "Text_dvi"
		Me.Text_dvi.Size = New System.Drawing.Size(85, 19)
		Me.Text_dvi.TabIndex = 1
		Me.Text_dvi.Text = "20"
		Me.Text_dvi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Text_pit
		'
		Me.Text_pit.Location = New System.Drawing.Point(122, 27)
		Me.Text_pit.Name = "Text_pit"
		Me.Text_pit.Size = New System.Drawing.Size(85, 19)
		Me.Text_pit.TabIndex = 1
		Me.Text_pit.Text = "2"
		Me.Text_pit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Opt_dvi
		'
		Me.Opt_dvi.AutoSize = True
		Me.Opt_dvi.Location = New System.Drawing.Point(14, 52)
		Me.Opt_dvi.Name = "Opt_dvi"
		Me.Opt_dvi.Size = New System.Drawing.Size(97, 16)
		Me.Opt_dvi.TabIndex = 0
		Me.Opt_dvi.TabStop = True
		Me.Opt_dvi.Text = "作図分割数  ："
		Me.Opt_dvi.UseVisualStyleBackColor = True
		'
		'Opt_pit
		'
		Me.Opt_pit.AutoSize = True
		Me.Opt_pit.Location = New System.Drawing.Point(14, 25)
		Me.Opt_pit.Name = "Opt_pit"
		Me.Opt_pit.Size = New System.Drawing.Size(98, 16)
		Me.Opt_pit.TabIndex = 0
		Me.Opt_pit.TabStop = True
		Me.Opt_pit.Text = "作図ピッチ     ："
		Me.Opt_pit.UseVisualStyleBackColor = True
		'
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.Fra_Suritu)
		Me.Frame3.Controls.Add(Me.DataGridView2)
		Me.Frame3.Controls.Add(Me.Label20)
		Me.Frame3.Controls.Add(Me.Label18)
		Me.Frame3.Controls.Add(Me.Label19)
		Me.Frame3.Controls.Add(Me.Lbl_WR2)
		Me.Frame3.Controls.Add(Me.Label17)
		Me.Frame3.Controls.Add(Me.Lbl_WR1)
		Me.Frame3.Controls.Add(Me.Text_dWR2)
		Me.Frame3.Controls.Add(Me.Lbl_WL2)
		Me.Frame3.Controls.Add(Me.Text_dWR1)
		Me.Frame3.Controls.Add(Me.Chk_dWR)
		Me.Frame3.Controls.Add(Me.Lbl_WL1)
		Me.Frame3.Controls.Add(Me.Text_dWL2)
		Me.Frame3.Controls.Add(Me.Text_dWL1)
		Me.Frame3.Controls.Add(Me.Chk_dWL)
		Me.Frame3.Location = New System.Drawing.Point(266, 12)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Size = New System.Drawing.Size(325, 299)
		Me.Frame3.TabIndex = 3
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "外形要素"
		'
		'Fra_Suritu
		'
		Me.Fra_Suritu.Controls.Add(Me.Opt_Kousuri)
		Me.Fra_Suritu.Controls.Add(Me.Opt_Suritu)
		Me.Fra_Suritu.Location = New System.Drawing.Point(227, 218)
		Me.Fra_Suritu.Name = "Fra_Suritu"
		Me.Fra_Suritu.Size = New System.Drawing.Size(83, 73)
		Me.Fra_Suritu.TabIndex = 3
		Me.Fra_Suritu.TabStop = False
		'
		'Opt_Kousuri
		'
		Me.Opt_Kousuri.Appearance = System.Windows.Forms.Appearance.Button
		Me.Opt_Kousuri.AutoSize = True
		Me.Opt_Kousuri.Location = New System.Drawing.Point(6, 43)
		Me.Opt_Kousuri.Name = "Opt_Kousuri"
		Me.Opt_Kousuri.Size = New System.Drawing.Size(75, 22)
		Me.Opt_Kousuri.TabIndex = 1
		Me.Opt_Kousuri.TabStop = True
		Me.Opt_Kousuri.Text = "高次放物線"
		Me.Opt_Kousuri.UseVisualStyleBackColor = True
		'
		'Opt_Suritu
		'
		Me.Opt_Suritu.Appearance = System.Windows.Forms.Appearance.Button
		Me.Opt_Suritu.AutoSize = True
		Me.Opt_Suritu.Location = New System.Drawing.Point(9, 15)
		Me.Opt_Suritu.Name = "Opt_Suritu"
		Me.Opt_Suritu.Size = New System.Drawing.Size(69, 22)
		Me.Opt_Suritu.TabIndex = 0
		Me.Opt_Suritu.TabStop = True
		Me.Opt_Suritu.Text = "一様すり付"
		Me.Opt_Suritu.UseVisualStyleBackColor = True
		'
		'DataGridView2
		'
		Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column4, Me.Column5, Me.Column6})
		Me.DataGridView2.Location = New System.Drawing.Point(16, 17)
		Me.DataGridView2.Name = "DataGridView2"
		Me.DataGridView2.RowTemplate.Height = 21
		Me.DataGridView2.Size = New System.Drawing.Size(286, 110)
		Me.DataGridView2.TabIndex = 5
		'
		'Column3
		'
		Me.Column3.HeaderText = ""
		Me.Column3.Name = "Column3"
		Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
		Me.Column3.Width = 30
		'
		'Column4
		'
		Me.Column4.HeaderText = "左側幅員(m)"
		Me.Column4.MaxInputLength = 8
		Me.Column4.Name = "Column4"
		Me.Column4.Width = 120
		'
		'Column5
		'
		Me.Column5.HeaderText = ""
		Me.Column5.Name = "Column5"
		Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
		Me.Column5.Width = 30
		'
		'Column6
		'
		Me.Column6.HeaderText = "右側幅員(m)"
		Me.Column6.MaxInputLength = 8
		Me.Column6.Name = "Column6"
		Me.Column6.Width = 120
		'
		'Label20
		'
		Me.Label20.AutoSize = True
		Me.Label20.Location = New System.Drawing.Point(197, 258)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(14, 12)
		Me.Label20.TabIndex = 4
		Me.Label20.Text = "m"
		'
		'Label18
		'
		Me.Label18.AutoSize = True
		Me.Label18.Location = New System.Drawing.Point(193, 183)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(14, 12)
		Me.Label18.TabIndex = 4
		Me.Label18.Text = "m"
		'
		'Label19
		'
		Me.Label19.AutoSize = True
		Me.Label19.Location = New System.Drawing.Point(197, 231)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(14, 12)
		Me.Label19.TabIndex = 4
		Me.Label19.Text = "m"
		'
		'Lbl_WR2
		'
		Me.Lbl_WR2.AutoSize = True
		Me.Lbl_WR2.Location = New System.Drawing.Point(7, 258)
		Me.Lbl_WR2.Name = "Lbl_WR2"
		Me.Lbl_WR2.Size = New System.Drawing.Size(98, 12)
		Me.Lbl_WR2.TabIndex = 2
		Me.Lbl_WR2.Text = "終点拡幅 ⊿WR2："
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.Location = New System.Drawing.Point(193, 158)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(14, 12)
		Me.Label17.TabIndex = 4
		Me.Label17.Text = "m"
		'
		'Lbl_WR1
		'
		Me.Lbl_WR1.AutoSize = True
		Me.Lbl_WR1.Location = New System.Drawing.Point(7, 233)
		Me.Lbl_WR1.Name = "Lbl_WR1"
		Me.Lbl_WR1.Size = New System.Drawing.Size(98, 12)
		Me.Lbl_WR1.TabIndex = 2
		Me.Lbl_WR1.Text = "始点拡幅 ⊿WR1："
		'
		'Text_dWR2
		'
		Me.Text_dWR2.Location = New System.Drawing.Point(106, 255)
		Me.Text_dWR2.Name = "Text_dWR2"
		Me.Text_dWR2.Size = New System.Drawing.Size(85, 19)
		Me.Text_dWR2.TabIndex = 1
		Me.Text_dWR2.Text = "Text2"
		Me.Text_dWR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Lbl_WL2
		'
		Me.Lbl_WL2.AutoSize = True
		Me.Lbl_WL2.Location = New System.Drawing.Point(6, 183)
		Me.Lbl_WL2.Name = "Lbl_WL2"
		Me.Lbl_WL2.Size = New System.Drawing.Size(96, 12)
		Me.Lbl_WL2.TabIndex = 2
		Me.Lbl_WL2.Text = "終点拡幅 ⊿WL2："
		'
		'Text_dWR1
		'
		Me.Text_dWR1.Location = New System.Drawing.Point(106, 230)
		Me.Text_dWR1.Name = "Text_dWR1"
		Me.Text_dWR1.Size = New System.Drawing.Size(85, 19)
		Me.Text_dWR1.TabIndex = 1
		Me.Text_dWR1.Text = "Text1"
		Me.Text_dWR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Chk_dWR
		'
		Me.Chk_dWR.AutoSize = True
		Me.Chk_dWR.Location = New System.Drawing.Point(8, 208)
		Me.Chk_dWR.Name = "Chk_dWR"
		Me.Chk_dWR.Size = New System.Drawing.Size(60, 16)
		Me.Chk_dWR.TabIndex = 0
		Me.Chk_dWR.Text = "右拡幅"
		Me.Chk_dWR.UseVisualStyleBackColor = True
		'
		'Lbl_WL1
		'
		Me.Lbl_WL1.AutoSize = True
		Me.Lbl_WL1.Location = New System.Drawing.Point(6, 158)
		Me.Lbl_WL1.Name = "Lbl_WL1"
		Me.Lbl_WL1.Size = New System.Drawing.Size(96, 12)
		Me.Lbl_WL1.TabIndex = 2
		Me.Lbl_WL1.Text = "始点拡幅 ⊿WL1："
		'
		'Text_dWL2
		'
		Me.Text_dWL2.Location = New System.Drawing.Point(102, 180)
		Me.Text_dWL2.Name = "Text_dWL2"
		Me.Text_dWL2.Size = New System.Drawing.Size(85, 19)
		Me.Text_dWL2.TabIndex = 1
		Me.Text_dWL2.Text = "Text3"
		Me.Text_dWL2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Text_dWL1
		'
		Me.Text_dWL1.Location = New System.Drawing.Point(102, 155)
		Me.Text_dWL1.Name = "Text_dWL1"
		Me.Text_dWL1.Size = New System.Drawing.Size(85, 19)
		Me.Text_dWL1.TabIndex = 1
		Me.Text_dWL1.Text = "Text2"
		Me.Text_dWL1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Chk_dWL
		'
		Me.Chk_dWL.AutoSize = True
		Me.Chk_dWL.Location = New System.Drawing.Point(8, 136)
		Me.Chk_dWL.Name = "Chk_dWL"
		Me.Chk_dWL.Size = New System.Drawing.Size(60, 16)
		Me.Chk_dWL.TabIndex = 0
		Me.Chk_dWL.Text = "左拡幅"
		Me.Chk_dWL.UseVisualStyleBackColor = True
		'
		'Chk_WR
		'
		Me.Chk_WR.AutoSize = True
		Me.Chk_WR.Location = New System.Drawing.Point(266, 51)
		Me.Chk_WR.Name = "Chk_WR"
		Me.Chk_WR.Size = New System.Drawing.Size(95, 16)
		Me.Chk_WR.TabIndex = 0
		Me.Chk_WR.Text = "左側幅員WR："
		Me.Chk_WR.UseVisualStyleBackColor = True
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Location = New System.Drawing.Point(466, 18)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(14, 12)
		Me.Label15.TabIndex = 4
		Me.Label15.Text = "m"
		'
		'Text_WR
		'
		Me.Text_WR.Location = New System.Drawing.Point(368, 49)
		Me.Text_WR.Name = "Text_WR"
		Me.Text_WR.Size = New System.Drawing.Size(85, 19)
		Me.Text_WR.TabIndex = 1
		Me.Text_WR.Text = "Text1"
		Me.Text_WR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.Location = New System.Drawing.Point(470, 52)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(14, 12)
		Me.Label16.TabIndex = 4
		Me.Label16.Text = "m"
		'
		'Text_WL
		'
		Me.Text_WL.Location = New System.Drawing.Point(368, 15)
		Me.Text_WL.Name = "Text_WL"
		Me.Text_WL.Size = New System.Drawing.Size(85, 19)
		Me.Text_WL.TabIndex = 1
		Me.Text_WL.Text = "Text1"
		Me.Text_WL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Chk_WL
		'
		Me.Chk_WL.AutoSize = True
		Me.Chk_WL.Location = New System.Drawing.Point(266, 17)
		Me.Chk_WL.Name = "Chk_WL"
		Me.Chk_WL.Size = New System.Drawing.Size(93, 16)
		Me.Chk_WL.TabIndex = 0
		Me.Chk_WL.Text = "左側幅員WL："
		Me.Chk_WL.UseVisualStyleBackColor = True
		'
		'Frame4
		'
		Me.Frame4.Controls.Add(Me.DataGridView1)
		Me.Frame4.Controls.Add(Me.Panel2)
		Me.Frame4.Location = New System.Drawing.Point(597, 12)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Size = New System.Drawing.Size(278, 299)
		Me.Frame4.TabIndex = 4
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "法線測点要素"
		'
		'DataGridView1
		'
		Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
		dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
		dataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
		dataGridViewCellStyle4.NullValue = Nothing
		dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.DataGridView1.DefaultCellStyle = dataGridViewCellStyle4
		Me.DataGridView1.Location = New System.Drawing.Point(6, 101)
		Me.DataGridView1.Name = "DataGridView1"
		Me.DataGridView1.RowTemplate.Height = 21
		Me.DataGridView1.Size = New System.Drawing.Size(266, 189)
		Me.DataGridView1.TabIndex = 6
		'
		'Column1
		'
		dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		dataGridViewCellStyle5.NullValue = Nothing
		Me.Column1.DefaultCellStyle = dataGridViewCellStyle5
		Me.Column1.HeaderText = "追加距離(m)"
		Me.Column1.MaxInputLength = 8
		Me.Column1.Name = "Column1"
		Me.Column1.Width = 120
		'
		'Column2
		'
		dataGridViewCellStyle6.NullValue = Nothing
		Me.Column2.DefaultCellStyle = dataGridViewCellStyle6
		Me.Column2.HeaderText = "測点名"
		Me.Column2.Name = "Column2"
		Me.Column2.Width = 120
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.Label23)
		Me.Panel2.Controls.Add(Me.Label22)
		Me.Panel2.Controls.Add(Me.Label21)
		Me.Panel2.Controls.Add(Me.Text_NOtxt)
		Me.Panel2.Controls.Add(Me.Chk_NOtxt2)
		Me.Panel2.Controls.Add(Me.Text_NO)
		Me.Panel2.Controls.Add(Me.Chk_NO2)
		Me.Panel2.Controls.Add(Me.Text_BL)
		Me.Panel2.Controls.Add(Me.Chk_NOtxt)
		Me.Panel2.Controls.Add(Me.Chk_NO)
		Me.Panel2.Controls.Add(Me.Chk_BL)
		Me.Panel2.Location = New System.Drawing.Point(5, 15)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(267, 80)
		Me.Panel2.TabIndex = 7
		'
		'Label23
		'
		Me.Label23.AutoSize = True
		Me.Label23.Location = New System.Drawing.Point(179, 56)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(23, 12)
		Me.Label23.TabIndex = 2
		Me.Label23.Text = "mm"
		'
		'Label22
		'
		Me.Label22.AutoSize = True
		Me.Label22.Location = New System.Drawing.Point(179, 33)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(23, 12)
		Me.Label22.TabIndex = 2
		Me.Label22.Text = "mm"
		'
		'Label21
		'
		Me.Label21.AutoSize = True
		Me.Label21.Location = New System.Drawing.Point(179, 10)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(14, 12)
		Me.Label21.TabIndex = 2
		Me.Label21.Text = "m"
		'
		'Text_NOtxt
		'
		Me.Text_NOtxt.Location = New System.Drawing.Point(93, 53)
		Me.Text_NOtxt.Name = "Text_NOtxt"
		Me.Text_NOtxt.Size = New System.Drawing.Size(80, 19)
		Me.Text_NOtxt.TabIndex = 1
		Me.Text_NOtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Chk_NOtxt2
		'
		Me.Chk_NOtxt2.AutoSize = True
		Me.Chk_NOtxt2.Location = New System.Drawing.Point(209, 54)
		Me.Chk_NOtxt2.Name = "Chk_NOtxt2"
		Me.Chk_NOtxt2.Size = New System.Drawing.Size(48, 16)
		Me.Chk_NOtxt2.TabIndex = 3
		Me.Chk_NOtxt2.Text = "逆向"
		Me.Chk_NOtxt2.UseVisualStyleBackColor = True
		'
		'Text_NO
		'
		Me.Text_NO.Location = New System.Drawing.Point(93, 30)
		Me.Text_NO.Name = "Text_NO"
		Me.Text_NO.Size = New System.Drawing.Size(80, 19)
		Me.Text_NO.TabIndex = 1
		Me.Text_NO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Chk_NO2
		'
		Me.Chk_NO2.AutoSize = True
		Me.Chk_NO2.Location = New System.Drawing.Point(209, 7)
		Me.Chk_NO2.Name = "Chk_NO2"
		Me.Chk_NO2.Size = New System.Drawing.Size(48, 16)
		Me.Chk_NO2.TabIndex = 3
		Me.Chk_NO2.Text = "内側"
		Me.Chk_NO2.UseVisualStyleBackColor = True
		'
		'Text_BL
		'
		Me.Text_BL.Location = New System.Drawing.Point(93, 5)
		Me.Text_BL.Name = "Text_BL"
		Me.Text_BL.Size = New System.Drawing.Size(80, 19)
		Me.Text_BL.TabIndex = 1
		Me.Text_BL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Chk_NOtxt
		'
		Me.Chk_NOtxt.AutoSize = True
		Me.Chk_NOtxt.Location = New System.Drawing.Point(10, 55)
		Me.Chk_NOtxt.Name = "Chk_NOtxt"
		Me.Chk_NOtxt.Size = New System.Drawing.Size(84, 16)
		Me.Chk_NOtxt.TabIndex = 0
		Me.Chk_NOtxt.Text = "測点文字高"
		Me.Chk_NOtxt.UseVisualStyleBackColor = True
		'
		'Chk_NO
		'
		Me.Chk_NO.AutoSize = True
		Me.Chk_NO.Location = New System.Drawing.Point(10, 32)
		Me.Chk_NO.Name = "Chk_NO"
		Me.Chk_NO.Size = New System.Drawing.Size(84, 16)
		Me.Chk_NO.TabIndex = 0
		Me.Chk_NO.Text = "測点記号径"
		Me.Chk_NO.UseVisualStyleBackColor = True
		'
		'Chk_BL
		'
		Me.Chk_BL.AutoSize = True
		Me.Chk_BL.Location = New System.Drawing.Point(10, 9)
		Me.Chk_BL.Name = "Chk_BL"
		Me.Chk_BL.Size = New System.Drawing.Size(84, 16)
		Me.Chk_BL.TabIndex = 0
		Me.Chk_BL.Text = "横断法線長"
		Me.Chk_BL.UseVisualStyleBackColor = True
		'
		'Fra_Acad
		'
		Me.Fra_Acad.Controls.Add(Me.Button16)
		Me.Fra_Acad.Controls.Add(Me.Lbl_URLtxt)
		Me.Fra_Acad.Controls.Add(Me.Label24)
		Me.Fra_Acad.Controls.Add(Me.Cmd_Save)
		Me.Fra_Acad.Controls.Add(Me.cmd_open)
		Me.Fra_Acad.Controls.Add(Me.Cmd_help)
		Me.Fra_Acad.Controls.Add(Me.Cmd_catTxt)
		Me.Fra_Acad.Controls.Add(Me.Fra_BL)
		Me.Fra_Acad.Controls.Add(Me.Frm_CL)
		Me.Fra_Acad.Controls.Add(Me.Fra_line)
		Me.Fra_Acad.Controls.Add(Me.Fra_mm)
		Me.Fra_Acad.Location = New System.Drawing.Point(12, 317)
		Me.Fra_Acad.Name = "Fra_Acad"
		Me.Fra_Acad.Size = New System.Drawing.Size(863, 98)
		Me.Fra_Acad.TabIndex = 5
		Me.Fra_Acad.TabStop = False
		Me.Fra_Acad.Text = "作図設定"
		'
		'Button16
		'
		Me.Button16.Location = New System.Drawing.Point(677, 48)
		Me.Button16.Name = "Button16"
		Me.Button16.Size = New System.Drawing.Size(97, 28)
		Me.Button16.TabIndex = 8
		Me.Button16.Text = "製品登録"
		Me.Button16.UseVisualStyleBackColor = True
		'
		'Lbl_URLtxt
		'
		Me.Lbl_URLtxt.AutoSize = True
		Me.Lbl_URLtxt.Location = New System.Drawing.Point(468, 71)
		Me.Lbl_URLtxt.Name = "Lbl_URLtxt"
		Me.Lbl_URLtxt.Size = New System.Drawing.Size(44, 12)
		Me.Lbl_URLtxt.TabIndex = 7
		Me.Lbl_URLtxt.Text = "Label25"
		'
		'Label24
		'
		Me.Label24.AutoSize = True
		Me.Label24.Font = New System.Drawing.Font("ＭＳ 明朝", 20.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label24.Location = New System.Drawing.Point(678, 18)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(96, 27)
		Me.Label24.TabIndex = 6
		Me.Label24.Text = "BRABETRA"
		'
		'Cmd_Save
		'
		Me.Cmd_Save.Location = New System.Drawing.Point(799, 62)
		Me.Cmd_Save.Name = "Cmd_Save"
		Me.Cmd_Save.Size = New System.Drawing.Size(50, 25)
		Me.Cmd_Save.TabIndex = 5
		Me.Cmd_Save.Text = "書込み"
		Me.Cmd_Save.UseVisualStyleBackColor = True
		'
		'cmd_open
		'
		Me.cmd_open.Location = New System.Drawing.Point(799, 37)
		Me.cmd_open.Name = "cmd_open"
		Me.cmd_open.Size = New System.Drawing.Size(50, 25)
		Me.cmd_open.TabIndex = 5
		Me.cmd_open.Text = "読込み"
		Me.cmd_open.UseVisualStyleBackColor = True
		'
		'Cmd_help
		'
		Me.Cmd_help.Location = New System.Drawing.Point(799, 12)
		Me.Cmd_help.Name = "Cmd_help"
		Me.Cmd_help.Size = New System.Drawing.Size(50, 25)
		Me.Cmd_help.TabIndex = 5
		Me.Cmd_help.Text = "ヘルプ"
		Me.Cmd_help.UseVisualStyleBackColor = True
		'
		'Cmd_catTxt
		'
		Me.Cmd_catTxt.Location = New System.Drawing.Point(508, 25)
		Me.Cmd_catTxt.Name = "Cmd_catTxt"
		Me.Cmd_catTxt.Size = New System.Drawing.Size(109, 35)
		Me.Cmd_catTxt.TabIndex = 4
		Me.Cmd_catTxt.Text = "AutoCADに作図"
		Me.Cmd_catTxt.UseVisualStyleBackColor = True
		'
		'Fra_BL
		'
		Me.Fra_BL.Controls.Add(Me.Comb_scl)
		Me.Fra_BL.Location = New System.Drawing.Point(337, 18)
		Me.Fra_BL.Name = "Fra_BL"
		Me.Fra_BL.Size = New System.Drawing.Size(114, 65)
		Me.Fra_BL.TabIndex = 3
		Me.Fra_BL.TabStop = False
		Me.Fra_BL.Text = "文字尺度"
		'
		'Comb_scl
		'
		Me.Comb_scl.FormattingEnabled = True
		Me.Comb_scl.Location = New System.Drawing.Point(19, 22)
		Me.Comb_scl.Name = "Comb_scl"
		Me.Comb_scl.Size = New System.Drawing.Size(80, 20)
		Me.Comb_scl.TabIndex = 0
		Me.Comb_scl.Text = "Comb1"
		'
		'Frm_CL
		'
		Me.Frm_CL.Controls.Add(Me.Opt_CLFa)
		Me.Frm_CL.Controls.Add(Me.Opt_CLTr)
		Me.Frm_CL.Location = New System.Drawing.Point(220, 18)
		Me.Frm_CL.Name = "Frm_CL"
		Me.Frm_CL.Size = New System.Drawing.Size(96, 66)
		Me.Frm_CL.TabIndex = 2
		Me.Frm_CL.TabStop = False
		'
		'Opt_CLFa
		'
		Me.Opt_CLFa.AutoSize = True
		Me.Opt_CLFa.Location = New System.Drawing.Point(6, 40)
		Me.Opt_CLFa.Name = "Opt_CLFa"
		Me.Opt_CLFa.Size = New System.Drawing.Size(79, 16)
		Me.Opt_CLFa.TabIndex = 1
		Me.Opt_CLFa.TabStop = True
		Me.Opt_CLFa.Text = "中心線　無"
		Me.Opt_CLFa.UseVisualStyleBackColor = True
		'
		'Opt_CLTr
		'
		Me.Opt_CLTr.AutoSize = True
		Me.Opt_CLTr.Location = New System.Drawing.Point(6, 16)
		Me.Opt_CLTr.Name = "Opt_CLTr"
		Me.Opt_CLTr.Size = New System.Drawing.Size(79, 16)
		Me.Opt_CLTr.TabIndex = 0
		Me.Opt_CLTr.TabStop = True
		Me.Opt_CLTr.Text = "中心線　有"
		Me.Opt_CLTr.UseVisualStyleBackColor = True
		'
		'Fra_line
		'
		Me.Fra_line.Controls.Add(Me.Opt_sply)
		Me.Fra_line.Controls.Add(Me.Opt_poly)
		Me.Fra_line.Location = New System.Drawing.Point(105, 18)
		Me.Fra_line.Name = "Fra_line"
		Me.Fra_line.Size = New System.Drawing.Size(106, 67)
		Me.Fra_line.TabIndex = 1
		Me.Fra_line.TabStop = False
		'
		'Opt_sply
		'
		Me.Opt_sply.AutoSize = True
		Me.Opt_sply.Location = New System.Drawing.Point(20, 40)
		Me.Opt_sply.Name = "Opt_sply"
		Me.Opt_sply.Size = New System.Drawing.Size(67, 16)
		Me.Opt_sply.TabIndex = 0
		Me.Opt_sply.TabStop = True
		Me.Opt_sply.Text = "スプライン"
		Me.Opt_sply.UseVisualStyleBackColor = True
		'
		'Opt_poly
		'
		Me.Opt_poly.AutoSize = True
		Me.Opt_poly.Location = New System.Drawing.Point(20, 16)
		Me.Opt_poly.Name = "Opt_poly"
		Me.Opt_poly.Size = New System.Drawing.Size(66, 16)
		Me.Opt_poly.TabIndex = 0
		Me.Opt_poly.TabStop = True
		Me.Opt_poly.Text = "ポリライン"
		Me.Opt_poly.UseVisualStyleBackColor = True
		'
		'Fra_mm
		'
		Me.Fra_mm.Controls.Add(Me.Opt_mdrw)
		Me.Fra_mm.Controls.Add(Me.Opt_mmdrw)
		Me.Fra_mm.Location = New System.Drawing.Point(13, 18)
		Me.Fra_mm.Name = "Fra_mm"
		Me.Fra_mm.Size = New System.Drawing.Size(86, 68)
		Me.Fra_mm.TabIndex = 0
		Me.Fra_mm.TabStop = False
		'
		'Opt_mdrw
		'
		Me.Opt_mdrw.AutoSize = True
		Me.Opt_mdrw.Location = New System.Drawing.Point(7, 40)
		Me.Opt_mdrw.Name = "Opt_mdrw"
		Me.Opt_mdrw.Size = New System.Drawing.Size(64, 16)
		Me.Opt_mdrw.TabIndex = 0
		Me.Opt_mdrw.TabStop = True
		Me.Opt_mdrw.Text = "m  作図"
		Me.Opt_mdrw.UseVisualStyleBackColor = True
		'
		'Opt_mmdrw
		'
		Me.Opt_mmdrw.AutoSize = True
		Me.Opt_mmdrw.Location = New System.Drawing.Point(7, 18)
		Me.Opt_mmdrw.Name = "Opt_mmdrw"
		Me.Opt_mmdrw.Size = New System.Drawing.Size(65, 16)
		Me.Opt_mmdrw.TabIndex = 0
		Me.Opt_mmdrw.TabStop = True
		Me.Opt_mmdrw.Text = "mm作図"
		Me.Opt_mmdrw.UseVisualStyleBackColor = True
		'
		'Lbl_com
		'
		Me.Lbl_com.AutoSize = True
		Me.Lbl_com.Location = New System.Drawing.Point(7, 15)
		Me.Lbl_com.Name = "Lbl_com"
		Me.Lbl_com.Size = New System.Drawing.Size(46, 12)
		Me.Lbl_com.TabIndex = 7
		Me.Lbl_com.Text = "コマンド："
		'
		'Lbl_hist
		'
		Me.Lbl_hist.AutoSize = True
		Me.Lbl_hist.Location = New System.Drawing.Point(7, 49)
		Me.Lbl_hist.Name = "Lbl_hist"
		Me.Lbl_hist.Size = New System.Drawing.Size(43, 12)
		Me.Lbl_hist.TabIndex = 8
		Me.Lbl_hist.Text = "ヒストリ："
		'
		'Text_Acad_1
		'
		Me.Text_Acad_1.Location = New System.Drawing.Point(52, 12)
		Me.Text_Acad_1.Multiline = True
		Me.Text_Acad_1.Name = "Text_Acad_1"
		Me.Text_Acad_1.Size = New System.Drawing.Size(198, 19)
		Me.Text_Acad_1.TabIndex = 9
		Me.Text_Acad_1.Text = "Text1"
		'
		'Text_Acad_2
		'
		Me.Text_Acad_2.Location = New System.Drawing.Point(56, 49)
		Me.Text_Acad_2.Multiline = True
		Me.Text_Acad_2.Name = "Text_Acad_2"
		Me.Text_Acad_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.Text_Acad_2.Size = New System.Drawing.Size(108, 49)
		Me.Text_Acad_2.TabIndex = 9
		Me.Text_Acad_2.Text = "Text2"
		'
		'List_L
		'
		Me.List_L.FormattingEnabled = True
		Me.List_L.ItemHeight = 12
		Me.List_L.Location = New System.Drawing.Point(576, 515)
		Me.List_L.Name = "List_L"
		Me.List_L.Size = New System.Drawing.Size(95, 64)
		Me.List_L.TabIndex = 10
		'
		'List_kari
		'
		Me.List_kari.FormattingEnabled = True
		Me.List_kari.ItemHeight = 12
		Me.List_kari.Location = New System.Drawing.Point(691, 515)
		Me.List_kari.Name = "List_kari"
		Me.List_kari.Size = New System.Drawing.Size(95, 64)
		Me.List_kari.TabIndex = 10
		'
		'List_txt
		'
		Me.List_txt.FormattingEnabled = True
		Me.List_txt.ItemHeight = 12
		Me.List_txt.Location = New System.Drawing.Point(796, 515)
		Me.List_txt.Name = "List_txt"
		Me.List_txt.Size = New System.Drawing.Size(95, 64)
		Me.List_txt.TabIndex = 10
		'
		'Text_Acad_3
		'
		Me.Text_Acad_3.Location = New System.Drawing.Point(265, 74)
		Me.Text_Acad_3.Multiline = True
		Me.Text_Acad_3.Name = "Text_Acad_3"
		Me.Text_Acad_3.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.Text_Acad_3.Size = New System.Drawing.Size(229, 74)
		Me.Text_Acad_3.TabIndex = 9
		Me.Text_Acad_3.Text = "Text3"
		'
		'CommonDialog1Open
		'
		Me.CommonDialog1Open.FileName = "OpenFileDialog1"
		'
		'Fra_Var
		'
		Me.Fra_Var.Controls.Add(Me.Opt_2000)
		Me.Fra_Var.Controls.Add(Me.Opt_R12)
		Me.Fra_Var.Location = New System.Drawing.Point(569, 462)
		Me.Fra_Var.Name = "Fra_Var"
		Me.Fra_Var.Size = New System.Drawing.Size(206, 47)
		Me.Fra_Var.TabIndex = 12
		Me.Fra_Var.TabStop = False
		Me.Fra_Var.Text = "形式"
		'
		'Opt_2000
		'
		Me.Opt_2000.AutoSize = True
		Me.Opt_2000.Location = New System.Drawing.Point(95, 19)
		Me.Opt_2000.Name = "Opt_2000"
		Me.Opt_2000.Size = New System.Drawing.Size(71, 16)
		Me.Opt_2000.TabIndex = 0
		Me.Opt_2000.Text = "2000形式"
		Me.Opt_2000.UseVisualStyleBackColor = True
		'
		'Opt_R12
		'
		Me.Opt_R12.AutoSize = True
		Me.Opt_R12.Checked = True
		Me.Opt_R12.Location = New System.Drawing.Point(14, 19)
		Me.Opt_R12.Name = "Opt_R12"
		Me.Opt_R12.Size = New System.Drawing.Size(67, 16)
		Me.Opt_R12.TabIndex = 0
		Me.Opt_R12.TabStop = True
		Me.Opt_R12.Text = "R12形式"
		Me.Opt_R12.UseVisualStyleBackColor = True
		'
		'ContextMenuStrip2
		'
		Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーStrip_2, Me.貼り付けStrip_2, Me.ToolStripSeparator12, Me.選択消去Strip_2, Me.全消去Strip_2, Me.ToolStripSeparator13, Me.行を挿入Strip_2, Me.行を削除Strip_2})
		Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
		Me.ContextMenuStrip2.Size = New System.Drawing.Size(179, 148)
		'
		'コピーStrip_2
		'
		Me.コピーStrip_2.Name = "コピーStrip_2"
		Me.コピーStrip_2.Size = New System.Drawing.Size(178, 22)
		Me.コピーStrip_2.Text = "コピー(&C)"
		'
		'貼り付けStrip_2
		'
		Me.貼り付けStrip_2.Name = "貼り付けStrip_2"
		Me.貼り付けStrip_2.Size = New System.Drawing.Size(178, 22)
		Me.貼り付けStrip_2.Text = "貼り付け(&P)"
		'
		'ToolStripSeparator12
		'
		Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
		Me.ToolStripSeparator12.Size = New System.Drawing.Size(175, 6)
		'
		'選択消去Strip_2
		'
		Me.選択消去Strip_2.Name = "選択消去Strip_2"
		Me.選択消去Strip_2.Size = New System.Drawing.Size(178, 22)
		Me.選択消去Strip_2.Text = "選択範囲を消去(&S)"
		'
		'全消去Strip_2
		'
		Me.全消去Strip_2.Name = "全消去Strip_2"
		Me.全消去Strip_2.Size = New System.Drawing.Size(178, 22)
		Me.全消去Strip_2.Text = "全データ消去(&D)"
		'
		'ToolStripSeparator13
		'
		Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
		Me.ToolStripSeparator13.Size = New System.Drawing.Size(175, 6)
		'
		'行を挿入Strip_2
		'
		Me.行を挿入Strip_2.Name = "行を挿入Strip_2"
		Me.行を挿入Strip_2.Size = New System.Drawing.Size(178, 22)
		Me.行を挿入Strip_2.Text = "行を挿入(&I)"
		'
		'行を削除Strip_2
		'
		Me.行を削除Strip_2.Name = "行を削除Strip_2"
		Me.行を削除Strip_2.Size = New System.Drawing.Size(178, 22)
		Me.行を削除Strip_2.Text = "行を削除(&B)"
		'
		'ContextMenuStrip3
		'
		Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーStrip_3, Me.貼り付けStrip_3, Me.ToolStripSeparator1, Me.選択消去Strip_3, Me.全消去Strip_3, Me.ToolStripSeparator2})
		Me.ContextMenuStrip3.Name = "ContextMenuStrip2"
		Me.ContextMenuStrip3.Size = New System.Drawing.Size(179, 104)
		'
		'コピーStrip_3
		'
		Me.コピーStrip_3.Name = "コピーStrip_3"
		Me.コピーStrip_3.Size = New System.Drawing.Size(178, 22)
		Me.コピーStrip_3.Text = "コピー(&C)"
		'
		'貼り付けStrip_3
		'
		Me.貼り付けStrip_3.Name = "貼り付けStrip_3"
		Me.貼り付けStrip_3.Size = New System.Drawing.Size(178, 22)
		Me.貼り付けStrip_3.Text = "貼り付け(&P)"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(175, 6)
		'
		'選択消去Strip_3
		'
		Me.選択消去Strip_3.Name = "選択消去Strip_3"
		Me.選択消去Strip_3.Size = New System.Drawing.Size(178, 22)
		Me.選択消去Strip_3.Text = "選択範囲を消去(&S)"
		'
		'全消去Strip_3
		'
		Me.全消去Strip_3.Name = "全消去Strip_3"
		Me.全消去Strip_3.Size = New System.Drawing.Size(178, 22)
		Me.全消去Strip_3.Text = "全データ消去(&D)"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(175, 6)
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Chk_WR)
		Me.GroupBox1.Controls.Add(Me.Label15)
		Me.GroupBox1.Controls.Add(Me.Text_WR)
		Me.GroupBox1.Controls.Add(Me.Label16)
		Me.GroupBox1.Controls.Add(Me.Text_WL)
		Me.GroupBox1.Controls.Add(Me.Chk_WL)
		Me.GroupBox1.Controls.Add(Me.Text_Acad_3)
		Me.GroupBox1.Controls.Add(Me.Text_Acad_2)
		Me.GroupBox1.Controls.Add(Me.Text_Acad_1)
		Me.GroupBox1.Controls.Add(Me.Lbl_hist)
		Me.GroupBox1.Controls.Add(Me.Lbl_com)
		Me.GroupBox1.Location = New System.Drawing.Point(10, 466)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(514, 162)
		Me.GroupBox1.TabIndex = 13
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "使っている"
		'
		'Form_cloA
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.ClientSize = New System.Drawing.Size(886, 425)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame4)
		Me.Controls.Add(Me.Fra_Var)
		Me.Controls.Add(Me.List_txt)
		Me.Controls.Add(Me.List_kari)
		Me.Controls.Add(Me.List_L)
		Me.Controls.Add(Me.Fra_Acad)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frm_clo1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Form_cloA"
		Me.Text = "クロソイド曲線作図 Ver2.5.0"
		Me.Frm_clo1.ResumeLayout(False)
		Me.Frm_clo1.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Fra_Suritu.ResumeLayout(False)
		Me.Fra_Suritu.PerformLayout()
		CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame4.ResumeLayout(False)
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Fra_Acad.ResumeLayout(False)
		Me.Fra_Acad.PerformLayout()
		Me.Fra_BL.ResumeLayout(False)
		Me.Frm_CL.ResumeLayout(False)
		Me.Frm_CL.PerformLayout()
		Me.Fra_line.ResumeLayout(False)
		Me.Fra_line.PerformLayout()
		Me.Fra_mm.ResumeLayout(False)
		Me.Fra_mm.PerformLayout()
		Me.Fra_Var.ResumeLayout(False)
		Me.Fra_Var.PerformLayout()
		Me.ContextMenuStrip2.ResumeLayout(False)
		Me.ContextMenuStrip3.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
