''' <summary>
''' Checks that saving settings to a file and opening them again restores every covered field. A
''' fresh form gets non-default text, check, radio and grid values and is saved to a temporary path.
''' A second fresh form then opens that path and is compared control by control, with the helper
''' functions fixing which controls count and in what order.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub Every_setting_survives_save_and_open()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "クロソイド設定.alr")
        Dim form As Form_cloA = StartForm()
        Dim values() As String = {"120.000", "300.000", "150.000", "48.000", "3.000", "25", "0.500", "1.500", "0.250", "1.250", "4.000", "2.0", "3.5", "250"}
        For i As Integer = 0 To values.Length - 1
            ' Values pair with Texts by position: "120.000" lands in Text_cloA and "250" in
            ' Comb_scl.
            Texts(form)(i).Text = values(i)
        Next
        For Each box As CheckBox In Checks(form)
            box.Checked = True
        Next
        For Each choice As RadioButton In Options(form)
            choice.Checked = True
        Next
        form.DataGridView2.Rows(0).SetValues(True, "3.000", False, "")
        form.DataGridView2.Rows(1).SetValues(False, "", True, "2.500")
        form.DataGridView1.Rows(0).SetValues("10.000", "No.1")
        form.DataGridView1.Rows(1).SetValues("20.000", "測点２")
        form.PathName = path
        form.Data_Seve()
        Assert.Equal(0, form.setErr1)

        ' StartForm discards the default instance, so this form starts from its Load defaults and
        ' any matching value must have come from the file.
        form = StartForm()
        form.PathName = path
        form.Data_Open()
        Assert.Equal(0, form.setErr2)
        Assert.Equal(values, Texts(form).Select(Function(box) box.Text))
        Assert.All(Checks(form), Sub(box) Assert.True(box.Checked, box.Name))
        Assert.All(Options(form), Sub(choice) Assert.True(choice.Checked, choice.Name))
        ' Cells are flattened row by row, four per row, so the first four expected items are row 0
        ' and the last four are row 1.
        Assert.Equal(New Object() {True, "3.000", False, "", False, "", True, "2.500"},
                     {0, 1}.SelectMany(Function(row) {0, 1, 2, 3}.Select(Function(col) form.DataGridView2(col, row).Value)))
        Assert.Equal({"10.000", "No.1", "20.000", "測点２"},
                     {0, 1}.SelectMany(Function(row) {0, 1}.Select(Function(col) CStr(form.DataGridView1(col, row).Value))))
        ' A failed assertion throws before this line, which leaves the file in the temp folder.
        IO.File.Delete(path)
    End Sub

    Private Shared Function Texts(ByVal form As Form_cloA) As Control()
        Return {form.Text_cloA, form.Text_cloR1, form.Text_cloR2, form.Text_cloL, form.Text_pit, form.Text_dvi,
                form.Text_dWL1, form.Text_dWL2, form.Text_dWR1, form.Text_dWR2, form.Text_BL, form.Text_NO, form.Text_NOtxt, form.Comb_scl}
    End Function

    Private Shared Function Checks(ByVal form As Form_cloA) As CheckBox()
        Return {form.Chk_dWL, form.Chk_dWR, form.Chk_BL, form.Chk_NO, form.Chk_NOtxt, form.Chk_NO2, form.Chk_NOtxt2}
    End Function

    Private Shared Function Options(ByVal form As Form_cloA) As RadioButton()
        Return {form.Opt_cloR, form.Opt_dvi, form.Opt_Kousuri, form.Opt_mdrw, form.Opt_sply, form.Opt_CLFa}
    End Function
End Class
