Imports TorraLix
Imports TorraLix.Module_MeterFunctions

''' <summary>
''' Each test gets its own temporary folder. Dispose also deletes the settings file next to the
''' executable, so saved settings never reach the next test.
''' </summary>
Public Class TorraLixTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "TorraLixTests_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Global.TorraLix.My.MyProject.Forms.Form1 = Nothing
        Directory.Delete(Folder, True)
        IO.File.Delete(ConfigFile)
    End Sub

    ''' <summary>
    ''' The file that the settings test both saves through the form and writes directly before a new
    ''' form loads.
    ''' </summary>
    Private Shared ReadOnly ConfigFile As String = Path.Combine(Application.StartupPath, "TorraLix_Config.txt")

    ' The program's default Form1, shown, so its Load has run
    Private Shared Function OpenForm1() As Form1
        ' Showing the default instance runs its Load handler before the test touches any control.
        Dim f As Form1 = Global.TorraLix.My.MyProject.Forms.Form1
        f.Show()
        Return f
    End Function

    ' A band-level file as the meter logs it: 31 bands 20-20000 Hz log, rows of rowMS (125 mS unless
    ' given); the 1 kHz band (index 17) is at level(row time), the other bands at 0 dB
    Private Function WriteBandFile(ByVal start As DateTime, ByVal rows As Integer, ByVal level As Func(Of DateTime, Double), Optional ByVal rowMS As Integer = 125) As String
        ' The name carries seven underscore-separated fields. The StreamWriter appends, so a
        ' second call with the same start day adds rows to the same file, which the following
        ' tests rely on.
        Dim name As String = Path.Combine(Folder, start.ToString("yyyy-MM-dd") & "_31_20_20000_log_" & rowMS & "_Lido.txt")
        Using w As New StreamWriter(name, True)
            For r As Integer = 0 To rows - 1
                ' Row times advance by rowMS from start and are written as hours, minutes, seconds
                ' and milliseconds, with no day.
                Dim t As DateTime = start.AddMilliseconds(rowMS * r)
                Dim bands(30) As String
                For b As Integer = 0 To 30
                    ' Levels are written with one decimal and a dot. Every band other than index
                    ' 17 is written as "0".
                    bands(b) = If(b = 17, level(t).ToString("0.0", Globalization.CultureInfo.InvariantCulture), "0")
                Next
                w.WriteLine(t.ToString("HH:mm:ss fff") & vbTab & String.Join(vbTab, bands))
            Next
        End Using
        Return name
    End Function

    <Fact>
    Public Sub ScanGivesTheLAeqLdayAndPercentilesWorkedOutByHand()
        ' Each minute: 45 s at 60 dB, then 15 s at 70 dB. By hand: LAeq = 10 log10(0.75 10^6 + 0.25 10^7)
        ' = 65.1, the level exceeded 10% of the time L10 = 70.0, and L90 = 60.0
        Dim file As String = WriteBandFile(New DateTime(2026, 6, 1, 10, 0, 0), 20 * 60 * 8,
                                           Function(t) If(t.Second >= 45, 70.0, 60.0))
        Dim f As Form1 = OpenForm1()
        ' Seven percentile levels are set. In the report line, position 0 is L0, position 2 is L10
        ' and position 4 is L90.
        f.Txt_Percentiles_levels.Text = "0 5 10 50 90 95 99"
        f.OpenAndScanFile(file)

        ' 20 × 60 × 8 = 9600 rows of 125 ms make twenty minutes. The line stamped 10:15:00 is
        ' expected to hold 65.1: 0.75·10^6 + 0.25·10^7 = 3 250 000, and 10·log10 of that is 65.12.
        Assert.Contains("2026/06/01 10:15:00 LAeq = 65.1", f.TextBox_Reports.Text)
        Assert.Equal(65.1, Lday, 1)
        Dim percentiles As String = f.TextBox_Reports.Lines.First(Function(l) l.StartsWith("2026/06/01 10:15:00  "))
        ' Substring(21) skips the stamp (10 + 1 + 8 characters) and its two spaces before the
        ' values are split.
        Dim values() As String = percentiles.Substring(21).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("70.0", values(0))     ' L0, the highest level
        Assert.Equal("70.0", values(2))     ' L10
        Assert.Equal("60.0", values(4))     ' L90
    End Sub

    <Fact>
    Public Sub ASecondFileOpenedInOneSessionGetsItsOwnLevels()
        ' File a is scanned first, so the levels that follow can come only from file b replacing
        ' a's.
        Dim a As String = WriteBandFile(New DateTime(2025, 3, 10, 10, 0, 0), 20 * 60 * 8, Function(t) If(t.Second >= 45, 70.0, 60.0))
        ' 19:40-20:00 at 58 dB, 20:00-22:00 at 52 dB, 22:00-22:20 at 47 dB, a row a second. By hand:
        ' Lden = 10 log10((14 10^5.8 + 2 10^5.7 + 8 10^5.7) / 24) = 57.6
        Dim b As String = WriteBandFile(New DateTime(2025, 3, 11, 19, 40, 0), 160 * 60,
                                        Function(t) If(t.Hour < 20, 58.0, If(t.Hour < 22, 52.0, 47.0)), 1000)
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(a)
        f.OpenAndScanFile(b)
        ' An Lday of 58 dB, not file a's 65.1, shows that the second scan replaced the first
        ' file's levels.
        Assert.Equal(58.0, Lday, 1)
        Assert.Equal(52.0, Levening, 1)
        Assert.Equal(47.0, Lnight, 1)
        Assert.Equal(57.6, Lden, 1)
    End Sub

    <Fact>
    Public Sub WithNoPeriodsToCountTheNightAfter22StaysNight()
        ' 20 × 60 one-second rows run from 21:50 to 22:10, ten minutes on each side of 22:00.
        Dim file As String = WriteBandFile(New DateTime(2026, 6, 1, 21, 50, 0), 20 * 60, Function(t) If(t.Hour < 22, 52.0, 47.0), 1000)
        Dim f As Form1 = OpenForm1()
        f.txt_PeriodsCount.NumericValue = 0
        f.OpenAndScanFile(file)
        Assert.Equal(52.0, Levening, 1)
        Assert.Equal(47.0, Lnight, 1)
    End Sub

    <Fact>
    Public Sub ASingleEventIsSummedOverItsRowTime()
        ' 10 s at 80 dB over 40 dB, in rows of 125 mS, in the first of 16 minutes (one LAeq interval
        ' brings the SEL section into the report). By hand: SEL = 10 log10(10 s 10^8) = 90.0
        Dim file As String = WriteBandFile(New DateTime(2026, 6, 1, 10, 0, 0), 16 * 60 * 8, Function(t) If(t.Minute = 0 And t.Second >= 20 And t.Second < 30, 80.0, 40.0))
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(file)
        ' The first report line stamped within the 10-second event is taken. Its first number
        ' after 24 characters is the SEL.
        Dim sel As String = f.TextBox_Reports.Lines.First(Function(l) l.StartsWith("2026/06/01 10:00:2"))
        Assert.Equal(90.0, Double.Parse(sel.Substring(24).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(0), Globalization.CultureInfo.InvariantCulture), 1)
    End Sub

    <Fact>
    Public Sub ATonalComponentWithBriefGapsIsFoundAfterItsStationaryTime()
        ' The 1 kHz band stands out but for 5 s each minute, shorter than the 90 s a search may wait
        Dim file As String = WriteBandFile(New DateTime(2026, 6, 1, 10, 0, 0), 20 * 60 * 8, Function(t) If(t.Second < 5, 0.0, 60.0))
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(file)
        ' 1002.374 is 20 × 10^(3·17/30), the centre of band 17 of 31 log-spaced bands from 20 Hz
        ' to 20 kHz.
        Assert.Contains(" CT at 1002.374 Hz", f.TextBox_Reports.Text)
    End Sub

    <Fact>
    Public Sub AFileWithoutTheSevenNameFieldsIsNotFound()
        ' The name has two fields instead of the seven the scan needs, so the report is expected
        ' to say FILE NOT FOUND.
        Dim file As String = Path.Combine(Folder, "2026-06-01_levels.txt")
        IO.File.WriteAllText(file, "10:00:00 000" & vbTab & "60" & vbCrLf)
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(file)
        Assert.Contains("FILE NOT FOUND", f.TextBox_Reports.Text)
    End Sub

    <Fact>
    Public Sub BandCentresFollowTheLogOrLinearScale()
        ' Shared band settings are set directly; CalcCentralBandFreq reads them into
        ' Array_CentralBandFreq.
        NumBands = 31 : MinFreq = 20 : MaxFreq = 20000 : LogScale = True
        CalcCentralBandFreq()
        Assert.Equal(20, Array_CentralBandFreq(0), 2)
        Assert.InRange(Array_CentralBandFreq(17), 995, 1005)
        Assert.Equal(20000, Array_CentralBandFreq(30), 0)
        NumBands = 11 : MinFreq = 0 : MaxFreq = 1000 : LogScale = False
        CalcCentralBandFreq()
        ' Linear spacing over 11 bands from 0 to 1000 Hz gives steps of (1000 − 0) / 10 = 100, so
        ' index 3 is at 300.
        Assert.Equal(300, Array_CentralBandFreq(3), 2)
    End Sub

    <Fact>
    Public Sub AAndCWeightingsAreAddedAtEachBandCentre()
        NumBands = 31 : MinFreq = 20 : MaxFreq = 20000 : LogScale = True
        CalcCentralBandFreq()
        Dim flat(30) As Double
        For i As Integer = 0 To 30 : flat(i) = 50 : Next
        ' Weightings are added to a flat 50 dB at each centre. Index 17 is about 1 kHz, where both
        ' are near 0. Index 7 is 20 × 10^0.7 ≈ 100 Hz.
        Dim a() As Double = AddPondA(flat)
        Dim c() As Double = AddPondC(flat)
        Assert.Equal(50, a(17), 1)          ' 1 kHz
        Assert.Equal(50, c(17), 1)
        Assert.Equal(50 - 19.1, a(7), 1)    ' 100 Hz
        Assert.Equal(50 - 6.2, c(0), 1)     ' 20 Hz
    End Sub

    <Fact>
    Public Sub InterpolationIsLinearInsideTheTableAndHeldOutside()
        ' The trailing zero entries are past the rising part, as in the loudness tables
        Dim xs() As Single = {10, 20, 40, 0, 0}
        Dim ys() As Single = {1, 3, 7, 9, 9}
        ' 30 lies halfway between 20 and 40, so the result is 3 + (30 − 20) / (40 − 20) × (7 − 3)
        ' = 5.
        Assert.Equal(3.0F, Module_Loudness.Interpolate(20, xs, ys))
        Assert.Equal(5.0F, Module_Loudness.Interpolate(30, xs, ys))
        ' Below the first x the first y is held. Past 40 the trailing zeros end the table, so 100
        ' gives 7.
        Assert.Equal(1.0F, Module_Loudness.Interpolate(5, xs, ys))
        Assert.Equal(7.0F, Module_Loudness.Interpolate(100, xs, ys))
    End Sub

    <Fact>
    Public Sub SaveReportTextWritesTheReportByDateTypeAndSite()
        Dim f As Form1 = OpenForm1()
        ' RowDateTime and TestSite are shared values that SaveReportText builds the file name
        ' from.
        RowDateTime = New DateTime(2026, 6, 1, 22, 0, 0)
        TestSite = "Lido"
        f.TextBox_Reports.Text = "End of day report"
        f.SaveReportText(ReportTypes.EndOfDay_H22)
        Dim file As String = ReportsPath & "\2026-06-01_22-00_EndOfDay_H22_Lido.txt"
        Assert.Equal("End of day report", IO.File.ReadAllText(file))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub TestSendMailSendsOnlyAboveItsAlertLevel()
        Dim f As Form1 = OpenForm1()
        ' With TestOnly set, only MailsCounter is expected to count a mail. The two calls check
        ' the alert level: 79.9 sends nothing, 80.1 sends one.
        Module_SendMail.TestOnly = True
        f.txt_SendMails_MaxLAeq.NumericValue = 80
        f.txt_SendMail_Destinations.Text = "alerts@example.org"
        f.txt_SendMail_Sender.Text = "meter@example.org"
        Dim sent As Integer = Module_SendMail.MailsCounter
        f.TestSendMail(79.9, "Lido")
        Assert.Equal(sent, Module_SendMail.MailsCounter)
        f.TestSendMail(80.1, "Lido")
        Assert.Equal(sent + 1, Module_SendMail.MailsCounter)
        ' Empty destinations are expected to send nothing, even at 90 dB.
        f.txt_SendMail_Destinations.Text = ""
        f.TestSendMail(90, "Lido")
        Assert.Equal(sent + 1, Module_SendMail.MailsCounter)
    End Sub

    <Fact>
    Public Sub FollowingTakesTheAppendedRowsIntoTheNextDaysFileWithShortReports()
        ' Yesterday's file has 80 rows, ten seconds at 60 dB. Today's file, written after the
        ' scan, is where following should lead.
        Dim yesterday As String = WriteBandFile(Today.AddDays(-1).AddHours(10), 80, Function(t) 60)
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(yesterday)
        WriteBandFile(Today.AddHours(10), 80, Function(t) 60)
        ' ReportsInterval 0 is set before the tick. The tick is expected to load today's file,
        ' giving 80 + 80 = 160 entries and a SHORT REPORT.
        ReportsInterval = 0
        Raise(f.Timer1, "OnTick")
        Assert.Equal(Today, RowDateTime.Date)
        Assert.Equal(160, DataArray1.GetNumEntries)
        Assert.Contains("SHORT REPORT", f.TextBox_Reports.Text)
        ' Eight more rows appended to today's file should be read on the next tick, giving 168
        ' entries, with period scanning still on.
        WriteBandFile(Today.AddHours(10).AddSeconds(10), 8, Function(t) 60)
        Raise(f.Timer1, "OnTick")
        Assert.Equal(168, DataArray1.GetNumEntries)
        Assert.True(f.chk_ScanPeriod.Checked)
    End Sub

    <Fact>
    Public Sub AFileOpenedAfterAPeriodChangeStillFollowsIntoItsNextDaysFile()
        ' This file starts at 21:59 and runs 16 minutes, so it crosses 22:00. It is scanned with
        ' one period to count before the file for yesterday.
        Dim crossing As String = WriteBandFile(Today.AddDays(-5).AddHours(21).AddMinutes(59), 16 * 60, Function(t) 60)
        Dim yesterday As String = WriteBandFile(Today.AddDays(-1).AddHours(10), 80, Function(t) 60)
        WriteBandFile(Today.AddHours(10), 80, Function(t) 60)
        Dim f As Form1 = OpenForm1()
        f.txt_PeriodsCount.NumericValue = 1
        f.OpenAndScanFile(crossing)
        f.OpenAndScanFile(yesterday)
        Raise(f.Timer1, "OnTick")
        Assert.Equal(Today, RowDateTime.Date)
    End Sub

    <Fact>
    Public Sub FollowingStopsWhenNoNextFileCanComeAndImmediateReportsAreSaved()
        ' A file three days old has no next day's file in the folder. A tick is expected to stop
        ' following and save the open Immediate report.
        Dim old As String = WriteBandFile(Today.AddDays(-3).AddHours(10), 80, Function(t) 60)
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(old)
        f.Chk_Immediate.Checked = True
        Raise(f.Timer1, "OnTick")
        Assert.False(f.chk_ScanPeriod.Checked)
        Assert.False(ScanEnabled)
        Assert.False(f.Chk_Immediate.Checked)
        ' The Immediate report's name is built from RowDateTime as date_hour-minute, then
        ' _Immediate_ and the site.
        Dim report As String = ReportsPath & "\" & RowDateTime.ToString("yyyy-MM-dd_HH-mm") & "_Immediate_Lido.txt"
        Assert.Contains("End of Immediate interval", IO.File.ReadAllText(report))
        IO.File.Delete(report)
    End Sub

    <Fact>
    Public Sub OpenFolderAndAClickOnTheFileNameHandTheirPathsToTheDesktopsOpener()
        Dim log As String = Path.Combine(Folder, "opened.log")
        ' XDG_OPEN_LOG names the file where the opener is expected to write each path it gets.
        ' Opening happens outside the test, so the loop polls every 50 ms for up to 10 s until two
        ' lines appear.
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", log)
        Dim file As String = WriteBandFile(New DateTime(2026, 6, 1, 10, 0, 0), 8, Function(t) 60)
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(file)
        f.btn_OpenFolder.PerformClick()
        Raise(f.lbl_FileSelected, "OnClick")
        Dim until As DateTime = Now.AddSeconds(10)
        While Not (IO.File.Exists(log) AndAlso IO.File.ReadAllLines(log).Length = 2) AndAlso Now < until
            Threading.Thread.Sleep(50)
        End While
        ' Sorting by length puts the folder path before the longer file path.
        Assert.Equal({Folder, file}, IO.File.ReadAllLines(log).OrderBy(Function(l) l.Length))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedLoadedAndReadAtStartSkippingLinesThatCantBeUsed()
        Dim f As Form1 = OpenForm1()
        ' Values are saved, changed, and loaded back, so the loaded values must equal the saved
        ' ones.
        f.txt_LAeqInterval.NumericValue = 30
        f.txt_DayStart.Text = "07:00"
        f.chk_AutoMax.Checked = True
        f.btn_SaveConfig.PerformClick()
        f.txt_LAeqInterval.NumericValue = 5
        f.chk_AutoMax.Checked = False
        f.btn_LoadConfig.PerformClick()
        Assert.Equal(30, f.txt_LAeqInterval.NumericValue)
        Assert.True(f.chk_AutoMax.Checked)

        ' The file mixes usable lines with an unknown control, an unreadable Boolean and an
        ' unknown loudness type. Only the usable lines are expected to apply; the check box stays
        ' False and the loudness type ISO_A.
        IO.File.WriteAllLines(ConfigFile, {"txt_LAeqInterval = 20", "no such box = 1", "chk_AutoMax = perhaps",
                                           "LoudnessType = ISO_Z", "txt_PeriodsCount = 4", "txt_DayStart = 05:30"})
        ' Clearing the default instance makes OpenForm1 create a new form, whose Load reads the
        ' settings file just written.
        Global.TorraLix.My.MyProject.Forms.Form1 = Nothing
        f = OpenForm1()
        Assert.Equal(20, f.txt_LAeqInterval.NumericValue)
        Assert.Equal(4, f.txt_PeriodsCount.NumericValue)
        Assert.Equal("05:30", f.txt_DayStart.Text)
        Assert.False(f.chk_AutoMax.Checked)
        Assert.Equal(Module_Loudness.LoudnessTypes.ISO_A, Module_Loudness.LoudnessType)
    End Sub

    <Fact>
    Public Sub PanelsFoldAndTheSplitGoesToTheClickedBox()
        Dim f As Form1 = OpenForm1()
        ' The designed height is kept. One click is expected to fold the box to its caption (under
        ' 20 pixels) and a second to restore it.
        Dim designed As Integer = f.GroupBox6.Height
        Raise(f.GroupBox6, "OnClick")
        Assert.True(f.GroupBox6.Height < 20)
        Raise(f.GroupBox6, "OnClick")
        Assert.Equal(designed, f.GroupBox6.Height)
        ' The first click collapses Panel1, so the reports box is in the other panel. A second
        ' click gives both panels back.
        Raise(f.GroupBox_Reports, "OnClick")
        Assert.True(f.SplitContainer1.Panel1Collapsed)
        Raise(f.GroupBox_Reports, "OnClick")
        Assert.False(f.SplitContainer1.Panel1Collapsed Or f.SplitContainer1.Panel2Collapsed)
    End Sub

    <Fact>
    Public Sub TheTimeGraphDragsAndZoomsAndBandsAreSelectedAndMarked()
        Dim file As String = WriteBandFile(New DateTime(2026, 6, 1, 10, 0, 0), 20 * 60 * 8, Function(t) 60)
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(file)
        ' After the scan the graph starts at half the 9600 rows, 4800.
        Assert.Equal(9600 \ 2, CInt(DeltaSamples))
        Dim scale As Single = GraphPaper1.ScaleHorizontal
        Raise(f.pbox_TimeGraph, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 100, 0))
        ' A 50-pixel drag to the left lowers DeltaSamples by 50 × ScaleHorizontal.
        Raise(f.pbox_TimeGraph, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 250, 100, 0))
        Raise(f.pbox_TimeGraph, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 250, 100, 0))
        Assert.Equal(9600 \ 2 - 50 * scale, DeltaSamples, 0)
        ' Entering the box is expected to focus it, so wheel events reach it.
        Raise(f.pbox_TimeGraph, "OnMouseEnter")
        Assert.True(f.pbox_TimeGraph.Focused)
        Raise(f.pbox_TimeGraph, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 300, 100, 120))
        Assert.Equal(scale * 0.7F, GraphPaper1.ScaleHorizontal, 3)

        ' One band is (image width − 1) / 31 pixels. Clicking at 5.5 widths hits the middle of
        ' band 5.
        Dim bandWidth As Single = (f.pbox_FrequencyGraph.Image.Width - 1) / 31.0F
        Raise(f.pbox_FrequencyGraph, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, CInt(bandWidth * 5.5), 50, 0))
        Assert.Equal(5, LoudnessSelectedBand)
        ' Moving with no button pressed marks band 9 as the test band, and leaving the box resets
        ' it to −1.
        Raise(f.pbox_FrequencyGraph, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, CInt(bandWidth * 9.5), 50, 0))
        Assert.Equal(9, LoudnessTestBand)
        Raise(f.pbox_FrequencyGraph, "OnMouseLeave")
        Assert.Equal(-1, LoudnessTestBand)

        Dim line As Integer = Array.FindIndex(f.TextBox_Reports.Lines, Function(l) l.StartsWith("2026/06/01 10:15:00 LAeq"))
        ' The caret is put three characters into the LAeq line stamped 10:15:00. The click should
        ' move the graph to 9600 − 15 × 60 × 8 − 1 = 2399.
        f.TextBox_Reports.SelectionStart = f.TextBox_Reports.Text.IndexOf(f.TextBox_Reports.Lines(line)) + 3
        Raise(f.TextBox_Reports, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal(9600 - 15 * 60 * 8 - 1, CInt(DeltaSamples))
    End Sub

    <Fact>
    Public Sub TheIsoCurveSwitchesAndTheFrequencyGraphHides()
        Dim f As Form1 = OpenForm1()
        ' Starting from ISO_A, each click switches the type and the button's text.
        Module_Loudness.LoudnessType = Module_Loudness.LoudnessTypes.ISO_A
        f.btn_IsoType.PerformClick()
        Assert.Equal(Module_Loudness.LoudnessTypes.ISO_B, Module_Loudness.LoudnessType)
        Assert.Equal("ISO 226:2007", f.btn_IsoType.Text)
        f.btn_IsoType.PerformClick()
        Assert.Equal("ISO 226:1994", f.btn_IsoType.Text)
        f.chk_ShowFrequencyGraph.Checked = False
        Assert.False(f.pbox_FrequencyGraph.Visible)
    End Sub

    <Fact>
    Public Sub AnAlertMailReachesTheSmtpServer()
        Dim f As Form1 = OpenForm1()
        Module_SendMail.TestOnly = False
        ' The SMTP host and the mail folder come from the environment. The loop pumps messages for
        ' up to 15 s while waiting for SentMailsCounter to rise.
        f.txt_SendMail_SMTP.Text = Environment.GetEnvironmentVariable("TEST_SMTP_HOST")
        f.txt_SendMail_Sender.Text = "meter@example.org"
        f.txt_SendMail_Destinations.Text = "alerts@example.org"
        f.txt_SendMails_MaxLAeq.NumericValue = 70
        RowDateTime = New DateTime(2026, 6, 1, 10, 15, 0)
        Dim sent As Integer = Module_SendMail.SentMailsCounter
        f.TestSendMail(75.3, "Lido")
        Dim until As DateTime = Now.AddSeconds(15)
        While Module_SendMail.SentMailsCounter = sent AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Dim mails() As String = Directory.GetFiles(Path.Combine(Environment.GetEnvironmentVariable("TEST_MAILDIR"), "new"))
        Assert.Contains(mails, Function(m) IO.File.ReadAllText(m).Contains("LAeq alert - Lido") AndAlso IO.File.ReadAllText(m).Contains("LAeq = 75.3"))

        ' A destination that is not an address is expected to be named in ProgressLog.
        f.txt_SendMail_Destinations.Text = "not an address"
        f.TestSendMail(75.3, "Lido")
        Assert.Contains("""not an address"" is not valid", Module_SendMail.ProgressLog)
    End Sub

    <Fact>
    Public Sub ASavedReportIsUploadedToTheFtpFolderAndKeptHereWhenRefused()
        Dim f As Form1 = OpenForm1()
        RowDateTime = New DateTime(2026, 6, 1, 22, 0, 0)
        TestSite = "Ftp"
        f.TextBox_Reports.Text = "End of day report"
        f.chk_SendToFtp.Checked = True
        ' The FTP folder, user and password come from the environment. The uploaded report is read
        ' from the server's root folder.
        f.txt_FtpFolder.Text = Environment.GetEnvironmentVariable("TEST_FTP_FOLDER")
        f.txt_FtpUserName.Text = Environment.GetEnvironmentVariable("TEST_FTP_USER")
        f.txt_FtpPassword.Text = Environment.GetEnvironmentVariable("TEST_FTP_PASSWORD")
        Dim name As String = "2026-06-01_22-00_EndOfDay_H22_Ftp.txt"
        f.SaveReportText(ReportTypes.EndOfDay_H22)
        Assert.Equal("End of day report", IO.File.ReadAllText(Path.Combine(Environment.GetEnvironmentVariable("TEST_FTP_ROOT"), name)))

        ' With a wrong password the upload is refused. The local copy is deleted first, so its
        ' presence afterwards shows this save wrote it, while the server keeps the earlier report.
        f.txt_FtpPassword.Text = "wrong"
        f.TextBox_Reports.Text = "Refused report"
        IO.File.Delete(ReportsPath & "\" & name)
        f.SaveReportText(ReportTypes.EndOfDay_H22)
        Assert.Equal("Refused report", IO.File.ReadAllText(ReportsPath & "\" & name))
        Assert.Equal("End of day report", IO.File.ReadAllText(Path.Combine(Environment.GetEnvironmentVariable("TEST_FTP_ROOT"), name)))
        IO.File.Delete(ReportsPath & "\" & name)
    End Sub

End Class
