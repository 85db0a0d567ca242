Imports TorraLix
Imports TorraLix.Module_MeterFunctions

Public Class TorraLixTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "TorraLixTests_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Global.TorraLix.My.MyProject.Forms.Form1 = Nothing
        Directory.Delete(Folder, True)
    End Sub

    ' The program's default Form1, shown, so its Load has run
    Private Shared Function OpenForm1() As Form1
        Dim f As Form1 = Global.TorraLix.My.MyProject.Forms.Form1
        f.Show()
        Return f
    End Function

    ' A band-level file as the meter logs it: 31 bands 20-20000 Hz log, 125 mS rows; the 1 kHz band
    ' (index 17) is at level(row time), the other bands at 0 dB
    Private Function WriteBandFile(ByVal start As DateTime, ByVal rows As Integer, ByVal level As Func(Of DateTime, Double)) As String
        Dim name As String = Path.Combine(Folder, start.ToString("yyyy-MM-dd") & "_31_20_20000_log_125_Lido.txt")
        Using w As New StreamWriter(name)
            For r As Integer = 0 To rows - 1
                Dim t As DateTime = start.AddMilliseconds(125 * r)
                Dim bands(30) As String
                For b As Integer = 0 To 30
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
        f.OpenAndScanFile(file)

        Assert.Contains("2026/06/01 10:15:00 LAeq = 65.1", f.TextBox_Reports.Text)
        Assert.Equal(65.1, Lday, 1)
        Dim percentiles As String = f.TextBox_Reports.Lines.First(Function(l) l.StartsWith("2026/06/01 10:15:00  "))
        Dim values() As String = percentiles.Substring(21).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("70.0", values(2))     ' L10
        Assert.Equal("60.0", values(4))     ' L90
    End Sub

    <Fact>
    Public Sub AFileWithoutTheSevenNameFieldsIsNotFound()
        Dim file As String = Path.Combine(Folder, "2026-06-01_levels.txt")
        IO.File.WriteAllText(file, "10:00:00 000" & vbTab & "60" & vbCrLf)
        Dim f As Form1 = OpenForm1()
        f.OpenAndScanFile(file)
        Assert.Contains("FILE NOT FOUND", f.TextBox_Reports.Text)
    End Sub

    <Fact>
    Public Sub BandCentresFollowTheLogOrLinearScale()
        NumBands = 31 : MinFreq = 20 : MaxFreq = 20000 : LogScale = True
        CalcCentralBandFreq()
        Assert.Equal(20, Array_CentralBandFreq(0), 2)
        Assert.InRange(Array_CentralBandFreq(17), 995, 1005)
        Assert.Equal(20000, Array_CentralBandFreq(30), 0)
        NumBands = 11 : MinFreq = 0 : MaxFreq = 1000 : LogScale = False
        CalcCentralBandFreq()
        Assert.Equal(300, Array_CentralBandFreq(3), 2)
    End Sub

    <Fact>
    Public Sub AAndCWeightingsAreAddedAtEachBandCentre()
        NumBands = 31 : MinFreq = 20 : MaxFreq = 20000 : LogScale = True
        CalcCentralBandFreq()
        Dim flat(30) As Double
        For i As Integer = 0 To 30 : flat(i) = 50 : Next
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
        Assert.Equal(3.0F, Module_Loudness.Interpolate(20, xs, ys))
        Assert.Equal(5.0F, Module_Loudness.Interpolate(30, xs, ys))
        Assert.Equal(1.0F, Module_Loudness.Interpolate(5, xs, ys))
        Assert.Equal(7.0F, Module_Loudness.Interpolate(100, xs, ys))
    End Sub

    <Fact>
    Public Sub SaveReportTextWritesTheReportByDateTypeAndSite()
        Dim f As Form1 = OpenForm1()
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
        Module_SendMail.TestOnly = True
        f.txt_SendMails_MaxLAeq.NumericValue = 80
        f.txt_SendMail_Destinations.Text = "alerts@example.org"
        f.txt_SendMail_Sender.Text = "meter@example.org"
        Dim sent As Integer = Module_SendMail.MailsCounter
        f.TestSendMail(79.9, "Lido")
        Assert.Equal(sent, Module_SendMail.MailsCounter)
        f.TestSendMail(80.1, "Lido")
        Assert.Equal(sent + 1, Module_SendMail.MailsCounter)
        f.txt_SendMail_Destinations.Text = ""
        f.TestSendMail(90, "Lido")
        Assert.Equal(sent + 1, Module_SendMail.MailsCounter)
    End Sub

End Class
