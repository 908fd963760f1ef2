''' <summary>
''' Waveform and interpolation helpers: Sawtooth and Triangle rely on the floor-based Modulo so
''' negative times still fall in one period, and sinc supplies the weights used by get_sample.
''' </summary>
Module matemaatika
    Const PI As Double = 3.14159265358979

    Private Function Modulo(ByVal Quotient As Double, ByVal Divisor As Double) As Double
        ' Rounds the quotient down, so the result keeps the sign of Divisor: Modulo(-1, 4) is 3,
        ' not -1. A Divisor of 0 gives NaN.
        Return Quotient - Math.Floor(Quotient / Divisor) * Divisor
    End Function

    Function Sawtooth(ByVal time As Double, _
                      ByVal phaseshift As Double, _
                      ByVal baselineoffset As Double, _
                      ByVal period As Double, _
                      ByVal maxamplitude As Double) As Double

        ' With period 4 and time 1, the bracket is 1*2/4-1 = -0.5.
        Return maxamplitude * (Modulo(time + phaseshift, period) * 2 / period - 1) + baselineoffset
    End Function

    Function Triangle(ByVal time As Double, _
                      ByVal phaseshift As Double, _
                      ByVal baselineoffset As Double, _
                      ByVal period As Double, _
                      ByVal maxamplitude As Double) As Double

        ' With period 4 this gives +maxamplitude at time 0, 0 at 1, -maxamplitude at 2 and 0 at 3.
        Return IIf(Modulo(time + phaseshift, period) >= 0.5 * period, 1, -1) * _
                maxamplitude * _
                (Modulo(2 * (time + phaseshift), period) * 2 / period - 1) + _
                baselineoffset
    End Function

    Public Function square(x, _
                           n)
        ' Larger n steepens the sine before clipping to ±1.
        square = n * Math.Sin(x)
        If square > 1 Then
            square = 1
        End If
        If square < -1 Then
            square = -1
        End If
    End Function

    Public Function sinc(x)
        ' Zero needs its own case because the formula would be 0/0.
        If x = 0 Then
            sinc = 1
        Else
            sinc = Math.Sin(PI * x) / (PI * x)
        End If
    End Function
End Module
