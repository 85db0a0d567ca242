' Draws two views of a sound-level recording into the images of two picture boxes: a time graph of
' four dB traces read from DataArray1, and a per-band bar chart with an equal-loudness curve.
' UpdateTimeGraph drives both. It takes the sample FirstIndex = NumEntries - 1 - DeltaSamples for
' the centre line, passes that row to UpdateFrequencyGraph, and then plots one pixel column at a
' time. The mouse and wheel handlers only change shared view state: ScaleHorizontal, DeltaSamples
' and ScaleMin_dB/ScaleMax_dB. ShowTimePoint, ResizeEvent, SelectBand and TestBand also redraw.
' InitFrequencyBars must run before any frequency-graph draw, and hpix/wpix hold the size from the
' last time-graph draw.
Option Explicit On

Public Class GraphPaper

    ''' <summary>
    ''' Samples per pixel column of the time graph. Each column advances the sample index by this
    ''' amount, so 0.5 spreads one sample over two columns and 20 packs twenty samples into one.
    ''' </summary>
    Friend ScaleHorizontal As Single = 1

    ''' <summary>
    ''' Both picture boxes are dereferenced without a Nothing check by most methods here, so they
    ''' must be assigned before any of them runs.
    ''' </summary>
    Friend PB_TimeGraph As PictureBox
    Friend PB_FrequencyGraph As PictureBox


    Private BackColor As Color = Color.FromArgb(250, 240, 210)

    Private Pen_Scale1 As New Pen(Color.FromArgb(150, 120, 120))
    Private Pen_Scale2 As New Pen(Color.FromArgb(200, 200, 200))
    Private Pen_CenterDivision As New Pen(Color.FromArgb(255, 255, 255, 100), 11)
    Private Pen_Hours As New Pen(Color.FromArgb(180, 100, 100), 5)
    Private Pen_Minutes As New Pen(Color.FromArgb(120, 180, 120), 3)
    Private Pen_Seconds As New Pen(Color.FromArgb(150, 150, 220))
    Private Pen_TimeGap As New Pen(Color.FromArgb(150, 150, 150), 20)

    Private Pen_Trace1 As New Pen(Color.FromArgb(150, 0, 0), 2)
    Private Pen_Trace2 As New Pen(Color.FromArgb(0, 0, 0), 2)
    Private Pen_Trace3 As New Pen(Color.FromArgb(60, 60, 180), 2)
    Private Pen_Trace4 As New Pen(Color.FromArgb(0, 150, 0), 2)

    Private Brush_Trace1 As Brush = New SolidBrush(Color.FromArgb(150, 0, 0))
    Private Brush_Trace2 As Brush = New SolidBrush(Color.FromArgb(0, 0, 0))
    Private Brush_Trace3 As Brush = New SolidBrush(Color.FromArgb(60, 60, 180))
    Private Brush_Trace4 As Brush = New SolidBrush(Color.FromArgb(0, 150, 0))
    Private Brush_LoudnessBlue As Brush = New SolidBrush(Color.FromArgb(70, 80, 240))

    Private Brush_Text As Brush = New SolidBrush(Color.FromArgb(50, 50, 50))
    Private Brush_HilightBack As Brush = New SolidBrush(Color.FromArgb(220, 255, 255, 120))
    Private Brush_HilightText As Brush = New SolidBrush(Color.FromArgb(50, 50, 50))
    Private Font_Text As Font = New Font("Arial", 10, FontStyle.Bold)
    Private Font_Scale As Font = New Font("Arial", 9, FontStyle.Bold)
    Private Font_Labels As Font = New Font("Arial", 10, FontStyle.Bold)

    Private SEL_Brush As New SolidBrush(Color.FromArgb(20, 0, 0, 250))

    ''' <summary>
    ''' Width and scale recorded by SetHorizontalScale. ResizeEvent uses them to keep the same
    ''' sample span across the plot when the image width changes.
    ''' </summary>
    Private ResizeScale_InitialWidth As Integer
    Private ResizeScale_InitialScale As Single


    Private m_fillbrush As Drawing2D.LinearGradientBrush = Nothing
    Private m_backbrush As Brush
    Private Array_F_Loud As Single() = f_Loud

    ''' <summary>
    ''' Image height and width cached by UpdateTimeGraph. DecibelToY, YToDecibel, the mouse handlers
    ''' and ScaleHorizontal_SetToBuffer read them, so they describe the last drawn frame.
    ''' </summary>
    Private hpix As Integer
    Private wpix As Integer

    ''' <summary>
    ''' Left strip holding the dB scale, also the mouse zone for changing the dB limits. BorderDown
    ''' is the bottom strip for time labels and the zone for dragging the time scale.
    ''' </summary>
    Private BorderLeft As Integer = 30
    Private BorderUp As Integer = 2
    Private BorderDown As Integer = 20


    '-----------------------------------------------------------------------------------------
    ' Mouse Menage
    '-----------------------------------------------------------------------------------------

    Friend Sub UpdateWithMousePressed(ByVal DeltaX As Integer, ByVal DeltaY As Integer, ByVal mouseX As Integer, ByVal mouseY As Integer)
        ' In the dB-scale strip, the upper half moves ScaleMax_dB and the lower half moves
        ' ScaleMin_dB by the vertical drag. The value goes through the form's text box and is read
        ' back, so variable and field end up equal whatever the field does to it.
        If mouseX < BorderLeft Then                             ' Bottom Scale
            If mouseY < PB_TimeGraph.ClientSize.Height * 0.5 Then  ' Scale max/min Volume dB 
                ScaleMax_dB += DeltaY
                Form1.txt_SpecMaxDb.NumericValueInteger = ScaleMax_dB
                ScaleMax_dB = Form1.txt_SpecMaxDb.NumericValueInteger
            Else
                ScaleMin_dB += DeltaY
                Form1.txt_SpecMinDb.NumericValueInteger = ScaleMin_dB
                ScaleMin_dB = Form1.txt_SpecMinDb.NumericValueInteger
            End If
        ElseIf mouseY > hpix - BorderDown Then
            ' Dragging right shrinks samples per column, which zooms in. For example DeltaX = 10
            ' gives a factor of 0.9, so scale 1 becomes 0.9. The result is clamped to 0.1..2000.
            Dim NewScale As Single = ScaleHorizontal                        ' Drag scale
            NewScale *= 1 - (DeltaX * 0.01F)
            If NewScale < 0.1 Then NewScale = 0.1
            If NewScale > 2000 Then NewScale = 2000
            SetHorizontalScale(NewScale)
        Else                                                            ' Drag graph
            ' Dragging the plot shifts the view by the number of samples the dragged pixels cover.
            ' For example 10 pixels at scale 2 changes DeltaSamples by 20.
            DeltaSamples += DeltaX * ScaleHorizontal
            LimitDeltaSamples()
        End If
    End Sub

    ''' <summary>
    ''' Wheel version of the mouse handler. The dB limits move 10 per unit of delta. The time scale
    ''' is multiplied by 1 - 0.3 * delta, so delta 1 gives 0.7 (zoom in) and delta -1 gives 1.3.
    ''' </summary>
    Friend Sub UpdateScalesWithMouseWheel(ByVal mouseX As Integer, ByVal mouseY As Integer, ByVal delta As Integer)
        If mouseX < BorderLeft Then                             ' Bottom Scale
            ' Uses the cached image height hpix, whereas the drag handler splits on the control's
            ' client height.
            If mouseY < hpix / 2 Then ' Scale max/min Volume dB 
                ScaleMax_dB += (delta * 10)
                Form1.txt_SpecMaxDb.NumericValueInteger = ScaleMax_dB
                ScaleMax_dB = Form1.txt_SpecMaxDb.NumericValueInteger
            Else
                ScaleMin_dB += (delta * 10)
                Form1.txt_SpecMinDb.NumericValueInteger = ScaleMin_dB
                ScaleMin_dB = Form1.txt_SpecMinDb.NumericValueInteger
            End If
        Else                                                    ' Scale Time
            Dim NewScale As Single = ScaleHorizontal
            NewScale *= 1 - (delta * 0.3F)
            If NewScale < 0.1 Then NewScale = 0.1
            If NewScale > 2000 Then NewScale = 2000
            SetHorizontalScale(NewScale)
            ' Zooming changes how many samples fit around the centre, so the offset is re-limited
            ' after the scale changes.
            LimitDeltaSamples()
        End If
    End Sub

    ''' <summary>
    ''' Finds the first sample whose time is at or after the given time. It turns that index into an
    ''' offset from the newest entry, so that sample lands on the centre line. If no sample
    ''' qualifies, nothing changes and no redraw happens.
    ''' </summary>
    Friend Sub ShowTimePoint(ByVal time As DateTime)
        For i As Integer = 0 To DataArray1.GetNumEntries - 1
            Dim S As DataArray.DataSample = DataArray1.GetElement(i)
            If S.Time.Subtract(time).TotalMilliseconds >= 0 Then
                DeltaSamples = DataArray1.GetNumEntries - i - 1
                UpdateTimeGraph()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Besides setting the scale, records it with the current drawable width. Later resizes then
    ''' scale relative to this point and do not compound on each other.
    ''' </summary>
    Friend Sub SetHorizontalScale(ByVal hscale As Single)
        ScaleHorizontal = hscale
        ResizeScale_InitialScale = ScaleHorizontal
        If PB_TimeGraph.Image Is Nothing Then
            ResizeScale_InitialWidth = PB_TimeGraph.ClientSize.Width - BorderLeft
        Else
            ResizeScale_InitialWidth = PB_TimeGraph.Image.Width - BorderLeft
        End If
    End Sub

    Friend Sub ResizeEvent()
        If PB_TimeGraph.Image Is Nothing Then Return

        ' Redraws first, so the image width used below is the one that draw produced.
        UpdateTimeGraph()
        ' Keeps scale times plot width constant. For example, scale 2 at a plot width of 500
        ' becomes scale 1 when the width grows to 1000. The initial values are not updated, so
        ' each resize is computed from the last explicit SetHorizontalScale.
        ScaleHorizontal = ResizeScale_InitialScale * ResizeScale_InitialWidth / (PB_TimeGraph.Image.Width - BorderLeft)

        UpdateTimeGraph()
    End Sub

    ''' <summary>
    ''' Fits the whole buffer across the plot, less an 80-pixel margin. For example, 10000 entries
    ''' with wpix 580 gives 20 samples per column. 0/0 yields NaN, which is mapped to the upper
    ''' bound, and the result is clamped to 0.01..5000.
    ''' </summary>
    Friend Sub ScaleHorizontal_SetToBuffer(ByVal NumEntries As Integer)
        Dim S As Single = NumEntries / (wpix - 80)
        If Single.IsNaN(S) Then S = 5000
        If S > 5000 Then S = 5000
        If S < 0.01 Then S = 0.01
        ' Putting the centre line halfway back from the newest entry centres the buffer on screen.
        DeltaSamples = NumEntries \ 2
        SetHorizontalScale(S)
    End Sub
    ''' <summary>
    ''' Half a sample per column, with the newest sample on the centre line.
    ''' </summary>
    Friend Sub ScaleHorizontal_SetToLastSeconds()
        SetHorizontalScale(0.5)
        DeltaSamples = 0
    End Sub

    '-----------------------------------------------------------------------------------------
    ' Clear Time Graph and Frequency graph
    '-----------------------------------------------------------------------------------------

    Friend Sub ClearGraphs()
        ' If the time-graph image is missing or empty, the method returns before touching the
        ' frequency graph, so neither image is refreshed.
        InitPictureboxImage(PB_TimeGraph)
        If PB_TimeGraph.Image Is Nothing Then Return
        If PB_TimeGraph.Image.Height < 1 Then Return
        If PB_TimeGraph.Image.Width < 1 Then Return

        Using g As Graphics = Graphics.FromImage(PB_TimeGraph.Image)
            g.Clear(BackColor)
        End Using

        InitPictureboxImage(PB_FrequencyGraph)
        If PB_FrequencyGraph.Image Is Nothing Then Return
        If PB_FrequencyGraph.Image.Height < 1 Then Return
        If PB_FrequencyGraph.Image.Width < 1 Then Return

        Using g As Graphics = Graphics.FromImage(PB_FrequencyGraph.Image)
            g.Clear(BackColor)
        End Using

        PB_TimeGraph.Refresh()
        PB_FrequencyGraph.Refresh()
    End Sub

    '-----------------------------------------------------------------------------------------
    ' Init Frequency Graph
    '-----------------------------------------------------------------------------------------
    Friend Sub InitFrequencyBars()
        ' Builds the brushes UpdateFrequencyGraph needs; both stay Nothing until this runs. The
        ' gradient rectangle is one band wide, and the brush's default tiling repeats it every
        ' band width across the image.
        Dim h As Integer = PB_FrequencyGraph.ClientSize.Height - 1
        Dim w As Integer = PB_FrequencyGraph.ClientSize.Width - 1
        Dim rectF1 As New RectangleF(0, 0, w / NumBands, h)

        m_fillbrush = New System.Drawing.Drawing2D.LinearGradientBrush(rectF1, Color.Black, Color.Black, 0.0F)

        Dim cb As New Drawing2D.ColorBlend()

        ' Colours across each band run from light green at the left edge through mid greens to
        ' dark grey at the right.
        cb.Positions = {0.0F, 0.5F, 0.8F, 0.95F, 1.0F}
        cb.Colors = {Color.FromArgb(200, 255, 180), Color.FromArgb(80, 150, 50), _
                     Color.FromArgb(80, 150, 0), Color.FromArgb(80, 80, 80), Color.FromArgb(50, 50, 50)}

        m_fillbrush.InterpolationColors = cb
        m_backbrush = New SolidBrush(PB_FrequencyGraph.BackColor)

    End Sub

    '-----------------------------------------------------------------------------------------
    ' Update Frequency Graph Bars
    '-----------------------------------------------------------------------------------------

    Friend Sub UpdateFrequencyGraph(ByVal line As String, ByVal DebugString As String)
        ' Draws one bar per band from a tab-separated row or from the running averages. It then
        ' overlays labels, neighbour deltas around the test band, optional auto-selection of the
        ' loudest band, the equal-loudness markers and an optional debug text.
        If PB_FrequencyGraph.Visible = False Then Return

        InitPictureboxImage(PB_FrequencyGraph)
        If PB_FrequencyGraph.Image Is Nothing Then Return

        Dim c As Integer = PB_FrequencyGraph.Image.Height - 1
        Dim d As Integer = PB_FrequencyGraph.Image.Width - 1

        If c < 1 Or d < 1 Then Return
        ' Width of one band column in pixels. Each bar is drawn 3 pixels narrower and offset by 2
        ' to leave a gap.
        Dim j As Single = d / NumBands

        '--------------------------------------------------------------------------------------'
        ' Read Band Loudness from current line (only last interval is good for audio control)  '
        '--------------------------------------------------------------------------------------'

        ' -------------------------------------------------------------------
        '     Average or 1-second band
        ' -------------------------------------------------------------------
        Dim Array_Loud(NumBands) As Single
        Dim g As Graphics = Graphics.FromImage(PB_FrequencyGraph.Image)
        g.Clear(Color.FromArgb(220, 220, 0))
        If Form1.Chk_AverageSpectrum.Checked Then
            For i As Integer = 0 To NumBands - 1
                Array_Loud(i) = MiddleBandsValues(i)
            Next
        Else
            ' Column 0 of the row is skipped; band i comes from column i + 1. The row needs more
            ' than NumBands columns, otherwise the method stops after the clear with no refresh.
            ' Val gives 0 for non-numeric text.
            Dim col() As String = Split(line, vbTab)
            If col.Length <= NumBands Then g.Dispose() : Exit Sub
            For i As Integer = 0 To NumBands - 1
                Array_Loud(i) = Val(col(i + 1))
            Next
        End If

        Dim u As Single = 0
        Dim PosBand As Single = 0

        '--------------------------------------------------------------------------------------'
        ' Draw band rectangles  
        '--------------------------------------------------------------------------------------'

        Dim H As Integer = d \ 80
        ' Font size scales with image width at one point per 80 pixels, clamped to 6..12. Y0
        ' centres the rotated text within a band column.
        If H > 11 Then H = 12
        If H < 6 Then H = 6
        Dim Y0 As Integer = CInt(d / NumBands / 2) - H \ 2 - 1
        Dim fnt0 As New Font("Lucida console", H, FontStyle.Bold)

        Dim x0 As Single
        For i As Integer = 0 To NumBands - 1
            ' Maps the level into the dB range and measures PosBand, the bar top, down from the
            ' top. For example, min 0, max 100, level 60 and c 200 give x0 0.6 and PosBand 80.
            ' Levels above the maximum clamp the top to 0.
            x0 = (Array_Loud(i) - ScaleMin_dB) / (ScaleMax_dB - ScaleMin_dB)
            PosBand = c - (x0 * c)
            If PosBand < 0 Then PosBand = 0
            ' The space above the bar is repainted with the background brush, and the gradient
            ' fills from PosBand down.
            g.FillRectangle(m_backbrush, u + 2, 1, j - 3, PosBand - 1)
            g.FillRectangle(m_fillbrush, u + 2, PosBand, j - 3, c - 1)

            ' Draw band Frequency
            g.RotateTransform(-90)
            Dim freq As Double = RoundFreq(Array_CentralBandFreq(i))
            Dim Str_freq As String = freq.ToString("0.#", GCI)
            Dim size As SizeF = g.MeasureString(Str_freq, fnt0, 999)
            ' The frequency label is drawn only when the bar is taller than the text, so it stays
            ' inside the bar.
            If c - PosBand > size.Width + 2 Then _
            g.DrawString(Str_freq, fnt0, Brushes.White, -c + 2, u + Y0)

            ' Draw band Level
            g.DrawString(Array_Loud(i).ToString("0.0", GCI), fnt0, Brushes.Black, -PosBand + 2, u + Y0)

            ' Draw LoudnessTestBand Delta
            Str_freq = ""
            ' The bands on either side of the test band show their own level minus the test band's
            ' level. The text is placed so it ends 8 pixels below the bar top, inside the bar.
            If LoudnessTestBand >= 0 AndAlso i = LoudnessTestBand + 1 Then
                Dim Delta As Single = Array_Loud(i) - Array_Loud(i - 1)
                Str_freq = Delta.ToString("0.0", GCI)
            End If
            If LoudnessTestBand < 31 AndAlso i = LoudnessTestBand - 1 Then
                Dim Delta As Single = Array_Loud(i) - Array_Loud(i + 1)
                Str_freq = Delta.ToString("0.0", GCI)
            End If

            If Str_freq <> "" Then
                size = g.MeasureString(Str_freq, fnt0, 999)
                g.DrawString(Str_freq, fnt0, Brushes.Yellow, -PosBand - size.Width - 8, u + Y0)
            End If

            ' The rotation must be undone each pass, because the next band's rectangles are drawn
            ' in screen coordinates.
            g.ResetTransform()

            u += j
        Next

        '--------------------------------------------------------------------------------------'
        ' AutoMax   Find the band to highlight (max)
        '--------------------------------------------------------------------------------------'
        If AutoMax Then
            ' Starts at -999, so the first loudest band wins ties, and a band at -999 or lower is
            ' never picked.
            Dim xmax As Double = -999
            For i As Integer = 0 To NumBands - 1
                If Array_Loud(i) > xmax Then
                    xmax = Array_Loud(i)
                    LoudnessSelectedBand = i    ' can be set manualy if not in AutoMax mode
                End If

            Next
        End If

        '--------------------------------------------------------------------------------------'
        ' Draw loudness Equivalen Curve in millimeter that crosses the selected LoudnessSelectedBand
        '--------------------------------------------------------------------------------------'
        If LoudnessSelectedBand >= 0 And LoudnessSelectedBand <= Find_max_index_Loud(Array_CentralBandFreq) Then

            ' Read Loudness level of selected band
            Dim PhonsMilimetro As Double = LoudnessLevelInterpolated(Array_Loud(LoudnessSelectedBand), RoundFreq(Array_CentralBandFreq(LoudnessSelectedBand)))

            ' The curve starts at the column of the first band above f_Loud(0). That band's index
            ' is NumBands minus StandardizedBandNumber. u then advances only for bands actually
            ' drawn.
            Dim PosBand_band As Single = NumBands - StandardizedBandNumber()
            u = PosBand_band * j

            ' ---------------------------------------------------------------------------------
            '     draw curve for every band
            ' ---------------------------------------------------------------------------------
            For i As Integer = 0 To Find_max_index_Loud(Array_CentralBandFreq)
                If RoundFreq(Array_CentralBandFreq(i)) > f_Loud(0) Then

                    ' The selected band's level is turned into a loudness value at its frequency.
                    ' Each other band then gets the level that loudness maps back to at its own
                    ' frequency, giving one marker per band on the curve.
                    Dim x_Loud As Single = PressureLevelInterpolated(PhonsMilimetro, RoundFreq(Array_CentralBandFreq(i)))

                    x0 = (x_Loud - ScaleMin_dB) / (ScaleMax_dB - ScaleMin_dB)

                    PosBand = c - (x0 * c)

                    ' highlight selected LoudnessSelectedBand band
                    If i = LoudnessSelectedBand Then
                        ' Gold marks the selected band. Blue means the curve lies above the
                        ' measured level, and red means the measured level reaches or exceeds it.
                        g.FillRectangle(Brushes.Gold, u + 2, PosBand - 2, j - 3, 5)
                    Else
                        If x_Loud > Array_Loud(i) Then
                            g.FillRectangle(Brush_LoudnessBlue, u + 2, PosBand - 2, j - 3, 5)
                        Else
                            g.FillRectangle(Brushes.Red, u + 2, PosBand - 2, j - 3, 5)
                        End If
                    End If
                    u += j
                End If
            Next
        End If

        If DebugString <> "" Then
            ' An opaque strip is painted behind the debug text so it stays readable over the bars.
            g.FillRectangle(m_backbrush, 2, 2, 1800, 55)

            Using fnt As New Font("Lucida console", 11, FontStyle.Bold)
                g.DrawString(DebugString, fnt, Brushes.Black, 5, 5)
            End Using
        End If

        fnt0.Dispose()
        g.Dispose()
        ' Refresh repaints immediately, unlike the Invalidate used for the time graph.
        PB_FrequencyGraph.Refresh()
    End Sub

    ''' <summary>
    ''' Converts an x position to a band index by flooring x over the band width. For example, a
    ''' 641-pixel image with 10 bands gives a width of 64, and x 200 gives band 3. The redraw goes
    ''' through UpdateTimeGraph, which also redraws the frequency graph.
    ''' </summary>
    Friend Sub SelectBand(ByVal x As Single)
        If PB_FrequencyGraph.Image Is Nothing Then Return
        Dim d As Integer = PB_FrequencyGraph.Image.Width - 1
        Dim j As Single = d / NumBands
        Dim BandIndex As Integer = Math.Floor(x / j)
        LoudnessSelectedBand = BandIndex

        UpdateTimeGraph()
    End Sub

    Friend Sub TestBand(ByVal x As Single)
        ' Negative x clears the test band. Otherwise the redraw only happens when the pointer
        ' enters a different band, not on every move within one.
        If Not Form1.GroupBox1.Enabled Then Return

        If x < 0 Then
            LoudnessTestBand = -1
            UpdateTimeGraph()
            Return
        End If

        If PB_FrequencyGraph.Image Is Nothing Then Return
        Dim d As Integer = PB_FrequencyGraph.Image.Width - 1
        Dim j As Single = d / NumBands
        Dim BandIndex As Integer = Math.Floor(x / j)
        If BandIndex <> LoudnessTestBand Then
            LoudnessTestBand = BandIndex
            UpdateTimeGraph()
        End If
    End Sub

    ''' <summary>
    ''' Bands whose rounded centre frequency is above f_Loud(0), the ones the equal-loudness curve
    ''' covers: NumBands less this is the first of them.
    ''' </summary>
    Friend Function StandardizedBandNumber() As Integer
        Dim n As Integer = 0
        For i As Integer = 0 To NumBands - 1
            If StandardFreq(i) > f_Loud(0) Then n += 1
        Next
        Return n
    End Function

    ''' <summary>
    ''' For band counts 3, 5 and 7 the last band index is returned, and for 4, 6 and 9 the one
    ''' before it. Otherwise it returns the index before the first band, from index 1 on, whose
    ''' rounded frequency exceeds 12500. If none does, j_max stays 0.
    ''' </summary>
    Public Function Find_max_index_Loud(ByVal array As Single()) As Integer
        Dim j_max As Integer

        '---------------------------------------------------------------------------------------'
        '                   limiting the subdivision in critical bands
        '---------------------------------------------------------------------------------------'
        If NumBands = 3 Or NumBands = 5 Or NumBands = 7 Then
            j_max = NumBands - 1
        ElseIf NumBands = 4 Or NumBands = 6 Or NumBands = 9 Then
            j_max = NumBands - 2
        Else
            For j As Integer = 1 To NumBands - 1
                If RoundFreq(array(j)) > 12500 Then
                    j_max = j - 1
                    Exit For
                End If
            Next
        End If
        Return j_max
    End Function

    '-----------------------------------------------------------------------------------------
    ' Time Graph Vertical Scale
    '-----------------------------------------------------------------------------------------

    Friend Function DecibelToY(ByVal value As Double) As Single
        Return hpix - BorderDown - (value - ScaleMin_dB) / (ScaleMax_dB - ScaleMin_dB) * (hpix - BorderUp - BorderDown)
    End Function
    Public Function YToDecibel(ByVal Y As Integer) As Double
        Return (-Y + hpix - BorderDown) / (hpix - BorderUp - BorderDown) * (ScaleMax_dB - ScaleMin_dB) + ScaleMin_dB
    End Function

    '-----------------------------------------------------------------------------------------
    ' Time Graph Draw
    '-----------------------------------------------------------------------------------------

    Friend Sub UpdateTimeGraph()
        ' Static keeps the last plotted sample index between columns and between calls. Columns
        ' that resolve to the same sample, such as at scales below 1 or past the end of the
        ' buffer, are plotted only once.
        Static LastIndex As Integer

        If Not Form1.GroupBox1.Enabled Then Return

        If PB_TimeGraph.Visible = False Then Return

        InitPictureboxImage(PB_TimeGraph)
        If PB_TimeGraph.Image Is Nothing Then Return


        Dim FirstIndex As Integer

        Dim MS As DataArray.DataSample

        Dim i As Integer = 2

        Dim dtLast As DateTime = DateTime.MinValue

        ' Seconds between adjacent columns' samples above which a gap is marked. For example,
        ' scale 10 and RowTimeMS 100 give 2 + 2 = 4 seconds.
        Dim TimeGapThreshold As Single = 2 + ScaleHorizontal * RowTimeMS / 500

        hpix = PB_TimeGraph.Image.Height
        wpix = PB_TimeGraph.Image.Width

        Dim XMiddle As Integer = BorderLeft + (wpix - BorderLeft) / 2


        If hpix < 1 Or wpix < 1 Then Return

        Dim g As Graphics = Graphics.FromImage(PB_TimeGraph.Image)
        g.Clear(BackColor)

        ' An empty or inverted dB range would divide by zero or by a negative in DecibelToY, so
        ' only a message is drawn.
        If ScaleMin_dB >= ScaleMax_dB Then
            g.DrawString(" INVALID PARAMS", Font_Scale, Brushes.Black, 24, 24)
            g.Dispose()
            Return
        End If

        If DataArray1 Is Nothing Then
            g.DrawString(" FILE NOT FOUND", Font_Scale, Brushes.Black, 24, 24)
            g.Dispose()
            PB_TimeGraph.Refresh()

            UpdateFrequencyGraph("", "")
            Return
        End If

        ' Index of the sample on the centre line. DeltaSamples counts back from the newest entry,
        ' and this sample also feeds the frequency graph and the header labels.
        FirstIndex = DataArray1.GetNumEntries - 1 - DeltaSamples

        MS = DataArray1.GetElement(FirstIndex)

        If PB_FrequencyGraph.Visible Then
            Dim line As String = MS.Line
            Dim DebugString As String = ""
            If DebugFrequencyGraph Then
                DebugString &= " CentralSample.Time = " & MS.Time.ToString & vbCrLf
                DebugString &= "       LineIndex(i) = " & FirstIndex.ToString & vbCrLf
                DebugString &= "         FileRow(i) = " & line
            End If
            UpdateFrequencyGraph(line, DebugString)
        End If

        Dim c As Integer    ' Buffer Index
        ' Backs off from the centre sample by the columns to the left of XMiddle. The first column
        ' then starts about that many scaled samples earlier, and the centre column lands on
        ' FirstIndex.
        Dim LineIndexMiddle As Single = FirstIndex - ScaleHorizontal * (XMiddle - BorderLeft - i)
        ' Snaps the start to a whole multiple of the scale, so the columns land on the same index
        ' grid whatever the offset. For example, scale 2.5 and 13.7 give CInt(5.48) * 2.5 = 12.5.
        LineIndexMiddle = CInt(LineIndexMiddle / ScaleHorizontal) * ScaleHorizontal

        g.DrawLine(Pen_CenterDivision, XMiddle - 1, 18, XMiddle - 1, hpix - BorderDown) 'Mezzeria

        ' Draw Decibel Scales
        Dim PosBand As Single
        Dim distance As Single
        ' Grid line every 5 dB. Every 10 dB gets a darker line and a label right-aligned to x = 26
        ' in the left strip.
        For j As Integer = ScaleMin_dB To ScaleMax_dB
            PosBand = DecibelToY(j)
            If j Mod 10 = 0 Then
                g.DrawLine(Pen_Scale1, BorderLeft, PosBand, wpix + 1, PosBand)
                Dim size As SizeF = g.MeasureString(j.ToString, Font_Scale)
                distance = size.Width
                g.DrawString(j.ToString, Font_Scale, Brushes.Black, 26 - distance, PosBand - 8)
            ElseIf j Mod 5 = 0 Then
                g.DrawLine(Pen_Scale2, BorderLeft, PosBand, wpix + 1, PosBand)
            End If
        Next

        g.DrawLine(Pen_Scale1, BorderLeft + 2, BorderUp, BorderLeft + 2, hpix - BorderDown)
        g.DrawLine(Pen_Scale1, BorderLeft, hpix - BorderDown, wpix + 1, hpix - BorderDown)

        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Dim pre As Integer = -1

        Dim preXPoint1 As Single = 0
        Dim preXPoint2 As Single = 0
        Dim preXPoint3 As Single = 0
        Dim preXPoint4 As Single = 0

        Dim XSel As Integer = BorderLeft + i

        ' One pass per pixel column. Columns before the first sample are skipped, and columns past
        ' the end repeat the last sample.
        For wspect As Integer = BorderLeft + i To wpix + CInt(1 / ScaleHorizontal)

            LineIndexMiddle += ScaleHorizontal
            c = CInt(LineIndexMiddle - 0.5)
            If c < 0 Then Continue For
            If c > DataArray1.GetNumEntries - 1 Then c = DataArray1.GetNumEntries - 1
            Dim Sample As DataArray.DataSample = DataArray1.GetElement(c)

            Dim XPoint1 As Single = Sample.LAI
            Dim XPoint2 As Single = Sample.LAeq
            Dim XPoint3 As Single = Sample.LAF
            Dim XPoint4 As Single = Sample.LAS

            ' Gestione CustomFlag
            Dim f As Single = Sample.Flags


            Dim Y As Integer = hpix - BorderDown + 4
            ' Grid lines are drawn where the time crosses a boundary since the previous column's
            ' sample. Above scale 20 they mark hours and 10-minute steps (below 300), above 0.7
            ' minutes and 10-second steps (below 10), otherwise seconds. This check runs for every
            ' column, before the duplicate-sample skip.
            If dtLast > DateTime.MinValue Then
                If ScaleHorizontal > 20 Then
                    If Sample.Time.Hour <> dtLast.Hour Then
                        g.DrawLine(Pen_Hours, wspect, 0, wspect, hpix - BorderDown)
                        If ScaleHorizontal > 1000 Then
                            g.DrawString(Sample.Time.Hour.ToString, Font_Scale, Brush_Text, wspect - 9, Y)
                        Else
                            g.DrawString(Sample.Time.Hour.ToString & "h", Font_Scale, Brush_Text, wspect - 9, Y)
                        End If
                    End If
                    If Sample.Time.Minute \ 10 <> dtLast.Minute \ 10 And ScaleHorizontal < 300 Then _
                        g.DrawLine(Pen_Minutes, wspect, BorderUp, wspect, hpix - BorderDown)
                ElseIf ScaleHorizontal > 0.7 Then
                    If Sample.Time.Minute <> dtLast.Minute Then
                        g.DrawLine(Pen_Minutes, wspect, 0, wspect, hpix - BorderDown)
                        g.DrawString(Sample.Time.Minute.ToString & "m", Font_Scale, Brush_Text, wspect - 9, Y)
                    End If
                    If Sample.Time.Second \ 10 <> dtLast.Second \ 10 And ScaleHorizontal < 10 Then _
                        g.DrawLine(Pen_Seconds, wspect, BorderUp, wspect, hpix - BorderDown)
                Else
                    If Sample.Time.Second <> dtLast.Second Then
                        g.DrawLine(Pen_Seconds, wspect, 0, wspect, hpix - BorderDown)
                        g.DrawString(Sample.Time.Second.ToString.PadLeft(2), Font_Scale, Brush_Text, wspect - 8, Y)
                    End If
                End If
                Dim ts As TimeSpan = Sample.Time.Subtract(dtLast)
                ' The absolute value is used, so a jump backwards in time is marked too. The label
                ' is drawn rotated along the gap line.
                If Math.Abs(ts.TotalSeconds) > TimeGapThreshold Then
                    g.DrawLine(Pen_TimeGap, wspect, BorderUp, wspect, hpix)
                    g.RotateTransform(-90)
                    g.DrawString("TimeGap", Font_Scale, Brushes.White, -(hpix - 8 - BorderDown), wspect - 7)
                    g.ResetTransform()
                End If
            End If
            dtLast = Sample.Time

            If c = LastIndex Then Continue For
            LastIndex = c

            ' A sentinel of -999 or an infinite value in any trace skips the column without
            ' updating pre. The next valid point then connects straight to the last valid one.
            If XPoint1 = -999 Or XPoint2 = -999 Or XPoint3 = -999 Or XPoint4 = -999 Then Continue For
            If Single.IsInfinity(XPoint1) Or Single.IsInfinity(XPoint2) Or _
               Single.IsInfinity(XPoint3) Or Single.IsInfinity(XPoint4) Then Continue For

            Dim Y1 As Single = DecibelToY(XPoint1)
            Dim Y2 As Single = DecibelToY(XPoint2)
            Dim Y3 As Single = DecibelToY(XPoint3)
            Dim Y4 As Single = DecibelToY(XPoint4)

            ' pre starts at -1, so the first valid point only sets the starting point of the
            ' lines.
            If pre >= 0 Then
                g.DrawLine(Pen_Trace1, pre, preXPoint1, wspect, Y1)
                g.DrawLine(Pen_Trace2, pre, preXPoint2, wspect, Y2)
                g.DrawLine(Pen_Trace3, pre, preXPoint3, wspect, Y3)
                g.DrawLine(Pen_Trace4, pre, preXPoint4, wspect, Y4)
            End If


            ' draw custom 
            If SEL_MaxSeconds > 0 Then
                ' FirstSample starts a selection, MaxSample marks a point and LastSample ends it,
                ' shading back to the last start.
                If f = DataArray.SEL_Flags.FirstSample Then
                    g.DrawLine(Pen_Trace3, wspect, BorderUp, wspect, hpix - BorderDown)
                    XSel = wspect
                End If
                If f = DataArray.SEL_Flags.MaxSample Then
                    g.DrawLine(Pen_Trace4, wspect, BorderUp, wspect, hpix - BorderDown)
                End If
                If f = DataArray.SEL_Flags.LastSample Then
                    g.DrawLine(Pen_Trace3, wspect, BorderUp, wspect, hpix - BorderDown)
                    ' If no FirstSample was met in view, XSel is still the first column, so the
                    ' shading starts at the left edge.
                    g.FillRectangle(SEL_Brush, XSel, 0, wspect - XSel, hpix - BorderDown)
                End If
            End If


            pre = wspect

            preXPoint1 = Y1
            preXPoint2 = Y2
            preXPoint3 = Y3
            preXPoint4 = Y4

        Next


        ' Header with the centre sample's time, centred over the centre line. The four current
        ' values are coloured like their traces.
        Dim info As String = MS.Time.ToString("dd MMM yyyy HH:mm:ss + fff") & "mS"
        DrawHilightedString(g, info, Brush_HilightText, XMiddle - 39, 0, HorizontalAlignment.Center)


        DrawHilightedString(g, "LAi " + MS.LAI.ToString("0.0", GCI), Brush_Trace1, BorderLeft + 10, 2)
        DrawHilightedString(g, "LAeq " + MS.LAeq.ToString("0.0", GCI), Brush_Trace2, BorderLeft + 80, 2)
        DrawHilightedString(g, "LAf " + MS.LAF.ToString("0.0", GCI), Brush_Trace3, wpix - 135, 2)
        DrawHilightedString(g, "LAs " + MS.LAS.ToString("0.0", GCI), Brush_Trace4, wpix - 64, 2)
        g.Dispose()

        ' Invalidate queues the repaint instead of painting now.
        PB_TimeGraph.Invalidate()    ' The effective update

    End Sub

    ''' <summary>
    ''' Draws text over a translucent box. Right alignment ends the text at x, and centre alignment
    ''' centres it on x. The box extends 6 pixels left of the text and 2 above and below it.
    ''' </summary>
    Private Sub DrawHilightedString(ByVal g As Graphics, ByVal str As String, ByVal br As Brush, ByVal x As Single, ByVal y As Single, Optional ByVal align As HorizontalAlignment = HorizontalAlignment.Left)
        Dim s As SizeF = g.MeasureString(str, Font_Labels, 999)
        Select Case align
            Case HorizontalAlignment.Left
            Case HorizontalAlignment.Right
                x -= s.Width
            Case HorizontalAlignment.Center
                x -= s.Width / 2
        End Select
        g.FillRectangle(Brush_HilightBack, x - 6, y - 2, s.Width + 6, s.Height + 4)
        g.DrawString(str, Font_Labels, br, x, y)
    End Sub
End Class
