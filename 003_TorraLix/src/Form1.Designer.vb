Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: the Windows Form Designer needs this procedure
    'It can be changed with the Windows Form Designer.
    'Do not change it in the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn_OpenFile = New System.Windows.Forms.Button
        Me.btn_OpenFolder = New System.Windows.Forms.Button
        Me.lbl_FileSelected = New System.Windows.Forms.Label
        Me.chk_ScanPeriod = New System.Windows.Forms.CheckBox
        Me.Chk_Immediate = New System.Windows.Forms.CheckBox
        Me.btn_SaveConfig = New System.Windows.Forms.Button
        Me.btn_LoadConfig = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_LAeqInterval = New MyTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_PercentileInterval = New MyTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txt_ReportsInterval = New MyTextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txt_PeriodsCount = New MyTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_DayStart = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txt_NightStart = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Txt_Percentiles_levels = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txt_SelMaxSeconds = New MyTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txt_SubtractOutliersCoeff = New MyTextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txt_TC_MinTimeFor = New MyTextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txt_TC_MaxTimeWithout = New MyTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt_FilterImpulseInc = New MyTextBox
        Me.txt_FilterImpulseDec = New MyTextBox
        Me.chk_FilterImpulseLinear = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_FilterFastInc = New MyTextBox
        Me.txt_FilterFastDec = New MyTextBox
        Me.chk_FilterFastLinear = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txt_FilterSlowInc = New MyTextBox
        Me.txt_FilterSlowDec = New MyTextBox
        Me.chk_FilterSlowLinear = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lbl_ResponseSpeed = New System.Windows.Forms.Label
        Me.txt_SpecMaxDb = New MyTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_SpecMinDb = New MyTextBox
        Me.chk_ShowFrequencyGraph = New System.Windows.Forms.CheckBox
        Me.Chk_AverageSpectrum = New System.Windows.Forms.CheckBox
        Me.chk_AutoMax = New System.Windows.Forms.CheckBox
        Me.chk_RoundDisplayFreq = New System.Windows.Forms.CheckBox
        Me.Chk_Debug = New System.Windows.Forms.CheckBox
        Me.btn_IsoType = New System.Windows.Forms.Button
        Me.Lbl_OctaveFraction = New System.Windows.Forms.Label
        Me.Lbl_LCPeak = New System.Windows.Forms.Label
        Me.Lbl_LCPeakMax = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt_SendMail_SMTP = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txt_SendMail_Sender = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txt_SendMail_Password = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txt_SendMail_Destinations = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_SendMails_MaxLAeq = New MyTextBox
        Me.chk_SendMail_Encripted = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chk_SendToFtp = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_FtpFolder = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txt_FtpUserName = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txt_FtpPassword = New System.Windows.Forms.TextBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox_TimeGraph = New System.Windows.Forms.GroupBox
        Me.pbox_TimeGraph = New System.Windows.Forms.PictureBox
        Me.pbox_FrequencyGraph = New System.Windows.Forms.PictureBox
        Me.GroupBox_Reports = New System.Windows.Forms.GroupBox
        Me.TextBox_Reports = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pbox_TimeGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_FrequencyGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox_TimeGraph.SuspendLayout()
        Me.GroupBox_Reports.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Size = New System.Drawing.Size(240, 170)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File"
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Controls.Add(Me.btn_OpenFile)
        Me.GroupBox1.Controls.Add(Me.btn_OpenFolder)
        Me.GroupBox1.Controls.Add(Me.lbl_FileSelected)
        Me.GroupBox1.Controls.Add(Me.chk_ScanPeriod)
        Me.GroupBox1.Controls.Add(Me.Chk_Immediate)
        Me.GroupBox1.Controls.Add(Me.btn_SaveConfig)
        Me.GroupBox1.Controls.Add(Me.btn_LoadConfig)
        '
        'btn_OpenFile
        '
        Me.btn_OpenFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OpenFile.Location = New System.Drawing.Point(8, 18)
        Me.btn_OpenFile.Size = New System.Drawing.Size(110, 24)
        Me.btn_OpenFile.Text = "Open file"
        Me.btn_OpenFile.Name = "btn_OpenFile"
        Me.btn_OpenFile.TabIndex = 1
        '
        'btn_OpenFolder
        '
        Me.btn_OpenFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OpenFolder.Location = New System.Drawing.Point(122, 18)
        Me.btn_OpenFolder.Size = New System.Drawing.Size(110, 24)
        Me.btn_OpenFolder.Text = "Open folder"
        Me.btn_OpenFolder.Name = "btn_OpenFolder"
        Me.btn_OpenFolder.TabIndex = 2
        '
        'lbl_FileSelected
        '
        Me.lbl_FileSelected.AutoEllipsis = True
        Me.lbl_FileSelected.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_FileSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FileSelected.ForeColor = System.Drawing.Color.Navy
        Me.lbl_FileSelected.Location = New System.Drawing.Point(8, 46)
        Me.lbl_FileSelected.Size = New System.Drawing.Size(224, 30)
        Me.lbl_FileSelected.Text = "No file selected"
        Me.lbl_FileSelected.Name = "lbl_FileSelected"
        Me.lbl_FileSelected.TabIndex = 3
        '
        'chk_ScanPeriod
        '
        Me.chk_ScanPeriod.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_ScanPeriod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_ScanPeriod.Location = New System.Drawing.Point(8, 78)
        Me.chk_ScanPeriod.Size = New System.Drawing.Size(224, 36)
        Me.chk_ScanPeriod.Text = "Scan and follow the file"
        Me.chk_ScanPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_ScanPeriod.Name = "chk_ScanPeriod"
        Me.chk_ScanPeriod.TabIndex = 4
        '
        'Chk_Immediate
        '
        Me.Chk_Immediate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Immediate.Location = New System.Drawing.Point(8, 118)
        Me.Chk_Immediate.Size = New System.Drawing.Size(224, 18)
        Me.Chk_Immediate.Text = "Immediate report at the next tick"
        Me.Chk_Immediate.Name = "Chk_Immediate"
        Me.Chk_Immediate.TabIndex = 5
        '
        'btn_SaveConfig
        '
        Me.btn_SaveConfig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_SaveConfig.Location = New System.Drawing.Point(8, 140)
        Me.btn_SaveConfig.Size = New System.Drawing.Size(110, 22)
        Me.btn_SaveConfig.Text = "Save config"
        Me.btn_SaveConfig.Name = "btn_SaveConfig"
        Me.btn_SaveConfig.TabIndex = 6
        '
        'btn_LoadConfig
        '
        Me.btn_LoadConfig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_LoadConfig.Location = New System.Drawing.Point(122, 140)
        Me.btn_LoadConfig.Size = New System.Drawing.Size(110, 22)
        Me.btn_LoadConfig.Text = "Load config"
        Me.btn_LoadConfig.Name = "btn_LoadConfig"
        Me.btn_LoadConfig.TabIndex = 7
        '
        'GroupBox3
        '
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 182)
        Me.GroupBox3.Size = New System.Drawing.Size(240, 292)
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Analysis"
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txt_LAeqInterval)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txt_PercentileInterval)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txt_ReportsInterval)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txt_PeriodsCount)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txt_DayStart)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txt_NightStart)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Txt_Percentiles_levels)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txt_SelMaxSeconds)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txt_SubtractOutliersCoeff)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txt_TC_MinTimeFor)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txt_TC_MaxTimeWithout)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 20)
        Me.Label3.Size = New System.Drawing.Size(150, 16)
        Me.Label3.Text = "LAeq interval (min)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 9
        '
        'txt_LAeqInterval
        '
        Me.txt_LAeqInterval.ArrowsIncrement = 1.0R
        Me.txt_LAeqInterval.Decimals = 0
        Me.txt_LAeqInterval.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LAeqInterval.Increment = 1.0R
        Me.txt_LAeqInterval.Location = New System.Drawing.Point(162, 20)
        Me.txt_LAeqInterval.MaxValue = 1440
        Me.txt_LAeqInterval.MinValue = 1
        Me.txt_LAeqInterval.NumericValue = 15
        Me.txt_LAeqInterval.Size = New System.Drawing.Size(70, 18)
        Me.txt_LAeqInterval.Text = "15"
        Me.txt_LAeqInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_LAeqInterval.Name = "txt_LAeqInterval"
        Me.txt_LAeqInterval.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 44)
        Me.Label4.Size = New System.Drawing.Size(150, 16)
        Me.Label4.Text = "Percentile interval (min)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 11
        '
        'txt_PercentileInterval
        '
        Me.txt_PercentileInterval.ArrowsIncrement = 1.0R
        Me.txt_PercentileInterval.Decimals = 0
        Me.txt_PercentileInterval.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PercentileInterval.Increment = 1.0R
        Me.txt_PercentileInterval.Location = New System.Drawing.Point(162, 44)
        Me.txt_PercentileInterval.MaxValue = 1440
        Me.txt_PercentileInterval.MinValue = 1
        Me.txt_PercentileInterval.NumericValue = 15
        Me.txt_PercentileInterval.Size = New System.Drawing.Size(70, 18)
        Me.txt_PercentileInterval.Text = "15"
        Me.txt_PercentileInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_PercentileInterval.Name = "txt_PercentileInterval"
        Me.txt_PercentileInterval.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 68)
        Me.Label14.Size = New System.Drawing.Size(150, 16)
        Me.Label14.Text = "Reports interval (min)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 13
        '
        'txt_ReportsInterval
        '
        Me.txt_ReportsInterval.ArrowsIncrement = 1.0R
        Me.txt_ReportsInterval.Decimals = 0
        Me.txt_ReportsInterval.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ReportsInterval.Increment = 1.0R
        Me.txt_ReportsInterval.Location = New System.Drawing.Point(162, 68)
        Me.txt_ReportsInterval.MaxValue = 1440
        Me.txt_ReportsInterval.MinValue = 1
        Me.txt_ReportsInterval.NumericValue = 10
        Me.txt_ReportsInterval.Size = New System.Drawing.Size(70, 18)
        Me.txt_ReportsInterval.Text = "10"
        Me.txt_ReportsInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_ReportsInterval.Name = "txt_ReportsInterval"
        Me.txt_ReportsInterval.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 92)
        Me.Label13.Size = New System.Drawing.Size(150, 16)
        Me.Label13.Text = "Periods to count"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 15
        '
        'txt_PeriodsCount
        '
        Me.txt_PeriodsCount.ArrowsIncrement = 1.0R
        Me.txt_PeriodsCount.Decimals = 0
        Me.txt_PeriodsCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PeriodsCount.Increment = 1.0R
        Me.txt_PeriodsCount.Location = New System.Drawing.Point(162, 92)
        Me.txt_PeriodsCount.MaxValue = 1000
        Me.txt_PeriodsCount.MinValue = 0
        Me.txt_PeriodsCount.NumericValue = 1
        Me.txt_PeriodsCount.Size = New System.Drawing.Size(70, 18)
        Me.txt_PeriodsCount.Text = "1"
        Me.txt_PeriodsCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_PeriodsCount.Name = "txt_PeriodsCount"
        Me.txt_PeriodsCount.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 116)
        Me.Label1.Size = New System.Drawing.Size(150, 16)
        Me.Label1.Text = "Day starts at"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 17
        '
        'txt_DayStart
        '
        Me.txt_DayStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_DayStart.Location = New System.Drawing.Point(162, 116)
        Me.txt_DayStart.Size = New System.Drawing.Size(70, 18)
        Me.txt_DayStart.Text = "06:00"
        Me.txt_DayStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_DayStart.Name = "txt_DayStart"
        Me.txt_DayStart.TabIndex = 18
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 140)
        Me.Label21.Size = New System.Drawing.Size(150, 16)
        Me.Label21.Text = "Night starts at"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 19
        '
        'txt_NightStart
        '
        Me.txt_NightStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NightStart.Location = New System.Drawing.Point(162, 140)
        Me.txt_NightStart.Size = New System.Drawing.Size(70, 18)
        Me.txt_NightStart.Text = "22:00"
        Me.txt_NightStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_NightStart.Name = "txt_NightStart"
        Me.txt_NightStart.TabIndex = 20
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(8, 164)
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.Text = "Percentiles"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 21
        '
        'Txt_Percentiles_levels
        '
        Me.Txt_Percentiles_levels.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Percentiles_levels.Location = New System.Drawing.Point(90, 164)
        Me.Txt_Percentiles_levels.Size = New System.Drawing.Size(142, 18)
        Me.Txt_Percentiles_levels.Text = "1 5 10 50 90 95 99"
        Me.Txt_Percentiles_levels.Name = "Txt_Percentiles_levels"
        Me.Txt_Percentiles_levels.TabIndex = 22
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 188)
        Me.Label23.Size = New System.Drawing.Size(150, 16)
        Me.Label23.Text = "SEL max event (s)"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 23
        '
        'txt_SelMaxSeconds
        '
        Me.txt_SelMaxSeconds.ArrowsIncrement = 1.0R
        Me.txt_SelMaxSeconds.Decimals = 0
        Me.txt_SelMaxSeconds.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SelMaxSeconds.Increment = 1.0R
        Me.txt_SelMaxSeconds.Location = New System.Drawing.Point(162, 188)
        Me.txt_SelMaxSeconds.MaxValue = 3600
        Me.txt_SelMaxSeconds.MinValue = 0
        Me.txt_SelMaxSeconds.NumericValue = 10
        Me.txt_SelMaxSeconds.Size = New System.Drawing.Size(70, 18)
        Me.txt_SelMaxSeconds.Text = "10"
        Me.txt_SelMaxSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_SelMaxSeconds.Name = "txt_SelMaxSeconds"
        Me.txt_SelMaxSeconds.TabIndex = 24
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 212)
        Me.Label18.Size = New System.Drawing.Size(150, 16)
        Me.Label18.Text = "Outliers coefficient"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 25
        '
        'txt_SubtractOutliersCoeff
        '
        Me.txt_SubtractOutliersCoeff.ArrowsIncrement = 0.1R
        Me.txt_SubtractOutliersCoeff.Decimals = 1
        Me.txt_SubtractOutliersCoeff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SubtractOutliersCoeff.Increment = 0.1R
        Me.txt_SubtractOutliersCoeff.Location = New System.Drawing.Point(162, 212)
        Me.txt_SubtractOutliersCoeff.MaxValue = 100
        Me.txt_SubtractOutliersCoeff.MinValue = 0
        Me.txt_SubtractOutliersCoeff.NumericValue = 3.0
        Me.txt_SubtractOutliersCoeff.Size = New System.Drawing.Size(70, 18)
        Me.txt_SubtractOutliersCoeff.Text = "3.0"
        Me.txt_SubtractOutliersCoeff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_SubtractOutliersCoeff.Name = "txt_SubtractOutliersCoeff"
        Me.txt_SubtractOutliersCoeff.TabIndex = 26
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 236)
        Me.Label17.Size = New System.Drawing.Size(150, 16)
        Me.Label17.Text = "Tonal: min stationary (s)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 27
        '
        'txt_TC_MinTimeFor
        '
        Me.txt_TC_MinTimeFor.ArrowsIncrement = 1.0R
        Me.txt_TC_MinTimeFor.Decimals = 0
        Me.txt_TC_MinTimeFor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_TC_MinTimeFor.Increment = 1.0R
        Me.txt_TC_MinTimeFor.Location = New System.Drawing.Point(162, 236)
        Me.txt_TC_MinTimeFor.MaxValue = 86400
        Me.txt_TC_MinTimeFor.MinValue = 1
        Me.txt_TC_MinTimeFor.NumericValue = 900
        Me.txt_TC_MinTimeFor.Size = New System.Drawing.Size(70, 18)
        Me.txt_TC_MinTimeFor.Text = "900"
        Me.txt_TC_MinTimeFor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_TC_MinTimeFor.Name = "txt_TC_MinTimeFor"
        Me.txt_TC_MinTimeFor.TabIndex = 28
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 260)
        Me.Label16.Size = New System.Drawing.Size(150, 16)
        Me.Label16.Text = "Tonal: max gap (s)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 29
        '
        'txt_TC_MaxTimeWithout
        '
        Me.txt_TC_MaxTimeWithout.ArrowsIncrement = 1.0R
        Me.txt_TC_MaxTimeWithout.Decimals = 0
        Me.txt_TC_MaxTimeWithout.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_TC_MaxTimeWithout.Increment = 1.0R
        Me.txt_TC_MaxTimeWithout.Location = New System.Drawing.Point(162, 260)
        Me.txt_TC_MaxTimeWithout.MaxValue = 86400
        Me.txt_TC_MaxTimeWithout.MinValue = 1
        Me.txt_TC_MaxTimeWithout.NumericValue = 90
        Me.txt_TC_MaxTimeWithout.Size = New System.Drawing.Size(70, 18)
        Me.txt_TC_MaxTimeWithout.Text = "90"
        Me.txt_TC_MaxTimeWithout.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_TC_MaxTimeWithout.Name = "txt_TC_MaxTimeWithout"
        Me.txt_TC_MaxTimeWithout.TabIndex = 30
        '
        'GroupBox2
        '
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 480)
        Me.GroupBox2.Size = New System.Drawing.Size(240, 116)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Time filters (s)"
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txt_FilterImpulseInc)
        Me.GroupBox2.Controls.Add(Me.txt_FilterImpulseDec)
        Me.GroupBox2.Controls.Add(Me.chk_FilterImpulseLinear)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txt_FilterFastInc)
        Me.GroupBox2.Controls.Add(Me.txt_FilterFastDec)
        Me.GroupBox2.Controls.Add(Me.chk_FilterFastLinear)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txt_FilterSlowInc)
        Me.GroupBox2.Controls.Add(Me.txt_FilterSlowDec)
        Me.GroupBox2.Controls.Add(Me.chk_FilterSlowLinear)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(80, 16)
        Me.Label7.Size = New System.Drawing.Size(55, 16)
        Me.Label7.Text = "Rise"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 32
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(140, 16)
        Me.Label8.Size = New System.Drawing.Size(55, 16)
        Me.Label8.Text = "Decay"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 33
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(196, 16)
        Me.Label12.Size = New System.Drawing.Size(42, 16)
        Me.Label12.Text = "Linear"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 34
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 36)
        Me.Label9.Size = New System.Drawing.Size(70, 16)
        Me.Label9.Text = "Impulse"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 35
        '
        'txt_FilterImpulseInc
        '
        Me.txt_FilterImpulseInc.ArrowsIncrement = 0.001R
        Me.txt_FilterImpulseInc.Decimals = 3
        Me.txt_FilterImpulseInc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FilterImpulseInc.Increment = 0.001R
        Me.txt_FilterImpulseInc.Location = New System.Drawing.Point(80, 36)
        Me.txt_FilterImpulseInc.MaxValue = 100
        Me.txt_FilterImpulseInc.MinValue = 0.001
        Me.txt_FilterImpulseInc.NumericValue = 0.001
        Me.txt_FilterImpulseInc.Size = New System.Drawing.Size(55, 18)
        Me.txt_FilterImpulseInc.Text = "0.001"
        Me.txt_FilterImpulseInc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_FilterImpulseInc.Name = "txt_FilterImpulseInc"
        Me.txt_FilterImpulseInc.TabIndex = 36
        '
        'txt_FilterImpulseDec
        '
        Me.txt_FilterImpulseDec.ArrowsIncrement = 0.001R
        Me.txt_FilterImpulseDec.Decimals = 3
        Me.txt_FilterImpulseDec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FilterImpulseDec.Increment = 0.001R
        Me.txt_FilterImpulseDec.Location = New System.Drawing.Point(140, 36)
        Me.txt_FilterImpulseDec.MaxValue = 100
        Me.txt_FilterImpulseDec.MinValue = 0.001
        Me.txt_FilterImpulseDec.NumericValue = 1.5
        Me.txt_FilterImpulseDec.Size = New System.Drawing.Size(55, 18)
        Me.txt_FilterImpulseDec.Text = "1.500"
        Me.txt_FilterImpulseDec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_FilterImpulseDec.Name = "txt_FilterImpulseDec"
        Me.txt_FilterImpulseDec.TabIndex = 37
        '
        'chk_FilterImpulseLinear
        '
        Me.chk_FilterImpulseLinear.Location = New System.Drawing.Point(206, 36)
        Me.chk_FilterImpulseLinear.Size = New System.Drawing.Size(18, 18)
        Me.chk_FilterImpulseLinear.Name = "chk_FilterImpulseLinear"
        Me.chk_FilterImpulseLinear.TabIndex = 38
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 60)
        Me.Label10.Size = New System.Drawing.Size(70, 16)
        Me.Label10.Text = "Fast"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 39
        '
        'txt_FilterFastInc
        '
        Me.txt_FilterFastInc.ArrowsIncrement = 0.001R
        Me.txt_FilterFastInc.Decimals = 3
        Me.txt_FilterFastInc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FilterFastInc.Increment = 0.001R
        Me.txt_FilterFastInc.Location = New System.Drawing.Point(80, 60)
        Me.txt_FilterFastInc.MaxValue = 100
        Me.txt_FilterFastInc.MinValue = 0.001
        Me.txt_FilterFastInc.NumericValue = 0.05
        Me.txt_FilterFastInc.Size = New System.Drawing.Size(55, 18)
        Me.txt_FilterFastInc.Text = "0.050"
        Me.txt_FilterFastInc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_FilterFastInc.Name = "txt_FilterFastInc"
        Me.txt_FilterFastInc.TabIndex = 40
        '
        'txt_FilterFastDec
        '
        Me.txt_FilterFastDec.ArrowsIncrement = 0.001R
        Me.txt_FilterFastDec.Decimals = 3
        Me.txt_FilterFastDec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FilterFastDec.Increment = 0.001R
        Me.txt_FilterFastDec.Location = New System.Drawing.Point(140, 60)
        Me.txt_FilterFastDec.MaxValue = 100
        Me.txt_FilterFastDec.MinValue = 0.001
        Me.txt_FilterFastDec.NumericValue = 0.125
        Me.txt_FilterFastDec.Size = New System.Drawing.Size(55, 18)
        Me.txt_FilterFastDec.Text = "0.125"
        Me.txt_FilterFastDec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_FilterFastDec.Name = "txt_FilterFastDec"
        Me.txt_FilterFastDec.TabIndex = 41
        '
        'chk_FilterFastLinear
        '
        Me.chk_FilterFastLinear.Location = New System.Drawing.Point(206, 60)
        Me.chk_FilterFastLinear.Size = New System.Drawing.Size(18, 18)
        Me.chk_FilterFastLinear.Name = "chk_FilterFastLinear"
        Me.chk_FilterFastLinear.TabIndex = 42
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 84)
        Me.Label11.Size = New System.Drawing.Size(70, 16)
        Me.Label11.Text = "Slow"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 43
        '
        'txt_FilterSlowInc
        '
        Me.txt_FilterSlowInc.ArrowsIncrement = 0.001R
        Me.txt_FilterSlowInc.Decimals = 3
        Me.txt_FilterSlowInc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FilterSlowInc.Increment = 0.001R
        Me.txt_FilterSlowInc.Location = New System.Drawing.Point(80, 84)
        Me.txt_FilterSlowInc.MaxValue = 100
        Me.txt_FilterSlowInc.MinValue = 0.001
        Me.txt_FilterSlowInc.NumericValue = 0.08
        Me.txt_FilterSlowInc.Size = New System.Drawing.Size(55, 18)
        Me.txt_FilterSlowInc.Text = "0.080"
        Me.txt_FilterSlowInc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_FilterSlowInc.Name = "txt_FilterSlowInc"
        Me.txt_FilterSlowInc.TabIndex = 44
        '
        'txt_FilterSlowDec
        '
        Me.txt_FilterSlowDec.ArrowsIncrement = 0.001R
        Me.txt_FilterSlowDec.Decimals = 3
        Me.txt_FilterSlowDec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FilterSlowDec.Increment = 0.001R
        Me.txt_FilterSlowDec.Location = New System.Drawing.Point(140, 84)
        Me.txt_FilterSlowDec.MaxValue = 100
        Me.txt_FilterSlowDec.MinValue = 0.001
        Me.txt_FilterSlowDec.NumericValue = 1.0
        Me.txt_FilterSlowDec.Size = New System.Drawing.Size(55, 18)
        Me.txt_FilterSlowDec.Text = "1.000"
        Me.txt_FilterSlowDec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_FilterSlowDec.Name = "txt_FilterSlowDec"
        Me.txt_FilterSlowDec.TabIndex = 45
        '
        'chk_FilterSlowLinear
        '
        Me.chk_FilterSlowLinear.Location = New System.Drawing.Point(206, 84)
        Me.chk_FilterSlowLinear.Size = New System.Drawing.Size(18, 18)
        Me.chk_FilterSlowLinear.Name = "chk_FilterSlowLinear"
        Me.chk_FilterSlowLinear.TabIndex = 46
        '
        'GroupBox6
        '
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(252, 6)
        Me.GroupBox6.Size = New System.Drawing.Size(240, 232)
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Graph"
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabIndex = 47
        Me.GroupBox6.Controls.Add(Me.lbl_ResponseSpeed)
        Me.GroupBox6.Controls.Add(Me.txt_SpecMaxDb)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.txt_SpecMinDb)
        Me.GroupBox6.Controls.Add(Me.chk_ShowFrequencyGraph)
        Me.GroupBox6.Controls.Add(Me.Chk_AverageSpectrum)
        Me.GroupBox6.Controls.Add(Me.chk_AutoMax)
        Me.GroupBox6.Controls.Add(Me.chk_RoundDisplayFreq)
        Me.GroupBox6.Controls.Add(Me.Chk_Debug)
        Me.GroupBox6.Controls.Add(Me.btn_IsoType)
        Me.GroupBox6.Controls.Add(Me.Lbl_OctaveFraction)
        Me.GroupBox6.Controls.Add(Me.Lbl_LCPeak)
        Me.GroupBox6.Controls.Add(Me.Lbl_LCPeakMax)
        '
        'lbl_ResponseSpeed
        '
        Me.lbl_ResponseSpeed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ResponseSpeed.Location = New System.Drawing.Point(8, 20)
        Me.lbl_ResponseSpeed.Size = New System.Drawing.Size(50, 16)
        Me.lbl_ResponseSpeed.Text = "Max dB"
        Me.lbl_ResponseSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_ResponseSpeed.Name = "lbl_ResponseSpeed"
        Me.lbl_ResponseSpeed.TabIndex = 48
        '
        'txt_SpecMaxDb
        '
        Me.txt_SpecMaxDb.ArrowsIncrement = 1.0R
        Me.txt_SpecMaxDb.Decimals = 0
        Me.txt_SpecMaxDb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SpecMaxDb.Increment = 1.0R
        Me.txt_SpecMaxDb.Location = New System.Drawing.Point(60, 20)
        Me.txt_SpecMaxDb.MaxValue = 200
        Me.txt_SpecMaxDb.MinValue = 0
        Me.txt_SpecMaxDb.NumericValue = 125
        Me.txt_SpecMaxDb.Size = New System.Drawing.Size(50, 18)
        Me.txt_SpecMaxDb.Text = "125"
        Me.txt_SpecMaxDb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_SpecMaxDb.Name = "txt_SpecMaxDb"
        Me.txt_SpecMaxDb.TabIndex = 49
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(124, 20)
        Me.Label6.Size = New System.Drawing.Size(50, 16)
        Me.Label6.Text = "Min dB"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 50
        '
        'txt_SpecMinDb
        '
        Me.txt_SpecMinDb.ArrowsIncrement = 1.0R
        Me.txt_SpecMinDb.Decimals = 0
        Me.txt_SpecMinDb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SpecMinDb.Increment = 1.0R
        Me.txt_SpecMinDb.Location = New System.Drawing.Point(176, 20)
        Me.txt_SpecMinDb.MaxValue = 200
        Me.txt_SpecMinDb.MinValue = 0
        Me.txt_SpecMinDb.NumericValue = 26
        Me.txt_SpecMinDb.Size = New System.Drawing.Size(50, 18)
        Me.txt_SpecMinDb.Text = "26"
        Me.txt_SpecMinDb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_SpecMinDb.Name = "txt_SpecMinDb"
        Me.txt_SpecMinDb.TabIndex = 51
        '
        'chk_ShowFrequencyGraph
        '
        Me.chk_ShowFrequencyGraph.Checked = True
        Me.chk_ShowFrequencyGraph.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_ShowFrequencyGraph.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_ShowFrequencyGraph.Location = New System.Drawing.Point(8, 44)
        Me.chk_ShowFrequencyGraph.Size = New System.Drawing.Size(224, 18)
        Me.chk_ShowFrequencyGraph.Text = "Show frequency graph"
        Me.chk_ShowFrequencyGraph.Name = "chk_ShowFrequencyGraph"
        Me.chk_ShowFrequencyGraph.TabIndex = 52
        '
        'Chk_AverageSpectrum
        '
        Me.Chk_AverageSpectrum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_AverageSpectrum.Location = New System.Drawing.Point(8, 64)
        Me.Chk_AverageSpectrum.Size = New System.Drawing.Size(224, 18)
        Me.Chk_AverageSpectrum.Text = "Average spectrum"
        Me.Chk_AverageSpectrum.Name = "Chk_AverageSpectrum"
        Me.Chk_AverageSpectrum.TabIndex = 53
        '
        'chk_AutoMax
        '
        Me.chk_AutoMax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_AutoMax.Location = New System.Drawing.Point(8, 84)
        Me.chk_AutoMax.Size = New System.Drawing.Size(224, 18)
        Me.chk_AutoMax.Text = "Select the loudest band"
        Me.chk_AutoMax.Name = "chk_AutoMax"
        Me.chk_AutoMax.TabIndex = 54
        '
        'chk_RoundDisplayFreq
        '
        Me.chk_RoundDisplayFreq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_RoundDisplayFreq.Location = New System.Drawing.Point(8, 104)
        Me.chk_RoundDisplayFreq.Size = New System.Drawing.Size(224, 18)
        Me.chk_RoundDisplayFreq.Text = "Round band frequencies"
        Me.chk_RoundDisplayFreq.Name = "chk_RoundDisplayFreq"
        Me.chk_RoundDisplayFreq.TabIndex = 55
        '
        'Chk_Debug
        '
        Me.Chk_Debug.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Debug.Location = New System.Drawing.Point(8, 124)
        Me.Chk_Debug.Size = New System.Drawing.Size(224, 18)
        Me.Chk_Debug.Text = "Debug frequency graph"
        Me.Chk_Debug.Name = "Chk_Debug"
        Me.Chk_Debug.TabIndex = 56
        '
        'btn_IsoType
        '
        Me.btn_IsoType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_IsoType.Location = New System.Drawing.Point(8, 146)
        Me.btn_IsoType.Size = New System.Drawing.Size(224, 24)
        Me.btn_IsoType.Text = "ISO 226:1994"
        Me.btn_IsoType.Name = "btn_IsoType"
        Me.btn_IsoType.TabIndex = 57
        '
        'Lbl_OctaveFraction
        '
        Me.Lbl_OctaveFraction.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OctaveFraction.Location = New System.Drawing.Point(8, 174)
        Me.Lbl_OctaveFraction.Size = New System.Drawing.Size(224, 16)
        Me.Lbl_OctaveFraction.Text = "Bands"
        Me.Lbl_OctaveFraction.Name = "Lbl_OctaveFraction"
        Me.Lbl_OctaveFraction.TabIndex = 58
        '
        'Lbl_LCPeak
        '
        Me.Lbl_LCPeak.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_LCPeak.Location = New System.Drawing.Point(8, 192)
        Me.Lbl_LCPeak.Size = New System.Drawing.Size(224, 16)
        Me.Lbl_LCPeak.Text = "LPeakC"
        Me.Lbl_LCPeak.Name = "Lbl_LCPeak"
        Me.Lbl_LCPeak.TabIndex = 59
        '
        'Lbl_LCPeakMax
        '
        Me.Lbl_LCPeakMax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_LCPeakMax.Location = New System.Drawing.Point(8, 210)
        Me.Lbl_LCPeakMax.Size = New System.Drawing.Size(224, 16)
        Me.Lbl_LCPeakMax.Text = "LMaxPeakC"
        Me.Lbl_LCPeakMax.Name = "Lbl_LCPeakMax"
        Me.Lbl_LCPeakMax.TabIndex = 60
        '
        'GroupBox5
        '
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(252, 244)
        Me.GroupBox5.Size = New System.Drawing.Size(240, 168)
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Alert mails"
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabIndex = 61
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.txt_SendMail_SMTP)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.txt_SendMail_Sender)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.txt_SendMail_Password)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.txt_SendMail_Destinations)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txt_SendMails_MaxLAeq)
        Me.GroupBox5.Controls.Add(Me.chk_SendMail_Encripted)
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 20)
        Me.Label19.Size = New System.Drawing.Size(80, 16)
        Me.Label19.Text = "SMTP host"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 62
        '
        'txt_SendMail_SMTP
        '
        Me.txt_SendMail_SMTP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SendMail_SMTP.Location = New System.Drawing.Point(90, 20)
        Me.txt_SendMail_SMTP.Size = New System.Drawing.Size(142, 18)
        Me.txt_SendMail_SMTP.Text = ""
        Me.txt_SendMail_SMTP.Name = "txt_SendMail_SMTP"
        Me.txt_SendMail_SMTP.TabIndex = 63
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 44)
        Me.Label20.Size = New System.Drawing.Size(80, 16)
        Me.Label20.Text = "Sender"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 64
        '
        'txt_SendMail_Sender
        '
        Me.txt_SendMail_Sender.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SendMail_Sender.Location = New System.Drawing.Point(90, 44)
        Me.txt_SendMail_Sender.Size = New System.Drawing.Size(142, 18)
        Me.txt_SendMail_Sender.Text = ""
        Me.txt_SendMail_Sender.Name = "txt_SendMail_Sender"
        Me.txt_SendMail_Sender.TabIndex = 65
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 68)
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.Text = "Password"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 66
        '
        'txt_SendMail_Password
        '
        Me.txt_SendMail_Password.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SendMail_Password.Location = New System.Drawing.Point(90, 68)
        Me.txt_SendMail_Password.Size = New System.Drawing.Size(142, 18)
        Me.txt_SendMail_Password.Text = ""
        Me.txt_SendMail_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_SendMail_Password.Name = "txt_SendMail_Password"
        Me.txt_SendMail_Password.TabIndex = 67
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(8, 92)
        Me.Label22.Size = New System.Drawing.Size(80, 16)
        Me.Label22.Text = "Destinations"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 68
        '
        'txt_SendMail_Destinations
        '
        Me.txt_SendMail_Destinations.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SendMail_Destinations.Location = New System.Drawing.Point(90, 92)
        Me.txt_SendMail_Destinations.Size = New System.Drawing.Size(142, 18)
        Me.txt_SendMail_Destinations.Text = ""
        Me.txt_SendMail_Destinations.Name = "txt_SendMail_Destinations"
        Me.txt_SendMail_Destinations.TabIndex = 69
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 116)
        Me.Label5.Size = New System.Drawing.Size(150, 16)
        Me.Label5.Text = "Alert above LAeq (dB)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 70
        '
        'txt_SendMails_MaxLAeq
        '
        Me.txt_SendMails_MaxLAeq.ArrowsIncrement = 0.1R
        Me.txt_SendMails_MaxLAeq.Decimals = 1
        Me.txt_SendMails_MaxLAeq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SendMails_MaxLAeq.Increment = 0.1R
        Me.txt_SendMails_MaxLAeq.Location = New System.Drawing.Point(162, 116)
        Me.txt_SendMails_MaxLAeq.MaxValue = 200
        Me.txt_SendMails_MaxLAeq.MinValue = 0
        Me.txt_SendMails_MaxLAeq.NumericValue = 80.0
        Me.txt_SendMails_MaxLAeq.Size = New System.Drawing.Size(70, 18)
        Me.txt_SendMails_MaxLAeq.Text = "80.0"
        Me.txt_SendMails_MaxLAeq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_SendMails_MaxLAeq.Name = "txt_SendMails_MaxLAeq"
        Me.txt_SendMails_MaxLAeq.TabIndex = 71
        '
        'chk_SendMail_Encripted
        '
        Me.chk_SendMail_Encripted.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_SendMail_Encripted.Location = New System.Drawing.Point(8, 140)
        Me.chk_SendMail_Encripted.Size = New System.Drawing.Size(224, 18)
        Me.chk_SendMail_Encripted.Text = "Encrypted (port 587, else 25)"
        Me.chk_SendMail_Encripted.Name = "chk_SendMail_Encripted"
        Me.chk_SendMail_Encripted.TabIndex = 72
        '
        'GroupBox4
        '
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(252, 418)
        Me.GroupBox4.Size = New System.Drawing.Size(240, 130)
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Reports to FTP"
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabIndex = 73
        Me.GroupBox4.Controls.Add(Me.chk_SendToFtp)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txt_FtpFolder)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.txt_FtpUserName)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.txt_FtpPassword)
        '
        'chk_SendToFtp
        '
        Me.chk_SendToFtp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_SendToFtp.Location = New System.Drawing.Point(8, 18)
        Me.chk_SendToFtp.Size = New System.Drawing.Size(224, 18)
        Me.chk_SendToFtp.Text = "Upload each saved report"
        Me.chk_SendToFtp.Name = "chk_SendToFtp"
        Me.chk_SendToFtp.TabIndex = 74
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Size = New System.Drawing.Size(224, 16)
        Me.Label2.Text = "Folder (ftp://host/folder)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 75
        '
        'txt_FtpFolder
        '
        Me.txt_FtpFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FtpFolder.Location = New System.Drawing.Point(8, 58)
        Me.txt_FtpFolder.Size = New System.Drawing.Size(224, 18)
        Me.txt_FtpFolder.Text = ""
        Me.txt_FtpFolder.Name = "txt_FtpFolder"
        Me.txt_FtpFolder.TabIndex = 76
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(8, 82)
        Me.Label31.Size = New System.Drawing.Size(80, 16)
        Me.Label31.Text = "User"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label31.Name = "Label31"
        Me.Label31.TabIndex = 77
        '
        'txt_FtpUserName
        '
        Me.txt_FtpUserName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FtpUserName.Location = New System.Drawing.Point(90, 82)
        Me.txt_FtpUserName.Size = New System.Drawing.Size(142, 18)
        Me.txt_FtpUserName.Text = ""
        Me.txt_FtpUserName.Name = "txt_FtpUserName"
        Me.txt_FtpUserName.TabIndex = 78
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(8, 106)
        Me.Label32.Size = New System.Drawing.Size(80, 16)
        Me.Label32.Text = "Password"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 79
        '
        'txt_FtpPassword
        '
        Me.txt_FtpPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FtpPassword.Location = New System.Drawing.Point(90, 106)
        Me.txt_FtpPassword.Size = New System.Drawing.Size(142, 18)
        Me.txt_FtpPassword.Text = ""
        Me.txt_FtpPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_FtpPassword.Name = "txt_FtpPassword"
        Me.txt_FtpPassword.TabIndex = 80
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox_TimeGraph)
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox_Reports)
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(498, 6)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(676, 628)
        Me.SplitContainer1.SplitterDistance = 400
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.TabIndex = 81
        '
        'GroupBox_TimeGraph
        '
        Me.GroupBox_TimeGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_TimeGraph.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_TimeGraph.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox_TimeGraph.Size = New System.Drawing.Size(676, 400)
        Me.GroupBox_TimeGraph.TabStop = False
        Me.GroupBox_TimeGraph.Text = "Time graph"
        Me.GroupBox_TimeGraph.Name = "GroupBox_TimeGraph"
        Me.GroupBox_TimeGraph.TabIndex = 82
        Me.GroupBox_TimeGraph.Controls.Add(Me.pbox_TimeGraph)
        Me.GroupBox_TimeGraph.Controls.Add(Me.pbox_FrequencyGraph)
        '
        'pbox_TimeGraph
        '
        Me.pbox_TimeGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbox_TimeGraph.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pbox_TimeGraph.Location = New System.Drawing.Point(6, 18)
        Me.pbox_TimeGraph.Size = New System.Drawing.Size(664, 220)
        Me.pbox_TimeGraph.TabStop = False
        Me.pbox_TimeGraph.Name = "pbox_TimeGraph"
        Me.pbox_TimeGraph.TabIndex = 83
        '
        'pbox_FrequencyGraph
        '
        Me.pbox_FrequencyGraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbox_FrequencyGraph.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pbox_FrequencyGraph.Location = New System.Drawing.Point(6, 244)
        Me.pbox_FrequencyGraph.Size = New System.Drawing.Size(664, 150)
        Me.pbox_FrequencyGraph.TabStop = False
        Me.pbox_FrequencyGraph.Name = "pbox_FrequencyGraph"
        Me.pbox_FrequencyGraph.TabIndex = 84
        '
        'GroupBox_Reports
        '
        Me.GroupBox_Reports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox_Reports.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Reports.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox_Reports.Size = New System.Drawing.Size(676, 224)
        Me.GroupBox_Reports.TabStop = False
        Me.GroupBox_Reports.Text = "Reports"
        Me.GroupBox_Reports.Name = "GroupBox_Reports"
        Me.GroupBox_Reports.TabIndex = 85
        Me.GroupBox_Reports.Controls.Add(Me.TextBox_Reports)
        '
        'TextBox_Reports
        '
        Me.TextBox_Reports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_Reports.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Reports.Location = New System.Drawing.Point(3, 16)
        Me.TextBox_Reports.Multiline = True
        Me.TextBox_Reports.ReadOnly = True
        Me.TextBox_Reports.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_Reports.Size = New System.Drawing.Size(670, 205)
        Me.TextBox_Reports.WordWrap = False
        Me.TextBox_Reports.Name = "TextBox_Reports"
        Me.TextBox_Reports.TabIndex = 86
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(498, 612)
        Me.ProgressBar1.Size = New System.Drawing.Size(676, 20)
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.TabIndex = 87
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 640)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TorraLix"
        CType(Me.pbox_TimeGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_FrequencyGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox_TimeGraph.ResumeLayout(False)
        Me.GroupBox_TimeGraph.PerformLayout()
        Me.GroupBox_Reports.ResumeLayout(False)
        Me.GroupBox_Reports.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
