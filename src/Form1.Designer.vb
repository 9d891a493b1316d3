Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ProgressBarBL = New System.Windows.Forms.ProgressBar
        Me.ProgressBarContrast = New System.Windows.Forms.ProgressBar
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnMeasure = New System.Windows.Forms.Button
        Me.btnNav2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.btnInitMag = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ComboBoxStationDir = New System.Windows.Forms.ComboBox
        Me.ComboBoxLineDir = New System.Windows.Forms.ComboBox
        Me.CheckBoxAutoStationInc = New System.Windows.Forms.CheckBox
        Me.btnStationDWN = New System.Windows.Forms.Button
        Me.btnStationUP = New System.Windows.Forms.Button
        Me.btnLineDWN = New System.Windows.Forms.Button
        Me.btnLineUP = New System.Windows.Forms.Button
        Me.tboxLine = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.tboxLineInc = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.tboxStation = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.tboxStationInc = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSurvayName = New System.Windows.Forms.TextBox
        Me.txtOperatorName = New System.Windows.Forms.TextBox
        Me.txtLatitude = New System.Windows.Forms.TextBox
        Me.txtLongitude = New System.Windows.Forms.TextBox
        Me.txtAltitude = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBoxMapNav = New System.Windows.Forms.CheckBox
        Me.btnSaveNewSetup = New System.Windows.Forms.Button
        Me.CBAutoDataBackup = New System.Windows.Forms.CheckBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.btnOpenDataFile = New System.Windows.Forms.Button
        Me.btnOpenMapFile = New System.Windows.Forms.Button
        Me.btnOpenMapInfo = New System.Windows.Forms.Button
        Me.btnOpenWpFile = New System.Windows.Forms.Button
        Me.CheckBoxUsingGPS = New System.Windows.Forms.CheckBox
        Me.txtGPSOffset = New System.Windows.Forms.TextBox
        Me.ComboBoxMode = New System.Windows.Forms.ComboBox
        Me.ComboBoxReadTime = New System.Windows.Forms.ComboBox
        Me.tboxField = New System.Windows.Forms.TextBox
        Me.tboxBaseField = New System.Windows.Forms.TextBox
        Me.ComboBoxBW = New System.Windows.Forms.ComboBox
        Me.ComboBoxSensorSep = New System.Windows.Forms.ComboBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PanelOldNumSensor1And2 = New System.Windows.Forms.Panel
        Me.lblOldNoise1 = New System.Windows.Forms.Label
        Me.lblOldGrad12 = New System.Windows.Forms.Label
        Me.lblOldNumH2 = New System.Windows.Forms.Label
        Me.lblBigLatLong = New System.Windows.Forms.Label
        Me.lblOldNumH1 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.PanelTrace = New System.Windows.Forms.Panel
        Me.lblTraceScl = New System.Windows.Forms.Label
        Me.PanelNumSensor1And2 = New System.Windows.Forms.Panel
        Me.lblGrad12 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblNumH2 = New System.Windows.Forms.Label
        Me.lblNumH1 = New System.Windows.Forms.Label
        Me.lblNoise1 = New System.Windows.Forms.Label
        Me.PanelNoteEntry = New System.Windows.Forms.Panel
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.ComboBoxNoteDefs = New System.Windows.Forms.ComboBox
        Me.btnCancelNote = New System.Windows.Forms.Button
        Me.btnRecordNote = New System.Windows.Forms.Button
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.PictureSTUP = New System.Windows.Forms.PictureBox
        Me.PictureSTDWN = New System.Windows.Forms.PictureBox
        Me.ButLineMinus = New System.Windows.Forms.Button
        Me.ButLinePlus = New System.Windows.Forms.Button
        Me.lblOffCourse = New System.Windows.Forms.Label
        Me.PictureBoxNoFile = New System.Windows.Forms.PictureBox
        Me.pbHank2 = New System.Windows.Forms.PictureBox
        Me.pbHank3 = New System.Windows.Forms.PictureBox
        Me.btnFileMeasureMap = New System.Windows.Forms.Button
        Me.pbHankR = New System.Windows.Forms.PictureBox
        Me.pbArrived = New System.Windows.Forms.PictureBox
        Me.PanelNumSensor3And4 = New System.Windows.Forms.Panel
        Me.lblGrad34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblNumH4 = New System.Windows.Forms.Label
        Me.lblNumH3 = New System.Windows.Forms.Label
        Me.lblNoise2 = New System.Windows.Forms.Label
        Me.pbReversed = New System.Windows.Forms.PictureBox
        Me.pbTurnRight = New System.Windows.Forms.PictureBox
        Me.pbTurnLeft = New System.Windows.Forms.PictureBox
        Me.pbStraightUp = New System.Windows.Forms.PictureBox
        Me.PictureBoxMap = New System.Windows.Forms.PictureBox
        Me.lblUTC = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.lblLineXLat = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.lblStationYLon = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.PanelGraph = New System.Windows.Forms.Panel
        Me.PanelGrfSensor3And4 = New System.Windows.Forms.Panel
        Me.lblGraphGrad34 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.lblGraphH4 = New System.Windows.Forms.Label
        Me.lblGraphH3 = New System.Windows.Forms.Label
        Me.lblGraphNoise2 = New System.Windows.Forms.Label
        Me.PanelGrfSensor1And2 = New System.Windows.Forms.Panel
        Me.lblGraphGrad12 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.lblGraphH2 = New System.Windows.Forms.Label
        Me.lblGraphH1 = New System.Windows.Forms.Label
        Me.lblGraphNoise1 = New System.Windows.Forms.Label
        Me.btnClearGraphic = New System.Windows.Forms.Button
        Me.pbArrivedg = New System.Windows.Forms.PictureBox
        Me.pbReversedg = New System.Windows.Forms.PictureBox
        Me.pbStraightUpg = New System.Windows.Forms.PictureBox
        Me.pbTurnRightg = New System.Windows.Forms.PictureBox
        Me.pbTurnLeftg = New System.Windows.Forms.PictureBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.ComboBoxGraphData = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.ComboBoxScaleGraphic = New System.Windows.Forms.ComboBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.txtBoxUTC = New System.Windows.Forms.TextBox
        Me.btnStartGPS = New System.Windows.Forms.Button
        Me.txtBoxLat = New System.Windows.Forms.TextBox
        Me.btnPPS = New System.Windows.Forms.Button
        Me.txtBoxLong = New System.Windows.Forms.TextBox
        Me.txtBoxAlt = New System.Windows.Forms.TextBox
        Me.txtBoxHDOP = New System.Windows.Forms.TextBox
        Me.txtBoxSat = New System.Windows.Forms.TextBox
        Me.txtboxgpsqual = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.btnGridSet = New System.Windows.Forms.Button
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.CheckBoxGPSMAPView = New System.Windows.Forms.CheckBox
        Me.btnPPSCheck = New System.Windows.Forms.Button
        Me.txtBoxGPSOut = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.ComboBoxEllipsoid = New System.Windows.Forms.ComboBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.txtboxdY = New System.Windows.Forms.TextBox
        Me.txtboxdX = New System.Windows.Forms.TextBox
        Me.txtboxdZ = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.ComboBoxGPSCOO = New System.Windows.Forms.ComboBox
        Me.ComboBoxExtBaud = New System.Windows.Forms.ComboBox
        Me.CheckBoxExtGPS = New System.Windows.Forms.CheckBox
        Me.CheckBoxWAAS = New System.Windows.Forms.CheckBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.PictureBoxGPSview = New System.Windows.Forms.PictureBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.btnTimeDate = New System.Windows.Forms.Button
        Me.Label50 = New System.Windows.Forms.Label
        Me.btnUserGuide = New System.Windows.Forms.Button
        Me.btnGraphicRecall = New System.Windows.Forms.Button
        Me.btnTextReader = New System.Windows.Forms.Button
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.btnEraseDram = New System.Windows.Forms.Button
        Me.btnEraseCF = New System.Windows.Forms.Button
        Me.lblMemFreeDram = New System.Windows.Forms.Label
        Me.lblMemFreeCF = New System.Windows.Forms.Label
        Me.txtFlash = New System.Windows.Forms.TextBox
        Me.txtDram = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtCmag = New System.Windows.Forms.TextBox
        Me.txtOS = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.tboxCycleTime = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnEnterNotes = New System.Windows.Forms.Button
        Me.btnNavThreshold = New System.Windows.Forms.Button
        Me.BtnWpMode = New System.Windows.Forms.Button
        Me.TextBoxHipChain = New System.Windows.Forms.TextBox
        Me.CheckBoxHC = New System.Windows.Forms.CheckBox
        Me.txtPitch = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblOldNoise12 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TimerMeasur = New System.Windows.Forms.Timer
        Me.TimerPaintGraph = New System.Windows.Forms.Timer
        Me.TimerGPS = New System.Windows.Forms.Timer
        Me.TimerInfo = New System.Windows.Forms.Timer
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel
        Me.CheckBoxUseKeys = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelOldNumSensor1And2.SuspendLayout()
        Me.PanelTrace.SuspendLayout()
        Me.PanelNumSensor1And2.SuspendLayout()
        Me.PanelNoteEntry.SuspendLayout()
        Me.PanelNumSensor3And4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.PanelGraph.SuspendLayout()
        Me.PanelGrfSensor3And4.SuspendLayout()
        Me.PanelGrfSensor1And2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(640, 240)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.AutoScrollMargin = New System.Drawing.Size(5, 0)
        Me.TabPage1.Controls.Add(Me.ProgressBarBL)
        Me.TabPage1.Controls.Add(Me.ProgressBarContrast)
        Me.TabPage1.Controls.Add(Me.btnExit)
        Me.TabPage1.Controls.Add(Me.btnMeasure)
        Me.TabPage1.Controls.Add(Me.btnNav2)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(632, 211)
        Me.TabPage1.Text = "Main"
        '
        'ProgressBarBL
        '
        Me.ProgressBarBL.Enabled = False
        Me.ProgressBarBL.Location = New System.Drawing.Point(14, 8)
        Me.ProgressBarBL.Maximum = 255
        Me.ProgressBarBL.Name = "ProgressBarBL"
        Me.ProgressBarBL.Size = New System.Drawing.Size(112, 16)
        Me.ProgressBarBL.Visible = False
        '
        'ProgressBarContrast
        '
        Me.ProgressBarContrast.Location = New System.Drawing.Point(328, 187)
        Me.ProgressBarContrast.Maximum = 255
        Me.ProgressBarContrast.Name = "ProgressBarContrast"
        Me.ProgressBarContrast.Size = New System.Drawing.Size(112, 16)
        Me.ProgressBarContrast.Visible = False
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(538, 134)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 48)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "EXIT"
        '
        'btnMeasure
        '
        Me.btnMeasure.Location = New System.Drawing.Point(14, 138)
        Me.btnMeasure.Name = "btnMeasure"
        Me.btnMeasure.Size = New System.Drawing.Size(64, 44)
        Me.btnMeasure.TabIndex = 3
        Me.btnMeasure.Text = "Measure"
        Me.btnMeasure.Visible = False
        '
        'btnNav2
        '
        Me.btnNav2.Location = New System.Drawing.Point(560, 16)
        Me.btnNav2.Name = "btnNav2"
        Me.btnNav2.Size = New System.Drawing.Size(56, 16)
        Me.btnNav2.TabIndex = 4
        Me.btnNav2.Text = "Nav2"
        Me.btnNav2.Visible = False
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(427, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.Text = "TM  Fentetix LTD"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular)
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(221, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 24)
        Me.Label1.Text = "ENVI CS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(104, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(400, 168)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(104, 40)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(400, 168)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Controls.Add(Me.Panel9)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(632, 211)
        Me.TabPage2.Text = "Setup"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.btnInitMag)
        Me.Panel9.Location = New System.Drawing.Point(496, 2)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(120, 19)
        '
        'btnInitMag
        '
        Me.btnInitMag.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnInitMag.Location = New System.Drawing.Point(8, 3)
        Me.btnInitMag.Name = "btnInitMag"
        Me.btnInitMag.Size = New System.Drawing.Size(104, 16)
        Me.btnInitMag.TabIndex = 0
        Me.btnInitMag.TabStop = False
        Me.btnInitMag.Text = "Initialize Mag "
        Me.btnInitMag.Visible = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label21.Location = New System.Drawing.Point(8, 160)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(192, 24)
        Me.Label21.Text = "Station Designation Options                                        "
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Aqua
        Me.Panel3.Controls.Add(Me.ComboBoxStationDir)
        Me.Panel3.Controls.Add(Me.ComboBoxLineDir)
        Me.Panel3.Controls.Add(Me.CheckBoxAutoStationInc)
        Me.Panel3.Controls.Add(Me.btnStationDWN)
        Me.Panel3.Controls.Add(Me.btnStationUP)
        Me.Panel3.Controls.Add(Me.btnLineDWN)
        Me.Panel3.Controls.Add(Me.btnLineUP)
        Me.Panel3.Controls.Add(Me.tboxLine)
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.tboxLineInc)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.tboxStation)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.tboxStationInc)
        Me.Panel3.Location = New System.Drawing.Point(8, 187)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(280, 112)
        '
        'ComboBoxStationDir
        '
        Me.ComboBoxStationDir.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ComboBoxStationDir.Items.Add("E")
        Me.ComboBoxStationDir.Items.Add("W")
        Me.ComboBoxStationDir.Items.Add("N")
        Me.ComboBoxStationDir.Items.Add("S")
        Me.ComboBoxStationDir.Items.Add("+")
        Me.ComboBoxStationDir.Items.Add("-")
        Me.ComboBoxStationDir.Location = New System.Drawing.Point(232, 32)
        Me.ComboBoxStationDir.Name = "ComboBoxStationDir"
        Me.ComboBoxStationDir.Size = New System.Drawing.Size(40, 21)
        Me.ComboBoxStationDir.TabIndex = 0
        '
        'ComboBoxLineDir
        '
        Me.ComboBoxLineDir.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ComboBoxLineDir.Items.Add("E")
        Me.ComboBoxLineDir.Items.Add("W")
        Me.ComboBoxLineDir.Items.Add("N")
        Me.ComboBoxLineDir.Items.Add("S")
        Me.ComboBoxLineDir.Items.Add("+")
        Me.ComboBoxLineDir.Items.Add("-")
        Me.ComboBoxLineDir.Location = New System.Drawing.Point(232, 8)
        Me.ComboBoxLineDir.Name = "ComboBoxLineDir"
        Me.ComboBoxLineDir.Size = New System.Drawing.Size(40, 21)
        Me.ComboBoxLineDir.TabIndex = 1
        '
        'CheckBoxAutoStationInc
        '
        Me.CheckBoxAutoStationInc.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxAutoStationInc.Location = New System.Drawing.Point(96, 64)
        Me.CheckBoxAutoStationInc.Name = "CheckBoxAutoStationInc"
        Me.CheckBoxAutoStationInc.Size = New System.Drawing.Size(56, 16)
        Me.CheckBoxAutoStationInc.TabIndex = 2
        Me.CheckBoxAutoStationInc.Text = "Auto "
        '
        'btnStationDWN
        '
        Me.btnStationDWN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnStationDWN.Location = New System.Drawing.Point(96, 32)
        Me.btnStationDWN.Name = "btnStationDWN"
        Me.btnStationDWN.Size = New System.Drawing.Size(24, 24)
        Me.btnStationDWN.TabIndex = 3
        Me.btnStationDWN.Text = "-"
        '
        'btnStationUP
        '
        Me.btnStationUP.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnStationUP.Location = New System.Drawing.Point(120, 32)
        Me.btnStationUP.Name = "btnStationUP"
        Me.btnStationUP.Size = New System.Drawing.Size(24, 24)
        Me.btnStationUP.TabIndex = 4
        Me.btnStationUP.Text = "+"
        '
        'btnLineDWN
        '
        Me.btnLineDWN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnLineDWN.Location = New System.Drawing.Point(96, 8)
        Me.btnLineDWN.Name = "btnLineDWN"
        Me.btnLineDWN.Size = New System.Drawing.Size(24, 24)
        Me.btnLineDWN.TabIndex = 5
        Me.btnLineDWN.Text = "-"
        '
        'btnLineUP
        '
        Me.btnLineUP.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnLineUP.Location = New System.Drawing.Point(120, 8)
        Me.btnLineUP.Name = "btnLineUP"
        Me.btnLineUP.Size = New System.Drawing.Size(24, 24)
        Me.btnLineUP.TabIndex = 6
        Me.btnLineUP.Text = "+"
        '
        'tboxLine
        '
        Me.tboxLine.Location = New System.Drawing.Point(152, 8)
        Me.tboxLine.MaxLength = 9
        Me.tboxLine.Name = "tboxLine"
        Me.tboxLine.Size = New System.Drawing.Size(80, 23)
        Me.tboxLine.TabIndex = 7
        Me.tboxLine.WordWrap = False
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label22.Location = New System.Drawing.Point(8, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(104, 16)
        Me.Label22.Text = "Line Increment:"
        '
        'tboxLineInc
        '
        Me.tboxLineInc.Location = New System.Drawing.Point(160, 80)
        Me.tboxLineInc.MaxLength = 9
        Me.tboxLineInc.Name = "tboxLineInc"
        Me.tboxLineInc.Size = New System.Drawing.Size(72, 23)
        Me.tboxLineInc.TabIndex = 9
        Me.tboxLineInc.WordWrap = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label18.Location = New System.Drawing.Point(8, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 16)
        Me.Label18.Text = "Line/X:"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.Location = New System.Drawing.Point(8, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.Text = "Station/Y:"
        '
        'tboxStation
        '
        Me.tboxStation.Location = New System.Drawing.Point(152, 32)
        Me.tboxStation.MaxLength = 9
        Me.tboxStation.Name = "tboxStation"
        Me.tboxStation.Size = New System.Drawing.Size(80, 23)
        Me.tboxStation.TabIndex = 12
        Me.tboxStation.WordWrap = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label20.Location = New System.Drawing.Point(8, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.Text = "Station Inc.:"
        '
        'tboxStationInc
        '
        Me.tboxStationInc.Location = New System.Drawing.Point(160, 56)
        Me.tboxStationInc.MaxLength = 9
        Me.tboxStationInc.Name = "tboxStationInc"
        Me.tboxStationInc.Size = New System.Drawing.Size(72, 23)
        Me.tboxStationInc.TabIndex = 14
        Me.tboxStationInc.WordWrap = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 13)
        Me.Label14.Text = "Survey Options                                        "
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Aqua
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtSurvayName)
        Me.Panel2.Controls.Add(Me.txtOperatorName)
        Me.Panel2.Controls.Add(Me.txtLatitude)
        Me.Panel2.Controls.Add(Me.txtLongitude)
        Me.Panel2.Controls.Add(Me.txtAltitude)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Location = New System.Drawing.Point(8, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(280, 133)
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(8, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.Text = "Altitude:"
        '
        'txtSurvayName
        '
        Me.txtSurvayName.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtSurvayName.Location = New System.Drawing.Point(120, 4)
        Me.txtSurvayName.MaxLength = 20
        Me.txtSurvayName.Name = "txtSurvayName"
        Me.txtSurvayName.Size = New System.Drawing.Size(152, 19)
        Me.txtSurvayName.TabIndex = 0
        '
        'txtOperatorName
        '
        Me.txtOperatorName.AcceptsReturn = True
        Me.txtOperatorName.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtOperatorName.Location = New System.Drawing.Point(120, 25)
        Me.txtOperatorName.MaxLength = 20
        Me.txtOperatorName.Name = "txtOperatorName"
        Me.txtOperatorName.Size = New System.Drawing.Size(152, 19)
        Me.txtOperatorName.TabIndex = 1
        '
        'txtLatitude
        '
        Me.txtLatitude.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtLatitude.Location = New System.Drawing.Point(160, 67)
        Me.txtLatitude.MaxLength = 10
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.Size = New System.Drawing.Size(112, 19)
        Me.txtLatitude.TabIndex = 2
        '
        'txtLongitude
        '
        Me.txtLongitude.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtLongitude.Location = New System.Drawing.Point(160, 88)
        Me.txtLongitude.MaxLength = 10
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.Size = New System.Drawing.Size(112, 19)
        Me.txtLongitude.TabIndex = 3
        '
        'txtAltitude
        '
        Me.txtAltitude.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtAltitude.Location = New System.Drawing.Point(200, 109)
        Me.txtAltitude.MaxLength = 9
        Me.txtAltitude.Name = "txtAltitude"
        Me.txtAltitude.Size = New System.Drawing.Size(72, 19)
        Me.txtAltitude.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.Text = "Survey Name:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(8, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 16)
        Me.Label10.Text = "Operator Name:"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(8, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.Text = "Latitude:"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(8, 91)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 16)
        Me.Label13.Text = "Longitude:"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label11.Location = New System.Drawing.Point(149, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 24)
        Me.Label11.Text = "Grid Coordinates"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label3.Location = New System.Drawing.Point(320, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 13)
        Me.Label3.Text = "Parameter Options                                        "
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Aqua
        Me.Panel1.Controls.Add(Me.CheckBoxMapNav)
        Me.Panel1.Controls.Add(Me.btnSaveNewSetup)
        Me.Panel1.Controls.Add(Me.CBAutoDataBackup)
        Me.Panel1.Controls.Add(Me.Label66)
        Me.Panel1.Controls.Add(Me.btnOpenDataFile)
        Me.Panel1.Controls.Add(Me.btnOpenMapFile)
        Me.Panel1.Controls.Add(Me.btnOpenMapInfo)
        Me.Panel1.Controls.Add(Me.btnOpenWpFile)
        Me.Panel1.Controls.Add(Me.CheckBoxUsingGPS)
        Me.Panel1.Controls.Add(Me.txtGPSOffset)
        Me.Panel1.Controls.Add(Me.ComboBoxMode)
        Me.Panel1.Controls.Add(Me.ComboBoxReadTime)
        Me.Panel1.Controls.Add(Me.tboxField)
        Me.Panel1.Controls.Add(Me.tboxBaseField)
        Me.Panel1.Controls.Add(Me.ComboBoxBW)
        Me.Panel1.Controls.Add(Me.ComboBoxSensorSep)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Controls.Add(Me.Label60)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label56)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(320, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(296, 272)
        '
        'CheckBoxMapNav
        '
        Me.CheckBoxMapNav.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxMapNav.Location = New System.Drawing.Point(170, 149)
        Me.CheckBoxMapNav.Name = "CheckBoxMapNav"
        Me.CheckBoxMapNav.Size = New System.Drawing.Size(126, 17)
        Me.CheckBoxMapNav.TabIndex = 21
        Me.CheckBoxMapNav.Text = "Map Navigate"
        '
        'btnSaveNewSetup
        '
        Me.btnSaveNewSetup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSaveNewSetup.Location = New System.Drawing.Point(152, 243)
        Me.btnSaveNewSetup.Name = "btnSaveNewSetup"
        Me.btnSaveNewSetup.Size = New System.Drawing.Size(136, 24)
        Me.btnSaveNewSetup.TabIndex = 27
        Me.btnSaveNewSetup.TabStop = False
        Me.btnSaveNewSetup.Text = "Save New Setup"
        Me.btnSaveNewSetup.Visible = False
        '
        'CBAutoDataBackup
        '
        Me.CBAutoDataBackup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CBAutoDataBackup.Location = New System.Drawing.Point(8, 195)
        Me.CBAutoDataBackup.Name = "CBAutoDataBackup"
        Me.CBAutoDataBackup.Size = New System.Drawing.Size(144, 16)
        Me.CBAutoDataBackup.TabIndex = 25
        Me.CBAutoDataBackup.Text = "Auto Data Backup"
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label66.Location = New System.Drawing.Point(70, 150)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(66, 16)
        Me.Label66.Text = "GPS Offs:"
        '
        'btnOpenDataFile
        '
        Me.btnOpenDataFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnOpenDataFile.Location = New System.Drawing.Point(8, 243)
        Me.btnOpenDataFile.Name = "btnOpenDataFile"
        Me.btnOpenDataFile.Size = New System.Drawing.Size(136, 24)
        Me.btnOpenDataFile.TabIndex = 26
        Me.btnOpenDataFile.TabStop = False
        Me.btnOpenDataFile.Text = "Open Data File"
        Me.btnOpenDataFile.Visible = False
        '
        'btnOpenMapFile
        '
        Me.btnOpenMapFile.Enabled = False
        Me.btnOpenMapFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnOpenMapFile.Location = New System.Drawing.Point(162, 219)
        Me.btnOpenMapFile.Name = "btnOpenMapFile"
        Me.btnOpenMapFile.Size = New System.Drawing.Size(126, 20)
        Me.btnOpenMapFile.TabIndex = 24
        Me.btnOpenMapFile.Text = "(3)  Open Map  File"
        Me.btnOpenMapFile.Visible = False
        '
        'btnOpenMapInfo
        '
        Me.btnOpenMapInfo.Enabled = False
        Me.btnOpenMapInfo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnOpenMapInfo.Location = New System.Drawing.Point(162, 195)
        Me.btnOpenMapInfo.Name = "btnOpenMapInfo"
        Me.btnOpenMapInfo.Size = New System.Drawing.Size(126, 19)
        Me.btnOpenMapInfo.TabIndex = 23
        Me.btnOpenMapInfo.Text = "(2)  Open Map Info"
        Me.btnOpenMapInfo.Visible = False
        '
        'btnOpenWpFile
        '
        Me.btnOpenWpFile.Enabled = False
        Me.btnOpenWpFile.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnOpenWpFile.Location = New System.Drawing.Point(162, 171)
        Me.btnOpenWpFile.Name = "btnOpenWpFile"
        Me.btnOpenWpFile.Size = New System.Drawing.Size(126, 20)
        Me.btnOpenWpFile.TabIndex = 22
        Me.btnOpenWpFile.Text = "(1)  Open Wp's File"
        Me.btnOpenWpFile.Visible = False
        '
        'CheckBoxUsingGPS
        '
        Me.CheckBoxUsingGPS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxUsingGPS.Location = New System.Drawing.Point(8, 150)
        Me.CheckBoxUsingGPS.Name = "CheckBoxUsingGPS"
        Me.CheckBoxUsingGPS.Size = New System.Drawing.Size(56, 16)
        Me.CheckBoxUsingGPS.TabIndex = 19
        Me.CheckBoxUsingGPS.Text = "GPS"
        '
        'txtGPSOffset
        '
        Me.txtGPSOffset.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.txtGPSOffset.Location = New System.Drawing.Point(138, 147)
        Me.txtGPSOffset.MaxLength = 5
        Me.txtGPSOffset.Name = "txtGPSOffset"
        Me.txtGPSOffset.Size = New System.Drawing.Size(26, 19)
        Me.txtGPSOffset.TabIndex = 20
        Me.txtGPSOffset.Text = "1.5"
        '
        'ComboBoxMode
        '
        Me.ComboBoxMode.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxMode.Items.Add("Stop and Go")
        Me.ComboBoxMode.Items.Add("Search/BaseS")
        Me.ComboBoxMode.Location = New System.Drawing.Point(176, 2)
        Me.ComboBoxMode.Name = "ComboBoxMode"
        Me.ComboBoxMode.Size = New System.Drawing.Size(112, 19)
        Me.ComboBoxMode.TabIndex = 5
        '
        'ComboBoxReadTime
        '
        Me.ComboBoxReadTime.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxReadTime.Items.Add("1")
        Me.ComboBoxReadTime.Items.Add("2")
        Me.ComboBoxReadTime.Items.Add("5")
        Me.ComboBoxReadTime.Items.Add("10")
        Me.ComboBoxReadTime.Location = New System.Drawing.Point(232, 25)
        Me.ComboBoxReadTime.Name = "ComboBoxReadTime"
        Me.ComboBoxReadTime.Size = New System.Drawing.Size(56, 19)
        Me.ComboBoxReadTime.TabIndex = 6
        '
        'tboxField
        '
        Me.tboxField.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tboxField.Location = New System.Drawing.Point(99, 50)
        Me.tboxField.MaxLength = 9
        Me.tboxField.Name = "tboxField"
        Me.tboxField.Size = New System.Drawing.Size(44, 19)
        Me.tboxField.TabIndex = 8
        '
        'tboxBaseField
        '
        Me.tboxBaseField.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tboxBaseField.Location = New System.Drawing.Point(248, 50)
        Me.tboxBaseField.MaxLength = 9
        Me.tboxBaseField.Name = "tboxBaseField"
        Me.tboxBaseField.Size = New System.Drawing.Size(40, 19)
        Me.tboxBaseField.TabIndex = 9
        Me.tboxBaseField.Text = "99999"
        '
        'ComboBoxBW
        '
        Me.ComboBoxBW.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxBW.Items.Add("0.5")
        Me.ComboBoxBW.Items.Add("1")
        Me.ComboBoxBW.Items.Add("2")
        Me.ComboBoxBW.Items.Add("4")
        Me.ComboBoxBW.Items.Add("8")
        Me.ComboBoxBW.Location = New System.Drawing.Point(248, 77)
        Me.ComboBoxBW.Name = "ComboBoxBW"
        Me.ComboBoxBW.Size = New System.Drawing.Size(40, 19)
        Me.ComboBoxBW.TabIndex = 10
        '
        'ComboBoxSensorSep
        '
        Me.ComboBoxSensorSep.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxSensorSep.Items.Add("0.5")
        Me.ComboBoxSensorSep.Items.Add("1.0")
        Me.ComboBoxSensorSep.Items.Add("1.5")
        Me.ComboBoxSensorSep.Items.Add("2")
        Me.ComboBoxSensorSep.Items.Add("3")
        Me.ComboBoxSensorSep.Items.Add("4")
        Me.ComboBoxSensorSep.Items.Add("5")
        Me.ComboBoxSensorSep.Items.Add("10")
        Me.ComboBoxSensorSep.Items.Add("20")
        Me.ComboBoxSensorSep.Items.Add("30")
        Me.ComboBoxSensorSep.Items.Add("40")
        Me.ComboBoxSensorSep.Items.Add("50")
        Me.ComboBoxSensorSep.Items.Add("100")
        Me.ComboBoxSensorSep.Location = New System.Drawing.Point(232, 102)
        Me.ComboBoxSensorSep.Name = "ComboBoxSensorSep"
        Me.ComboBoxSensorSep.Size = New System.Drawing.Size(56, 19)
        Me.ComboBoxSensorSep.TabIndex = 14
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(138, 127)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(32, 20)
        Me.RadioButton1.TabIndex = 15
        Me.RadioButton1.Text = "1"
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(178, 127)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(32, 20)
        Me.RadioButton2.TabIndex = 16
        Me.RadioButton2.Text = "2"
        '
        'RadioButton3
        '
        Me.RadioButton3.Enabled = False
        Me.RadioButton3.Location = New System.Drawing.Point(218, 127)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(32, 20)
        Me.RadioButton3.TabIndex = 17
        Me.RadioButton3.Text = "3"
        '
        'RadioButton4
        '
        Me.RadioButton4.Enabled = False
        Me.RadioButton4.Location = New System.Drawing.Point(256, 127)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(32, 20)
        Me.RadioButton4.TabIndex = 18
        Me.RadioButton4.Text = "4"
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label60.Location = New System.Drawing.Point(8, 105)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(112, 16)
        Me.Label60.Text = "Sensor Sep. (m):"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(161, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 19)
        Me.Label16.Text = "Base Fld (nT):"
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label56.Location = New System.Drawing.Point(10, 127)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(96, 16)
        Me.Label56.Text = "# Of Sensors:"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(8, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 16)
        Me.Label8.Text = "Mode Of Operation:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(8, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.Text = "Rate (#/sec):"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(8, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 16)
        Me.Label6.Text = "Field (nT):"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(8, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.Text = "BandWidth (Hz):"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel6)
        Me.TabPage3.Controls.Add(Me.lblUTC)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.lblLineXLat)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.lblStationYLon)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(632, 211)
        Me.TabPage3.Text = "Measure(Numeric)"
        '
        'Panel6
        '
        Me.Panel6.AutoScroll = True
        Me.Panel6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel6.Controls.Add(Me.PanelOldNumSensor1And2)
        Me.Panel6.Controls.Add(Me.PanelTrace)
        Me.Panel6.Controls.Add(Me.PanelNumSensor1And2)
        Me.Panel6.Controls.Add(Me.PanelNoteEntry)
        Me.Panel6.Controls.Add(Me.PictureSTUP)
        Me.Panel6.Controls.Add(Me.PictureSTDWN)
        Me.Panel6.Controls.Add(Me.ButLineMinus)
        Me.Panel6.Controls.Add(Me.ButLinePlus)
        Me.Panel6.Controls.Add(Me.lblOffCourse)
        Me.Panel6.Controls.Add(Me.PictureBoxNoFile)
        Me.Panel6.Controls.Add(Me.pbHank2)
        Me.Panel6.Controls.Add(Me.pbHank3)
        Me.Panel6.Controls.Add(Me.btnFileMeasureMap)
        Me.Panel6.Controls.Add(Me.pbHankR)
        Me.Panel6.Controls.Add(Me.pbArrived)
        Me.Panel6.Controls.Add(Me.PanelNumSensor3And4)
        Me.Panel6.Controls.Add(Me.pbReversed)
        Me.Panel6.Controls.Add(Me.pbTurnRight)
        Me.Panel6.Controls.Add(Me.pbTurnLeft)
        Me.Panel6.Controls.Add(Me.pbStraightUp)
        Me.Panel6.Controls.Add(Me.PictureBoxMap)
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(630, 425)
        '
        'PanelOldNumSensor1And2
        '
        Me.PanelOldNumSensor1And2.BackColor = System.Drawing.Color.White
        Me.PanelOldNumSensor1And2.Controls.Add(Me.lblOldNoise1)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.lblOldGrad12)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.lblOldNumH2)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.lblBigLatLong)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.lblOldNumH1)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.Label65)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.Label64)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.Label62)
        Me.PanelOldNumSensor1And2.Controls.Add(Me.Label61)
        Me.PanelOldNumSensor1And2.Location = New System.Drawing.Point(8, 36)
        Me.PanelOldNumSensor1And2.Name = "PanelOldNumSensor1And2"
        Me.PanelOldNumSensor1And2.Size = New System.Drawing.Size(616, 163)
        '
        'lblOldNoise1
        '
        Me.lblOldNoise1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblOldNoise1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblOldNoise1.Location = New System.Drawing.Point(2, 34)
        Me.lblOldNoise1.Name = "lblOldNoise1"
        Me.lblOldNoise1.Size = New System.Drawing.Size(134, 40)
        Me.lblOldNoise1.Text = "0.003"
        Me.lblOldNoise1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOldGrad12
        '
        Me.lblOldGrad12.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblOldGrad12.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblOldGrad12.Location = New System.Drawing.Point(448, 33)
        Me.lblOldGrad12.Name = "lblOldGrad12"
        Me.lblOldGrad12.Size = New System.Drawing.Size(160, 39)
        Me.lblOldGrad12.Text = "20000.00"
        Me.lblOldGrad12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldNumH2
        '
        Me.lblOldNumH2.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblOldNumH2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblOldNumH2.Location = New System.Drawing.Point(290, 33)
        Me.lblOldNumH2.Name = "lblOldNumH2"
        Me.lblOldNumH2.Size = New System.Drawing.Size(160, 40)
        Me.lblOldNumH2.Text = "99999.99"
        Me.lblOldNumH2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBigLatLong
        '
        Me.lblBigLatLong.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblBigLatLong.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblBigLatLong.Location = New System.Drawing.Point(8, 107)
        Me.lblBigLatLong.Name = "lblBigLatLong"
        Me.lblBigLatLong.Size = New System.Drawing.Size(600, 40)
        Me.lblBigLatLong.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOldNumH1
        '
        Me.lblOldNumH1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblOldNumH1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblOldNumH1.Location = New System.Drawing.Point(144, 34)
        Me.lblOldNumH1.Name = "lblOldNumH1"
        Me.lblOldNumH1.Size = New System.Drawing.Size(160, 40)
        Me.lblOldNumH1.Text = "99999.99"
        Me.lblOldNumH1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label65
        '
        Me.Label65.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label65.Location = New System.Drawing.Point(520, 10)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(72, 24)
        Me.Label65.Text = "H2-H1:"
        '
        'Label64
        '
        Me.Label64.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label64.Location = New System.Drawing.Point(392, 10)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(40, 24)
        Me.Label64.Text = "H2:"
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label62.Location = New System.Drawing.Point(209, 10)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(40, 24)
        Me.Label62.Text = "H1:"
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label61.Location = New System.Drawing.Point(45, 10)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(64, 24)
        Me.Label61.Text = "Noise:"
        '
        'PanelTrace
        '
        Me.PanelTrace.BackColor = System.Drawing.Color.Cyan
        Me.PanelTrace.Controls.Add(Me.lblTraceScl)
        Me.PanelTrace.Location = New System.Drawing.Point(24, 140)
        Me.PanelTrace.Name = "PanelTrace"
        Me.PanelTrace.Size = New System.Drawing.Size(592, 40)
        Me.PanelTrace.Visible = False
        '
        'lblTraceScl
        '
        Me.lblTraceScl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblTraceScl.Location = New System.Drawing.Point(544, 16)
        Me.lblTraceScl.Name = "lblTraceScl"
        Me.lblTraceScl.Size = New System.Drawing.Size(40, 12)
        Me.lblTraceScl.Text = "1"
        Me.lblTraceScl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTraceScl.Visible = False
        '
        'PanelNumSensor1And2
        '
        Me.PanelNumSensor1And2.BackColor = System.Drawing.Color.Yellow
        Me.PanelNumSensor1And2.Controls.Add(Me.lblGrad12)
        Me.PanelNumSensor1And2.Controls.Add(Me.Label28)
        Me.PanelNumSensor1And2.Controls.Add(Me.Label26)
        Me.PanelNumSensor1And2.Controls.Add(Me.Label24)
        Me.PanelNumSensor1And2.Controls.Add(Me.Label23)
        Me.PanelNumSensor1And2.Controls.Add(Me.lblNumH2)
        Me.PanelNumSensor1And2.Controls.Add(Me.lblNumH1)
        Me.PanelNumSensor1And2.Controls.Add(Me.lblNoise1)
        Me.PanelNumSensor1And2.Location = New System.Drawing.Point(24, 175)
        Me.PanelNumSensor1And2.Name = "PanelNumSensor1And2"
        Me.PanelNumSensor1And2.Size = New System.Drawing.Size(592, 24)
        Me.PanelNumSensor1And2.Visible = False
        '
        'lblGrad12
        '
        Me.lblGrad12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGrad12.Location = New System.Drawing.Point(512, 8)
        Me.lblGrad12.Name = "lblGrad12"
        Me.lblGrad12.Size = New System.Drawing.Size(72, 16)
        Me.lblGrad12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label28.Location = New System.Drawing.Point(8, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(48, 16)
        Me.Label28.Text = "Noise:"
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label26.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label26.Location = New System.Drawing.Point(456, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 20)
        Me.Label26.Text = "H2-H1:"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label24.Location = New System.Drawing.Point(320, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 20)
        Me.Label24.Text = "H2:"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label23.Location = New System.Drawing.Point(160, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 20)
        Me.Label23.Text = "H1:"
        '
        'lblNumH2
        '
        Me.lblNumH2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumH2.Location = New System.Drawing.Point(352, 8)
        Me.lblNumH2.Name = "lblNumH2"
        Me.lblNumH2.Size = New System.Drawing.Size(72, 16)
        Me.lblNumH2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNumH1
        '
        Me.lblNumH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumH1.Location = New System.Drawing.Point(192, 8)
        Me.lblNumH1.Name = "lblNumH1"
        Me.lblNumH1.Size = New System.Drawing.Size(72, 16)
        Me.lblNumH1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNoise1
        '
        Me.lblNoise1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNoise1.Location = New System.Drawing.Point(56, 8)
        Me.lblNoise1.Name = "lblNoise1"
        Me.lblNoise1.Size = New System.Drawing.Size(72, 16)
        Me.lblNoise1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PanelNoteEntry
        '
        Me.PanelNoteEntry.BackColor = System.Drawing.Color.Aqua
        Me.PanelNoteEntry.Controls.Add(Me.txtNote)
        Me.PanelNoteEntry.Controls.Add(Me.ComboBoxNoteDefs)
        Me.PanelNoteEntry.Controls.Add(Me.btnCancelNote)
        Me.PanelNoteEntry.Controls.Add(Me.btnRecordNote)
        Me.PanelNoteEntry.Controls.Add(Me.Label49)
        Me.PanelNoteEntry.Controls.Add(Me.Label44)
        Me.PanelNoteEntry.Location = New System.Drawing.Point(112, 42)
        Me.PanelNoteEntry.Name = "PanelNoteEntry"
        Me.PanelNoteEntry.Size = New System.Drawing.Size(399, 141)
        Me.PanelNoteEntry.Visible = False
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(72, 16)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(312, 23)
        Me.txtNote.TabIndex = 0
        '
        'ComboBoxNoteDefs
        '
        Me.ComboBoxNoteDefs.Items.Add("""Base Line"",")
        Me.ComboBoxNoteDefs.Items.Add("""Claim Post"",")
        Me.ComboBoxNoteDefs.Items.Add("""Incline"",")
        Me.ComboBoxNoteDefs.Items.Add("""Decline"",")
        Me.ComboBoxNoteDefs.Items.Add("""Cliff"",")
        Me.ComboBoxNoteDefs.Items.Add("""Bog(swamp)"",")
        Me.ComboBoxNoteDefs.Items.Add("""Pond"",")
        Me.ComboBoxNoteDefs.Items.Add("""River"",")
        Me.ComboBoxNoteDefs.Items.Add("""Hill"",")
        Me.ComboBoxNoteDefs.Items.Add("""Visible Clay"",")
        Me.ComboBoxNoteDefs.Items.Add("""Outcrop"",")
        Me.ComboBoxNoteDefs.Items.Add("""Road"",")
        Me.ComboBoxNoteDefs.Items.Add("""Hydro Line"",")
        Me.ComboBoxNoteDefs.Items.Add("""Transmission Line"",")
        Me.ComboBoxNoteDefs.Items.Add("""Lake"",")
        Me.ComboBoxNoteDefs.Items.Add("""Ravine"",")
        Me.ComboBoxNoteDefs.Items.Add("""Telephone Line"",")
        Me.ComboBoxNoteDefs.Items.Add("""Railway Line"",")
        Me.ComboBoxNoteDefs.Items.Add("""Fence"",")
        Me.ComboBoxNoteDefs.Items.Add("""Buried Pipe"",")
        Me.ComboBoxNoteDefs.Items.Add("""Drill Hole"",")
        Me.ComboBoxNoteDefs.Items.Add("""Bridge"",")
        Me.ComboBoxNoteDefs.Items.Add("""Building"",")
        Me.ComboBoxNoteDefs.Items.Add("Rock (boulder)""")
        Me.ComboBoxNoteDefs.Location = New System.Drawing.Point(72, 40)
        Me.ComboBoxNoteDefs.Name = "ComboBoxNoteDefs"
        Me.ComboBoxNoteDefs.Size = New System.Drawing.Size(312, 23)
        Me.ComboBoxNoteDefs.TabIndex = 1
        '
        'btnCancelNote
        '
        Me.btnCancelNote.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancelNote.Location = New System.Drawing.Point(208, 88)
        Me.btnCancelNote.Name = "btnCancelNote"
        Me.btnCancelNote.Size = New System.Drawing.Size(160, 39)
        Me.btnCancelNote.TabIndex = 2
        Me.btnCancelNote.Text = "Cancel"
        '
        'btnRecordNote
        '
        Me.btnRecordNote.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnRecordNote.Location = New System.Drawing.Point(24, 88)
        Me.btnRecordNote.Name = "btnRecordNote"
        Me.btnRecordNote.Size = New System.Drawing.Size(160, 39)
        Me.btnRecordNote.TabIndex = 3
        Me.btnRecordNote.Text = "Record Note"
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label49.Location = New System.Drawing.Point(8, 48)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(64, 16)
        Me.Label49.Text = "Pre/Def:"
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label44.Location = New System.Drawing.Point(8, 24)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(48, 16)
        Me.Label44.Text = "NOTE:"
        '
        'PictureSTUP
        '
        Me.PictureSTUP.Image = CType(resources.GetObject("PictureSTUP.Image"), System.Drawing.Image)
        Me.PictureSTUP.Location = New System.Drawing.Point(16, 224)
        Me.PictureSTUP.Name = "PictureSTUP"
        Me.PictureSTUP.Size = New System.Drawing.Size(56, 48)
        '
        'PictureSTDWN
        '
        Me.PictureSTDWN.Image = CType(resources.GetObject("PictureSTDWN.Image"), System.Drawing.Image)
        Me.PictureSTDWN.Location = New System.Drawing.Point(16, 224)
        Me.PictureSTDWN.Name = "PictureSTDWN"
        Me.PictureSTDWN.Size = New System.Drawing.Size(56, 48)
        '
        'ButLineMinus
        '
        Me.ButLineMinus.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButLineMinus.Location = New System.Drawing.Point(24, 158)
        Me.ButLineMinus.Name = "ButLineMinus"
        Me.ButLineMinus.Size = New System.Drawing.Size(48, 29)
        Me.ButLineMinus.TabIndex = 2
        Me.ButLineMinus.Text = "LN-"
        Me.ButLineMinus.Visible = False
        '
        'ButLinePlus
        '
        Me.ButLinePlus.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ButLinePlus.Location = New System.Drawing.Point(24, 123)
        Me.ButLinePlus.Name = "ButLinePlus"
        Me.ButLinePlus.Size = New System.Drawing.Size(48, 29)
        Me.ButLinePlus.TabIndex = 3
        Me.ButLinePlus.Text = "LN+"
        Me.ButLinePlus.Visible = False
        '
        'lblOffCourse
        '
        Me.lblOffCourse.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblOffCourse.Location = New System.Drawing.Point(8, 78)
        Me.lblOffCourse.Name = "lblOffCourse"
        Me.lblOffCourse.Size = New System.Drawing.Size(72, 32)
        Me.lblOffCourse.Text = "100"
        Me.lblOffCourse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblOffCourse.Visible = False
        '
        'PictureBoxNoFile
        '
        Me.PictureBoxNoFile.Image = CType(resources.GetObject("PictureBoxNoFile.Image"), System.Drawing.Image)
        Me.PictureBoxNoFile.Location = New System.Drawing.Point(496, 8)
        Me.PictureBoxNoFile.Name = "PictureBoxNoFile"
        Me.PictureBoxNoFile.Size = New System.Drawing.Size(32, 32)
        '
        'pbHank2
        '
        Me.pbHank2.Image = CType(resources.GetObject("pbHank2.Image"), System.Drawing.Image)
        Me.pbHank2.Location = New System.Drawing.Point(160, 10)
        Me.pbHank2.Name = "pbHank2"
        Me.pbHank2.Size = New System.Drawing.Size(10, 10)
        Me.pbHank2.Visible = False
        '
        'pbHank3
        '
        Me.pbHank3.Image = CType(resources.GetObject("pbHank3.Image"), System.Drawing.Image)
        Me.pbHank3.Location = New System.Drawing.Point(176, 10)
        Me.pbHank3.Name = "pbHank3"
        Me.pbHank3.Size = New System.Drawing.Size(10, 10)
        Me.pbHank3.Visible = False
        '
        'btnFileMeasureMap
        '
        Me.btnFileMeasureMap.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFileMeasureMap.Location = New System.Drawing.Point(536, 8)
        Me.btnFileMeasureMap.Name = "btnFileMeasureMap"
        Me.btnFileMeasureMap.Size = New System.Drawing.Size(88, 32)
        Me.btnFileMeasureMap.TabIndex = 1
        Me.btnFileMeasureMap.Text = "Save BMP"
        '
        'pbHankR
        '
        Me.pbHankR.Image = CType(resources.GetObject("pbHankR.Image"), System.Drawing.Image)
        Me.pbHankR.Location = New System.Drawing.Point(192, 10)
        Me.pbHankR.Name = "pbHankR"
        Me.pbHankR.Size = New System.Drawing.Size(10, 10)
        Me.pbHankR.Visible = False
        '
        'pbArrived
        '
        Me.pbArrived.Image = CType(resources.GetObject("pbArrived.Image"), System.Drawing.Image)
        Me.pbArrived.Location = New System.Drawing.Point(8, 8)
        Me.pbArrived.Name = "pbArrived"
        Me.pbArrived.Size = New System.Drawing.Size(67, 67)
        '
        'PanelNumSensor3And4
        '
        Me.PanelNumSensor3And4.BackColor = System.Drawing.Color.Yellow
        Me.PanelNumSensor3And4.Controls.Add(Me.lblGrad34)
        Me.PanelNumSensor3And4.Controls.Add(Me.Label33)
        Me.PanelNumSensor3And4.Controls.Add(Me.Label34)
        Me.PanelNumSensor3And4.Controls.Add(Me.Label35)
        Me.PanelNumSensor3And4.Controls.Add(Me.Label36)
        Me.PanelNumSensor3And4.Controls.Add(Me.lblNumH4)
        Me.PanelNumSensor3And4.Controls.Add(Me.lblNumH3)
        Me.PanelNumSensor3And4.Controls.Add(Me.lblNoise2)
        Me.PanelNumSensor3And4.Location = New System.Drawing.Point(16, 328)
        Me.PanelNumSensor3And4.Name = "PanelNumSensor3And4"
        Me.PanelNumSensor3And4.Size = New System.Drawing.Size(592, 24)
        Me.PanelNumSensor3And4.Visible = False
        '
        'lblGrad34
        '
        Me.lblGrad34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGrad34.Location = New System.Drawing.Point(512, 8)
        Me.lblGrad34.Name = "lblGrad34"
        Me.lblGrad34.Size = New System.Drawing.Size(72, 16)
        Me.lblGrad34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label33.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(48, 16)
        Me.Label33.Text = "Noise:"
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label34.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label34.Location = New System.Drawing.Point(456, 8)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 20)
        Me.Label34.Text = "H4-H3:"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label35.Location = New System.Drawing.Point(320, 8)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(32, 20)
        Me.Label35.Text = "H4:"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label36.Location = New System.Drawing.Point(160, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(32, 16)
        Me.Label36.Text = "H3:"
        '
        'lblNumH4
        '
        Me.lblNumH4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumH4.Location = New System.Drawing.Point(360, 8)
        Me.lblNumH4.Name = "lblNumH4"
        Me.lblNumH4.Size = New System.Drawing.Size(64, 16)
        Me.lblNumH4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNumH3
        '
        Me.lblNumH3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumH3.Location = New System.Drawing.Point(200, 8)
        Me.lblNumH3.Name = "lblNumH3"
        Me.lblNumH3.Size = New System.Drawing.Size(64, 16)
        Me.lblNumH3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNoise2
        '
        Me.lblNoise2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNoise2.Location = New System.Drawing.Point(72, 8)
        Me.lblNoise2.Name = "lblNoise2"
        Me.lblNoise2.Size = New System.Drawing.Size(56, 16)
        Me.lblNoise2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pbReversed
        '
        Me.pbReversed.Image = CType(resources.GetObject("pbReversed.Image"), System.Drawing.Image)
        Me.pbReversed.Location = New System.Drawing.Point(16, 16)
        Me.pbReversed.Name = "pbReversed"
        Me.pbReversed.Size = New System.Drawing.Size(56, 56)
        '
        'pbTurnRight
        '
        Me.pbTurnRight.Image = CType(resources.GetObject("pbTurnRight.Image"), System.Drawing.Image)
        Me.pbTurnRight.Location = New System.Drawing.Point(8, 8)
        Me.pbTurnRight.Name = "pbTurnRight"
        Me.pbTurnRight.Size = New System.Drawing.Size(65, 65)
        '
        'pbTurnLeft
        '
        Me.pbTurnLeft.Image = CType(resources.GetObject("pbTurnLeft.Image"), System.Drawing.Image)
        Me.pbTurnLeft.Location = New System.Drawing.Point(8, 8)
        Me.pbTurnLeft.Name = "pbTurnLeft"
        Me.pbTurnLeft.Size = New System.Drawing.Size(65, 65)
        '
        'pbStraightUp
        '
        Me.pbStraightUp.Image = CType(resources.GetObject("pbStraightUp.Image"), System.Drawing.Image)
        Me.pbStraightUp.Location = New System.Drawing.Point(16, 16)
        Me.pbStraightUp.Name = "pbStraightUp"
        Me.pbStraightUp.Size = New System.Drawing.Size(56, 56)
        '
        'PictureBoxMap
        '
        Me.PictureBoxMap.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxMap.Name = "PictureBoxMap"
        Me.PictureBoxMap.Size = New System.Drawing.Size(630, 203)
        Me.PictureBoxMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'lblUTC
        '
        Me.lblUTC.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUTC.Location = New System.Drawing.Point(528, 8)
        Me.lblUTC.Name = "lblUTC"
        Me.lblUTC.Size = New System.Drawing.Size(96, 16)
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label30.Location = New System.Drawing.Point(0, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(72, 16)
        Me.Label30.Text = "Line/X/Lat:"
        '
        'lblLineXLat
        '
        Me.lblLineXLat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLineXLat.ForeColor = System.Drawing.Color.Red
        Me.lblLineXLat.Location = New System.Drawing.Point(72, 8)
        Me.lblLineXLat.Name = "lblLineXLat"
        Me.lblLineXLat.Size = New System.Drawing.Size(136, 16)
        Me.lblLineXLat.Text = "123456789123456"
        Me.lblLineXLat.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label31.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label31.Location = New System.Drawing.Point(240, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 16)
        Me.Label31.Text = "Station/Y/Lon:"
        '
        'lblStationYLon
        '
        Me.lblStationYLon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStationYLon.ForeColor = System.Drawing.Color.Red
        Me.lblStationYLon.Location = New System.Drawing.Point(336, 8)
        Me.lblStationYLon.Name = "lblStationYLon"
        Me.lblStationYLon.Size = New System.Drawing.Size(136, 16)
        Me.lblStationYLon.Text = "123456789123456"
        Me.lblStationYLon.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage4
        '
        Me.TabPage4.AutoScroll = True
        Me.TabPage4.Controls.Add(Me.PanelGraph)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.ComboBoxGraphData)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.ComboBoxScaleGraphic)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(632, 211)
        Me.TabPage4.Text = "Measure(Graphic)"
        '
        'PanelGraph
        '
        Me.PanelGraph.AutoScroll = True
        Me.PanelGraph.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PanelGraph.Controls.Add(Me.PanelGrfSensor3And4)
        Me.PanelGraph.Controls.Add(Me.PanelGrfSensor1And2)
        Me.PanelGraph.Controls.Add(Me.btnClearGraphic)
        Me.PanelGraph.Controls.Add(Me.pbArrivedg)
        Me.PanelGraph.Controls.Add(Me.pbReversedg)
        Me.PanelGraph.Controls.Add(Me.pbStraightUpg)
        Me.PanelGraph.Controls.Add(Me.pbTurnRightg)
        Me.PanelGraph.Controls.Add(Me.pbTurnLeftg)
        Me.PanelGraph.Location = New System.Drawing.Point(1, 3)
        Me.PanelGraph.Name = "PanelGraph"
        Me.PanelGraph.Size = New System.Drawing.Size(630, 176)
        '
        'PanelGrfSensor3And4
        '
        Me.PanelGrfSensor3And4.BackColor = System.Drawing.Color.Yellow
        Me.PanelGrfSensor3And4.Controls.Add(Me.lblGraphGrad34)
        Me.PanelGrfSensor3And4.Controls.Add(Me.Label53)
        Me.PanelGrfSensor3And4.Controls.Add(Me.Label54)
        Me.PanelGrfSensor3And4.Controls.Add(Me.Label55)
        Me.PanelGrfSensor3And4.Controls.Add(Me.Label57)
        Me.PanelGrfSensor3And4.Controls.Add(Me.lblGraphH4)
        Me.PanelGrfSensor3And4.Controls.Add(Me.lblGraphH3)
        Me.PanelGrfSensor3And4.Controls.Add(Me.lblGraphNoise2)
        Me.PanelGrfSensor3And4.Location = New System.Drawing.Point(16, 129)
        Me.PanelGrfSensor3And4.Name = "PanelGrfSensor3And4"
        Me.PanelGrfSensor3And4.Size = New System.Drawing.Size(592, 21)
        '
        'lblGraphGrad34
        '
        Me.lblGraphGrad34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphGrad34.Location = New System.Drawing.Point(512, 4)
        Me.lblGraphGrad34.Name = "lblGraphGrad34"
        Me.lblGraphGrad34.Size = New System.Drawing.Size(72, 16)
        Me.lblGraphGrad34.Text = "57000.01"
        Me.lblGraphGrad34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label53.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label53.Location = New System.Drawing.Point(8, 5)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(48, 16)
        Me.Label53.Text = "Noise:"
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label54.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label54.Location = New System.Drawing.Point(456, 4)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(56, 20)
        Me.Label54.Text = "H4-H3:"
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label55.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label55.Location = New System.Drawing.Point(320, 5)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(32, 20)
        Me.Label55.Text = "H4:"
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label57.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label57.Location = New System.Drawing.Point(160, 5)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(32, 16)
        Me.Label57.Text = "H3:"
        '
        'lblGraphH4
        '
        Me.lblGraphH4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphH4.Location = New System.Drawing.Point(360, 5)
        Me.lblGraphH4.Name = "lblGraphH4"
        Me.lblGraphH4.Size = New System.Drawing.Size(64, 16)
        Me.lblGraphH4.Text = "57000.01"
        Me.lblGraphH4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGraphH3
        '
        Me.lblGraphH3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphH3.Location = New System.Drawing.Point(200, 5)
        Me.lblGraphH3.Name = "lblGraphH3"
        Me.lblGraphH3.Size = New System.Drawing.Size(64, 16)
        Me.lblGraphH3.Text = "57000.01"
        Me.lblGraphH3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGraphNoise2
        '
        Me.lblGraphNoise2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphNoise2.Location = New System.Drawing.Point(72, 5)
        Me.lblGraphNoise2.Name = "lblGraphNoise2"
        Me.lblGraphNoise2.Size = New System.Drawing.Size(56, 16)
        Me.lblGraphNoise2.Text = "0.00001"
        Me.lblGraphNoise2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PanelGrfSensor1And2
        '
        Me.PanelGrfSensor1And2.BackColor = System.Drawing.Color.Yellow
        Me.PanelGrfSensor1And2.Controls.Add(Me.lblGraphGrad12)
        Me.PanelGrfSensor1And2.Controls.Add(Me.Label45)
        Me.PanelGrfSensor1And2.Controls.Add(Me.Label46)
        Me.PanelGrfSensor1And2.Controls.Add(Me.Label47)
        Me.PanelGrfSensor1And2.Controls.Add(Me.Label48)
        Me.PanelGrfSensor1And2.Controls.Add(Me.lblGraphH2)
        Me.PanelGrfSensor1And2.Controls.Add(Me.lblGraphH1)
        Me.PanelGrfSensor1And2.Controls.Add(Me.lblGraphNoise1)
        Me.PanelGrfSensor1And2.Location = New System.Drawing.Point(16, 152)
        Me.PanelGrfSensor1And2.Name = "PanelGrfSensor1And2"
        Me.PanelGrfSensor1And2.Size = New System.Drawing.Size(592, 20)
        '
        'lblGraphGrad12
        '
        Me.lblGraphGrad12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphGrad12.Location = New System.Drawing.Point(512, 4)
        Me.lblGraphGrad12.Name = "lblGraphGrad12"
        Me.lblGraphGrad12.Size = New System.Drawing.Size(72, 16)
        Me.lblGraphGrad12.Text = "57000.01"
        Me.lblGraphGrad12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label45.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label45.Location = New System.Drawing.Point(8, 4)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(48, 16)
        Me.Label45.Text = "Noise:"
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label46.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label46.Location = New System.Drawing.Point(456, 2)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(56, 20)
        Me.Label46.Text = "H2-H1:"
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label47.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label47.Location = New System.Drawing.Point(320, 2)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(32, 20)
        Me.Label47.Text = "H2:"
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label48.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label48.Location = New System.Drawing.Point(160, 2)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(32, 20)
        Me.Label48.Text = "H1:"
        '
        'lblGraphH2
        '
        Me.lblGraphH2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphH2.Location = New System.Drawing.Point(352, 2)
        Me.lblGraphH2.Name = "lblGraphH2"
        Me.lblGraphH2.Size = New System.Drawing.Size(72, 16)
        Me.lblGraphH2.Text = "57000.01"
        Me.lblGraphH2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGraphH1
        '
        Me.lblGraphH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphH1.Location = New System.Drawing.Point(192, 1)
        Me.lblGraphH1.Name = "lblGraphH1"
        Me.lblGraphH1.Size = New System.Drawing.Size(72, 16)
        Me.lblGraphH1.Text = "57000.01"
        Me.lblGraphH1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGraphNoise1
        '
        Me.lblGraphNoise1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGraphNoise1.Location = New System.Drawing.Point(56, 4)
        Me.lblGraphNoise1.Name = "lblGraphNoise1"
        Me.lblGraphNoise1.Size = New System.Drawing.Size(72, 16)
        Me.lblGraphNoise1.Text = "0.00001"
        Me.lblGraphNoise1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnClearGraphic
        '
        Me.btnClearGraphic.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnClearGraphic.Location = New System.Drawing.Point(552, 8)
        Me.btnClearGraphic.Name = "btnClearGraphic"
        Me.btnClearGraphic.Size = New System.Drawing.Size(56, 24)
        Me.btnClearGraphic.TabIndex = 3
        Me.btnClearGraphic.Text = "CLEAR"
        '
        'pbArrivedg
        '
        Me.pbArrivedg.Image = CType(resources.GetObject("pbArrivedg.Image"), System.Drawing.Image)
        Me.pbArrivedg.Location = New System.Drawing.Point(16, 8)
        Me.pbArrivedg.Name = "pbArrivedg"
        Me.pbArrivedg.Size = New System.Drawing.Size(67, 67)
        '
        'pbReversedg
        '
        Me.pbReversedg.Image = CType(resources.GetObject("pbReversedg.Image"), System.Drawing.Image)
        Me.pbReversedg.Location = New System.Drawing.Point(24, 8)
        Me.pbReversedg.Name = "pbReversedg"
        Me.pbReversedg.Size = New System.Drawing.Size(56, 56)
        '
        'pbStraightUpg
        '
        Me.pbStraightUpg.Image = CType(resources.GetObject("pbStraightUpg.Image"), System.Drawing.Image)
        Me.pbStraightUpg.Location = New System.Drawing.Point(24, 16)
        Me.pbStraightUpg.Name = "pbStraightUpg"
        Me.pbStraightUpg.Size = New System.Drawing.Size(48, 48)
        '
        'pbTurnRightg
        '
        Me.pbTurnRightg.Image = CType(resources.GetObject("pbTurnRightg.Image"), System.Drawing.Image)
        Me.pbTurnRightg.Location = New System.Drawing.Point(16, 8)
        Me.pbTurnRightg.Name = "pbTurnRightg"
        Me.pbTurnRightg.Size = New System.Drawing.Size(65, 65)
        '
        'pbTurnLeftg
        '
        Me.pbTurnLeftg.Image = CType(resources.GetObject("pbTurnLeftg.Image"), System.Drawing.Image)
        Me.pbTurnLeftg.Location = New System.Drawing.Point(16, 8)
        Me.pbTurnLeftg.Name = "pbTurnLeftg"
        Me.pbTurnLeftg.Size = New System.Drawing.Size(65, 65)
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(3, 181)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 16)
        Me.Label25.Text = "Graph:"
        '
        'ComboBoxGraphData
        '
        Me.ComboBoxGraphData.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxGraphData.Location = New System.Drawing.Point(57, 178)
        Me.ComboBoxGraphData.Name = "ComboBoxGraphData"
        Me.ComboBoxGraphData.Size = New System.Drawing.Size(104, 19)
        Me.ComboBoxGraphData.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(217, 181)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 16)
        Me.Label27.Text = "Scale:"
        '
        'ComboBoxScaleGraphic
        '
        Me.ComboBoxScaleGraphic.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxScaleGraphic.Items.Add("0.1")
        Me.ComboBoxScaleGraphic.Items.Add("1")
        Me.ComboBoxScaleGraphic.Items.Add("10")
        Me.ComboBoxScaleGraphic.Items.Add("100")
        Me.ComboBoxScaleGraphic.Items.Add("1000")
        Me.ComboBoxScaleGraphic.Items.Add("10000")
        Me.ComboBoxScaleGraphic.Location = New System.Drawing.Point(255, 178)
        Me.ComboBoxScaleGraphic.Name = "ComboBoxScaleGraphic"
        Me.ComboBoxScaleGraphic.Size = New System.Drawing.Size(64, 19)
        Me.ComboBoxScaleGraphic.TabIndex = 1
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel5)
        Me.TabPage5.Controls.Add(Me.CheckBoxGPSMAPView)
        Me.TabPage5.Controls.Add(Me.btnPPSCheck)
        Me.TabPage5.Controls.Add(Me.txtBoxGPSOut)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.Panel4)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.PictureBoxGPSview)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(632, 211)
        Me.TabPage5.Text = "GPS"
        '
        'Panel5
        '
        Me.Panel5.AutoScroll = True
        Me.Panel5.BackColor = System.Drawing.Color.Aqua
        Me.Panel5.Controls.Add(Me.txtBoxUTC)
        Me.Panel5.Controls.Add(Me.btnStartGPS)
        Me.Panel5.Controls.Add(Me.txtBoxLat)
        Me.Panel5.Controls.Add(Me.btnPPS)
        Me.Panel5.Controls.Add(Me.txtBoxLong)
        Me.Panel5.Controls.Add(Me.txtBoxAlt)
        Me.Panel5.Controls.Add(Me.txtBoxHDOP)
        Me.Panel5.Controls.Add(Me.txtBoxSat)
        Me.Panel5.Controls.Add(Me.txtboxgpsqual)
        Me.Panel5.Controls.Add(Me.Label67)
        Me.Panel5.Controls.Add(Me.btnGridSet)
        Me.Panel5.Controls.Add(Me.Label42)
        Me.Panel5.Controls.Add(Me.Label41)
        Me.Panel5.Controls.Add(Me.Label40)
        Me.Panel5.Controls.Add(Me.Label39)
        Me.Panel5.Controls.Add(Me.Label38)
        Me.Panel5.Controls.Add(Me.Label37)
        Me.Panel5.Location = New System.Drawing.Point(232, 16)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(384, 186)
        '
        'txtBoxUTC
        '
        Me.txtBoxUTC.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtBoxUTC.Location = New System.Drawing.Point(200, 6)
        Me.txtBoxUTC.Name = "txtBoxUTC"
        Me.txtBoxUTC.ReadOnly = True
        Me.txtBoxUTC.Size = New System.Drawing.Size(152, 21)
        Me.txtBoxUTC.TabIndex = 0
        Me.txtBoxUTC.TabStop = False
        Me.txtBoxUTC.WordWrap = False
        '
        'btnStartGPS
        '
        Me.btnStartGPS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnStartGPS.Location = New System.Drawing.Point(12, 154)
        Me.btnStartGPS.Name = "btnStartGPS"
        Me.btnStartGPS.Size = New System.Drawing.Size(92, 26)
        Me.btnStartGPS.TabIndex = 6
        Me.btnStartGPS.TabStop = False
        Me.btnStartGPS.Text = "INIT. GPS"
        Me.btnStartGPS.Visible = False
        '
        'txtBoxLat
        '
        Me.txtBoxLat.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtBoxLat.Location = New System.Drawing.Point(200, 29)
        Me.txtBoxLat.MaxLength = 15
        Me.txtBoxLat.Name = "txtBoxLat"
        Me.txtBoxLat.ReadOnly = True
        Me.txtBoxLat.Size = New System.Drawing.Size(152, 21)
        Me.txtBoxLat.TabIndex = 1
        Me.txtBoxLat.TabStop = False
        '
        'btnPPS
        '
        Me.btnPPS.Enabled = False
        Me.btnPPS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnPPS.Location = New System.Drawing.Point(125, 153)
        Me.btnPPS.Name = "btnPPS"
        Me.btnPPS.Size = New System.Drawing.Size(92, 27)
        Me.btnPPS.TabIndex = 7
        Me.btnPPS.TabStop = False
        Me.btnPPS.Text = "GPS SYNC"
        Me.btnPPS.Visible = False
        '
        'txtBoxLong
        '
        Me.txtBoxLong.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtBoxLong.Location = New System.Drawing.Point(200, 52)
        Me.txtBoxLong.MaxLength = 15
        Me.txtBoxLong.Name = "txtBoxLong"
        Me.txtBoxLong.ReadOnly = True
        Me.txtBoxLong.Size = New System.Drawing.Size(152, 21)
        Me.txtBoxLong.TabIndex = 2
        Me.txtBoxLong.TabStop = False
        '
        'txtBoxAlt
        '
        Me.txtBoxAlt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtBoxAlt.Location = New System.Drawing.Point(264, 75)
        Me.txtBoxAlt.MaxLength = 9
        Me.txtBoxAlt.Name = "txtBoxAlt"
        Me.txtBoxAlt.ReadOnly = True
        Me.txtBoxAlt.Size = New System.Drawing.Size(88, 21)
        Me.txtBoxAlt.TabIndex = 3
        Me.txtBoxAlt.TabStop = False
        '
        'txtBoxHDOP
        '
        Me.txtBoxHDOP.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtBoxHDOP.Location = New System.Drawing.Point(304, 98)
        Me.txtBoxHDOP.MaxLength = 4
        Me.txtBoxHDOP.Name = "txtBoxHDOP"
        Me.txtBoxHDOP.ReadOnly = True
        Me.txtBoxHDOP.Size = New System.Drawing.Size(48, 21)
        Me.txtBoxHDOP.TabIndex = 4
        Me.txtBoxHDOP.TabStop = False
        '
        'txtBoxSat
        '
        Me.txtBoxSat.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtBoxSat.Location = New System.Drawing.Point(200, 121)
        Me.txtBoxSat.Name = "txtBoxSat"
        Me.txtBoxSat.Size = New System.Drawing.Size(32, 21)
        Me.txtBoxSat.TabIndex = 5
        Me.txtBoxSat.TabStop = False
        '
        'txtboxgpsqual
        '
        Me.txtboxgpsqual.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtboxgpsqual.Location = New System.Drawing.Point(328, 121)
        Me.txtboxgpsqual.Name = "txtboxgpsqual"
        Me.txtboxgpsqual.ReadOnly = True
        Me.txtboxgpsqual.Size = New System.Drawing.Size(24, 21)
        Me.txtboxgpsqual.TabIndex = 6
        Me.txtboxgpsqual.TabStop = False
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label67.Location = New System.Drawing.Point(252, 126)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(64, 16)
        Me.Label67.Text = "GPS qual.:"
        '
        'btnGridSet
        '
        Me.btnGridSet.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Italic)
        Me.btnGridSet.Location = New System.Drawing.Point(238, 154)
        Me.btnGridSet.Name = "btnGridSet"
        Me.btnGridSet.Size = New System.Drawing.Size(114, 26)
        Me.btnGridSet.TabIndex = 8
        Me.btnGridSet.TabStop = False
        Me.btnGridSet.Text = "Mark Grid Coordinates"
        Me.btnGridSet.Visible = False
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.Location = New System.Drawing.Point(16, 126)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(104, 16)
        Me.Label42.Text = "# Of Satellites:"
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.Location = New System.Drawing.Point(16, 103)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(80, 16)
        Me.Label41.Text = "HDOP:"
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(16, 80)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 16)
        Me.Label40.Text = "Altitude (m):"
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label39.Location = New System.Drawing.Point(16, 57)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(176, 16)
        Me.Label39.Text = "Longitude (ddmm.mmmm):"
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label38.Location = New System.Drawing.Point(16, 34)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(168, 16)
        Me.Label38.Text = "Latitude (ddmm.mmmm):"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label37.Location = New System.Drawing.Point(16, 11)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(152, 16)
        Me.Label37.Text = "UTC Time (hhmmss.ss):"
        '
        'CheckBoxGPSMAPView
        '
        Me.CheckBoxGPSMAPView.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxGPSMAPView.Location = New System.Drawing.Point(557, 2)
        Me.CheckBoxGPSMAPView.Name = "CheckBoxGPSMAPView"
        Me.CheckBoxGPSMAPView.Size = New System.Drawing.Size(56, 16)
        Me.CheckBoxGPSMAPView.TabIndex = 9
        Me.CheckBoxGPSMAPView.Text = "Map"
        '
        'btnPPSCheck
        '
        Me.btnPPSCheck.Location = New System.Drawing.Point(592, 360)
        Me.btnPPSCheck.Name = "btnPPSCheck"
        Me.btnPPSCheck.Size = New System.Drawing.Size(24, 16)
        Me.btnPPSCheck.TabIndex = 4
        Me.btnPPSCheck.Visible = False
        '
        'txtBoxGPSOut
        '
        Me.txtBoxGPSOut.Location = New System.Drawing.Point(8, 392)
        Me.txtBoxGPSOut.Name = "txtBoxGPSOut"
        Me.txtBoxGPSOut.Size = New System.Drawing.Size(552, 23)
        Me.txtBoxGPSOut.TabIndex = 5
        Me.txtBoxGPSOut.Visible = False
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label29.Location = New System.Drawing.Point(18, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 16)
        Me.Label29.Text = "GPS Setup:"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Aqua
        Me.Panel4.Controls.Add(Me.ComboBoxEllipsoid)
        Me.Panel4.Controls.Add(Me.Label80)
        Me.Panel4.Controls.Add(Me.txtboxdY)
        Me.Panel4.Controls.Add(Me.txtboxdX)
        Me.Panel4.Controls.Add(Me.txtboxdZ)
        Me.Panel4.Controls.Add(Me.Label79)
        Me.Panel4.Controls.Add(Me.Label78)
        Me.Panel4.Controls.Add(Me.Label77)
        Me.Panel4.Controls.Add(Me.ComboBoxGPSCOO)
        Me.Panel4.Controls.Add(Me.ComboBoxExtBaud)
        Me.Panel4.Controls.Add(Me.CheckBoxExtGPS)
        Me.Panel4.Controls.Add(Me.CheckBoxWAAS)
        Me.Panel4.Controls.Add(Me.Label58)
        Me.Panel4.Controls.Add(Me.Label52)
        Me.Panel4.Controls.Add(Me.Label51)
        Me.Panel4.Controls.Add(Me.Label43)
        Me.Panel4.Location = New System.Drawing.Point(18, 16)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(208, 186)
        '
        'ComboBoxEllipsoid
        '
        Me.ComboBoxEllipsoid.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxEllipsoid.Items.Add("Airy 1830")
        Me.ComboBoxEllipsoid.Items.Add("Modified Airy")
        Me.ComboBoxEllipsoid.Items.Add("Australian Nationa")
        Me.ComboBoxEllipsoid.Items.Add("Bessel 1841")
        Me.ComboBoxEllipsoid.Items.Add("Bessel 1841 (Nambia)")
        Me.ComboBoxEllipsoid.Items.Add("Clarke 1866")
        Me.ComboBoxEllipsoid.Items.Add("Clarke 1880")
        Me.ComboBoxEllipsoid.Items.Add("Everest(India 1830)")
        Me.ComboBoxEllipsoid.Items.Add("Everest(Sabah Sarawak)")
        Me.ComboBoxEllipsoid.Items.Add("Everest(India 1956)")
        Me.ComboBoxEllipsoid.Items.Add("Everest(Malaysia 1969")
        Me.ComboBoxEllipsoid.Items.Add("Modified Everest")
        Me.ComboBoxEllipsoid.Items.Add("Everest(Pakistan)")
        Me.ComboBoxEllipsoid.Items.Add("Modified Fischer 1960")
        Me.ComboBoxEllipsoid.Items.Add("Helmert 1906")
        Me.ComboBoxEllipsoid.Items.Add("Hough 1960")
        Me.ComboBoxEllipsoid.Items.Add("Indonesian 1974")
        Me.ComboBoxEllipsoid.Items.Add("International 1924")
        Me.ComboBoxEllipsoid.Items.Add("Krassovsky 1940")
        Me.ComboBoxEllipsoid.Items.Add("GRS 80")
        Me.ComboBoxEllipsoid.Items.Add("South American 1969")
        Me.ComboBoxEllipsoid.Items.Add("NAD27")
        Me.ComboBoxEllipsoid.Items.Add("NAD83")
        Me.ComboBoxEllipsoid.Items.Add("WGS-72")
        Me.ComboBoxEllipsoid.Items.Add("WGS-84")
        Me.ComboBoxEllipsoid.Location = New System.Drawing.Point(64, 27)
        Me.ComboBoxEllipsoid.Name = "ComboBoxEllipsoid"
        Me.ComboBoxEllipsoid.Size = New System.Drawing.Size(136, 19)
        Me.ComboBoxEllipsoid.TabIndex = 1
        '
        'Label80
        '
        Me.Label80.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label80.Location = New System.Drawing.Point(8, 30)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(64, 16)
        Me.Label80.Text = "Ellipsoid:"
        '
        'txtboxdY
        '
        Me.txtboxdY.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.txtboxdY.Location = New System.Drawing.Point(152, 85)
        Me.txtboxdY.MaxLength = 5
        Me.txtboxdY.Name = "txtboxdY"
        Me.txtboxdY.Size = New System.Drawing.Size(48, 19)
        Me.txtboxdY.TabIndex = 3
        Me.txtboxdY.Text = "0"
        '
        'txtboxdX
        '
        Me.txtboxdX.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.txtboxdX.Location = New System.Drawing.Point(152, 64)
        Me.txtboxdX.MaxLength = 5
        Me.txtboxdX.Name = "txtboxdX"
        Me.txtboxdX.Size = New System.Drawing.Size(48, 19)
        Me.txtboxdX.TabIndex = 2
        Me.txtboxdX.Text = "0"
        '
        'txtboxdZ
        '
        Me.txtboxdZ.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.txtboxdZ.Location = New System.Drawing.Point(152, 106)
        Me.txtboxdZ.MaxLength = 5
        Me.txtboxdZ.Name = "txtboxdZ"
        Me.txtboxdZ.Size = New System.Drawing.Size(48, 19)
        Me.txtboxdZ.TabIndex = 4
        Me.txtboxdZ.Text = "0"
        '
        'Label79
        '
        Me.Label79.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label79.Location = New System.Drawing.Point(8, 109)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(32, 16)
        Me.Label79.Text = "dZ:"
        '
        'Label78
        '
        Me.Label78.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label78.Location = New System.Drawing.Point(8, 88)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(32, 16)
        Me.Label78.Text = "dY:"
        '
        'Label77
        '
        Me.Label77.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label77.Location = New System.Drawing.Point(8, 67)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(32, 16)
        Me.Label77.Text = "dX:"
        '
        'ComboBoxGPSCOO
        '
        Me.ComboBoxGPSCOO.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ComboBoxGPSCOO.Items.Add("LAT/LON")
        Me.ComboBoxGPSCOO.Items.Add("UTM")
        Me.ComboBoxGPSCOO.Items.Add("NONE")
        Me.ComboBoxGPSCOO.Location = New System.Drawing.Point(96, 6)
        Me.ComboBoxGPSCOO.Name = "ComboBoxGPSCOO"
        Me.ComboBoxGPSCOO.Size = New System.Drawing.Size(104, 19)
        Me.ComboBoxGPSCOO.TabIndex = 0
        '
        'ComboBoxExtBaud
        '
        Me.ComboBoxExtBaud.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBoxExtBaud.Items.Add("38400")
        Me.ComboBoxExtBaud.Items.Add("57600")
        Me.ComboBoxExtBaud.Location = New System.Drawing.Point(96, 127)
        Me.ComboBoxExtBaud.Name = "ComboBoxExtBaud"
        Me.ComboBoxExtBaud.Size = New System.Drawing.Size(104, 19)
        Me.ComboBoxExtBaud.TabIndex = 5
        '
        'CheckBoxExtGPS
        '
        Me.CheckBoxExtGPS.Checked = True
        Me.CheckBoxExtGPS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxExtGPS.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxExtGPS.Location = New System.Drawing.Point(8, 164)
        Me.CheckBoxExtGPS.Name = "CheckBoxExtGPS"
        Me.CheckBoxExtGPS.Size = New System.Drawing.Size(80, 16)
        Me.CheckBoxExtGPS.TabIndex = 6
        Me.CheckBoxExtGPS.TabStop = False
        Me.CheckBoxExtGPS.Text = "Ext. GPS"
        Me.CheckBoxExtGPS.Visible = False
        '
        'CheckBoxWAAS
        '
        Me.CheckBoxWAAS.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxWAAS.Location = New System.Drawing.Point(136, 164)
        Me.CheckBoxWAAS.Name = "CheckBoxWAAS"
        Me.CheckBoxWAAS.Size = New System.Drawing.Size(64, 16)
        Me.CheckBoxWAAS.TabIndex = 7
        Me.CheckBoxWAAS.TabStop = False
        Me.CheckBoxWAAS.Text = "WAAS"
        Me.CheckBoxWAAS.Visible = False
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Tahoma", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label58.Location = New System.Drawing.Point(8, 49)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(200, 16)
        Me.Label58.Text = "Local To WGS84 Parameters"
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label52.Location = New System.Drawing.Point(8, 151)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(192, 16)
        Me.Label52.Text = "GPS Sentence  ""GPRMC+ GPGGA """
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label51.Location = New System.Drawing.Point(8, 130)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(72, 16)
        Me.Label51.Text = "GPS Baud:"
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label43.Location = New System.Drawing.Point(8, 8)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(56, 16)
        Me.Label43.Text = "LOG:"
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label32.Location = New System.Drawing.Point(248, 2)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(88, 16)
        Me.Label32.Text = "GPS View:"
        '
        'PictureBoxGPSview
        '
        Me.PictureBoxGPSview.Image = CType(resources.GetObject("PictureBoxGPSview.Image"), System.Drawing.Image)
        Me.PictureBoxGPSview.Location = New System.Drawing.Point(232, 27)
        Me.PictureBoxGPSview.Name = "PictureBoxGPSview"
        Me.PictureBoxGPSview.Size = New System.Drawing.Size(384, 175)
        Me.PictureBoxGPSview.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.AutoScroll = True
        Me.TabPage6.Controls.Add(Me.Panel10)
        Me.TabPage6.Controls.Add(Me.Panel8)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(632, 211)
        Me.TabPage6.Text = "Info"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Cyan
        Me.Panel10.Controls.Add(Me.btnTimeDate)
        Me.Panel10.Controls.Add(Me.Label50)
        Me.Panel10.Controls.Add(Me.btnUserGuide)
        Me.Panel10.Controls.Add(Me.btnGraphicRecall)
        Me.Panel10.Controls.Add(Me.btnTextReader)
        Me.Panel10.Location = New System.Drawing.Point(3, 115)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(626, 93)
        '
        'btnTimeDate
        '
        Me.btnTimeDate.Enabled = False
        Me.btnTimeDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnTimeDate.Location = New System.Drawing.Point(483, 63)
        Me.btnTimeDate.Name = "btnTimeDate"
        Me.btnTimeDate.Size = New System.Drawing.Size(136, 27)
        Me.btnTimeDate.TabIndex = 5
        Me.btnTimeDate.TabStop = False
        Me.btnTimeDate.Text = "Control Panel"
        Me.btnTimeDate.Visible = False
        '
        'Label50
        '
        Me.Label50.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label50.Location = New System.Drawing.Point(199, 7)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(192, 24)
        Me.Label50.Text = "****  UTILITIES ****  "
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnUserGuide
        '
        Me.btnUserGuide.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnUserGuide.Location = New System.Drawing.Point(483, 30)
        Me.btnUserGuide.Name = "btnUserGuide"
        Me.btnUserGuide.Size = New System.Drawing.Size(136, 27)
        Me.btnUserGuide.TabIndex = 2
        Me.btnUserGuide.Text = "User Guide"
        '
        'btnGraphicRecall
        '
        Me.btnGraphicRecall.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGraphicRecall.Location = New System.Drawing.Point(6, 33)
        Me.btnGraphicRecall.Name = "btnGraphicRecall"
        Me.btnGraphicRecall.Size = New System.Drawing.Size(125, 27)
        Me.btnGraphicRecall.TabIndex = 0
        Me.btnGraphicRecall.Text = " Graphic  Recall"
        '
        'btnTextReader
        '
        Me.btnTextReader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnTextReader.Location = New System.Drawing.Point(247, 34)
        Me.btnTextReader.Name = "btnTextReader"
        Me.btnTextReader.Size = New System.Drawing.Size(112, 27)
        Me.btnTextReader.TabIndex = 1
        Me.btnTextReader.Text = "Recall Text File"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Yellow
        Me.Panel8.Controls.Add(Me.btnEraseDram)
        Me.Panel8.Controls.Add(Me.btnEraseCF)
        Me.Panel8.Controls.Add(Me.lblMemFreeDram)
        Me.Panel8.Controls.Add(Me.lblMemFreeCF)
        Me.Panel8.Controls.Add(Me.txtFlash)
        Me.Panel8.Controls.Add(Me.txtDram)
        Me.Panel8.Controls.Add(Me.Label71)
        Me.Panel8.Controls.Add(Me.Label72)
        Me.Panel8.Controls.Add(Me.Label73)
        Me.Panel8.Controls.Add(Me.Label74)
        Me.Panel8.Controls.Add(Me.txtCmag)
        Me.Panel8.Controls.Add(Me.txtOS)
        Me.Panel8.Controls.Add(Me.Label75)
        Me.Panel8.Controls.Add(Me.Label76)
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(626, 109)
        '
        'btnEraseDram
        '
        Me.btnEraseDram.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEraseDram.Location = New System.Drawing.Point(224, 73)
        Me.btnEraseDram.Name = "btnEraseDram"
        Me.btnEraseDram.Size = New System.Drawing.Size(56, 24)
        Me.btnEraseDram.TabIndex = 4
        Me.btnEraseDram.Text = "Erase"
        '
        'btnEraseCF
        '
        Me.btnEraseCF.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnEraseCF.Location = New System.Drawing.Point(224, 33)
        Me.btnEraseCF.Name = "btnEraseCF"
        Me.btnEraseCF.Size = New System.Drawing.Size(56, 24)
        Me.btnEraseCF.TabIndex = 3
        Me.btnEraseCF.Text = "Erase"
        '
        'lblMemFreeDram
        '
        Me.lblMemFreeDram.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMemFreeDram.Location = New System.Drawing.Point(160, 73)
        Me.lblMemFreeDram.Name = "lblMemFreeDram"
        Me.lblMemFreeDram.Size = New System.Drawing.Size(56, 16)
        Me.lblMemFreeDram.Text = "100.0%"
        '
        'lblMemFreeCF
        '
        Me.lblMemFreeCF.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMemFreeCF.Location = New System.Drawing.Point(160, 41)
        Me.lblMemFreeCF.Name = "lblMemFreeCF"
        Me.lblMemFreeCF.Size = New System.Drawing.Size(56, 16)
        Me.lblMemFreeCF.Text = "100.0%"
        '
        'txtFlash
        '
        Me.txtFlash.BackColor = System.Drawing.Color.White
        Me.txtFlash.Location = New System.Drawing.Point(104, 41)
        Me.txtFlash.Name = "txtFlash"
        Me.txtFlash.ReadOnly = True
        Me.txtFlash.Size = New System.Drawing.Size(48, 23)
        Me.txtFlash.TabIndex = 11
        Me.txtFlash.TabStop = False
        Me.txtFlash.Text = "256 MB"
        '
        'txtDram
        '
        Me.txtDram.BackColor = System.Drawing.Color.White
        Me.txtDram.Location = New System.Drawing.Point(104, 73)
        Me.txtDram.Name = "txtDram"
        Me.txtDram.ReadOnly = True
        Me.txtDram.Size = New System.Drawing.Size(48, 23)
        Me.txtDram.TabIndex = 12
        Me.txtDram.TabStop = False
        Me.txtDram.Text = "60 MB"
        '
        'Label71
        '
        Me.Label71.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label71.Location = New System.Drawing.Point(24, 41)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(80, 16)
        Me.Label71.Text = "FLASH (CF)"
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Tahoma", 9.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label72.Location = New System.Drawing.Point(32, 9)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(224, 16)
        Me.Label72.Text = "Memory    Total       %Free     Erase"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label73
        '
        Me.Label73.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label73.Location = New System.Drawing.Point(24, 81)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(56, 16)
        Me.Label73.Text = "DRAM"
        '
        'Label74
        '
        Me.Label74.Font = New System.Drawing.Font("Tahoma", 9.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label74.Location = New System.Drawing.Point(411, 9)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(144, 16)
        Me.Label74.Text = "Software Versions"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtCmag
        '
        Me.txtCmag.BackColor = System.Drawing.Color.White
        Me.txtCmag.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtCmag.Location = New System.Drawing.Point(483, 73)
        Me.txtCmag.Name = "txtCmag"
        Me.txtCmag.ReadOnly = True
        Me.txtCmag.Size = New System.Drawing.Size(80, 21)
        Me.txtCmag.TabIndex = 17
        Me.txtCmag.TabStop = False
        Me.txtCmag.Text = "3.0"
        '
        'txtOS
        '
        Me.txtOS.BackColor = System.Drawing.Color.White
        Me.txtOS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.txtOS.Location = New System.Drawing.Point(483, 41)
        Me.txtOS.Name = "txtOS"
        Me.txtOS.ReadOnly = True
        Me.txtOS.Size = New System.Drawing.Size(80, 21)
        Me.txtOS.TabIndex = 18
        Me.txtOS.TabStop = False
        Me.txtOS.Text = "WinCE5.0"
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label75.Location = New System.Drawing.Point(411, 80)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(66, 16)
        Me.Label75.Text = "ENVI CS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label76
        '
        Me.Label76.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label76.Location = New System.Drawing.Point(411, 48)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(24, 16)
        Me.Label76.Text = "OS"
        '
        'tboxCycleTime
        '
        Me.tboxCycleTime.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.tboxCycleTime.Location = New System.Drawing.Point(454, 252)
        Me.tboxCycleTime.MaxLength = 5
        Me.tboxCycleTime.Name = "tboxCycleTime"
        Me.tboxCycleTime.Size = New System.Drawing.Size(40, 19)
        Me.tboxCycleTime.TabIndex = 7
        Me.tboxCycleTime.TabStop = False
        Me.tboxCycleTime.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(341, 251)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 20)
        Me.Label5.Text = "Cycle T(sec):"
        '
        'btnEnterNotes
        '
        Me.btnEnterNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEnterNotes.Location = New System.Drawing.Point(532, 384)
        Me.btnEnterNotes.Name = "btnEnterNotes"
        Me.btnEnterNotes.Size = New System.Drawing.Size(88, 32)
        Me.btnEnterNotes.TabIndex = 0
        Me.btnEnterNotes.Text = "Enter Notes"
        '
        'btnNavThreshold
        '
        Me.btnNavThreshold.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnNavThreshold.Location = New System.Drawing.Point(438, 384)
        Me.btnNavThreshold.Name = "btnNavThreshold"
        Me.btnNavThreshold.Size = New System.Drawing.Size(88, 32)
        Me.btnNavThreshold.TabIndex = 2
        Me.btnNavThreshold.Text = "Nav. Setup"
        '
        'BtnWpMode
        '
        Me.BtnWpMode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnWpMode.Location = New System.Drawing.Point(532, 249)
        Me.BtnWpMode.Name = "BtnWpMode"
        Me.BtnWpMode.Size = New System.Drawing.Size(88, 32)
        Me.BtnWpMode.TabIndex = 3
        Me.BtnWpMode.Text = "WpModeOFF"
        '
        'TextBoxHipChain
        '
        Me.TextBoxHipChain.Enabled = False
        Me.TextBoxHipChain.Location = New System.Drawing.Point(548, 289)
        Me.TextBoxHipChain.Name = "TextBoxHipChain"
        Me.TextBoxHipChain.Size = New System.Drawing.Size(64, 23)
        Me.TextBoxHipChain.TabIndex = 13
        Me.TextBoxHipChain.Text = "1"
        Me.TextBoxHipChain.Visible = False
        '
        'CheckBoxHC
        '
        Me.CheckBoxHC.Enabled = False
        Me.CheckBoxHC.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBoxHC.Location = New System.Drawing.Point(548, 340)
        Me.CheckBoxHC.Name = "CheckBoxHC"
        Me.CheckBoxHC.Size = New System.Drawing.Size(48, 20)
        Me.CheckBoxHC.TabIndex = 12
        Me.CheckBoxHC.Text = "HC"
        Me.CheckBoxHC.Visible = False
        '
        'txtPitch
        '
        Me.txtPitch.Enabled = False
        Me.txtPitch.Location = New System.Drawing.Point(580, 311)
        Me.txtPitch.MaxLength = 3
        Me.txtPitch.Name = "txtPitch"
        Me.txtPitch.Size = New System.Drawing.Size(32, 23)
        Me.txtPitch.TabIndex = 11
        Me.txtPitch.Visible = False
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label59.Location = New System.Drawing.Point(508, 318)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(48, 16)
        Me.Label59.Text = "Pitch:"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.Location = New System.Drawing.Point(414, 289)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(128, 16)
        Me.Label17.Text = "Hip Chain (div/by) :"
        '
        'lblOldNoise12
        '
        Me.lblOldNoise12.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold)
        Me.lblOldNoise12.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblOldNoise12.Location = New System.Drawing.Point(180, 281)
        Me.lblOldNoise12.Name = "lblOldNoise12"
        Me.lblOldNoise12.Size = New System.Drawing.Size(216, 43)
        Me.lblOldNoise12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimerPaintGraph
        '
        Me.TimerPaintGraph.Interval = 1000
        '
        'TimerGPS
        '
        Me.TimerGPS.Interval = 1000
        '
        'TimerInfo
        '
        Me.TimerInfo.Interval = 1000
        '
        'CheckBoxUseKeys
        '
        Me.CheckBoxUseKeys.Location = New System.Drawing.Point(488, 3)
        Me.CheckBoxUseKeys.Name = "CheckBoxUseKeys"
        Me.CheckBoxUseKeys.Size = New System.Drawing.Size(16, 16)
        Me.CheckBoxUseKeys.TabIndex = 0
        Me.CheckBoxUseKeys.TabStop = False
        Me.CheckBoxUseKeys.Visible = False
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckBoxHC)
        Me.Controls.Add(Me.TextBoxHipChain)
        Me.Controls.Add(Me.CheckBoxUseKeys)
        Me.Controls.Add(Me.lblOldNoise12)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtPitch)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.btnEnterNotes)
        Me.Controls.Add(Me.BtnWpMode)
        Me.Controls.Add(Me.btnNavThreshold)
        Me.Controls.Add(Me.tboxCycleTime)
        Me.Controls.Add(Me.Label5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "FENTETIX SMART DEVICES"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.PanelOldNumSensor1And2.ResumeLayout(False)
        Me.PanelTrace.ResumeLayout(False)
        Me.PanelNumSensor1And2.ResumeLayout(False)
        Me.PanelNoteEntry.ResumeLayout(False)
        Me.PanelNumSensor3And4.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.PanelGraph.ResumeLayout(False)
        Me.PanelGrfSensor3And4.ResumeLayout(False)
        Me.PanelGrfSensor1And2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
