''' <summary>
''' Checks what a freshly started form shows: the defaults Load puts in its fields and title, and
''' that numeric entry boxes pass Backspace through but drop letters, judged by whether their
''' KeyPress handling marks the key handled.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Load_sets_the_defaults()
        Dim form As Form_cloA = StartForm()
        Assert.Equal("100.000", form.Text_cloA.Text)
        Assert.Equal("0.000", form.Text_cloR1.Text)
        Assert.Equal("100.000", form.Text_cloR2.Text)
        Assert.Equal("100.000", form.Text_cloL.Text)
        Assert.Equal("2.000", form.Text_pit.Text)
        Assert.Equal("50", form.Text_dvi.Text)
        Assert.Equal("500", form.Comb_scl.Text)
        Assert.Equal("クロソイド曲線作図 Ver2.5.0", form.Text)
    End Sub

    <Fact>
    Public Sub Numeric_boxes_take_Backspace_and_refuse_letters()
        Dim form As Form_cloA = StartForm()
        For Each box As Control In {form.Text_cloA, form.Text_cloR1, form.Text_cloR2, form.Text_pit, form.Text_dvi, form.Text_WL, form.Text_WR,
                                    form.Text_dWL1, form.Text_dWL2, form.Text_dWR1, form.Text_dWR2, form.Text_BL, form.Text_NO, form.Text_NOtxt, form.Comb_scl}
            ' ChrW(8) is Backspace; it must stay unhandled so the box can still delete characters.
            Assert.False(Press(box, ChrW(8)), box.Name)
            Assert.True(Press(box, "a"c), box.Name)
        Next
    End Sub

    ''' <summary>
    ''' Whether the box's KeyPress handler marked the key handled, so that the box drops it.
    ''' </summary>
    Private Shared Function Press(ByVal box As Control, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        ' OnKeyPress is protected, so reflection calls it to raise KeyPress with this args object;
        ' handlers set Handled on it, which is read back below.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
        Return e.Handled
    End Function
End Class
