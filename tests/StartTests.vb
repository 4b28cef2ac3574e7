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
End Class
