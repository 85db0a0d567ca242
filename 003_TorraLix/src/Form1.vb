' Connects the analyser's setting boxes, graphs and report box to meter state held outside the
' class. At load the meter is initialised, the two picture boxes are handed to GraphPaper1, the
' folding heights of the group boxes are recorded and the saved settings are loaded. Opening a
' file copies every box into the meter variables, switches scanning on, restarts the report
' stopwatch and scans the file. Timer1 then keeps reading appended rows while ScanEnabled holds
' and prints a short report each time ReportsInterval minutes have passed on that stopwatch.
' Settings are saved and loaded as Name = value lines in a file beside the program, found by
' walking the whole control tree.
#Region "Imports"
Imports System.Threading
#End Region ' Imports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' ==============================================================================
    '   DESIGNER Objects
    ' ==============================================================================
#Region "DESIGNER Objects"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally lets the base form release its own resources even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_FilterImpulseLinear As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The MyTextBox settings are read through NumericValue or NumericValueInteger, in
    ''' CopySettingsToMeter and TestSendMail, rather than through Text.
    ''' </summary>
    Friend WithEvents txt_LAeqInterval As MyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_PercentileInterval As MyTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox_Reports As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_TimeGraph As System.Windows.Forms.GroupBox
    Friend WithEvents pbox_TimeGraph As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btn_OpenFile As System.Windows.Forms.Button
    Friend WithEvents btn_OpenFolder As System.Windows.Forms.Button
    Friend WithEvents lbl_ResponseSpeed As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_SpecMaxDb As MyTextBox
    Friend WithEvents txt_SpecMinDb As MyTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txt_FilterSlowDec As MyTextBox
    Friend WithEvents txt_FilterSlowInc As MyTextBox
    Friend WithEvents chk_FilterSlowLinear As System.Windows.Forms.CheckBox
    Friend WithEvents txt_FilterFastDec As MyTextBox
    Friend WithEvents txt_FilterFastInc As MyTextBox
    Friend WithEvents chk_FilterFastLinear As System.Windows.Forms.CheckBox
    Friend WithEvents txt_FilterImpulseDec As MyTextBox
    Friend WithEvents txt_FilterImpulseInc As MyTextBox
    Friend WithEvents btn_SaveConfig As System.Windows.Forms.Button
    Friend WithEvents btn_LoadConfig As System.Windows.Forms.Button
    Friend WithEvents pbox_FrequencyGraph As System.Windows.Forms.PictureBox
    Friend WithEvents chk_ShowFrequencyGraph As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txt_ReportsInterval As MyTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btn_IsoType As System.Windows.Forms.Button
    Friend WithEvents chk_AutoMax As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Reports As System.Windows.Forms.TextBox
    Friend WithEvents txt_TC_MinTimeFor As MyTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt_TC_MaxTimeWithout As MyTextBox
    Friend WithEvents chk_ScanPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents txt_SubtractOutliersCoeff As MyTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txt_PeriodsCount As MyTextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_FtpFolder As System.Windows.Forms.TextBox
    Friend WithEvents txt_FtpUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txt_FtpPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chk_SendToFtp As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_SendMail_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txt_SendMail_Destinations As System.Windows.Forms.TextBox
    Friend WithEvents txt_SendMail_Sender As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txt_SendMail_SMTP As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txt_SendMails_MaxLAeq As MyTextBox
    Friend WithEvents chk_SendMail_Encripted As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_FileSelected As System.Windows.Forms.Label
    Friend WithEvents txt_NightStart As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txt_DayStart As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_SelMaxSeconds As MyTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Chk_AverageSpectrum As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Txt_Percentiles_levels As System.Windows.Forms.TextBox
    Friend WithEvents Chk_Debug As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_OctaveFraction As System.Windows.Forms.Label
    Friend WithEvents chk_RoundDisplayFreq As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_LCPeak As System.Windows.Forms.Label
    Friend WithEvents Lbl_LCPeakMax As System.Windows.Forms.Label
    Friend WithEvents Chk_Immediate As System.Windows.Forms.CheckBox
#End Region ' DESIGNER Objects

    ''' <summary>
    ''' Holds the full path chosen in OpenAndScanFile, and stays empty until a file has been opened.
    ''' </summary>
    Friend FilePathAndName As String = ""

    ''' <summary>
    ''' Set on a left-button press over the time graph; in this class only MouseUp clears it.
    ''' </summary>
    Private LeftButtonPressed As Boolean
    Private oldx, oldy, startx, starty As Integer

    ''' <summary>
    ''' Started by OpenAndScanFile and restarted after each short report, so its elapsed minutes
    ''' measure the time since the last report.
    ''' </summary>
    Private sw As Stopwatch
    Private UpdateGraphPaper As Boolean

    ''' <summary>
    ''' Slots 1 to 6 hold the unfolded heights of GroupBox1 to GroupBox6, taken once at load; slot 0
    ''' is never used.
    ''' </summary>
    Private PanelHeight(6) As Integer
    Private ttp1 As ToolTip

#Region "Form1"

    ''' <summary>
    ''' The picture boxes are assigned to GraphPaper1 before InitFrequencyBars and ClearGraphs are
    ''' called, and heights are read before LoadConfig changes any control. Controls.Find(...)(0)
    ''' takes the first match, so each of GroupBox1 to GroupBox6 must exist or the index fails.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        MeterInitialize()
        GraphPaper1.PB_TimeGraph = pbox_TimeGraph
        GraphPaper1.PB_FrequencyGraph = pbox_FrequencyGraph
        GraphPaper1.InitFrequencyBars()
        For i As Integer = 1 To 6
            PanelHeight(i) = Controls.Find("GroupBox" & i, True)(0).Height
        Next
        LoadConfig()
        GraphPaper1.ClearGraphs()
    End Sub

    ' Called after each printed report
    Friend Sub UpdateUserInterface()
        ' The log ratio over log 2 is the octave span, and the gaps between bands are NumBands -
        ' 1. For example, 31 bands from 20 to 20000 Hz span about 9.97 octaves, giving 30 / 9.97 ≈
        ' 3 bands an octave. MaxFreq must exceed MinFreq, or the divisor is zero.
        Dim BandsOctave As Double = (NumBands - 1) / (Math.Log(MaxFreq / MinFreq) / Math.Log(2))
        Lbl_OctaveFraction.Text = NumBands.ToString & " bands " & MinFreq.ToString(GCI) & "-" & MaxFreq.ToString(GCI) & " Hz, " & BandsOctave.ToString("0.#", GCI) & " bands an octave"
        ' Moving the caret to the start and scrolling to it keeps the top of the box in view after
        ' each report.
        TextBox_Reports.SelectionStart = 0
        TextBox_Reports.ScrollToCaret()
        GraphPaper1.UpdateTimeGraph()
    End Sub

    ' The report box is saved in ReportsPath, named by the report's date, its type and the site,
    ' and uploaded to the FTP folder when asked
    Friend Sub SaveReportText(ByVal ReportType As ReportTypes)
        ' The name has minute resolution, so two reports of the same type and site within one
        ' minute share a file name and the later one overwrites the earlier.
        Dim FileName As String = RowDateTime.ToString("yyyy-MM-dd_HH-mm") & "_" & ReportType.ToString & "_" & TestSite & ".txt"
        Dim LocalFile As String = ReportsPath & "\" & FileName
        IO.File.WriteAllText(LocalFile, TextBox_Reports.Text)
        If Not chk_SendToFtp.Checked Then Exit Sub
        Try
            ' TrimEnd then one added slash gives a single separator whether or not the folder box
            ' ends in "/", e.g. "dir/" and "dir" both become "dir/" plus the file name.
            My.Computer.Network.UploadFile(LocalFile, txt_FtpFolder.Text.TrimEnd("/"c) & "/" & FileName, txt_FtpUserName.Text, txt_FtpPassword.Text)
        Catch ex As Exception
            ' A refused login or a missing server leaves the report saved here only
        End Try
    End Sub

    ' A closed LAeq interval above the alert level is mailed to the destinations
    Friend Sub TestSendMail(ByVal LAeq As Double, ByVal Site As String)
        ' Mail goes out only when LAeq is strictly above the alert level and at least one
        ' destination is written. With a level of 65, an LAeq of 65.0 sends nothing and 65.1
        ' sends.
        If LAeq <= txt_SendMails_MaxLAeq.NumericValue Or txt_SendMail_Destinations.Text.Trim = "" Then Exit Sub
        Dim Body As String = "Site: " & Site & vbCrLf & _
                             "Time: " & RowDateTime.ToString("yyyy/MM/dd HH:mm:ss") & vbCrLf & _
                             "LAeq = " & LAeq.ToString("0.0", GCI) & " dB(A), alert level " & txt_SendMails_MaxLAeq.NumericValue.ToString("0.0", GCI)
        ' The sender box text is passed twice, and the SMTP server, password and encryption tick
        ' come straight from the mail group's boxes.
        SendMail(txt_SendMail_Destinations.Text, "", "", txt_SendMail_Sender.Text, Site, "", _
                 "LAeq alert - " & Site, Nothing, Body, False, True, _
                 txt_SendMail_SMTP.Text, txt_SendMail_Sender.Text, txt_SendMail_Password.Text, "25", "587", chk_SendMail_Encripted.Checked, False)
    End Sub

#End Region

#Region "Open file"

    Private Sub btn_OpenFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OpenFile.Click
        ' The dialog opens in DataFilePath, and cancelling leaves the current file and scan
        ' untouched.
        Using ofd As New OpenFileDialog With {.InitialDirectory = DataFilePath, .Filter = "Band levels (*.txt)|*.txt|All files (*.*)|*.*"}
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            OpenAndScanFile(ofd.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Settings are copied before InitFileAndScanPeriod so the scan uses the boxes' current values.
    ''' Ticking chk_ScanPeriod sets ScanEnabled through its CheckedChanged handler. The stopwatch
    ''' restart makes the first short report fall ReportsInterval minutes after opening.
    ''' </summary>
    Friend Sub OpenAndScanFile(ByVal FileName As String)
        FilePathAndName = FileName
        lbl_FileSelected.Text = IO.Path.GetFileName(FileName)
        CopySettingsToMeter()
        chk_ScanPeriod.Checked = True
        PeriodsCounter = 0
        sw = Stopwatch.StartNew
        InitFileAndScanPeriod()
        ShowScannedFile()
    End Sub

    ' Every setting box into the module variable it sets
    Private Sub CopySettingsToMeter()
        LAeqInterval = txt_LAeqInterval.NumericValueInteger
        PercentileInterval = txt_PercentileInterval.NumericValueInteger
        ReportsInterval = txt_ReportsInterval.NumericValueInteger
        PeriodsCount = txt_PeriodsCount.NumericValueInteger
        TimeConstImpulseInc_Sec = txt_FilterImpulseInc.NumericValue
        TimeConstImpulseDec_Sec = txt_FilterImpulseDec.NumericValue
        TimeConstFastInc_Sec = txt_FilterFastInc.NumericValue
        TimeConstFastDec_Sec = txt_FilterFastDec.NumericValue
        TimeConstSlowInc_Sec = txt_FilterSlowInc.NumericValue
        TimeConstSlowDec_Sec = txt_FilterSlowDec.NumericValue
        FilterImpulseLinear = chk_FilterImpulseLinear.Checked
        FilterFastLinear = chk_FilterFastLinear.Checked
        FilterSlowLinear = chk_FilterSlowLinear.Checked
        TC_MinTimeForStationary_Sec = txt_TC_MinTimeFor.NumericValueInteger
        TC_MaxTimeWithoutCT_Sec = txt_TC_MaxTimeWithout.NumericValueInteger
        LAeqSubtractedOutliers_Coefficient = txt_SubtractOutliersCoeff.NumericValue
        SEL_MaxSeconds = txt_SelMaxSeconds.NumericValueInteger
        StartDayPeriod = HoursAndMinutesAndSecondsToSingle(txt_DayStart.Text)
        StartNightPeriod = HoursAndMinutesAndSecondsToSingle(txt_NightStart.Text)
        ReadPercentilesSet()
        AutoMax = chk_AutoMax.Checked
        DebugFrequencyGraph = Chk_Debug.Checked
        RoundDisplayFreq = chk_RoundDisplayFreq.Checked
        ScaleMax_dB = txt_SpecMaxDb.NumericValueInteger
        ScaleMin_dB = txt_SpecMinDb.NumericValueInteger
    End Sub

    ' The box and ScanEnabled are one switch: the user stops a load with it, the module unticks it
    Private Sub chk_ScanPeriod_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_ScanPeriod.CheckedChanged
        ScanEnabled = chk_ScanPeriod.Checked
    End Sub

    Private Sub btn_OpenFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OpenFolder.Click
        OpenFolder()
    End Sub

    ''' <summary>
    ''' Clicking the file name label opens a text file through OpenTextFile.
    ''' </summary>
    Private Sub lbl_FileSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbl_FileSelected.Click
        OpenTextFile()
    End Sub

#End Region

#Region "Graphs"

    ' The graph calls that both GraphPapers hold; the others stand in Form1.Graph.vb

    Private Sub pbox_TimeGraph_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseDown
        ' Only the left button starts a drag. Start and old positions are both set to the press
        ' point, so the first move starts from zero offset.
        If e.Button <> MouseButtons.Left Then Exit Sub
        LeftButtonPressed = True
        startx = e.X : starty = e.Y
        oldx = e.X : oldy = e.Y
    End Sub

    Private Sub pbox_TimeGraph_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseUp
        LeftButtonPressed = False
    End Sub

    ' Mono sends the wheel to the control that has the keyboard focus, so the graph takes it
    Private Sub pbox_TimeGraph_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbox_TimeGraph.MouseEnter
        pbox_TimeGraph.Focus()
    End Sub

    ''' <summary>
    ''' The click's x position is handed to GraphPaper1 to select a band.
    ''' </summary>
    Private Sub pbox_FrequencyGraph_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_FrequencyGraph.MouseClick
        GraphPaper1.SelectBand(e.X)
    End Sub

    Private Sub pbox_FrequencyGraph_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_FrequencyGraph.MouseMove
        GraphPaper1.TestBand(e.X)
    End Sub

    Private Sub pbox_FrequencyGraph_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbox_FrequencyGraph.MouseLeave
        ' -1 is passed once the pointer has left the graph.
        GraphPaper1.TestBand(-1)
    End Sub

    ' The line is counted in the text itself: Mono's GetLineFromCharIndex counts a line break as one
    ' character where the text holds two
    Private Sub TextBox_Reports_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TextBox_Reports.MouseClick
        ' The number of line feeds before the caret is the zero-based line index. With the caret
        ' at the start of the third line of "a\r\nb\r\nc", two line feeds are counted, giving 2.
        DecodeDateAndMoveGraphPaper(TextBox_Reports.Text.Take(TextBox_Reports.SelectionStart).Count(Function(c) c = ControlChars.Lf))
    End Sub

#End Region

#Region "Following"

    ' While scanning, the rows appended since the last tick are analysed, the next day's file is
    ' followed, and a short report replaces the box every ReportsInterval minutes
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' The inner loop calls ReadLastLine again for as long as each call adds entries, so a
        ' backlog of rows is drained in one tick. It stops when no entry is added or ScanEnabled
        ' is cleared.
        If ScanEnabled AndAlso DataArray1 IsNot Nothing Then
            Dim Entries As Integer
            Do
                Entries = DataArray1.GetNumEntries
                ReadLastLine()
            Loop While ScanEnabled AndAlso DataArray1.GetNumEntries > Entries
            TestForNextDay()
            ' The stopwatch is restarted only after a report is printed, so ticks that fall short
            ' of ReportsInterval leave it running.
            If sw.Elapsed.TotalMinutes >= ReportsInterval Then
                PrintPeriodicReport(ReportTypes.ShortReport)
                sw = Stopwatch.StartNew
            End If
        End If
        ' The immediate report also works when scanning is off, as long as data has been loaded.
        ' Unticking the box afterwards gives one report per tick.
        If Chk_Immediate.Checked AndAlso DataArray1 IsNot Nothing Then
            PrintPeriodicReport(ReportTypes.Immediate)
            Chk_Immediate.Checked = False
        End If
    End Sub

#End Region

#Region "Panels"

    Private Sub GroupBoxes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBox1.Click, GroupBox2.Click, GroupBox3.Click, GroupBox6.Click
        ' "GroupBox" is eight characters, so "GroupBox3".Substring(8) gives "3", the PanelHeight
        ' slot holding that box's unfolded height.
        Dim g As GroupBox = CType(sender, GroupBox)
        FoldOrUnfold(g, PanelHeight(CInt(g.Name.Substring(8))))
    End Sub

    Private Sub GroupBoxSplit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GroupBox_Reports.Click, GroupBox_TimeGraph.Click
        GiveSplitTo(SplitContainer1, CType(sender, Control))
    End Sub

#End Region

#Region "Options"

    Private Sub btn_IsoType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_IsoType.Click
        ' Any value other than ISO_A switches to ISO_A, so repeated clicks alternate between the
        ' two types.
        LoudnessType = If(LoudnessType = LoudnessTypes.ISO_A, LoudnessTypes.ISO_B, LoudnessTypes.ISO_A)
        btn_IsoType.Text = GetLoudnessName()
        GraphPaper1.UpdateTimeGraph()
    End Sub

    Private Sub chk_ShowFrequencyGraph_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_ShowFrequencyGraph.CheckedChanged
        pbox_FrequencyGraph.Visible = chk_ShowFrequencyGraph.Checked
    End Sub

#End Region

#Region "Settings"

    ' Beside the program, as Name = value lines
    Friend Function ConfigFile() As String
        ' An assembly named Meter would give Meter_Config.txt in the startup folder.
        Return Application.StartupPath & "\" & Reflection.Assembly.GetExecutingAssembly.GetName.Name & "_Config.txt"
    End Function

    ' Every setting box and check box of the analyser
    Private Iterator Function SettingControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' The walk is depth-first, and a parent is yielded before its children. Leaving out the
        ' report box, the scan box and the immediate box keeps run state out of the saved
        ' settings.
        For Each c As Control In parent.Controls
            If (TypeOf c Is TextBox AndAlso c IsNot TextBox_Reports) OrElse _
               (TypeOf c Is CheckBox AndAlso c IsNot chk_ScanPeriod AndAlso c IsNot Chk_Immediate) Then Yield c
            For Each child As Control In SettingControls(c)
                Yield child
            Next
        Next
    End Function

    Private Sub btn_SaveConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_SaveConfig.Click
        ' The first header line has no "=", and the ruler line splits at its first character into
        ' an empty name, so LoadConfig uses neither header line.
        Dim lines As New List(Of String) From {" Analyser settings", "=============================================="}
        For Each c As Control In SettingControls(Me)
            If TypeOf c Is CheckBox Then
                ' Boolean.ToString writes "True" or "False", which Boolean.TryParse reads back in
                ' LoadConfig.
                lines.Add(c.Name & " = " & CType(c, CheckBox).Checked.ToString)
            Else
                lines.Add(c.Name & " = " & c.Text)
            End If
        Next
        lines.Add("LoudnessType = " & LoudnessType.ToString)
        ' WriteAllLines replaces the whole file, so controls removed from the form drop out of it
        ' on the next save.
        IO.File.WriteAllLines(ConfigFile, lines)
    End Sub

    Private Sub btn_LoadConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_LoadConfig.Click
        LoadConfig()
    End Sub

    ' A line whose name or value the program can't use is skipped, and the rest still load
    Private Sub LoadConfig()
        If Not IO.File.Exists(ConfigFile) Then Exit Sub
        ' The control list is built once. If a name appears twice in the file, the later line
        ' wins, and if two controls share a name, Find returns the first.
        Dim settings As List(Of Control) = SettingControls(Me).ToList
        For Each line As String In IO.File.ReadAllLines(ConfigFile)
            ' Splitting at the first "=" keeps any later "=" in the value. "txt_X = a=b" gives
            ' name txt_X and value "a=b", and Trim drops surrounding spaces from both.
            Dim i As Integer = line.IndexOf("="c)
            If i < 0 Then Continue For
            Dim name As String = line.Substring(0, i).Trim
            Dim value As String = line.Substring(i + 1).Trim
            Dim c As Control = settings.Find(Function(s) s.Name = name)
            Dim checked As Boolean
            Dim iso As LoudnessTypes
            ' LoudnessType is matched by name before the control lookup, and a value Enum.TryParse
            ' rejects leaves the current type in place.
            If name = "LoudnessType" Then
                If [Enum].TryParse(value, iso) Then LoudnessType = iso
            ElseIf TypeOf c Is CheckBox Then
                If Boolean.TryParse(value, checked) Then CType(c, CheckBox).Checked = checked
            ElseIf c IsNot Nothing Then
                c.Text = value
            End If
        Next
        ' The button caption is refreshed because LoudnessType may have changed while the lines
        ' were read.
        btn_IsoType.Text = GetLoudnessName()
    End Sub

#End Region

End Class
