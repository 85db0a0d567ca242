''' <summary>
''' Converts between sound pressure level in dB and loudness level in phon for each frequency band,
''' using one of two equal-loudness models chosen by the shared LoudnessType setting. Each public
''' entry point reads LoudnessType and dispatches to the ISO 226:1994 formulas (suffix A) or the ISO
''' 226:2007 formulas (suffix B); ISO_C has no formulas, so its conversions return 0 and its name is
''' empty. Band-indexed calls read the coefficient tables at the band index and return 0 unless
''' NumBands is between 30 and 34. The Interpolated calls take a frequency in Hz, build each
''' coefficient with Interpolate over f_Loud, and do no band-count check. Each Pressure function
''' inverts the Loudness function of the same model.
''' </summary>
Module Module_Loudness

    ''' <summary>
    ''' Shared by every dispatcher below, so changing it switches all later conversions to the other
    ''' model at once.
    ''' </summary>
    Friend LoudnessType As LoudnessTypes = LoudnessTypes.ISO_A

    Friend Enum LoudnessTypes
        ISO_A
        ISO_B
        ISO_C
    End Enum

    Friend Function GetLoudnessName() As String
        Select Case LoudnessType
            Case LoudnessTypes.ISO_A : Return "ISO 226:1994"
            Case LoudnessTypes.ISO_B : Return "ISO 226:2007"
        End Select
        Return ""
    End Function


    Friend Function LoudnessLevel(ByVal Lp As Double, ByVal i As Integer) As Double
        ' A band count outside 30 to 34 inclusive returns 0 whatever Lp is.
        If NumBands < 30 Or NumBands > 34 Then Return 0
        Select Case LoudnessType
            Case LoudnessTypes.ISO_A
                Return LoudnessLevel_A(Lp, i)
            Case LoudnessTypes.ISO_B
                Return LoudnessLevel_B(Lp, i)
        End Select
        Return 0
    End Function


    ''' <summary>
    ''' Takes a frequency x in Hz instead of a band index, so it does not depend on the band layout;
    ''' below 20 Hz or above 12500 Hz the end coefficients are used unchanged.
    ''' </summary>
    Friend Function LoudnessLevelInterpolated(ByVal Lp As Double, ByVal x As Single) As Double
        Select Case LoudnessType
            Case LoudnessTypes.ISO_A
                Return LoudnessLevel_A_Interpolated(Lp, x)
            Case LoudnessTypes.ISO_B
                Return LoudnessLevel_B_Interpolated(Lp, x)
        End Select
        Return 0
    End Function


    Friend Function PressureLevel(ByVal Ln As Double, ByVal j As Integer) As Double
        If NumBands < 30 Or NumBands > 34 Then Return 0
        Select Case LoudnessType
            Case LoudnessTypes.ISO_A
                Return PressureLevel_A(Ln, j)
            Case LoudnessTypes.ISO_B
                Return PressureLevel_B(Ln, j)
        End Select
        Return 0
    End Function

    Friend Function PressureLevelInterpolated(ByVal Ln As Double, ByVal x As Single) As Double
        Select Case LoudnessType
            Case LoudnessTypes.ISO_A
                Return PressureLevel_A_Interpolated(Ln, x)
            Case LoudnessTypes.ISO_B
                Return PressureLevel_B_Interpolated(Ln, x)
        End Select
        Return 0
    End Function




#Region "ISO 226:1994"

    ' --------------------------------------------------------------------------------------------------------------------------------------------------
    '  ISO 226:1994
    '  Ln = 4.2 + af * (Lp - tf) / (1 + bf * (Lp - tf))
    ' --------------------------------------------------------------------------------------------------------------------------------------------------
    Friend Function LoudnessLevel_A(ByVal Lp As Double, ByVal i As Integer) As Double
        ' At 1000 Hz (index 17) Af is 1.0, Tf is 4.2 and Bf is 0, so the expression reduces to Ln
        ' = Lp: 60 dB gives 60 phon.
        Return 4.2 + Af_isoA(i) * (Lp - Tf_isoA(i)) / (1.0 + Bf_isoA(i) * (Lp - Tf_isoA(i)))
    End Function

    Friend Function LoudnessLevel_A_Interpolated(ByVal Lp As Double, ByVal x As Single) As Double
        ' Each coefficient is interpolated on its own at x, so a value between bands comes from
        ' blended coefficients, not from a blend of two band results.
        Return 4.2 + Interpolate(x, f_Loud, Af_isoA) * (Lp - Interpolate(x, f_Loud, Tf_isoA)) / (1.0 + Interpolate(x, f_Loud, Bf_isoA) * (Lp - Interpolate(x, f_Loud, Tf_isoA)))
    End Function

    Friend Function PressureLevel_A(ByVal Ln As Double, ByVal j As Integer) As Double
        ' Solving Ln = 4.2 + a(Lp − t)/(1 + b(Lp − t)) for Lp gives t + (Ln − 4.2)/(a − b(Ln −
        ' 4.2)), and Num and Den are that fraction with both signs negated; at 1000 Hz, b = 0 and
        ' a = 1 give Num = −Ln and Den = −1, so the result is Ln.
        Dim Num As Double = (Ln * (Bf_isoA(j) * Tf_isoA(j) - 1) - Tf_isoA(j) * (4.2 * Bf_isoA(j) + Af_isoA(j)) + 4.2)
        ' Den is zero where b(Ln − 4.2) equals a, which needs a nonzero b; Double division then
        ' yields an infinity or NaN and does not throw.
        Dim Den As Double = (Ln * Bf_isoA(j) - 4.2 * Bf_isoA(j) - Af_isoA(j))
        Return Num / Den
    End Function

    Friend Function PressureLevel_A_Interpolated(ByVal Ln As Double, ByVal x As Single) As Double
        ' Same inverse as PressureLevel_A, with a, b and t interpolated at x.
        Dim Num As Double = (Ln * (Interpolate(x, f_Loud, Bf_isoA) * Interpolate(x, f_Loud, Tf_isoA) - 1) - Interpolate(x, f_Loud, Tf_isoA) * (4.2 * Interpolate(x, f_Loud, Bf_isoA) + Interpolate(x, f_Loud, Af_isoA)) + 4.2)
        Dim Den As Double = (Ln * Interpolate(x, f_Loud, Bf_isoA) - 4.2 * Interpolate(x, f_Loud, Bf_isoA) - Interpolate(x, f_Loud, Af_isoA))
        Return Num / Den
    End Function

#End Region

#Region "ISO 226:2007"

    ' --------------------------------------------------------------------------------------------------------------------------------------------------
    '  ISO 226:2007
    '       Af exponent for the loudness 
    '       Lu Linear transfer function normalized at 1000 Hz in dB (ie response at 1000 Hz = 0 dB)
    '       Tf threshold for the perception in dB 
    '       Lp Sound pressure Level in phon
    ' 
    ' --------------------------------------------------------------------------------------------------------------------------------------------------

    Friend Function PressureLevel_B(ByVal Ln As Double, ByVal j As Integer) As Double
        ' L is 0.00447 × (10^(Ln/40) − 1.15) plus the band's threshold term. At 1000 Hz (Tf 2.4,
        ' Lu 0, af 0.25) with Ln = 40: 0.00447 × 8.85 ≈ 0.0396, plus a threshold term of about
        ' 0.005135, gives L ≈ 0.0447. The next line then returns 40 × log10(0.0447) + 94 ≈ 40 dB.
        Dim L As Double = 0.00447 * ((10 ^ (0.025 * Ln)) - 1.15) + ((0.4 * 10 ^ (((Tf_isoB(j) + Lu_isoB(j)) / 10) - 9)) ^ Af_isoB(j))
        ' If Ln is low enough to make L zero or negative, Math.Log10 returns negative infinity or
        ' NaN.
        Return (10 / Af_isoB(j)) * Math.Log10(L) - Lu_isoB(j) + 94
    End Function


    Friend Function PressureLevel_B_Interpolated(ByVal Ln As Double, ByVal x As Single) As Double
        Dim L As Double = 0.00447 * ((10 ^ (0.025 * Ln)) - 1.15) + ((0.4 * 10 ^ (((Interpolate(x, f_Loud, Tf_isoB) + Interpolate(x, f_Loud, Lu_isoB)) / 10) - 9)) ^ Interpolate(x, f_Loud, Af_isoB))
        Return (10 / Interpolate(x, f_Loud, Af_isoB)) * Math.Log10(L) - Interpolate(x, f_Loud, Lu_isoB) + 94
    End Function

    Friend Function LoudnessLevel_B(ByVal Lp As Double, ByVal i As Integer) As Double
        Dim Loudness As Double = ((0.4 * 10 ^ (((Lp + Lu_isoB(i)) / 10) - 9)) ^ Af_isoB(i))
        ' Subtracting the same term evaluated at Tf makes the loudness zero at threshold; with
        ' 0.005135 added next, Lp = Tf gives 40 × log10(0.005135) + 94 ≈ 2.4 phon.
        Loudness -= ((0.4 * 10 ^ (((Tf_isoB(i) + Lu_isoB(i)) / 10) - 9)) ^ Af_isoB(i))
        Loudness += 0.005135
        ' When Lp falls far enough below Tf, Loudness becomes zero or negative and the logarithm
        ' gives negative infinity or NaN.
        Return 40 * Math.Log10(Loudness) + 94
    End Function

    Friend Function LoudnessLevel_B_Interpolated(ByVal Lp As Double, ByVal x As Single) As Double
        ' Same as LoudnessLevel_B, with Lu, Tf and af interpolated at x.
        Dim Loudness As Double = ((0.4 * 10 ^ (((Lp + Interpolate(x, f_Loud, Lu_isoB)) / 10) - 9)) ^ Interpolate(x, f_Loud, Af_isoB))
        Loudness -= ((0.4 * 10 ^ (((Interpolate(x, f_Loud, Tf_isoB) + Interpolate(x, f_Loud, Lu_isoB)) / 10) - 9)) ^ Interpolate(x, f_Loud, Af_isoB))
        Loudness += 0.005135
        Return 40 * Math.Log10(Loudness) + 94
    End Function

#End Region

#Region " Interpolation "

    ''' <summary>
    ''' Linear interpolation of ys at x, over the rising part of xs (the tables may end with extra
    ''' or zero entries). Outside the table the end values are kept.
    ''' </summary>
    Friend Function Interpolate(ByVal x As Single, ByVal xs() As Single, ByVal ys() As Single) As Single
        Dim last As Integer = 0
        ' Finds the end of the strictly rising run of xs within the shorter array; with f_Loud's
        ' 29 rising values it stops at index 28, so the repeated and zero entries after the 29th
        ' in the coefficient tables never enter interpolation.
        While last + 1 < Math.Min(xs.Length, ys.Length) AndAlso xs(last + 1) > xs(last)
            last += 1
        End While
        ' xs(0) is read unconditionally, so xs must hold at least one value.
        If x <= xs(0) Then Return ys(0)
        If x >= xs(last) Then Return ys(last)
        Dim i As Integer = 0
        ' Here xs(0) < x < xs(last), so the search stops at an i below last with xs(i) < x ≤ xs(i
        ' + 1), and the divisor below is positive.
        While xs(i + 1) < x
            i += 1
        End While
        ' For x = 1100 between 1000 and 1250 Hz (i = 17) with Af_isoA: 1.0 + (0.967 − 1.0) × 100 /
        ' 250 ≈ 0.987.
        Return ys(i) + (ys(i + 1) - ys(i)) * (x - xs(i)) / (xs(i + 1) - xs(i))
    End Function

#End Region

#Region " Definitions "

    ' ---------------------------------------------------------------
    '  ISO 226:1994 Coefficients for 29 bands from 20 Hz to 12500 Hz
    '            
    ' ---------------------------------------------------------------
    Friend f_Loud As Single() = {20.0F, 25.0F, 31.5F, 40.0F, 50.0F, 63.0F, 80.0F, 100.0F, 125.0F, 160.0F, _
                                                                    200.0F, 250.0F, 315.0F, 400.0F, 500.0F, 630.0F, 800.0F, 1000.0F, _
                                                                    1250.0F, 1600.0F, 2000.0F, 2500.0F, 3150.0F, 4000.0F, _
                                                                    5000.0F, 6300.0F, 8000.0F, 10000.0F, 12500.0F}

    '             app exp for the loudness for freq
    Private Af_isoA As Single() = {2.347F, 2.19F, 2.05F, 1.879F, 1.724F, 1.597F, 1.512F, 1.466F, 1.426F, 1.394F, _
                                                                 1.372F, 1.344F, 1.304F, 1.256F, 1.203F, 1.135F, 1.062F, 1.0F, _
                                                                 0.967F, 0.943F, 0.932F, 0.933F, 0.937F, 0.952F, 0.974F, _
                                                                 1.027F, 1.135F, 1.266F, 1.501F, _
                                                                 1.501F, 1.501F, 1.501F, 1.501F, 1.501F, 0.0F, 0.0F, 0.0F, 0.0F}

    ' Threshold for the perception 
    Private Tf_isoA As Single() = {74.3F, 65.0F, 56.3F, 48.4F, 41.7F, 35.5F, 29.8F, 25.1F, 20.7F, 16.8F, 13.8F, 11.2F, 8.9F, _
                                                                   7.2F, 6.0F, 5.0F, 4.4F, 4.2F, 3.7F, 2.6F, 1.0F, -1.2F, -3.6F, -3.9F, _
                                                                   -1.1F, 6.6F, 15.3F, 16.4F, 11.6F, _
                                                                   11.6F, 11.6F, 11.6F, 11.6F, 11.6F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F}

    ' app exp loudness prop to freq
    Private Bf_isoA As Single() = {0.00561F, 0.00527F, 0.00481F, 0.00404F, 0.00338F, 0.00286F, 0.00259F, 0.00257F, 0.00256F, 0.00255F, _
                                         0.00254F, 0.00248F, 0.00229F, 0.00201F, 0.00162F, 0.00111F, 0.00052F, 0.0F, -0.00039F, _
                                         -0.00067F, -0.00092F, -0.00105F, -0.00104F, -0.00088F, -0.00055F, 0.0F, 0.00089F, 0.00211F, _
                                         0.00488F, _
                                         0.00488F, 0.00488F, 0.00488F, 0.00488F, 0.00488F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F}

    ' ---------------------------------------------------------------
    '  ISO 226:2007 Coefficients for 29 bands from 20 Hz to 12500 Hz
    '
    '  Reference frequency is 1000 Hz
    '  af = value for the loudness-sensation exponent
    '  Lu = linear transfert function at the frequency i normalized at 1000 (ie Lu(1kHz)=0
    '  Tf = threshold for the loudness perception
    '
    ' ---------------------------------------------------------------
    Private Af_isoB As Single() = {0.532F, 0.506F, 0.48F, 0.455F, 0.432F, 0.409F, 0.387F, 0.367F, 0.349F, 0.33F, 0.315F, 0.301F, 0.288F, _
                                         0.276F, 0.267F, 0.259F, 0.253F, 0.25F, 0.246F, 0.244F, 0.243F, 0.243F, 0.243F, 0.242F, 0.242F, _
                                         0.245F, 0.254F, 0.271F, 0.301F, _
                                         0.301F, 0.301F, 0.301F, 0.301F, 0.301F}

    ''' <summary>
    ''' Every ISO 226:2007 table holds the 29 bands at indices 0 to 28 and, like the ISO 226:1994
    ''' tables, repeats the 12500 Hz coefficients at indices 29 to 33, for files of up to 34 bands.
    ''' </summary>
    Private Lu_isoB As Single() = {-31.6F, -27.2F, -23.0F, -19.1F, -15.9F, -13.0F, -10.3F, -8.1F, -6.2F, -4.5F, -3.1F, -2.0F, -1.1F, _
                                                      -0.4F, 0.0F, 0.3F, 0.5F, 0.0F, -2.7F, -4.1F, -1.0F, 1.7F, 2.5F, 1.2F, _
                                                      -2.1F, -7.1F, -11.2F, -10.7F, -3.1F, _
                                                      -3.1F, -3.1F, -3.1F, -3.1F, -3.1F}

    ''' <summary>
    ''' The 2007 formulas treat the band's Tf entry as the Lp of zero loudness, which
    ''' LoudnessLevel_B maps to about 2.4 phon.
    ''' </summary>
    Private Tf_isoB As Single() = {78.5F, 68.7F, 59.5F, 51.1F, 44.0F, 37.5F, 31.5F, 26.5F, 22.1F, 17.9F, 14.4F, 11.4F, 8.6F, _
                                                      6.2F, 4.4F, 3.0F, 2.2F, 2.4F, 3.5F, 1.7F, -1.3F, -4.2F, -6.0F, -5.4F, -1.5F, _
                                                      6.0F, 12.6F, 13.9F, 12.3F, _
                                                      12.3F, 12.3F, 12.3F, 12.3F, 12.3F}

#End Region


End Module
