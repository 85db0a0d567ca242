''' <summary>
''' Smooths a sampled signal, holding its last output and following separate rise and fall time
''' constants. The constructor turns the sampling period in milliseconds and both time constants in
''' seconds into per-call factors. Run then moves the output toward each input, either by a capped
''' linear step or by exponential smoothing, as LinearMode picks. Both modes start from an output of
''' zero.
''' </summary>
Public Class Filter
	Dim AmpFactorInc As Double
	Dim AmpFactorDec As Double
	Dim LinFactorInc As Double
	Dim LinFactorDec As Double
    Dim OutValue As Double = 0.0
    Friend LinearMode As Boolean = True

	'
	' Constructor
	'
    Public Sub New(ByVal SamplingTimeMS As Double, ByVal TimeConstInc_Sec As Double, ByVal TimeConstDec_Sec As Double)
        Dim Fc_Inc As Double = 1.0 / (2 * Math.PI * TimeConstInc_Sec)
        Dim Tc_Inc_MS As Double = 1000.0 / (2 * Math.PI * Fc_Inc)
        ' The frequency step cancels out, leaving 1000 times the time constant in milliseconds,
        ' over the sample period. For 1 s at 10 ms that is 100 samples, so the factor is
        ' exp(-0.01), about 0.990.
        Dim ConstSample_Inc As Double = Tc_Inc_MS / SamplingTimeMS
        AmpFactorInc = Math.Exp(-1 / ConstSample_Inc)
        '
        Dim Fc_Dec As Double = 1.0 / (2 * Math.PI * TimeConstDec_Sec)
        Dim Tc_Dec_MS As Double = 1000.0 / (2 * Math.PI * Fc_Dec)
        Dim ConstSample_Dec As Double = Tc_Dec_MS / SamplingTimeMS
        AmpFactorDec = Math.Exp(-1 / ConstSample_Dec)
        '
        LinFactorInc = 1000.0 / SamplingTimeMS / (TimeConstInc_Sec * 2 * Math.PI)
        ' This is the largest change allowed in one call. For 1 s at 10 ms it is 100/(2π), about
        ' 15.9 units.
        LinFactorDec = 1000.0 / SamplingTimeMS / (TimeConstDec_Sec * 2 * Math.PI)
    End Sub
    '
    ' Filter
    '
    Friend Function Run(ByVal inValue As Double) As Double

        If LinearMode Then
            Dim Dif As Double = inValue - OutValue
            If Dif > 0F Then
                ' When the gap is within one step the output lands exactly on the input, so it
                ' never overshoots. A gap of zero takes the falling branch and leaves the output
                ' unchanged.
                If Dif > LinFactorInc Then OutValue += LinFactorInc Else OutValue = inValue
            Else
                If Dif < -LinFactorDec Then OutValue -= LinFactorDec Else OutValue = inValue
            End If

        Else
            If inValue > OutValue Then
                ' A larger factor keeps more of the old output and so responds more slowly.
                OutValue = (1 - AmpFactorInc) * inValue + AmpFactorInc * OutValue
            Else
                OutValue = (1 - AmpFactorDec) * inValue + AmpFactorDec * OutValue
            End If
        End If

        Return OutValue

    End Function

End Class
