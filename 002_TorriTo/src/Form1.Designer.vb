Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DesignerRectTracker1 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker2 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker3 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker4 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker5 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker6 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker7 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker8 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker9 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker10 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker11 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker12 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker13 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker14 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker15 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim DesignerRectTracker16 As TorriTo.DesignerRectTracker = New TorriTo.DesignerRectTracker
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim cBlendItems1 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems5 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems7 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems9 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems11 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems13 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems4 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems6 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems8 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems12 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems10 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems2 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems14 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems3 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems15 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Dim cBlendItems16 As TorriTo.cBlendItems = New TorriTo.cBlendItems
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pbox_SpectrumBars = New System.Windows.Forms.PictureBox
        Me.pbox_Spectrum = New System.Windows.Forms.PictureBox
        Me.lbl_ResponseSpeed = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox_Spectrum = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btn_DeleteFile = New TorriTo.MyButton
        Me.btn_OpenFilesFolder = New TorriTo.MyButton
        Me.txt_Site = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chk_WriteToFile = New TorriTo.MyButton
        Me.txt_FirstSlot = New TorriTo.MyTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txt_LevelZ = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txt_LevelD = New System.Windows.Forms.TextBox
        Me.txt_LevelC = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txt_LevelB = New System.Windows.Forms.TextBox
        Me.txt_LevelA = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmb_Samples = New TorriTo.MyComboBox
        Me.txt_Calibration = New TorriTo.MyTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_SpecSpeed = New TorriTo.MyTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmb_Spec_Window = New TorriTo.MyComboBox
        Me.txt_SpecMaxDb = New TorriTo.MyTextBox
        Me.txt_SpecMinDb = New TorriTo.MyTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btn_EditCalibrations = New TorriTo.MyButton
        Me.Label21 = New System.Windows.Forms.Label
        Me.txt_CalibMic = New TorriTo.MyTextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txt_CalibOut = New TorriTo.MyTextBox
        Me.txt_CalibFrequency = New TorriTo.MyTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.chk_CalibEnableOut = New TorriTo.MyButton
        Me.btn_AudioOutputs = New TorriTo.MyButton
        Me.Label18 = New System.Windows.Forms.Label
        Me.txt_CalibOutputDB = New TorriTo.MyTextBox
        Me.cmb_AudioOutDevices = New TorriTo.MyComboBox
        Me.GroupBox_Bands = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chk_RoundDisplayFreq = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn_AudioMixer = New TorriTo.MyButton
        Me.cmb_AudioInDevices = New TorriTo.MyComboBox
        Me.btn_AudioInputs = New TorriTo.MyButton
        Me.chk_SpecLog = New System.Windows.Forms.CheckBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txt_BandsCount = New TorriTo.MyTextBox
        Me.Chk_ShowMinMaxFreq = New System.Windows.Forms.CheckBox
        CType(Me.pbox_SpectrumBars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbox_Spectrum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Spectrum.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox_Bands.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbox_SpectrumBars
        '
        Me.pbox_SpectrumBars.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pbox_SpectrumBars.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pbox_SpectrumBars.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_SpectrumBars.Location = New System.Drawing.Point(39, 19)
        Me.pbox_SpectrumBars.Name = "pbox_SpectrumBars"
        Me.pbox_SpectrumBars.Size = New System.Drawing.Size(556, 211)
        Me.pbox_SpectrumBars.TabIndex = 0
        Me.pbox_SpectrumBars.TabStop = False
        '
        'pbox_Spectrum
        '
        Me.pbox_Spectrum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pbox_Spectrum.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pbox_Spectrum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_Spectrum.Location = New System.Drawing.Point(9, 16)
        Me.pbox_Spectrum.Name = "pbox_Spectrum"
        Me.pbox_Spectrum.Size = New System.Drawing.Size(586, 232)
        Me.pbox_Spectrum.TabIndex = 2
        Me.pbox_Spectrum.TabStop = False
        '
        'lbl_ResponseSpeed
        '
        Me.lbl_ResponseSpeed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ResponseSpeed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lbl_ResponseSpeed.Location = New System.Drawing.Point(10, 41)
        Me.lbl_ResponseSpeed.Name = "lbl_ResponseSpeed"
        Me.lbl_ResponseSpeed.Size = New System.Drawing.Size(54, 13)
        Me.lbl_ResponseSpeed.TabIndex = 22
        Me.lbl_ResponseSpeed.Text = "Max dB"
        Me.lbl_ResponseSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(10, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Min dB"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(21, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Bands"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox_Spectrum
        '
        Me.GroupBox_Spectrum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Spectrum.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox_Spectrum.Controls.Add(Me.GroupBox5)
        Me.GroupBox_Spectrum.Controls.Add(Me.GroupBox6)
        Me.GroupBox_Spectrum.Controls.Add(Me.GroupBox4)
        Me.GroupBox_Spectrum.Controls.Add(Me.pbox_Spectrum)
        Me.GroupBox_Spectrum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Spectrum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox_Spectrum.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox_Spectrum.MinimumSize = New System.Drawing.Size(310, 145)
        Me.GroupBox_Spectrum.Name = "GroupBox_Spectrum"
        Me.GroupBox_Spectrum.Size = New System.Drawing.Size(606, 254)
        Me.GroupBox_Spectrum.TabIndex = 4
        Me.GroupBox_Spectrum.TabStop = False
        Me.GroupBox_Spectrum.Text = "Frequency spectrum"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox5.Controls.Add(Me.btn_DeleteFile)
        Me.GroupBox5.Controls.Add(Me.btn_OpenFilesFolder)
        Me.GroupBox5.Controls.Add(Me.txt_Site)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.chk_WriteToFile)
        Me.GroupBox5.Controls.Add(Me.txt_FirstSlot)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(216, 63)
        Me.GroupBox5.MaximumSize = New System.Drawing.Size(255, 280)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(123, 132)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Output files"
        '
        'btn_DeleteFile
        '
        Me.btn_DeleteFile.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker1.IsActive = True
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_DeleteFile.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.btn_DeleteFile.ColorFillBlend = cBlendItems1
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.btn_DeleteFile.ColorFillBlendChecked = cBlendItems5
        Me.btn_DeleteFile.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.btn_DeleteFile.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.btn_DeleteFile.Corners.All = CType(6, Short)
        Me.btn_DeleteFile.Corners.LowerLeft = CType(6, Short)
        Me.btn_DeleteFile.Corners.LowerRight = CType(6, Short)
        Me.btn_DeleteFile.Corners.UpperLeft = CType(6, Short)
        Me.btn_DeleteFile.Corners.UpperRight = CType(6, Short)
        Me.btn_DeleteFile.DimFactorOver = 30
        Me.btn_DeleteFile.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_DeleteFile.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_DeleteFile.FocalPoints.CenterPtX = 1.0!
        Me.btn_DeleteFile.FocalPoints.CenterPtY = 1.0!
        Me.btn_DeleteFile.FocalPoints.FocusPtX = 0.0!
        Me.btn_DeleteFile.FocalPoints.FocusPtY = 0.0!
        Me.btn_DeleteFile.FocalPointsChecked.CenterPtX = 0.0!
        Me.btn_DeleteFile.FocalPointsChecked.CenterPtY = 0.0!
        Me.btn_DeleteFile.FocalPointsChecked.FocusPtX = 0.0!
        Me.btn_DeleteFile.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_DeleteFile.FocusPtTracker = DesignerRectTracker2
        Me.btn_DeleteFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DeleteFile.ForeColor = System.Drawing.Color.Black
        Me.btn_DeleteFile.Image = Nothing
        Me.btn_DeleteFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_DeleteFile.ImageIndex = 0
        Me.btn_DeleteFile.ImageSize = New System.Drawing.Size(16, 16)
        Me.btn_DeleteFile.Location = New System.Drawing.Point(11, 86)
        Me.btn_DeleteFile.Name = "btn_DeleteFile"
        Me.btn_DeleteFile.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.btn_DeleteFile.SideImage = Nothing
        Me.btn_DeleteFile.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_DeleteFile.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_DeleteFile.Size = New System.Drawing.Size(101, 18)
        Me.btn_DeleteFile.TabIndex = 236
        Me.btn_DeleteFile.Text = "Delete file"
        Me.btn_DeleteFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_DeleteFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_DeleteFile.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn_DeleteFile.TextShadow = System.Drawing.Color.Transparent
        '
        'btn_OpenFilesFolder
        '
        Me.btn_OpenFilesFolder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_OpenFilesFolder.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_OpenFilesFolder.CenterPtTracker = DesignerRectTracker3
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.btn_OpenFilesFolder.ColorFillBlend = cBlendItems7
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.btn_OpenFilesFolder.ColorFillBlendChecked = cBlendItems9
        Me.btn_OpenFilesFolder.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.btn_OpenFilesFolder.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.btn_OpenFilesFolder.Corners.All = CType(6, Short)
        Me.btn_OpenFilesFolder.Corners.LowerLeft = CType(6, Short)
        Me.btn_OpenFilesFolder.Corners.LowerRight = CType(6, Short)
        Me.btn_OpenFilesFolder.Corners.UpperLeft = CType(6, Short)
        Me.btn_OpenFilesFolder.Corners.UpperRight = CType(6, Short)
        Me.btn_OpenFilesFolder.DimFactorOver = 30
        Me.btn_OpenFilesFolder.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_OpenFilesFolder.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_OpenFilesFolder.FocalPoints.CenterPtX = 1.0!
        Me.btn_OpenFilesFolder.FocalPoints.CenterPtY = 1.0!
        Me.btn_OpenFilesFolder.FocalPoints.FocusPtX = 0.0!
        Me.btn_OpenFilesFolder.FocalPoints.FocusPtY = 0.0!
        Me.btn_OpenFilesFolder.FocalPointsChecked.CenterPtX = 0.0!
        Me.btn_OpenFilesFolder.FocalPointsChecked.CenterPtY = 0.0!
        Me.btn_OpenFilesFolder.FocalPointsChecked.FocusPtX = 0.0!
        Me.btn_OpenFilesFolder.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_OpenFilesFolder.FocusPtTracker = DesignerRectTracker4
        Me.btn_OpenFilesFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OpenFilesFolder.ForeColor = System.Drawing.Color.Black
        Me.btn_OpenFilesFolder.Image = Nothing
        Me.btn_OpenFilesFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_OpenFilesFolder.ImageIndex = 0
        Me.btn_OpenFilesFolder.ImageSize = New System.Drawing.Size(16, 16)
        Me.btn_OpenFilesFolder.Location = New System.Drawing.Point(11, 107)
        Me.btn_OpenFilesFolder.Name = "btn_OpenFilesFolder"
        Me.btn_OpenFilesFolder.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.btn_OpenFilesFolder.SideImage = Nothing
        Me.btn_OpenFilesFolder.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_OpenFilesFolder.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_OpenFilesFolder.Size = New System.Drawing.Size(101, 18)
        Me.btn_OpenFilesFolder.TabIndex = 235
        Me.btn_OpenFilesFolder.Text = "Open files folder"
        Me.btn_OpenFilesFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_OpenFilesFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_OpenFilesFolder.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn_OpenFilesFolder.TextShadow = System.Drawing.Color.Transparent
        '
        'txt_Site
        '
        Me.txt_Site.BackColor = System.Drawing.Color.MintCream
        Me.txt_Site.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Site.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Site.ForeColor = System.Drawing.Color.Black
        Me.txt_Site.Location = New System.Drawing.Point(48, 41)
        Me.txt_Site.MaxLength = 8
        Me.txt_Site.Multiline = True
        Me.txt_Site.Name = "txt_Site"
        Me.txt_Site.Size = New System.Drawing.Size(64, 17)
        Me.txt_Site.TabIndex = 137
        Me.txt_Site.Text = "PA01"
        Me.txt_Site.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt_Site.WordWrap = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(12, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 13)
        Me.Label7.TabIndex = 136
        Me.Label7.Text = "Site"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_WriteToFile
        '
        Me.chk_WriteToFile.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.chk_WriteToFile.CenterPtTracker = DesignerRectTracker5
        Me.chk_WriteToFile.CheckButton = True
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.chk_WriteToFile.ColorFillBlend = cBlendItems11
        cBlendItems13.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems13.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.chk_WriteToFile.ColorFillBlendChecked = cBlendItems13
        Me.chk_WriteToFile.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.chk_WriteToFile.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.chk_WriteToFile.Corners.All = CType(6, Short)
        Me.chk_WriteToFile.Corners.LowerLeft = CType(6, Short)
        Me.chk_WriteToFile.Corners.LowerRight = CType(6, Short)
        Me.chk_WriteToFile.Corners.UpperLeft = CType(6, Short)
        Me.chk_WriteToFile.Corners.UpperRight = CType(6, Short)
        Me.chk_WriteToFile.DimFactorOver = 30
        Me.chk_WriteToFile.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.chk_WriteToFile.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.chk_WriteToFile.FocalPoints.CenterPtX = 1.0!
        Me.chk_WriteToFile.FocalPoints.CenterPtY = 1.0!
        Me.chk_WriteToFile.FocalPoints.FocusPtX = 0.0!
        Me.chk_WriteToFile.FocalPoints.FocusPtY = 0.0!
        Me.chk_WriteToFile.FocalPointsChecked.CenterPtX = 0.0!
        Me.chk_WriteToFile.FocalPointsChecked.CenterPtY = 0.0!
        Me.chk_WriteToFile.FocalPointsChecked.FocusPtX = 0.0!
        Me.chk_WriteToFile.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.chk_WriteToFile.FocusPtTracker = DesignerRectTracker6
        Me.chk_WriteToFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_WriteToFile.ForeColor = System.Drawing.Color.Black
        Me.chk_WriteToFile.Image = Nothing
        Me.chk_WriteToFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_WriteToFile.ImageIndex = 0
        Me.chk_WriteToFile.ImageSize = New System.Drawing.Size(16, 16)
        Me.chk_WriteToFile.Location = New System.Drawing.Point(12, 65)
        Me.chk_WriteToFile.Name = "chk_WriteToFile"
        Me.chk_WriteToFile.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.chk_WriteToFile.SideImage = Nothing
        Me.chk_WriteToFile.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_WriteToFile.SideImageSize = New System.Drawing.Size(32, 32)
        Me.chk_WriteToFile.Size = New System.Drawing.Size(101, 18)
        Me.chk_WriteToFile.TabIndex = 135
        Me.chk_WriteToFile.Text = "Write to file"
        Me.chk_WriteToFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_WriteToFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.chk_WriteToFile.TextMargin = New System.Windows.Forms.Padding(0)
        Me.chk_WriteToFile.TextShadow = System.Drawing.Color.Transparent
        '
        'txt_FirstSlot
        '
        Me.txt_FirstSlot.ArrowsIncrement = 1.0R
        Me.txt_FirstSlot.BackColor = System.Drawing.Color.MintCream
        Me.txt_FirstSlot.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_FirstSlot.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_FirstSlot.DimFactorGray = -65
        Me.txt_FirstSlot.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FirstSlot.ForeColor = System.Drawing.Color.Black
        Me.txt_FirstSlot.Increment = 0.1R
        Me.txt_FirstSlot.Location = New System.Drawing.Point(67, 18)
        Me.txt_FirstSlot.MaxValue = 900
        Me.txt_FirstSlot.MinValue = -1
        Me.txt_FirstSlot.Name = "txt_FirstSlot"
        Me.txt_FirstSlot.NumericValue = -1
        Me.txt_FirstSlot.NumericValueInteger = -1
        Me.txt_FirstSlot.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_FirstSlot.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_FirstSlot.RoundingStep = 0
        Me.txt_FirstSlot.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_FirstSlot.Size = New System.Drawing.Size(46, 16)
        Me.txt_FirstSlot.TabIndex = 65
        Me.txt_FirstSlot.Text = "-1"
        Me.txt_FirstSlot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(13, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 64
        Me.Label9.Text = "First Slot"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox6.Controls.Add(Me.txt_LevelZ)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.txt_LevelD)
        Me.GroupBox6.Controls.Add(Me.txt_LevelC)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.txt_LevelB)
        Me.GroupBox6.Controls.Add(Me.txt_LevelA)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox6.Location = New System.Drawing.Point(363, 63)
        Me.GroupBox6.MaximumSize = New System.Drawing.Size(255, 280)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(123, 143)
        Me.GroupBox6.TabIndex = 8
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Ponderated levels"
        '
        'txt_LevelZ
        '
        Me.txt_LevelZ.BackColor = System.Drawing.Color.MintCream
        Me.txt_LevelZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_LevelZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LevelZ.ForeColor = System.Drawing.Color.Black
        Me.txt_LevelZ.Location = New System.Drawing.Point(67, 115)
        Me.txt_LevelZ.MaxLength = 8
        Me.txt_LevelZ.Name = "txt_LevelZ"
        Me.txt_LevelZ.Size = New System.Drawing.Size(46, 21)
        Me.txt_LevelZ.TabIndex = 243
        Me.txt_LevelZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(13, 117)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 16)
        Me.Label16.TabIndex = 242
        Me.Label16.Text = "Level Z"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_LevelD
        '
        Me.txt_LevelD.BackColor = System.Drawing.Color.MintCream
        Me.txt_LevelD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_LevelD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LevelD.ForeColor = System.Drawing.Color.Black
        Me.txt_LevelD.Location = New System.Drawing.Point(67, 91)
        Me.txt_LevelD.MaxLength = 8
        Me.txt_LevelD.Name = "txt_LevelD"
        Me.txt_LevelD.Size = New System.Drawing.Size(46, 21)
        Me.txt_LevelD.TabIndex = 241
        Me.txt_LevelD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_LevelC
        '
        Me.txt_LevelC.BackColor = System.Drawing.Color.MintCream
        Me.txt_LevelC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_LevelC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LevelC.ForeColor = System.Drawing.Color.Black
        Me.txt_LevelC.Location = New System.Drawing.Point(67, 67)
        Me.txt_LevelC.MaxLength = 8
        Me.txt_LevelC.Name = "txt_LevelC"
        Me.txt_LevelC.Size = New System.Drawing.Size(46, 21)
        Me.txt_LevelC.TabIndex = 240
        Me.txt_LevelC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(13, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 16)
        Me.Label14.TabIndex = 239
        Me.Label14.Text = "Level D"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(13, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 16)
        Me.Label15.TabIndex = 238
        Me.Label15.Text = "Level C"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_LevelB
        '
        Me.txt_LevelB.BackColor = System.Drawing.Color.MintCream
        Me.txt_LevelB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_LevelB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LevelB.ForeColor = System.Drawing.Color.Black
        Me.txt_LevelB.Location = New System.Drawing.Point(67, 43)
        Me.txt_LevelB.MaxLength = 8
        Me.txt_LevelB.Name = "txt_LevelB"
        Me.txt_LevelB.Size = New System.Drawing.Size(46, 21)
        Me.txt_LevelB.TabIndex = 237
        Me.txt_LevelB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_LevelA
        '
        Me.txt_LevelA.BackColor = System.Drawing.Color.MintCream
        Me.txt_LevelA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_LevelA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LevelA.ForeColor = System.Drawing.Color.Black
        Me.txt_LevelA.Location = New System.Drawing.Point(67, 19)
        Me.txt_LevelA.MaxLength = 8
        Me.txt_LevelA.Name = "txt_LevelA"
        Me.txt_LevelA.Size = New System.Drawing.Size(46, 21)
        Me.txt_LevelA.TabIndex = 137
        Me.txt_LevelA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(13, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 16)
        Me.Label12.TabIndex = 136
        Me.Label12.Text = "Level B"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(13, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 16)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "Level A"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.cmb_Samples)
        Me.GroupBox4.Controls.Add(Me.txt_Calibration)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txt_SpecSpeed)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lbl_ResponseSpeed)
        Me.GroupBox4.Controls.Add(Me.cmb_Spec_Window)
        Me.GroupBox4.Controls.Add(Me.txt_SpecMaxDb)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txt_SpecMinDb)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(68, 63)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(123, 163)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Controls"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(16, 139)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 136
        Me.Label17.Text = "Samples"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmb_Samples
        '
        Me.cmb_Samples.ArrowButtonColor = System.Drawing.Color.Transparent
        Me.cmb_Samples.ArrowColor = System.Drawing.Color.Transparent
        Me.cmb_Samples.BackColor = System.Drawing.Color.MintCream
        Me.cmb_Samples.BackColor_Focused = System.Drawing.Color.MintCream
        Me.cmb_Samples.BackColor_Over = System.Drawing.Color.Moccasin
        Me.cmb_Samples.BorderColor = System.Drawing.Color.PowderBlue
        Me.cmb_Samples.BorderSize = 1
        Me.cmb_Samples.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_Samples.DropDown_BackColor = System.Drawing.Color.AliceBlue
        Me.cmb_Samples.DropDown_BackSelected = System.Drawing.Color.LightBlue
        Me.cmb_Samples.DropDown_BorderColor = System.Drawing.Color.Gainsboro
        Me.cmb_Samples.DropDown_ForeColor = System.Drawing.Color.Black
        Me.cmb_Samples.DropDown_ForeSelected = System.Drawing.Color.Black
        Me.cmb_Samples.DropDownHeight = 400
        Me.cmb_Samples.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Samples.DropDownWidth = 100
        Me.cmb_Samples.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_Samples.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Samples.ForeColor = System.Drawing.Color.Black
        Me.cmb_Samples.IntegralHeight = False
        Me.cmb_Samples.ItemHeight = 12
        Me.cmb_Samples.Items.AddRange(New Object() {"8192", "16384", "32768", "65536"})
        Me.cmb_Samples.Location = New System.Drawing.Point(65, 136)
        Me.cmb_Samples.MaxDropDownItems = 32
        Me.cmb_Samples.Name = "cmb_Samples"
        Me.cmb_Samples.ShadowColor = System.Drawing.Color.Transparent
        Me.cmb_Samples.Size = New System.Drawing.Size(49, 18)
        Me.cmb_Samples.TabIndex = 135
        Me.cmb_Samples.TextPosition = 2
        '
        'txt_Calibration
        '
        Me.txt_Calibration.ArrowsIncrement = 0.1R
        Me.txt_Calibration.BackColor = System.Drawing.Color.MintCream
        Me.txt_Calibration.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_Calibration.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Calibration.Decimals = 1
        Me.txt_Calibration.DimFactorGray = -65
        Me.txt_Calibration.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Calibration.ForeColor = System.Drawing.Color.Black
        Me.txt_Calibration.Increment = 0.05R
        Me.txt_Calibration.Location = New System.Drawing.Point(68, 18)
        Me.txt_Calibration.MaxValue = 120
        Me.txt_Calibration.MinValue = -120
        Me.txt_Calibration.Name = "txt_Calibration"
        Me.txt_Calibration.NumericValue = 0
        Me.txt_Calibration.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_Calibration.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_Calibration.RoundingStep = 0
        Me.txt_Calibration.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_Calibration.Size = New System.Drawing.Size(46, 16)
        Me.txt_Calibration.TabIndex = 67
        Me.txt_Calibration.Text = "0.0"
        Me.txt_Calibration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(10, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Calib. dB"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt_SpecSpeed
        '
        Me.txt_SpecSpeed.ArrowsIncrement = 1.0R
        Me.txt_SpecSpeed.BackColor = System.Drawing.Color.MintCream
        Me.txt_SpecSpeed.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_SpecSpeed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_SpecSpeed.DimFactorGray = -65
        Me.txt_SpecSpeed.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SpecSpeed.ForeColor = System.Drawing.Color.Black
        Me.txt_SpecSpeed.Increment = 0.02R
        Me.txt_SpecSpeed.Location = New System.Drawing.Point(78, 78)
        Me.txt_SpecSpeed.MaxValue = 100
        Me.txt_SpecSpeed.MinValue = 1
        Me.txt_SpecSpeed.Name = "txt_SpecSpeed"
        Me.txt_SpecSpeed.NumericValue = 10
        Me.txt_SpecSpeed.NumericValueInteger = 10
        Me.txt_SpecSpeed.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_SpecSpeed.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_SpecSpeed.RoundingStep = 0
        Me.txt_SpecSpeed.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_SpecSpeed.Size = New System.Drawing.Size(34, 16)
        Me.txt_SpecSpeed.TabIndex = 64
        Me.txt_SpecSpeed.Text = "10"
        Me.txt_SpecSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(20, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Decay Hz"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(17, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 13)
        Me.Label5.TabIndex = 131
        Me.Label5.Text = "Sampling window"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmb_Spec_Window
        '
        Me.cmb_Spec_Window.ArrowButtonColor = System.Drawing.Color.Transparent
        Me.cmb_Spec_Window.ArrowColor = System.Drawing.Color.Transparent
        Me.cmb_Spec_Window.BackColor = System.Drawing.Color.MintCream
        Me.cmb_Spec_Window.BackColor_Focused = System.Drawing.Color.MintCream
        Me.cmb_Spec_Window.BackColor_Over = System.Drawing.Color.Moccasin
        Me.cmb_Spec_Window.BorderColor = System.Drawing.Color.PowderBlue
        Me.cmb_Spec_Window.BorderSize = 1
        Me.cmb_Spec_Window.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_Spec_Window.DropDown_BackColor = System.Drawing.Color.AliceBlue
        Me.cmb_Spec_Window.DropDown_BackSelected = System.Drawing.Color.LightBlue
        Me.cmb_Spec_Window.DropDown_BorderColor = System.Drawing.Color.Gainsboro
        Me.cmb_Spec_Window.DropDown_ForeColor = System.Drawing.Color.Black
        Me.cmb_Spec_Window.DropDown_ForeSelected = System.Drawing.Color.Black
        Me.cmb_Spec_Window.DropDownHeight = 400
        Me.cmb_Spec_Window.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Spec_Window.DropDownWidth = 60
        Me.cmb_Spec_Window.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_Spec_Window.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Spec_Window.ForeColor = System.Drawing.Color.Black
        Me.cmb_Spec_Window.IntegralHeight = False
        Me.cmb_Spec_Window.ItemHeight = 12
        Me.cmb_Spec_Window.Location = New System.Drawing.Point(16, 113)
        Me.cmb_Spec_Window.MaxDropDownItems = 99
        Me.cmb_Spec_Window.Name = "cmb_Spec_Window"
        Me.cmb_Spec_Window.ShadowColor = System.Drawing.Color.Transparent
        Me.cmb_Spec_Window.Size = New System.Drawing.Size(98, 18)
        Me.cmb_Spec_Window.TabIndex = 67
        Me.cmb_Spec_Window.TextPosition = 2
        '
        'txt_SpecMaxDb
        '
        Me.txt_SpecMaxDb.ArrowsIncrement = 1.0R
        Me.txt_SpecMaxDb.BackColor = System.Drawing.Color.MintCream
        Me.txt_SpecMaxDb.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_SpecMaxDb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_SpecMaxDb.DimFactorGray = -65
        Me.txt_SpecMaxDb.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SpecMaxDb.ForeColor = System.Drawing.Color.Black
        Me.txt_SpecMaxDb.Increment = 0.1R
        Me.txt_SpecMaxDb.Location = New System.Drawing.Point(68, 39)
        Me.txt_SpecMaxDb.MaxValue = 150
        Me.txt_SpecMaxDb.MinValue = 0
        Me.txt_SpecMaxDb.Name = "txt_SpecMaxDb"
        Me.txt_SpecMaxDb.NumericValue = 150
        Me.txt_SpecMaxDb.NumericValueInteger = 150
        Me.txt_SpecMaxDb.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_SpecMaxDb.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_SpecMaxDb.RoundingStep = 0
        Me.txt_SpecMaxDb.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_SpecMaxDb.Size = New System.Drawing.Size(46, 16)
        Me.txt_SpecMaxDb.TabIndex = 60
        Me.txt_SpecMaxDb.Text = "150"
        Me.txt_SpecMaxDb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_SpecMinDb
        '
        Me.txt_SpecMinDb.ArrowsIncrement = 1.0R
        Me.txt_SpecMinDb.BackColor = System.Drawing.Color.MintCream
        Me.txt_SpecMinDb.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_SpecMinDb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_SpecMinDb.DimFactorGray = -65
        Me.txt_SpecMinDb.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SpecMinDb.ForeColor = System.Drawing.Color.Black
        Me.txt_SpecMinDb.Increment = 0.1R
        Me.txt_SpecMinDb.Location = New System.Drawing.Point(68, 58)
        Me.txt_SpecMinDb.MaxValue = 140
        Me.txt_SpecMinDb.MinValue = 0
        Me.txt_SpecMinDb.Name = "txt_SpecMinDb"
        Me.txt_SpecMinDb.NumericValue = 0
        Me.txt_SpecMinDb.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_SpecMinDb.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_SpecMinDb.RoundingStep = 0
        Me.txt_SpecMinDb.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_SpecMinDb.Size = New System.Drawing.Size(46, 16)
        Me.txt_SpecMinDb.TabIndex = 61
        Me.txt_SpecMinDb.Text = "0"
        Me.txt_SpecMinDb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox2.Controls.Add(Me.btn_EditCalibrations)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txt_CalibMic)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.txt_CalibOut)
        Me.GroupBox2.Controls.Add(Me.txt_CalibFrequency)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.chk_CalibEnableOut)
        Me.GroupBox2.Controls.Add(Me.btn_AudioOutputs)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txt_CalibOutputDB)
        Me.GroupBox2.Controls.Add(Me.cmb_AudioOutDevices)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 106)
        Me.GroupBox2.MaximumSize = New System.Drawing.Size(255, 280)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(123, 199)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Calibrator"
        '
        'btn_EditCalibrations
        '
        Me.btn_EditCalibrations.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_EditCalibrations.CenterPtTracker = DesignerRectTracker7
        Me.btn_EditCalibrations.CheckButton = True
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.btn_EditCalibrations.ColorFillBlend = cBlendItems4
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.btn_EditCalibrations.ColorFillBlendChecked = cBlendItems6
        Me.btn_EditCalibrations.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.btn_EditCalibrations.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.btn_EditCalibrations.Corners.All = CType(6, Short)
        Me.btn_EditCalibrations.Corners.LowerLeft = CType(6, Short)
        Me.btn_EditCalibrations.Corners.LowerRight = CType(6, Short)
        Me.btn_EditCalibrations.Corners.UpperLeft = CType(6, Short)
        Me.btn_EditCalibrations.Corners.UpperRight = CType(6, Short)
        Me.btn_EditCalibrations.DimFactorOver = 30
        Me.btn_EditCalibrations.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_EditCalibrations.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_EditCalibrations.FocalPoints.CenterPtX = 1.0!
        Me.btn_EditCalibrations.FocalPoints.CenterPtY = 1.0!
        Me.btn_EditCalibrations.FocalPoints.FocusPtX = 0.0!
        Me.btn_EditCalibrations.FocalPoints.FocusPtY = 0.0!
        Me.btn_EditCalibrations.FocalPointsChecked.CenterPtX = 0.0!
        Me.btn_EditCalibrations.FocalPointsChecked.CenterPtY = 0.0!
        Me.btn_EditCalibrations.FocalPointsChecked.FocusPtX = 0.0!
        Me.btn_EditCalibrations.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_EditCalibrations.FocusPtTracker = DesignerRectTracker8
        Me.btn_EditCalibrations.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_EditCalibrations.ForeColor = System.Drawing.Color.Black
        Me.btn_EditCalibrations.Image = Nothing
        Me.btn_EditCalibrations.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_EditCalibrations.ImageIndex = 0
        Me.btn_EditCalibrations.ImageSize = New System.Drawing.Size(16, 16)
        Me.btn_EditCalibrations.Location = New System.Drawing.Point(10, 174)
        Me.btn_EditCalibrations.Name = "btn_EditCalibrations"
        Me.btn_EditCalibrations.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.btn_EditCalibrations.SideImage = Nothing
        Me.btn_EditCalibrations.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_EditCalibrations.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_EditCalibrations.Size = New System.Drawing.Size(101, 18)
        Me.btn_EditCalibrations.TabIndex = 247
        Me.btn_EditCalibrations.Text = "Edit calibrations"
        Me.btn_EditCalibrations.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_EditCalibrations.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_EditCalibrations.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn_EditCalibrations.TextShadow = System.Drawing.Color.Transparent
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(6, 151)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 13)
        Me.Label21.TabIndex = 245
        Me.Label21.Text = "Calib mic dB"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_CalibMic
        '
        Me.txt_CalibMic.ArrowsIncrement = 0.1R
        Me.txt_CalibMic.BackColor = System.Drawing.Color.MintCream
        Me.txt_CalibMic.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_CalibMic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_CalibMic.Decimals = 1
        Me.txt_CalibMic.DimFactorGray = -65
        Me.txt_CalibMic.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CalibMic.ForeColor = System.Drawing.Color.Black
        Me.txt_CalibMic.Increment = 0.01R
        Me.txt_CalibMic.Location = New System.Drawing.Point(73, 150)
        Me.txt_CalibMic.MaxValue = 99
        Me.txt_CalibMic.MinValue = -99
        Me.txt_CalibMic.Name = "txt_CalibMic"
        Me.txt_CalibMic.NumericValue = 0
        Me.txt_CalibMic.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_CalibMic.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_CalibMic.RoundingStep = 0
        Me.txt_CalibMic.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_CalibMic.Size = New System.Drawing.Size(41, 16)
        Me.txt_CalibMic.TabIndex = 246
        Me.txt_CalibMic.Text = "0"
        Me.txt_CalibMic.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(6, 131)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 13)
        Me.Label20.TabIndex = 243
        Me.Label20.Text = "Calib out dB"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_CalibOut
        '
        Me.txt_CalibOut.ArrowsIncrement = 0.1R
        Me.txt_CalibOut.BackColor = System.Drawing.Color.MintCream
        Me.txt_CalibOut.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_CalibOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_CalibOut.Decimals = 1
        Me.txt_CalibOut.DimFactorGray = -65
        Me.txt_CalibOut.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CalibOut.ForeColor = System.Drawing.Color.Black
        Me.txt_CalibOut.Increment = 0.01R
        Me.txt_CalibOut.Location = New System.Drawing.Point(73, 130)
        Me.txt_CalibOut.MaxValue = 99
        Me.txt_CalibOut.MinValue = -99
        Me.txt_CalibOut.Name = "txt_CalibOut"
        Me.txt_CalibOut.NumericValue = 0
        Me.txt_CalibOut.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_CalibOut.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_CalibOut.RoundingStep = 0
        Me.txt_CalibOut.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_CalibOut.Size = New System.Drawing.Size(41, 16)
        Me.txt_CalibOut.TabIndex = 244
        Me.txt_CalibOut.Text = "0"
        Me.txt_CalibOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_CalibFrequency
        '
        Me.txt_CalibFrequency.ArrowsIncrement = 1.0R
        Me.txt_CalibFrequency.BackColor = System.Drawing.Color.MintCream
        Me.txt_CalibFrequency.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_CalibFrequency.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_CalibFrequency.DimFactorGray = -65
        Me.txt_CalibFrequency.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CalibFrequency.ForeColor = System.Drawing.Color.Black
        Me.txt_CalibFrequency.Increment = 0.5R
        Me.txt_CalibFrequency.Location = New System.Drawing.Point(68, 110)
        Me.txt_CalibFrequency.MaxValue = 20000
        Me.txt_CalibFrequency.MinValue = 20
        Me.txt_CalibFrequency.Name = "txt_CalibFrequency"
        Me.txt_CalibFrequency.NumericValue = 20
        Me.txt_CalibFrequency.NumericValueInteger = 20
        Me.txt_CalibFrequency.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_CalibFrequency.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_CalibFrequency.RoundingStep = 0
        Me.txt_CalibFrequency.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_CalibFrequency.Size = New System.Drawing.Size(46, 16)
        Me.txt_CalibFrequency.TabIndex = 242
        Me.txt_CalibFrequency.Text = "0"
        Me.txt_CalibFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(7, 111)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(59, 13)
        Me.Label19.TabIndex = 241
        Me.Label19.Text = "Frequency"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_CalibEnableOut
        '
        Me.chk_CalibEnableOut.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.chk_CalibEnableOut.CenterPtTracker = DesignerRectTracker9
        Me.chk_CalibEnableOut.CheckButton = True
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.chk_CalibEnableOut.ColorFillBlend = cBlendItems8
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.chk_CalibEnableOut.ColorFillBlendChecked = cBlendItems12
        Me.chk_CalibEnableOut.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.chk_CalibEnableOut.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.chk_CalibEnableOut.Corners.All = CType(6, Short)
        Me.chk_CalibEnableOut.Corners.LowerLeft = CType(6, Short)
        Me.chk_CalibEnableOut.Corners.LowerRight = CType(6, Short)
        Me.chk_CalibEnableOut.Corners.UpperLeft = CType(6, Short)
        Me.chk_CalibEnableOut.Corners.UpperRight = CType(6, Short)
        Me.chk_CalibEnableOut.DimFactorOver = 30
        Me.chk_CalibEnableOut.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.chk_CalibEnableOut.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.chk_CalibEnableOut.FocalPoints.CenterPtX = 1.0!
        Me.chk_CalibEnableOut.FocalPoints.CenterPtY = 1.0!
        Me.chk_CalibEnableOut.FocalPoints.FocusPtX = 0.0!
        Me.chk_CalibEnableOut.FocalPoints.FocusPtY = 0.0!
        Me.chk_CalibEnableOut.FocalPointsChecked.CenterPtX = 0.0!
        Me.chk_CalibEnableOut.FocalPointsChecked.CenterPtY = 0.0!
        Me.chk_CalibEnableOut.FocalPointsChecked.FocusPtX = 0.0!
        Me.chk_CalibEnableOut.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.chk_CalibEnableOut.FocusPtTracker = DesignerRectTracker10
        Me.chk_CalibEnableOut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_CalibEnableOut.ForeColor = System.Drawing.Color.Black
        Me.chk_CalibEnableOut.Image = Nothing
        Me.chk_CalibEnableOut.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_CalibEnableOut.ImageIndex = 0
        Me.chk_CalibEnableOut.ImageSize = New System.Drawing.Size(16, 16)
        Me.chk_CalibEnableOut.Location = New System.Drawing.Point(12, 87)
        Me.chk_CalibEnableOut.Name = "chk_CalibEnableOut"
        Me.chk_CalibEnableOut.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.chk_CalibEnableOut.SideImage = Nothing
        Me.chk_CalibEnableOut.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_CalibEnableOut.SideImageSize = New System.Drawing.Size(32, 32)
        Me.chk_CalibEnableOut.Size = New System.Drawing.Size(101, 18)
        Me.chk_CalibEnableOut.TabIndex = 240
        Me.chk_CalibEnableOut.Text = "Enable output"
        Me.chk_CalibEnableOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_CalibEnableOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.chk_CalibEnableOut.TextMargin = New System.Windows.Forms.Padding(0)
        Me.chk_CalibEnableOut.TextShadow = System.Drawing.Color.Transparent
        '
        'btn_AudioOutputs
        '
        Me.btn_AudioOutputs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_AudioOutputs.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker11.IsActive = False
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_AudioOutputs.CenterPtTracker = DesignerRectTracker11
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.btn_AudioOutputs.ColorFillBlend = cBlendItems10
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.btn_AudioOutputs.ColorFillBlendChecked = cBlendItems2
        Me.btn_AudioOutputs.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.btn_AudioOutputs.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.btn_AudioOutputs.Corners.All = CType(6, Short)
        Me.btn_AudioOutputs.Corners.LowerLeft = CType(6, Short)
        Me.btn_AudioOutputs.Corners.LowerRight = CType(6, Short)
        Me.btn_AudioOutputs.Corners.UpperLeft = CType(6, Short)
        Me.btn_AudioOutputs.Corners.UpperRight = CType(6, Short)
        Me.btn_AudioOutputs.DimFactorOver = 30
        Me.btn_AudioOutputs.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_AudioOutputs.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_AudioOutputs.FocalPoints.CenterPtX = 1.0!
        Me.btn_AudioOutputs.FocalPoints.CenterPtY = 1.0!
        Me.btn_AudioOutputs.FocalPoints.FocusPtX = 0.0!
        Me.btn_AudioOutputs.FocalPoints.FocusPtY = 0.0!
        Me.btn_AudioOutputs.FocalPointsChecked.CenterPtX = 0.0!
        Me.btn_AudioOutputs.FocalPointsChecked.CenterPtY = 0.0!
        Me.btn_AudioOutputs.FocalPointsChecked.FocusPtX = 0.0!
        Me.btn_AudioOutputs.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_AudioOutputs.FocusPtTracker = DesignerRectTracker12
        Me.btn_AudioOutputs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_AudioOutputs.ForeColor = System.Drawing.Color.Black
        Me.btn_AudioOutputs.Image = Nothing
        Me.btn_AudioOutputs.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioOutputs.ImageIndex = 0
        Me.btn_AudioOutputs.ImageSize = New System.Drawing.Size(16, 16)
        Me.btn_AudioOutputs.Location = New System.Drawing.Point(12, 40)
        Me.btn_AudioOutputs.Name = "btn_AudioOutputs"
        Me.btn_AudioOutputs.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.btn_AudioOutputs.SideImage = Nothing
        Me.btn_AudioOutputs.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioOutputs.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_AudioOutputs.Size = New System.Drawing.Size(101, 18)
        Me.btn_AudioOutputs.TabIndex = 239
        Me.btn_AudioOutputs.Text = "Audio outputs"
        Me.btn_AudioOutputs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioOutputs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_AudioOutputs.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn_AudioOutputs.TextShadow = System.Drawing.Color.Transparent
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(9, 67)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(58, 13)
        Me.Label18.TabIndex = 237
        Me.Label18.Text = "Output dB"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_CalibOutputDB
        '
        Me.txt_CalibOutputDB.ArrowsIncrement = 0.1R
        Me.txt_CalibOutputDB.BackColor = System.Drawing.Color.MintCream
        Me.txt_CalibOutputDB.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_CalibOutputDB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_CalibOutputDB.Decimals = 1
        Me.txt_CalibOutputDB.DimFactorGray = -65
        Me.txt_CalibOutputDB.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_CalibOutputDB.ForeColor = System.Drawing.Color.Black
        Me.txt_CalibOutputDB.Increment = 0.01R
        Me.txt_CalibOutputDB.Location = New System.Drawing.Point(68, 66)
        Me.txt_CalibOutputDB.MaxValue = 150
        Me.txt_CalibOutputDB.MinValue = 0
        Me.txt_CalibOutputDB.Name = "txt_CalibOutputDB"
        Me.txt_CalibOutputDB.NumericValue = 80
        Me.txt_CalibOutputDB.NumericValueInteger = 80
        Me.txt_CalibOutputDB.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_CalibOutputDB.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_CalibOutputDB.RoundingStep = 0
        Me.txt_CalibOutputDB.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_CalibOutputDB.Size = New System.Drawing.Size(46, 16)
        Me.txt_CalibOutputDB.TabIndex = 238
        Me.txt_CalibOutputDB.Text = "80.0"
        Me.txt_CalibOutputDB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmb_AudioOutDevices
        '
        Me.cmb_AudioOutDevices.ArrowButtonColor = System.Drawing.Color.Transparent
        Me.cmb_AudioOutDevices.ArrowColor = System.Drawing.Color.Transparent
        Me.cmb_AudioOutDevices.BackColor = System.Drawing.Color.FloralWhite
        Me.cmb_AudioOutDevices.BackColor_Focused = System.Drawing.Color.FloralWhite
        Me.cmb_AudioOutDevices.BackColor_Over = System.Drawing.Color.Moccasin
        Me.cmb_AudioOutDevices.BorderColor = System.Drawing.Color.DarkGray
        Me.cmb_AudioOutDevices.BorderSize = 1
        Me.cmb_AudioOutDevices.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_AudioOutDevices.DropDown_BackColor = System.Drawing.Color.Cornsilk
        Me.cmb_AudioOutDevices.DropDown_BackSelected = System.Drawing.Color.Moccasin
        Me.cmb_AudioOutDevices.DropDown_BorderColor = System.Drawing.Color.Cornsilk
        Me.cmb_AudioOutDevices.DropDown_ForeColor = System.Drawing.Color.Black
        Me.cmb_AudioOutDevices.DropDown_ForeSelected = System.Drawing.Color.Black
        Me.cmb_AudioOutDevices.DropDownHeight = 500
        Me.cmb_AudioOutDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_AudioOutDevices.DropDownWidth = 180
        Me.cmb_AudioOutDevices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_AudioOutDevices.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_AudioOutDevices.ForeColor = System.Drawing.Color.Black
        Me.cmb_AudioOutDevices.IntegralHeight = False
        Me.cmb_AudioOutDevices.ItemHeight = 11
        Me.cmb_AudioOutDevices.Items.AddRange(New Object() {"Auto"})
        Me.cmb_AudioOutDevices.Location = New System.Drawing.Point(12, 18)
        Me.cmb_AudioOutDevices.Name = "cmb_AudioOutDevices"
        Me.cmb_AudioOutDevices.ShadowColor = System.Drawing.Color.LightGray
        Me.cmb_AudioOutDevices.Size = New System.Drawing.Size(102, 17)
        Me.cmb_AudioOutDevices.TabIndex = 236
        Me.cmb_AudioOutDevices.TextPosition = 1
        '
        'GroupBox_Bands
        '
        Me.GroupBox_Bands.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Bands.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox_Bands.Controls.Add(Me.Chk_ShowMinMaxFreq)
        Me.GroupBox_Bands.Controls.Add(Me.Label11)
        Me.GroupBox_Bands.Controls.Add(Me.Label10)
        Me.GroupBox_Bands.Controls.Add(Me.chk_RoundDisplayFreq)
        Me.GroupBox_Bands.Controls.Add(Me.pbox_SpectrumBars)
        Me.GroupBox_Bands.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_Bands.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox_Bands.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox_Bands.MinimumSize = New System.Drawing.Size(310, 145)
        Me.GroupBox_Bands.Name = "GroupBox_Bands"
        Me.GroupBox_Bands.Size = New System.Drawing.Size(606, 239)
        Me.GroupBox_Bands.TabIndex = 3
        Me.GroupBox_Bands.TabStop = False
        Me.GroupBox_Bands.Text = "Frequency bands"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(13, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(21, 13)
        Me.Label11.TabIndex = 167
        Me.Label11.Text = "Hz"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(13, 208)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(21, 13)
        Me.Label10.TabIndex = 166
        Me.Label10.Text = "dB"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk_RoundDisplayFreq
        '
        Me.chk_RoundDisplayFreq.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_RoundDisplayFreq.BackColor = System.Drawing.Color.Moccasin
        Me.chk_RoundDisplayFreq.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_RoundDisplayFreq.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk_RoundDisplayFreq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_RoundDisplayFreq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_RoundDisplayFreq.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.chk_RoundDisplayFreq.Location = New System.Drawing.Point(506, -1)
        Me.chk_RoundDisplayFreq.Name = "chk_RoundDisplayFreq"
        Me.chk_RoundDisplayFreq.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.chk_RoundDisplayFreq.Size = New System.Drawing.Size(86, 18)
        Me.chk_RoundDisplayFreq.TabIndex = 165
        Me.chk_RoundDisplayFreq.Text = "Round freq"
        Me.chk_RoundDisplayFreq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_RoundDisplayFreq.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox1.Controls.Add(Me.btn_AudioMixer)
        Me.GroupBox1.Controls.Add(Me.cmb_AudioInDevices)
        Me.GroupBox1.Controls.Add(Me.btn_AudioInputs)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.MaximumSize = New System.Drawing.Size(255, 280)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(123, 91)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "AudioIn Devices"
        '
        'btn_AudioMixer
        '
        Me.btn_AudioMixer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_AudioMixer.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker13.IsActive = True
        DesignerRectTracker13.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker13.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_AudioMixer.CenterPtTracker = DesignerRectTracker13
        cBlendItems14.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems14.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.btn_AudioMixer.ColorFillBlend = cBlendItems14
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.btn_AudioMixer.ColorFillBlendChecked = cBlendItems3
        Me.btn_AudioMixer.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.btn_AudioMixer.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.btn_AudioMixer.Corners.All = CType(6, Short)
        Me.btn_AudioMixer.Corners.LowerLeft = CType(6, Short)
        Me.btn_AudioMixer.Corners.LowerRight = CType(6, Short)
        Me.btn_AudioMixer.Corners.UpperLeft = CType(6, Short)
        Me.btn_AudioMixer.Corners.UpperRight = CType(6, Short)
        Me.btn_AudioMixer.DimFactorOver = 30
        Me.btn_AudioMixer.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_AudioMixer.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_AudioMixer.FocalPoints.CenterPtX = 1.0!
        Me.btn_AudioMixer.FocalPoints.CenterPtY = 1.0!
        Me.btn_AudioMixer.FocalPoints.FocusPtX = 0.0!
        Me.btn_AudioMixer.FocalPoints.FocusPtY = 0.0!
        Me.btn_AudioMixer.FocalPointsChecked.CenterPtX = 0.0!
        Me.btn_AudioMixer.FocalPointsChecked.CenterPtY = 0.0!
        Me.btn_AudioMixer.FocalPointsChecked.FocusPtX = 0.0!
        Me.btn_AudioMixer.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker14.IsActive = False
        DesignerRectTracker14.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker14.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_AudioMixer.FocusPtTracker = DesignerRectTracker14
        Me.btn_AudioMixer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_AudioMixer.ForeColor = System.Drawing.Color.Black
        Me.btn_AudioMixer.Image = Nothing
        Me.btn_AudioMixer.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioMixer.ImageIndex = 0
        Me.btn_AudioMixer.ImageSize = New System.Drawing.Size(16, 16)
        Me.btn_AudioMixer.Location = New System.Drawing.Point(12, 64)
        Me.btn_AudioMixer.Name = "btn_AudioMixer"
        Me.btn_AudioMixer.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.btn_AudioMixer.SideImage = Nothing
        Me.btn_AudioMixer.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioMixer.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_AudioMixer.Size = New System.Drawing.Size(101, 18)
        Me.btn_AudioMixer.TabIndex = 236
        Me.btn_AudioMixer.Text = "Audio mixer"
        Me.btn_AudioMixer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioMixer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_AudioMixer.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn_AudioMixer.TextShadow = System.Drawing.Color.Transparent
        '
        'cmb_AudioInDevices
        '
        Me.cmb_AudioInDevices.ArrowButtonColor = System.Drawing.Color.Transparent
        Me.cmb_AudioInDevices.ArrowColor = System.Drawing.Color.Transparent
        Me.cmb_AudioInDevices.BackColor = System.Drawing.Color.FloralWhite
        Me.cmb_AudioInDevices.BackColor_Focused = System.Drawing.Color.FloralWhite
        Me.cmb_AudioInDevices.BackColor_Over = System.Drawing.Color.Moccasin
        Me.cmb_AudioInDevices.BorderColor = System.Drawing.Color.DarkGray
        Me.cmb_AudioInDevices.BorderSize = 1
        Me.cmb_AudioInDevices.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_AudioInDevices.DropDown_BackColor = System.Drawing.Color.Cornsilk
        Me.cmb_AudioInDevices.DropDown_BackSelected = System.Drawing.Color.Moccasin
        Me.cmb_AudioInDevices.DropDown_BorderColor = System.Drawing.Color.Cornsilk
        Me.cmb_AudioInDevices.DropDown_ForeColor = System.Drawing.Color.Black
        Me.cmb_AudioInDevices.DropDown_ForeSelected = System.Drawing.Color.Black
        Me.cmb_AudioInDevices.DropDownHeight = 500
        Me.cmb_AudioInDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_AudioInDevices.DropDownWidth = 180
        Me.cmb_AudioInDevices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_AudioInDevices.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_AudioInDevices.ForeColor = System.Drawing.Color.Black
        Me.cmb_AudioInDevices.IntegralHeight = False
        Me.cmb_AudioInDevices.ItemHeight = 11
        Me.cmb_AudioInDevices.Items.AddRange(New Object() {"Auto"})
        Me.cmb_AudioInDevices.Location = New System.Drawing.Point(11, 20)
        Me.cmb_AudioInDevices.Name = "cmb_AudioInDevices"
        Me.cmb_AudioInDevices.ShadowColor = System.Drawing.Color.LightGray
        Me.cmb_AudioInDevices.Size = New System.Drawing.Size(102, 17)
        Me.cmb_AudioInDevices.TabIndex = 235
        Me.cmb_AudioInDevices.TextPosition = 1
        '
        'btn_AudioInputs
        '
        Me.btn_AudioInputs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_AudioInputs.BorderColor = System.Drawing.Color.DarkGray
        DesignerRectTracker15.IsActive = False
        DesignerRectTracker15.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker15.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_AudioInputs.CenterPtTracker = DesignerRectTracker15
        cBlendItems15.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(192, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))}
        cBlendItems15.iPoint = New Single() {0.0!, 0.8683274!, 1.0!}
        Me.btn_AudioInputs.ColorFillBlend = cBlendItems15
        cBlendItems16.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems16.iPoint = New Single() {0.0!, 0.2491103!, 1.0!}
        Me.btn_AudioInputs.ColorFillBlendChecked = cBlendItems16
        Me.btn_AudioInputs.ColorFillSolid = System.Drawing.SystemColors.Control
        Me.btn_AudioInputs.ColorFillSolidChecked = System.Drawing.SystemColors.Control
        Me.btn_AudioInputs.Corners.All = CType(6, Short)
        Me.btn_AudioInputs.Corners.LowerLeft = CType(6, Short)
        Me.btn_AudioInputs.Corners.LowerRight = CType(6, Short)
        Me.btn_AudioInputs.Corners.UpperLeft = CType(6, Short)
        Me.btn_AudioInputs.Corners.UpperRight = CType(6, Short)
        Me.btn_AudioInputs.DimFactorOver = 30
        Me.btn_AudioInputs.FillType = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_AudioInputs.FillTypeChecked = TorriTo.MyButton.eFillType.LinearVertical
        Me.btn_AudioInputs.FocalPoints.CenterPtX = 1.0!
        Me.btn_AudioInputs.FocalPoints.CenterPtY = 1.0!
        Me.btn_AudioInputs.FocalPoints.FocusPtX = 0.0!
        Me.btn_AudioInputs.FocalPoints.FocusPtY = 0.0!
        Me.btn_AudioInputs.FocalPointsChecked.CenterPtX = 0.0!
        Me.btn_AudioInputs.FocalPointsChecked.CenterPtY = 0.0!
        Me.btn_AudioInputs.FocalPointsChecked.FocusPtX = 0.0!
        Me.btn_AudioInputs.FocalPointsChecked.FocusPtY = 0.0!
        DesignerRectTracker16.IsActive = False
        DesignerRectTracker16.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker16.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_AudioInputs.FocusPtTracker = DesignerRectTracker16
        Me.btn_AudioInputs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_AudioInputs.ForeColor = System.Drawing.Color.Black
        Me.btn_AudioInputs.Image = Nothing
        Me.btn_AudioInputs.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioInputs.ImageIndex = 0
        Me.btn_AudioInputs.ImageSize = New System.Drawing.Size(16, 16)
        Me.btn_AudioInputs.Location = New System.Drawing.Point(12, 43)
        Me.btn_AudioInputs.Name = "btn_AudioInputs"
        Me.btn_AudioInputs.Shape = TorriTo.MyButton.eShape.Rectangle
        Me.btn_AudioInputs.SideImage = Nothing
        Me.btn_AudioInputs.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioInputs.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btn_AudioInputs.Size = New System.Drawing.Size(101, 18)
        Me.btn_AudioInputs.TabIndex = 234
        Me.btn_AudioInputs.Text = "Audio inputs"
        Me.btn_AudioInputs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_AudioInputs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_AudioInputs.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn_AudioInputs.TextShadow = System.Drawing.Color.Transparent
        '
        'chk_SpecLog
        '
        Me.chk_SpecLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_SpecLog.Checked = True
        Me.chk_SpecLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_SpecLog.Location = New System.Drawing.Point(13, 40)
        Me.chk_SpecLog.Name = "chk_SpecLog"
        Me.chk_SpecLog.Size = New System.Drawing.Size(99, 18)
        Me.chk_SpecLog.TabIndex = 134
        Me.chk_SpecLog.Text = "Logarithmic"
        Me.chk_SpecLog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Gainsboro
        Me.SplitContainer1.Location = New System.Drawing.Point(136, 5)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox_Bands)
        Me.SplitContainer1.Panel1MinSize = 150
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox_Spectrum)
        Me.SplitContainer1.Panel2MinSize = 150
        Me.SplitContainer1.Size = New System.Drawing.Size(606, 503)
        Me.SplitContainer1.SplitterDistance = 240
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox3.Controls.Add(Me.txt_BandsCount)
        Me.GroupBox3.Controls.Add(Me.chk_SpecLog)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 311)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(123, 64)
        Me.GroupBox3.TabIndex = 168
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Bands"
        '
        'txt_BandsCount
        '
        Me.txt_BandsCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_BandsCount.ArrowsIncrement = 1.0R
        Me.txt_BandsCount.BackColor = System.Drawing.Color.MintCream
        Me.txt_BandsCount.BackColor_Over = System.Drawing.Color.Moccasin
        Me.txt_BandsCount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_BandsCount.DimFactorGray = -65
        Me.txt_BandsCount.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_BandsCount.ForeColor = System.Drawing.Color.Black
        Me.txt_BandsCount.Increment = 0.1R
        Me.txt_BandsCount.Location = New System.Drawing.Point(67, 18)
        Me.txt_BandsCount.MaxValue = 120
        Me.txt_BandsCount.MinValue = 1
        Me.txt_BandsCount.Name = "txt_BandsCount"
        Me.txt_BandsCount.NumericValue = 31
        Me.txt_BandsCount.NumericValueInteger = 31
        Me.txt_BandsCount.RectangleColor = System.Drawing.Color.PowderBlue
        Me.txt_BandsCount.RectangleStyle = System.Windows.Forms.ButtonBorderStyle.Dashed
        Me.txt_BandsCount.RoundingStep = 0
        Me.txt_BandsCount.ShadowColor = System.Drawing.Color.LightGray
        Me.txt_BandsCount.Size = New System.Drawing.Size(46, 16)
        Me.txt_BandsCount.TabIndex = 50
        Me.txt_BandsCount.Text = "31"
        Me.txt_BandsCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Chk_ShowMinMaxFreq
        '
        Me.Chk_ShowMinMaxFreq.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chk_ShowMinMaxFreq.BackColor = System.Drawing.Color.Moccasin
        Me.Chk_ShowMinMaxFreq.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_ShowMinMaxFreq.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Chk_ShowMinMaxFreq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chk_ShowMinMaxFreq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_ShowMinMaxFreq.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.Chk_ShowMinMaxFreq.Location = New System.Drawing.Point(379, -1)
        Me.Chk_ShowMinMaxFreq.Name = "Chk_ShowMinMaxFreq"
        Me.Chk_ShowMinMaxFreq.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.Chk_ShowMinMaxFreq.Size = New System.Drawing.Size(123, 18)
        Me.Chk_ShowMinMaxFreq.TabIndex = 168
        Me.Chk_ShowMinMaxFreq.Text = "Show min max freq"
        Me.Chk_ShowMinMaxFreq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Chk_ShowMinMaxFreq.UseVisualStyleBackColor = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 514)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 480)
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TorriTo"
        CType(Me.pbox_SpectrumBars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbox_Spectrum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Spectrum.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox_Bands.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
