' Draws two views of a time-stamped series of dB readings onto PictureBox images: a time graph
' with three level traces against a dB grid, and a bar chart of per-band levels for the entry at
' the centre of that graph. The input handlers change the zoom (xScale), the scroll offset
' (DeltaSamples), the selected band or the test band, and then call UpdateTimeGraph. While it
' walks the screen columns, UpdateTimeGraph calls UpdateFrequencyGraph for the entry at the centre
' column, so both views stay in step. InitFrequencyBars must run before any bar chart is drawn,
' because it creates the two brushes the bars are filled with. DecibelToY and YToDecibel use the
' hpix value stored by the last time-graph redraw.
Imports System.Drawing.Drawing2D

Public Class GraphPaper

    Public Sub New()

        'constructor

    End Sub

    Friend xScale As Single = 1.0F
    'N samples between two consecutive horizontal pixels
    Friend PB_TimeGraph As PictureBox
    Friend PB_FrequencyGraph As PictureBox
    Dim BackColor As Color = Color.FromArgb(250, 240, 210)
    Dim Pen_Scale1 As New Pen(Color.FromArgb(150, 120, 120))
    Dim Pen_Scale2 As New Pen(Color.FromArgb(200, 200, 200))
    ''' <summary>
    ''' An 11 px, semi-transparent white band drawn at the centre column, where the entry shown in
    ''' the readouts and the bar chart is taken.
    ''' </summary>
    Dim Pen_CenterDivision As New Pen(Color.FromArgb(255, 255, 255, 100), 11)
    Dim Pen_Hours As New Pen(Color.FromArgb(180, 100, 100), 5)
    Dim Pen_Minutes As New Pen(Color.FromArgb(120, 180, 120), 3)
    Dim Pen_Seconds As New Pen(Color.FromArgb(150, 150, 220))
    ''' <summary>
    ''' A 20 px grey bar drawn across the graph wherever two neighbouring columns are further apart
    ''' in time than the gap threshold.
    ''' </summary>
    Dim Pen_TimeGap As New Pen(Color.FromArgb(150, 150, 150), 20)
    Dim Pen_Trace1 As New Pen(Color.FromArgb(150, 0, 0), 2)
    Dim Pen_Trace2 As New Pen(Color.FromArgb(60, 60, 180), 2)
    Dim Pen_Trace3 As New Pen(Color.FromArgb(0, 150, 0), 2)
    Dim Brush_Trace1 As Brush = New SolidBrush(Color.FromArgb(150, 0, 0))
    Dim Brush_Trace2 As Brush = New SolidBrush(Color.FromArgb(60, 60, 180))
    Dim Brush_Trace3 As Brush = New SolidBrush(Color.FromArgb(0, 150, 0))
    Dim Brush_LoudnessBlue As Brush = New SolidBrush(Color.FromArgb(70, 80, 240))
    Dim Brush_Text As Brush = New SolidBrush(Color.FromArgb(50, 50, 50))
    Dim Brush_HilightBack As Brush = New SolidBrush(Color.FromArgb(220, 255, 255, 120))
    Dim Brush_HilightText As Brush = New SolidBrush(Color.FromArgb(50, 50, 50))
    Dim Font_Text As New Font("Arial", 10.0F, FontStyle.Bold)
    Dim Font_Scale As New Font("Arial", 9.0F, FontStyle.Bold)
    Dim Font_IFS As New Font("Courier new", 9.0F, FontStyle.Bold)
    ''' <summary>
    ''' These are set by UpdateTimeGraph and read by DecibelToY and YToDecibel, so those conversions
    ''' use the size of the last time-graph redraw; UpdateFrequencyGraph declares its own locals
    ''' with the same names.
    ''' </summary>
    Dim hpix As Integer
    Dim wpix As Integer
    ''' <summary>
    ''' Pixel margins of the plot area; the time labels are drawn 2 px below the axis at hpix -
    ''' BorderDown, inside the bottom margin.
    ''' </summary>
    Dim BorderUp As Integer = 2
    Dim BorderDown As Integer = 16

    ''' <summary>
    ''' Both brushes stay Nothing until InitFrequencyBars has run.
    ''' </summary>
    Dim m_fillbrush As LinearGradientBrush = Nothing
    Dim m_backbrush As Brush

#Region "Gestione degli input"

    'rende solo DeltaSamples compatibile con un xScale diverso
    'per mantenere invariato il tempo sulla ascissa
    Friend Sub UpdateDeltaSamplesBy(DeltaPixels As Integer)
        ' Converts a pixel drag into samples, so the visible time stays in place at any zoom; for
        ' example, 10 px at xScale 4 moves the view by 40 samples.
        DeltaSamples += DeltaPixels * xScale
        LimitDeltaSamples()
    End Sub

    Friend Sub UpdateXscaleBy(delta As Integer)
        ' Static local, initialised from xScale on the first call only; afterwards it carries its
        ' own value, so each step compounds on the previous zoom result.
        Static copy As Single = xScale
        ' One step of +1 multiplies the zoom by 0.7 and one step of -1 multiplies it by 1.3, so
        ' 1.0 becomes 0.7 or 1.3; the result is then held between 0.1 and 2000.
        copy *= (1.0! - delta * 0.3!)
        If copy < 0.1 Then copy = 0.1
        If copy > 2000 Then copy = 2000
        xScale = copy
        LimitDeltaSamples()
    End Sub

    Friend Sub ShowTimePoint(time As Date)
        ' Looks for the first entry whose time is at or after the requested time. With 1000
        ' entries and a match at I = 900, DeltaSamples becomes 100; if no entry qualifies, nothing
        ' changes and nothing is redrawn.
        For I = 0 To DataArray1.GetNumEntries - 1
            Dim a As DataArray.DataSample = DataArray1.GetElement(I)
            If (a.Time - time).TotalMilliseconds >= 0 Then
                DeltaSamples = DataArray1.GetNumEntries - I
                UpdateTimeGraph()
                Exit Sub
            End If
        Next
    End Sub

#End Region

#Region "Tracciatura dei dati sullo schermo"

    Friend Function DecibelToY(value As Double) As Single
        ' Maps a level linearly onto the plot area between the two borders. With hpix 200, a scale
        ' of 0 to 100 dB and a value of 50, Y = 200 - 16 - 0.5 * 182 = 93.
        Return hpix - BorderDown - ((value - ScaleMin_dB) / (ScaleMax_dB - ScaleMin_dB)) * (hpix - BorderUp - BorderDown)
    End Function

    Public Function YToDecibel(Y As Integer) As Double
        ' Inverse of DecibelToY: with the same figures, Y = 93 gives (184 - 93) / 182 * 100 = 50
        ' dB.
        Return (-Y + hpix - BorderDown) / (hpix - BorderUp - BorderDown) * (ScaleMax_dB - ScaleMin_dB) + ScaleMin_dB
    End Function


    Friend Sub UpdateTimeGraph()

        If Form1.GroupBox1.Enabled = False Then Exit Sub 'durante il caricamento

        If PB_TimeGraph.Visible = False Then Exit Sub

        ' The image is checked for Nothing right after the call, so the redraw goes ahead only
        ' when an image is present.
        InitPictureboxImage(PB_TimeGraph)
        If PB_TimeGraph.Image Is Nothing Then Exit Sub

        ' Threshold in seconds between neighbouring columns above which a TimeGap bar is drawn; it
        ' grows with the zoom, because at a larger xScale each column spans more samples.
        Dim gap As Single = 2 + xScale * RowTimeMS / 500
        Dim mspix As Single

        Const scaleSX As Integer = 30

        Dim tNow As DateTime = Date.MinValue
        Dim tStr As String = ""        'stringa con il preciso istante mostrato
        Dim index As Integer

        hpix = PB_TimeGraph.Image.Height
        wpix = PB_TimeGraph.Image.Width - 5  'meno 5 per lasciare spazio in fondo alla finestra al font
        ' Half the width, rounded so that mspix * xScale is a whole number of samples. For
        ' example, wpix 795 and xScale 0.3 give 397.5 * 0.3 = 119.25, rounded to 119, so mspix is
        ' about 396.67.
        mspix = CInt(wpix / 2.0F * xScale) / xScale

        If hpix < 1 Or wpix < 1 Then Exit Sub

        Using g As Graphics = Graphics.FromImage(PB_TimeGraph.Image)
        With g

            .Clear(BackColor)

            If ScaleMin_dB >= ScaleMax_dB Then

                .DrawString(" INVALID PARAMS", Font_Scale, Brushes.Black, 24, 24)
                Exit Sub

            ElseIf DataArray1 Is Nothing Then

                .DrawString(" FILE NOT FOUND", Font_Scale, Brushes.Black, 24, 24)
                PB_TimeGraph.Refresh()
                UpdateFrequencyGraph(-1)
                Exit Sub
            End If

            Dim samplecount As Single

            ' First sample index, chosen so that the column near mspix shows roughly the entry
            ' DeltaSamples before the write index. The first visible column starts at scaleSX, so
            ' only mspix - scaleSX columns lie to the left of the centre.
            Dim partenza As Integer = DataArray1.GetWriteIndex - CInt(DeltaSamples + xScale * (mspix - scaleSX))

            samplecount = partenza / xScale

            ' Snaps the start to a multiple of xScale, so each column always lands on the same
            ' sample grid; for example, 1000 at xScale 3 becomes 333 * 3 = 999.
            samplecount = CInt(samplecount) * xScale

            .DrawLine(Pen_CenterDivision, (mspix - 2), 18, (mspix - 2), hpix - BorderDown) 'centro della scala temporale

            '-------------------------------------
            'TRACCIAMENTO delle scale dei dB
            '-------------------------------------
            Dim Ypos As Single
            ' Walks every whole dB step of the scale: multiples of 10 get a dark line and a label
            ' right-aligned to x = 26, and other multiples of 5 get a light line.
            For v = ScaleMin_dB To ScaleMax_dB
                Ypos = DecibelToY(v)
                If v Mod 10 = 0 Then

                    .DrawLine(Pen_Scale1, scaleSX, Ypos, wpix + 1, Ypos)

                    Dim ms As SizeF = .MeasureString(v.ToString, Font_Scale)
                    Dim dy As Single = ms.Width
                    .DrawString(v.ToString, Font_Scale, Brushes.Black, 26 - dy, Ypos - 8)

                ElseIf v Mod 5 = 0 Then
                    .DrawLine(Pen_Scale2, scaleSX, Ypos, wpix + 1, Ypos)

                End If
            Next

            .DrawLine(Pen_Scale1, scaleSX + 2, BorderUp, scaleSX + 2, hpix - BorderDown) 'verticalina vicino allo zero

            'asse x del tempo
            .DrawLine(Pen_Scale1, scaleSX, hpix - BorderDown, wpix + 1, hpix - BorderDown)


            '-------------------------------------
            'TRACCIATURA DEI DATI
            '-------------------------------------
            Dim PlayTime1 As New DataArray.DataSample

            Dim CenterScreen As Integer = CInt(wpix / 2#) - 1 'quel punto dello schermo dove cè lo spazio vuoto per il testo

            Dim XpimageOld As Integer = -1

            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            'indici degli array di dati al tempo attuale e al precedente
            Static LastIndex As Integer
            Dim LAIY_1, LAFY_1, LASY_1 As Single
            Dim LAIY_0, LAFY_0, LASY_0 As Single

            'tracciatura delle curve dei livelli
            'per tutti i pixel dello schermo
            For Xpimage As Integer = scaleSX To wpix

                ' The step comes before the read, so the first column (x = scaleSX) shows the
                ' snapped start plus one xScale.
                samplecount += xScale

                index = CInt(samplecount)

                If index < 0 Then Continue For

                If index > DataArray1.GetNumEntries - 1 Then index = DataArray1.GetNumEntries - 1  'può succedere che non abbia letto tutte le strutture ed azzerato arraycounter

                Dim PlayTime2 As DataArray.DataSample = DataArray1.GetElement(index)

                Dim MeterLevels1 As Single = PlayTime2.LAI
                Dim MeterLevels2 As Single = PlayTime2.LAF
                Dim MeterLevels3 As Single = PlayTime2.LAS

                'condizione di riempimento della area dello schermo
                If Xpimage >= CenterScreen AndAlso PlayTime1.Time = Date.MinValue Then

                    PlayTime1 = DataArray1.GetElement(index)
                    UpdateFrequencyGraph(index)

                End If

                '--------------------------------------
                'presenza o meno degli hh mm ss 
                '--------------------------------------
                If tNow > Date.MinValue Then

                    ' The zoom picks the tick grid. Above 20 it marks hours, plus 10-minute lines
                    ' below 300, and drops the "h" suffix above 1000. From above 0.7 up to 20 it
                    ' marks labelled minutes, plus 10-second lines below 10. At 0.7 or less it
                    ' marks labelled seconds.
                    If xScale > 20 Then

                        If PlayTime2.Time.Hour <> tNow.Hour Then
                            .DrawLine(Pen_Hours, Xpimage, 0, Xpimage, hpix - BorderDown)
                            If xScale > 1000 Then
                                .DrawString(PlayTime2.Time.Hour.ToString, Font_Scale, Brush_Text, Xpimage - 9, (hpix - BorderDown) + 2)
                            Else
                                .DrawString(PlayTime2.Time.Hour.ToString & "h", Font_Scale, Brush_Text, Xpimage - 9, (hpix - BorderDown) + 2)
                            End If
                        End If
                        If (PlayTime2.Time.Minute \ 10 <> tNow.Minute \ 10) And xScale < 300 Then
                            'a parità di ore traccia i minuti
                            .DrawLine(Pen_Minutes, Xpimage, BorderUp, Xpimage, hpix - BorderDown)
                        End If

                    ElseIf xScale > 0.7 Then

                        If PlayTime2.Time.Minute <> tNow.Minute Then
                            .DrawLine(Pen_Minutes, Xpimage, 0, Xpimage, hpix - BorderDown)
                            .DrawString(PlayTime2.Time.Minute.ToString & "m", Font_Scale, Brush_Text, Xpimage - 9, (hpix - BorderDown) + 2)
                        End If
                        If (PlayTime2.Time.Second \ 10 <> tNow.Second \ 10) And xScale < 10 Then
                            'a parità di minuti traccia i secondi
                            .DrawLine(Pen_Seconds, Xpimage, BorderUp, Xpimage, hpix - BorderDown)
                        End If

                    Else

                        If PlayTime2.Time.Second <> tNow.Second Then
                            .DrawLine(Pen_Seconds, Xpimage, 0, Xpimage, hpix - BorderDown)
                            .DrawString(PlayTime2.Time.Second.ToString, Font_Scale, Brush_Text, Xpimage - 9, (hpix - BorderDown) + 2)
                        End If

                    End If

                    Dim dt1 As TimeSpan = (PlayTime2.Time - tNow)
                    If Math.Abs(dt1.TotalSeconds) > gap Then
                        .DrawLine(Pen_TimeGap, Xpimage, BorderUp, Xpimage, hpix)
                        ' After a -90 degree rotation, screen x is the second coordinate and
                        ' screen y is minus the first, so the label reads upward along the bar,
                        ' ending just above the axis.
                        .RotateTransform(-90)
                        .DrawString("TimeGap", Font_Scale, Brushes.White, -(hpix - 8 - BorderDown), Xpimage - 7)
                        .ResetTransform()
                    End If

                End If

                tNow = PlayTime2.Time

                'vincolo: deve esserci una differenza minima di tempo per 
                '         ridisegnare le curve nella stessa posizione
                If index = LastIndex Then Continue For
                LastIndex = index


                ' Readings equal to -999 or infinite are skipped without resetting XpimageOld, so
                ' the trace joins the last good point to the next good one across the skipped
                ' columns.
                If MeterLevels1 = -999 Or _
                   MeterLevels2 = -999 Or _
                   MeterLevels3 = -999 Then Continue For

                If Single.IsInfinity(MeterLevels1) Or _
                           Single.IsInfinity(MeterLevels2) Or _
                           Single.IsInfinity(MeterLevels3) Then Continue For


                LAIY_0 = DecibelToY(MeterLevels1)
                LAFY_0 = DecibelToY(MeterLevels2)
                LASY_0 = DecibelToY(MeterLevels3)

                'tracciamento degli archi


                If XpimageOld >= 0 Then

                    .DrawLine(Pen_Trace1, XpimageOld, LAIY_1, Xpimage, LAIY_0)
                    .DrawLine(Pen_Trace2, XpimageOld, LAFY_1, Xpimage, LAFY_0)
                    .DrawLine(Pen_Trace3, XpimageOld, LASY_1, Xpimage, LASY_0)

                End If

                XpimageOld = Xpimage

                LAIY_1 = LAIY_0
                LAFY_1 = LAFY_0
                LASY_1 = LASY_0

            Next Xpimage


            ' Centred timestamp of the entry at the centre column, drawn on a highlight box offset
            ' a few pixels from the text.
            tStr = PlayTime1.Time.ToString("yyyy/MM/dd HH:mm:ss + fff") & "mS"

            Dim StandardSize As SizeF = .MeasureString(tStr, Font_Text)

            .FillRectangle(Brush_HilightBack, (wpix - StandardSize.Width) / 2 + 4, 0, StandardSize.Width - 3, StandardSize.Height - 3)  'evidenziamo in giallo le scritte per renderle più leggibili

            .DrawString(tStr, Font_Text, Brush_HilightText, (wpix - StandardSize.Width) / 2 + 8, -1)
            Dim ReadoutX As Integer = wpix - 68
            Dim ReadoutY As Integer = 4

            ' Box for the three numeric readouts at the top right, each printed in its trace's
            ' colour.
            .FillRectangle(Brush_HilightBack, ReadoutX - 2, ReadoutY - 2, 74, 45)

            .DrawString("LAi " & PlayTime1.LAI.ToString("0.0", GCI), Font_IFS, Brush_Trace1, ReadoutX, ReadoutY)
            .DrawString("LAf " & PlayTime1.LAF.ToString("0.0", GCI), Font_IFS, Brush_Trace2, ReadoutX, ReadoutY + 13)
            .DrawString("LAs " & PlayTime1.LAS.ToString("0.0", GCI), Font_IFS, Brush_Trace3, ReadoutX, ReadoutY + 26)

            PB_TimeGraph.Invalidate()

        End With
        End Using


    End Sub


    Friend Sub InitFrequencyBars()

        Dim ImageHeight As Integer = PB_FrequencyGraph.ClientSize.Height - 1

        'brush utilizzato per ridisegnarsi le barre
        Dim ImageWidth As Integer = PB_FrequencyGraph.ClientSize.Width - 1

        ' One band wide. With angle 0 the blend runs horizontally across this width, and with the
        ' brush's default tiling it repeats every band width.
        Dim rec As New RectangleF(0, 0, CSng(ImageWidth / NumBands), ImageHeight)

        m_fillbrush = New LinearGradientBrush(rec, Color.Black, Color.Black, 0)

        'definisco una colorblend che mi colorerà i riempimenti delle barre
        Dim oColors As New Drawing2D.ColorBlend
        With oColors
            ' Five stops at the given relative positions; the colours between stops are
            ' interpolated.
            .Positions = New Single() {0.0!, 0.5!, 0.8!, 0.95, 1.0!}  'posizioni relative dei colori variano da 0 al minvalore a 1 al max valore
            .Colors = New Color() {Color.FromArgb(200, 255, 180) _
                                  , Color.FromArgb(80, 150, 50) _
                                  , Color.FromArgb(80, 150, 0) _
                                  , Color.FromArgb(80, 80, 80) _
                                  , Color.FromArgb(50, 50, 50)}
        End With
        'ora potremmo ricolorere tutti i punti che ci pare tra una posizione e l'altra
        m_fillbrush.InterpolationColors = oColors

        ' Refills the area above each bar, so it takes the PictureBox's own background colour.
        m_backbrush = New SolidBrush(PB_FrequencyGraph.BackColor)

    End Sub

    Friend Sub UpdateFrequencyGraph(index As Integer)

        If PB_FrequencyGraph.Visible = False Then Exit Sub

        InitPictureboxImage(PB_FrequencyGraph)
        If PB_FrequencyGraph.Image Is Nothing Then Exit Sub

        Dim hpix As Integer
        Dim wpix As Integer

        'lo aquisisco qui perchè può variare al variare dello schermo
        hpix = PB_FrequencyGraph.Image.Height - 1

        wpix = PB_FrequencyGraph.Image.Width - 1

        If hpix < 1 Or wpix < 1 Then Exit Sub

        'calcoliamo la lunghezza di ogni barra
        Dim barlength As Single = CSng(wpix / NumBands)

        Using g As Graphics = Graphics.FromImage(PB_FrequencyGraph.Image)
        With g

            'sfondo delle Y
            .Clear(Color.FromArgb(220, 220, 0))

            ' A negative index means there is no data; UpdateTimeGraph passes -1 in that case.
            If index < 0 Then
                .Clear(Color.FromArgb(255, 245, 220))
                .DrawString(" FILE NOT FOUND", Font_Scale, Brushes.Black, 24, 24)
                PB_FrequencyGraph.Refresh()
                Exit Sub
            End If

            Dim stringa As String = GetFileRow(index)

            Dim grafico(0 To NumBands - 1) As Single

            ' The row is split on tabs. The first field is skipped and fields 1 to NumBands are
            ' read, so a row with NumBands fields or fewer draws nothing past the cleared
            ' background. Val yields 0 for non-numeric text.
            Dim sottostringhe() As String = Split(stringa, vbTab)

            If sottostringhe.Length <= NumBands Then
                Exit Sub
            End If

            For I = 0 To NumBands - 1

                grafico(I) = CSng(Val(sottostringhe(I + 1)))

            Next

            Dim xbar As Single = 0
            Dim ybar As Single = 0
            ' wpix \ 80, clamped to 6..12. For example, 640 px gives 8. It sets both the font size
            ' and the text centring in offsetY.
            Dim thickness As Integer = wpix \ 80
            If thickness > 11 Then thickness = 12
            If thickness < 6 Then thickness = 6
            Dim offsetY As Integer = CInt(wpix / NumBands / 2) - thickness \ 2 - 1
            Dim barFont As New Font("Lucida console", thickness, FontStyle.Bold)

            For band = 0 To NumBands - 1

                ' Fraction of the dB scale, turned into a top edge. With hpix 199, a scale of 0 to
                ' 100 and 75 dB, ybar = 199 - 0.75 * 199 = 49.75. Levels above the maximum are
                ' held at the top row.
                ybar = (grafico(band) - ScaleMin_dB) / (ScaleMax_dB - ScaleMin_dB)

                ybar = hpix - ybar * hpix

                If ybar < 0 Then ybar = 0

                ' Background above the bar, then the gradient from the bar top downward; each bar
                ' is inset by 2 px on the left and is 3 px narrower than its slot.
                .FillRectangle(m_backbrush, xbar + 2, 1, barlength - 3, ybar - 1)

                'riempie il resto
                .FillRectangle(m_fillbrush, xbar + 2, ybar, barlength - 3, hpix - 1)
                'scrive i dati associati alla barra nel testo 

                'scrive in verticale

                .RotateTransform(-90)
                Dim freq As Double = StandardFreq(band)
                Dim str As String = freq.ToString("0")

                ' A width limit of 999 keeps the measured text on one line, so its width can be
                ' compared with the bar's filled height.
                Dim ruler As SizeF = .MeasureString(str, barFont, 999)

                ' After the -90 rotation the band label starts 2 px above the bottom and reads
                ' upward, and is drawn only if it fits inside the bar.
                If hpix - ybar > ruler.Width + 2 Then
                    .DrawString(str, barFont, Brushes.White, -hpix + 2, xbar + offsetY)
                End If

                ' The level is placed with its start 2 px above the bar top, so it reads upward
                ' from the top of the bar.
                .DrawString(grafico(band).ToString("0.0", GCI), barFont, Brushes.Black, -ybar + 2, xbar + offsetY)

                'se siamo nella banda immediatamente precedente a quella in test
                str = ""
                ' When a test band is set, the band just after it shows its level minus the test
                ' band's, and the band just before it shows its level minus the next band's, which
                ' is the test band. With -1 (no test band) neither case can match.
                If LoudnessTestBand >= 0 AndAlso band = LoudnessTestBand + 1 Then
                    Dim Delta As Single = grafico(band) - grafico(band - 1)
                    str = Delta.ToString("0.0", GCI)
                End If

                If LoudnessTestBand < 31 AndAlso band = LoudnessTestBand - 1 Then
                    Dim Delta As Single = grafico(band) - grafico(band + 1)
                    str = Delta.ToString("0.0", GCI)
                End If

                If str <> "" Then
                    ruler = .MeasureString(str, barFont, 999)
                    ' Placed so the yellow text ends 8 px below the bar top, inside the bar.
                    .DrawString(str, barFont, Brushes.Yellow, -ybar - ruler.Width - 8, xbar + offsetY)
                End If

                .ResetTransform()

                'incrementa la xbar
                xbar += barlength

            Next
            barFont.Dispose()

            'Ricerca della massima banda rilevata
            '------------------------------------
            If AutoMax Then
                Dim MaxValue As Double = -999
                ' The last two bands are left out of the search. A strict > keeps the first band
                ' on a tie, and this overrides any band picked with the mouse while AutoMax is on.
                For I = 0 To NumBands - 3
                    If grafico(I) > MaxValue Then
                        MaxValue = grafico(I)
                        LoudnessSelectedBand = I
                    End If
                Next
            End If

            '------------------------------------
            'Tracciatura delle linee del grafico normale e dei punti del grafico Loudness Equivalent
            '------------------------------------

            If LoudnessSelectedBand >= 0 And LoudnessSelectedBand <= 28 Then

                'ricavo il valore percepito
                Dim LoudnessVal As Double = LoudnessLevel(grafico(LoudnessSelectedBand), LoudnessSelectedBand)

                xbar = 0

                ' For each band except the last two, a 5 px marker is drawn at the level
                ' PressureLevel returns for LoudnessVal. It is gold on the selected band, blue
                ' where that level is above the measured one, and red where it is equal or lower.
                For band1 = 0 To NumBands - 3

                    Dim ebar As Single = CSng(PressureLevel(LoudnessVal, band1))

                    ybar = (ebar - ScaleMin_dB) / (ScaleMax_dB - ScaleMin_dB)

                    ybar = hpix - ybar * hpix
                    If band1 = LoudnessSelectedBand Then
                        .FillRectangle(Brushes.Gold, xbar + 2, ybar - 2, barlength - 3, 5)
                        'evidenzio il punto da rendere Loudness

                    ElseIf ebar > grafico(band1) Then

                        .FillRectangle(Brush_LoudnessBlue, xbar + 2, ybar - 2, barlength - 3, 5)

                    Else
                        .FillRectangle(Brushes.Red, xbar + 2, ybar - 2, barlength - 3, 5)

                    End If

                    'incrementa la xbar
                    xbar += barlength

                Next
            End If

        End With
        End Using

        PB_FrequencyGraph.Refresh()

    End Sub

#End Region


    ''' <summary>
    ''' Converts an x position on the bar chart into a band by dividing by the bar width; with a bar
    ''' width of 20, x = 45 gives band 2. The new selection appears in the bar chart because the
    ''' time-graph redraw calls UpdateFrequencyGraph.
    ''' </summary>
    Friend Sub SelectBand(x As Single)
        'sulla barra delle frequenze seleziona una 

        If PB_FrequencyGraph.Image Is Nothing Then Exit Sub

        Dim wpix As Integer = PB_FrequencyGraph.Image.Width - 1

        Dim barlength As Single = CSng(wpix / NumBands)

        Dim value As Integer = CInt(Math.Floor(x / barlength))

        LoudnessSelectedBand = value 'cliccato con il mouse
        UpdateTimeGraph()
        'aggiorniamo il grafico del tempo con lo schermo centrale corrispondente
        'ad ogni selezione di una nuova banda di frequenza

    End Sub

    Friend Sub TestBand(x As Single)

        If Form1.GroupBox1.Enabled = False Then Exit Sub  'durante il caricamento

        ' A negative x clears the test band and redraws.
        If x < 0 Then
            LoudnessTestBand = -1
            UpdateTimeGraph()
            Exit Sub
        End If


        If PB_FrequencyGraph.Image Is Nothing Then Exit Sub

        Dim wpix As Integer = PB_FrequencyGraph.Image.Width - 1
        Dim barlength As Single = CSng(wpix / NumBands)

        Dim value As Integer = CInt(Math.Floor(x / barlength))

        ' Redraws only when the pointer crosses into a different band, not on every move inside
        ' the same bar.
        If value <> LoudnessTestBand Then
            LoudnessTestBand = value 'cliccato con il mouse
            UpdateTimeGraph()
        End If

    End Sub


    ''' <summary>
    ''' Fills both images with the time graph's background colour. If the time graph's image is
    ''' missing or empty, it returns before the frequency graph is cleared.
    ''' </summary>
    Friend Sub ClearGraphs()
        'azzeramento dei grafici

        InitPictureboxImage(PB_TimeGraph)
        If PB_TimeGraph.Image Is Nothing Then Exit Sub

        If PB_TimeGraph.Image.Height < 1 Then Exit Sub

        If PB_TimeGraph.Image.Width < 1 Then Exit Sub

        Using g As Graphics = Graphics.FromImage(PB_TimeGraph.Image)

            g.Clear(BackColor)

        End Using

        InitPictureboxImage(PB_FrequencyGraph)
        If PB_FrequencyGraph.Image Is Nothing Then Exit Sub

        If PB_FrequencyGraph.Image.Height < 1 Then Exit Sub

        If PB_FrequencyGraph.Image.Width < 1 Then Exit Sub

        Using g As Graphics = Graphics.FromImage(PB_FrequencyGraph.Image)

            g.Clear(BackColor)

        End Using

        PB_TimeGraph.Refresh()
        PB_FrequencyGraph.Refresh()

    End Sub

End Class
