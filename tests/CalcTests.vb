''' <summary>
''' Checks clo_calc against values worked out by hand from its formulas. A is 100 throughout, and
''' the expected values are given in metres.
''' </summary>
Public Class CalcTests
    Private ReadOnly CALC As New clo_calc

    <Fact>
    Public Sub Length_from_the_straight_and_in_the_egg_shape()
        ' L(100, 0, 100) = Lo = 100·100/100 = 100, because R1 = 0 starts at 0. L(100, 200, 100) =
        ' 100 − 100·100/200 = 100 − 50 = 50.
        Assert.Equal(100, CALC.L(100, 0, 100), 0.000001)
        Assert.Equal(50, CALC.L(100, 200, 100), 0.000001)
    End Sub

    <Fact>
    Public Sub Points_along_the_drawn_curve_from_its_start()
        Assert.Equal(97.52877, CALC.dXn(0, 100, 100), 0.00001)
        Assert.Equal(16.3714, CALC.dYn(0, 100, 100), 0.00001)
        Assert.Equal(47.60684, CALC.dXn(200, 50, 100), 0.00001)
        Assert.Equal(14.2904, CALC.dYn(200, 50, 100), 0.00001)
    End Sub

    <Fact>
    Public Sub Tangent_angle_at_the_egg_shapes_start()
        ' τrgR(200, 0, 100) = τrg(50, 100) = 50²/(2·100²) = 2500/20000 = 0.125 rad.
        Assert.Equal(0.125, CALC.τrgR(200, 0, 100), 0.000000001)
    End Sub

    <Fact>
    Public Sub Both_widenings_run_from_W1_to_W2()
        Assert.Equal({1, 2, 3}, {CALC.DeltaW(1, 3, 100, 0), CALC.DeltaW(1, 3, 100, 50), CALC.DeltaW(1, 3, 100, 100)})
        ' At s = 50, t = 0.5, so 4t³ − 3t⁴ = 0.5 − 0.1875 = 0.3125, and 1 + 2·0.3125 = 1.625.
        Assert.Equal({1, 1.625, 3}, {CALC.DeltaWn(1, 3, 100, 0), CALC.DeltaWn(1, 3, 100, 50), CALC.DeltaWn(1, 3, 100, 100)})
    End Sub
End Class
