''' <summary>
''' Clothoid geometry. A² = R·ℓ, and τ(ℓ) = ℓ²/(2A²) is the tangent angle in radians at length ℓ
''' from the origin, where the radius is infinite. Every length is in metres.
''' </summary>
Public Class clo_calc

    ''' <summary>
    ''' The length from the origin to the point whose radius is R.
    ''' </summary>
    Public Function Lo(ByVal A As Double, ByVal R As Double) As Double
        Return A * A / R
    End Function

    ''' <summary>
    ''' The length of the drawn curve from radius R1 to radius R2. R1 = 0 starts from the straight.
    ''' </summary>
    Public Function L(ByVal A As Double, ByVal R1 As Double, ByVal R2 As Double) As Double
        Return Lo(A, R2) - Start(A, R1)
    End Function

    Public Function Xn(ByVal L As Double, ByVal A As Double) As Double
        Return Series(L, τrg(L, A), 0)
    End Function

    Public Function Yn(ByVal L As Double, ByVal A As Double) As Double
        Return Series(L, τrg(L, A), 1)
    End Function

    Public Function τrg(ByVal L As Double, ByVal A As Double) As Double
        Return L * L / (2 * A * A)
    End Function

    ''' <summary>
    ''' The same point as Xn, given by its length and its radius there.
    ''' </summary>
    Public Function Xo(ByVal L As Double, ByVal R As Double) As Double
        Return Series(L, L / (2 * R), 0)
    End Function

    Public Function Yo(ByVal L As Double, ByVal R As Double) As Double
        Return Series(L, L / (2 * R), 1)
    End Function

    ''' <summary>
    ''' The point s metres along the drawn curve, relative to its start at radius R1; the axes are
    ''' not turned (kaku turns the UCS by the start's tangent angle).
    ''' </summary>
    Public Function dXn(ByVal R1 As Double, ByVal s As Double, ByVal A As Double) As Double
        Dim L1 As Double = Start(A, R1)
        Return Xn(L1 + s, A) - Xn(L1, A)
    End Function

    Public Function dYn(ByVal R1 As Double, ByVal s As Double, ByVal A As Double) As Double
        Dim L1 As Double = Start(A, R1)
        Return Yn(L1 + s, A) - Yn(L1, A)
    End Function

    ''' <summary>
    ''' The tangent angle s metres along the drawn curve.
    ''' </summary>
    Public Function τrgR(ByVal R1 As Double, ByVal s As Double, ByVal A As Double) As Double
        Return τrg(Start(A, R1) + s, A)
    End Function

    ''' <summary>
    ''' 一様すり付: the width grows linearly from W1 at s = 0 to W2 at s = L.
    ''' </summary>
    Public Function DeltaW(ByVal W1 As Double, ByVal W2 As Double, ByVal L As Double, ByVal s As Double) As Double
        Return W1 + (W2 - W1) * s / L
    End Function

    ''' <summary>
    ''' 高次放物線: W1 + (W2 - W1)(4t³ - 3t⁴) with t = s/L, flat at both ends.
    ''' </summary>
    Public Function DeltaWn(ByVal W1 As Double, ByVal W2 As Double, ByVal L As Double, ByVal s As Double) As Double
        Dim t As Double = s / L
        Return W1 + (W2 - W1) * (4 * t ^ 3 - 3 * t ^ 4)
    End Function

    ''' <summary>
    ''' Where the drawn part starts on the clothoid: Lo(A, R1), or 0 from the straight.
    ''' </summary>
    Private Function Start(ByVal A As Double, ByVal R1 As Double) As Double
        If R1 > 0 Then Return Lo(A, R1)
        Return 0
    End Function

    ''' <summary>
    ''' ℓ·Σ (-1)ⁿ τ²ⁿ⁺ᵏ / ((4n+2k+1)(2n+k)!), n = 0, 1, 2 … until a term no longer changes the sum:
    ''' X with k = 0, Y with k = 1.
    ''' </summary>
    Private Function Series(ByVal ℓ As Double, ByVal τ As Double, ByVal k As Integer) As Double
        Dim power As Double = τ ^ k   '(-1)ⁿ τ²ⁿ⁺ᵏ / (2n+k)!
        Dim sum As Double = 0
        Dim n As Integer = 0
        Do
            Dim term As Double = power / (4 * n + 2 * k + 1)
            If sum + term = sum Then Exit Do
            sum += term
            power = -power * τ * τ / ((2 * n + k + 1) * (2 * n + k + 2))
            n += 1
        Loop
        Return ℓ * sum
    End Function
End Class
