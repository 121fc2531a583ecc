Option Explicit On
Imports System.IO.File
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.ComponentModel

Partial Public Class Arb_Editor_Main
    Inherits System.Windows.Forms.Form

#Region "フォーム初期化 Designer"
    ''' <summary>
    ''' デザイナーのサポートに必要なメソッドです。 
    ''' このメソッドの内容は、コード エディターを使用して変更しないでください。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Arb_Editor_Main))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RS232C = New System.IO.Ports.SerialPort(Me.components)
        Me.WaveFrame = New System.Windows.Forms.GroupBox()
        Me.EditWaveRedisp = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MouseYP = New System.Windows.Forms.TextBox()
        Me.MouseXP = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.YAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.XAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.DispWavePic = New System.Windows.Forms.PictureBox()
        Me.DeviceIDF = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IdnQuery = New System.Windows.Forms.TextBox()
        Me.DevSelCombo = New System.Windows.Forms.ComboBox()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.AIChCombo = New System.Windows.Forms.ComboBox()
        Me.ChLabel = New System.Windows.Forms.Label()
        Me.DSDaqStart = New System.Windows.Forms.Button()
        Me.IPAddress = New System.Windows.Forms.TextBox()
        Me.WaveInterpo = New System.Windows.Forms.GroupBox()
        Me.WInterpoUndo = New System.Windows.Forms.Button()
        Me.LineInterpoNext = New System.Windows.Forms.Button()
        Me.InterpoEnableCheck = New System.Windows.Forms.CheckBox()
        Me.Spline3InterpoRadio = New System.Windows.Forms.RadioButton()
        Me.MouseTraceRadio = New System.Windows.Forms.RadioButton()
        Me.LinearInterpoRadio = New System.Windows.Forms.RadioButton()
        Me.OpenWaveSelForm = New System.Windows.Forms.Button()
        Me.EditWave = New System.Windows.Forms.GroupBox()
        Me.CursorDispCheck = New System.Windows.Forms.CheckBox()
        Me.CutPartWave = New System.Windows.Forms.Button()
        Me.PastePartWave = New System.Windows.Forms.Button()
        Me.CopyPartWave = New System.Windows.Forms.Button()
        Me.UndoWave = New System.Windows.Forms.Button()
        Me.DownLoadBox = New System.Windows.Forms.GroupBox()
        Me.ExtMemFileName = New System.Windows.Forms.TextBox()
        Me.SaveExtMem = New System.Windows.Forms.CheckBox()
        Me.ArbNoUpDown = New System.Windows.Forms.NumericUpDown()
        Me.SaveIntMem = New System.Windows.Forms.CheckBox()
        Me.DLChOutputOnCheck = New System.Windows.Forms.CheckBox()
        Me.DLOK = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DLOffset = New System.Windows.Forms.TextBox()
        Me.LongDataDL = New System.Windows.Forms.Button()
        Me.DLLocationCombo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DLChCombo = New System.Windows.Forms.ComboBox()
        Me.DLChSelLabel = New System.Windows.Forms.Label()
        Me.DLFreq = New System.Windows.Forms.TextBox()
        Me.FreqLabel = New System.Windows.Forms.Label()
        Me.DLModeCombo = New System.Windows.Forms.ComboBox()
        Me.DLModeLabel = New System.Windows.Forms.Label()
        Me.DLAmple = New System.Windows.Forms.TextBox()
        Me.AmpLabel = New System.Windows.Forms.Label()
        Me.DLPoints = New System.Windows.Forms.TextBox()
        Me.PointsLabel = New System.Windows.Forms.Label()
        Me.SGSetupBox = New System.Windows.Forms.GroupBox()
        Me.MemoryopCheck = New System.Windows.Forms.CheckBox()
        Me.ConnectToSG = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SGGPIBAddress = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SGIPAddress = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SerialNo = New System.Windows.Forms.TextBox()
        Me.IFTypebox = New System.Windows.Forms.GroupBox()
        Me.GPIBRadio = New System.Windows.Forms.RadioButton()
        Me.TCPIpRadio = New System.Windows.Forms.RadioButton()
        Me.USBRadio = New System.Windows.Forms.RadioButton()
        Me.DeviceSelBox = New System.Windows.Forms.GroupBox()
        Me.SG4262Radio = New System.Windows.Forms.RadioButton()
        Me.SG4222Radio = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SGIdnQuery = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VisaResource = New System.Windows.Forms.TextBox()
        Me.WaveArith = New System.Windows.Forms.Button()
        Me.SaveRecallBox = New System.Windows.Forms.GroupBox()
        Me.RecallData = New System.Windows.Forms.Button()
        Me.SaveData = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CsvDataRate = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ColNo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SkipLines = New System.Windows.Forms.TextBox()
        Me.ReadCSVFile = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        Me.WaveFrame.SuspendLayout()
        CType(Me.YAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DispWavePic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DeviceIDF.SuspendLayout()
        Me.WaveInterpo.SuspendLayout()
        Me.EditWave.SuspendLayout()
        Me.DownLoadBox.SuspendLayout()
        CType(Me.ArbNoUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SGSetupBox.SuspendLayout()
        Me.IFTypebox.SuspendLayout()
        Me.DeviceSelBox.SuspendLayout()
        Me.SaveRecallBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 627)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(981, 35)
        Me.StatusStrip1.TabIndex = 28
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(430, 30)
        Me.ToolStripStatusLabel1.Text = "ステータス"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(200, 30)
        Me.ToolStripStatusLabel2.Text = "ﾃﾞｰﾀ長"
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Top
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(150, 30)
        Me.ToolStripStatusLabel3.Text = "モード"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.AutoSize = False
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(130, 30)
        Me.ToolStripStatusLabel4.Text = "9999/99/99"
        Me.ToolStripStatusLabel4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(49, 30)
        Me.ToolStripStatusLabel5.Text = "Version"
        Me.ToolStripStatusLabel5.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'WaveFrame
        '
        Me.WaveFrame.BackColor = System.Drawing.Color.White
        Me.WaveFrame.Controls.Add(Me.EditWaveRedisp)
        Me.WaveFrame.Controls.Add(Me.Label14)
        Me.WaveFrame.Controls.Add(Me.MouseYP)
        Me.WaveFrame.Controls.Add(Me.MouseXP)
        Me.WaveFrame.Controls.Add(Me.Label13)
        Me.WaveFrame.Controls.Add(Me.YAxisScalePB)
        Me.WaveFrame.Controls.Add(Me.XAxisScalePB)
        Me.WaveFrame.Controls.Add(Me.DispWavePic)
        Me.WaveFrame.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WaveFrame.Location = New System.Drawing.Point(8, 88)
        Me.WaveFrame.Name = "WaveFrame"
        Me.WaveFrame.Size = New System.Drawing.Size(787, 529)
        Me.WaveFrame.TabIndex = 72
        Me.WaveFrame.TabStop = False
        Me.WaveFrame.Text = "編集波形"
        '
        'EditWaveRedisp
        '
        Me.EditWaveRedisp.BackColor = System.Drawing.Color.Yellow
        Me.EditWaveRedisp.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.EditWaveRedisp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EditWaveRedisp.Location = New System.Drawing.Point(412, 1)
        Me.EditWaveRedisp.Name = "EditWaveRedisp"
        Me.EditWaveRedisp.Size = New System.Drawing.Size(89, 20)
        Me.EditWaveRedisp.TabIndex = 104
        Me.EditWaveRedisp.Text = "波形再表示"
        Me.EditWaveRedisp.UseVisualStyleBackColor = False
        Me.EditWaveRedisp.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(763, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 12)
        Me.Label14.TabIndex = 103
        Me.Label14.Text = ")"
        '
        'MouseYP
        '
        Me.MouseYP.Location = New System.Drawing.Point(686, 1)
        Me.MouseYP.Name = "MouseYP"
        Me.MouseYP.Size = New System.Drawing.Size(71, 19)
        Me.MouseYP.TabIndex = 102
        Me.MouseYP.Text = "99.999"
        '
        'MouseXP
        '
        Me.MouseXP.Location = New System.Drawing.Point(607, 1)
        Me.MouseXP.Name = "MouseXP"
        Me.MouseXP.Size = New System.Drawing.Size(70, 19)
        Me.MouseXP.TabIndex = 101
        Me.MouseXP.Text = "16000000"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(508, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(103, 12)
        Me.Label13.TabIndex = 100
        Me.Label13.Text = "マウス(ｱﾄﾞﾚｽ,V) ("
        '
        'YAxisScalePB
        '
        Me.YAxisScalePB.BackColor = System.Drawing.Color.White
        Me.YAxisScalePB.Location = New System.Drawing.Point(7, 22)
        Me.YAxisScalePB.Name = "YAxisScalePB"
        Me.YAxisScalePB.Size = New System.Drawing.Size(35, 480)
        Me.YAxisScalePB.TabIndex = 99
        Me.YAxisScalePB.TabStop = False
        '
        'XAxisScalePB
        '
        Me.XAxisScalePB.BackColor = System.Drawing.Color.White
        Me.XAxisScalePB.Location = New System.Drawing.Point(50, 507)
        Me.XAxisScalePB.Name = "XAxisScalePB"
        Me.XAxisScalePB.Size = New System.Drawing.Size(713, 16)
        Me.XAxisScalePB.TabIndex = 98
        Me.XAxisScalePB.TabStop = False
        '
        'DispWavePic
        '
        Me.DispWavePic.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.DispWavePic.BackColor = System.Drawing.Color.Navy
        Me.DispWavePic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DispWavePic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispWavePic.Location = New System.Drawing.Point(42, 22)
        Me.DispWavePic.Name = "DispWavePic"
        Me.DispWavePic.Size = New System.Drawing.Size(730, 480)
        Me.DispWavePic.TabIndex = 69
        Me.DispWavePic.TabStop = False
        '
        'DeviceIDF
        '
        Me.DeviceIDF.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DeviceIDF.Controls.Add(Me.Label8)
        Me.DeviceIDF.Controls.Add(Me.Label3)
        Me.DeviceIDF.Controls.Add(Me.IdnQuery)
        Me.DeviceIDF.Controls.Add(Me.DevSelCombo)
        Me.DeviceIDF.Controls.Add(Me.StopButton)
        Me.DeviceIDF.Controls.Add(Me.AIChCombo)
        Me.DeviceIDF.Controls.Add(Me.ChLabel)
        Me.DeviceIDF.Controls.Add(Me.DSDaqStart)
        Me.DeviceIDF.Controls.Add(Me.IPAddress)
        Me.DeviceIDF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeviceIDF.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeviceIDF.Location = New System.Drawing.Point(797, 481)
        Me.DeviceIDF.Name = "DeviceIDF"
        Me.DeviceIDF.Size = New System.Drawing.Size(180, 143)
        Me.DeviceIDF.TabIndex = 73
        Me.DeviceIDF.TabStop = False
        Me.DeviceIDF.Text = "オシロ入力"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(14, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 12)
        Me.Label8.TabIndex = 94
        Me.Label8.Text = "<Com*>/<IPアドレス>"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 93
        Me.Label3.Text = "idn?"
        '
        'IdnQuery
        '
        Me.IdnQuery.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IdnQuery.Location = New System.Drawing.Point(7, 115)
        Me.IdnQuery.Multiline = True
        Me.IdnQuery.Name = "IdnQuery"
        Me.IdnQuery.Size = New System.Drawing.Size(158, 23)
        Me.IdnQuery.TabIndex = 92
        '
        'DevSelCombo
        '
        Me.DevSelCombo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DevSelCombo.FormattingEnabled = True
        Me.DevSelCombo.Items.AddRange(New Object() {"DS54/55/56**", "DS8*000"})
        Me.DevSelCombo.Location = New System.Drawing.Point(2, 17)
        Me.DevSelCombo.Name = "DevSelCombo"
        Me.DevSelCombo.Size = New System.Drawing.Size(111, 20)
        Me.DevSelCombo.TabIndex = 27
        Me.DevSelCombo.Text = "DS54/55/56**"
        '
        'StopButton
        '
        Me.StopButton.BackColor = System.Drawing.Color.Yellow
        Me.StopButton.Location = New System.Drawing.Point(121, 85)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(51, 24)
        Me.StopButton.TabIndex = 26
        Me.StopButton.Text = "中止"
        Me.StopButton.UseVisualStyleBackColor = False
        Me.StopButton.Visible = False
        '
        'AIChCombo
        '
        Me.AIChCombo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AIChCombo.FormattingEnabled = True
        Me.AIChCombo.Items.AddRange(New Object() {"CH1", "CH2", "CH3", "CH4", "CH5", "CH6", "CH7", "CH8"})
        Me.AIChCombo.Location = New System.Drawing.Point(117, 17)
        Me.AIChCombo.Name = "AIChCombo"
        Me.AIChCombo.Size = New System.Drawing.Size(55, 20)
        Me.AIChCombo.TabIndex = 25
        Me.AIChCombo.Text = "CH1"
        '
        'ChLabel
        '
        Me.ChLabel.AutoSize = True
        Me.ChLabel.Location = New System.Drawing.Point(119, 2)
        Me.ChLabel.Name = "ChLabel"
        Me.ChLabel.Size = New System.Drawing.Size(49, 12)
        Me.ChLabel.TabIndex = 24
        Me.ChLabel.Text = "入力CH"
        '
        'DSDaqStart
        '
        Me.DSDaqStart.AutoSize = True
        Me.DSDaqStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DSDaqStart.Location = New System.Drawing.Point(35, 82)
        Me.DSDaqStart.Name = "DSDaqStart"
        Me.DSDaqStart.Size = New System.Drawing.Size(81, 29)
        Me.DSDaqStart.TabIndex = 19
        Me.DSDaqStart.Text = "波形転送"
        Me.DSDaqStart.UseVisualStyleBackColor = False
        '
        'IPAddress
        '
        Me.IPAddress.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IPAddress.Location = New System.Drawing.Point(7, 61)
        Me.IPAddress.Name = "IPAddress"
        Me.IPAddress.Size = New System.Drawing.Size(121, 19)
        Me.IPAddress.TabIndex = 1
        Me.IPAddress.Text = "172.20.46.1"
        '
        'WaveInterpo
        '
        Me.WaveInterpo.BackColor = System.Drawing.SystemColors.ControlLight
        Me.WaveInterpo.Controls.Add(Me.WInterpoUndo)
        Me.WaveInterpo.Controls.Add(Me.LineInterpoNext)
        Me.WaveInterpo.Controls.Add(Me.InterpoEnableCheck)
        Me.WaveInterpo.Controls.Add(Me.Spline3InterpoRadio)
        Me.WaveInterpo.Controls.Add(Me.MouseTraceRadio)
        Me.WaveInterpo.Controls.Add(Me.LinearInterpoRadio)
        Me.WaveInterpo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.WaveInterpo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WaveInterpo.Location = New System.Drawing.Point(504, 6)
        Me.WaveInterpo.Name = "WaveInterpo"
        Me.WaveInterpo.Size = New System.Drawing.Size(154, 76)
        Me.WaveInterpo.TabIndex = 76
        Me.WaveInterpo.TabStop = False
        Me.WaveInterpo.Text = "波形補間"
        '
        'WInterpoUndo
        '
        Me.WInterpoUndo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WInterpoUndo.Location = New System.Drawing.Point(98, 47)
        Me.WInterpoUndo.Name = "WInterpoUndo"
        Me.WInterpoUndo.Size = New System.Drawing.Size(50, 24)
        Me.WInterpoUndo.TabIndex = 110
        Me.WInterpoUndo.Text = "戻し"
        Me.WInterpoUndo.UseVisualStyleBackColor = False
        '
        'LineInterpoNext
        '
        Me.LineInterpoNext.AutoSize = True
        Me.LineInterpoNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LineInterpoNext.Location = New System.Drawing.Point(84, 19)
        Me.LineInterpoNext.Name = "LineInterpoNext"
        Me.LineInterpoNext.Size = New System.Drawing.Size(81, 25)
        Me.LineInterpoNext.TabIndex = 109
        Me.LineInterpoNext.Text = "区間更新"
        Me.LineInterpoNext.UseVisualStyleBackColor = False
        '
        'InterpoEnableCheck
        '
        Me.InterpoEnableCheck.AutoSize = True
        Me.InterpoEnableCheck.Location = New System.Drawing.Point(92, 2)
        Me.InterpoEnableCheck.Name = "InterpoEnableCheck"
        Me.InterpoEnableCheck.Size = New System.Drawing.Size(50, 16)
        Me.InterpoEnableCheck.TabIndex = 102
        Me.InterpoEnableCheck.Text = "有効"
        Me.InterpoEnableCheck.UseVisualStyleBackColor = True
        '
        'Spline3InterpoRadio
        '
        Me.Spline3InterpoRadio.AutoSize = True
        Me.Spline3InterpoRadio.Enabled = False
        Me.Spline3InterpoRadio.Location = New System.Drawing.Point(8, 58)
        Me.Spline3InterpoRadio.Name = "Spline3InterpoRadio"
        Me.Spline3InterpoRadio.Size = New System.Drawing.Size(94, 16)
        Me.Spline3InterpoRadio.TabIndex = 101
        Me.Spline3InterpoRadio.Text = "ｽﾌﾟﾗｲﾝ補間"
        Me.Spline3InterpoRadio.UseVisualStyleBackColor = True
        Me.Spline3InterpoRadio.Visible = False
        '
        'MouseTraceRadio
        '
        Me.MouseTraceRadio.AutoSize = True
        Me.MouseTraceRadio.Location = New System.Drawing.Point(8, 38)
        Me.MouseTraceRadio.Name = "MouseTraceRadio"
        Me.MouseTraceRadio.Size = New System.Drawing.Size(82, 16)
        Me.MouseTraceRadio.TabIndex = 100
        Me.MouseTraceRadio.Text = "フリーハンド"
        Me.MouseTraceRadio.UseVisualStyleBackColor = True
        '
        'LinearInterpoRadio
        '
        Me.LinearInterpoRadio.AutoSize = True
        Me.LinearInterpoRadio.Checked = True
        Me.LinearInterpoRadio.Location = New System.Drawing.Point(8, 18)
        Me.LinearInterpoRadio.Name = "LinearInterpoRadio"
        Me.LinearInterpoRadio.Size = New System.Drawing.Size(75, 16)
        Me.LinearInterpoRadio.TabIndex = 99
        Me.LinearInterpoRadio.TabStop = True
        Me.LinearInterpoRadio.Text = "直線補間"
        Me.LinearInterpoRadio.UseVisualStyleBackColor = True
        '
        'OpenWaveSelForm
        '
        Me.OpenWaveSelForm.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.OpenWaveSelForm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpenWaveSelForm.Location = New System.Drawing.Point(3, 8)
        Me.OpenWaveSelForm.Name = "OpenWaveSelForm"
        Me.OpenWaveSelForm.Size = New System.Drawing.Size(88, 26)
        Me.OpenWaveSelForm.TabIndex = 77
        Me.OpenWaveSelForm.Text = "波形選択"
        Me.OpenWaveSelForm.UseVisualStyleBackColor = False
        '
        'EditWave
        '
        Me.EditWave.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EditWave.Controls.Add(Me.CursorDispCheck)
        Me.EditWave.Controls.Add(Me.CutPartWave)
        Me.EditWave.Controls.Add(Me.PastePartWave)
        Me.EditWave.Controls.Add(Me.CopyPartWave)
        Me.EditWave.Controls.Add(Me.UndoWave)
        Me.EditWave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EditWave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EditWave.Location = New System.Drawing.Point(664, 6)
        Me.EditWave.Name = "EditWave"
        Me.EditWave.Size = New System.Drawing.Size(117, 76)
        Me.EditWave.TabIndex = 78
        Me.EditWave.TabStop = False
        Me.EditWave.Text = "波形編集"
        '
        'CursorDispCheck
        '
        Me.CursorDispCheck.AutoSize = True
        Me.CursorDispCheck.Location = New System.Drawing.Point(69, 0)
        Me.CursorDispCheck.Name = "CursorDispCheck"
        Me.CursorDispCheck.Size = New System.Drawing.Size(50, 16)
        Me.CursorDispCheck.TabIndex = 111
        Me.CursorDispCheck.Text = "有効"
        Me.CursorDispCheck.UseVisualStyleBackColor = True
        '
        'CutPartWave
        '
        Me.CutPartWave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CutPartWave.Location = New System.Drawing.Point(60, 18)
        Me.CutPartWave.Name = "CutPartWave"
        Me.CutPartWave.Size = New System.Drawing.Size(50, 24)
        Me.CutPartWave.TabIndex = 110
        Me.CutPartWave.Text = "切取り"
        Me.CutPartWave.UseVisualStyleBackColor = False
        '
        'PastePartWave
        '
        Me.PastePartWave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PastePartWave.Location = New System.Drawing.Point(7, 46)
        Me.PastePartWave.Name = "PastePartWave"
        Me.PastePartWave.Size = New System.Drawing.Size(50, 24)
        Me.PastePartWave.TabIndex = 109
        Me.PastePartWave.Text = "貼付け"
        Me.PastePartWave.UseVisualStyleBackColor = False
        '
        'CopyPartWave
        '
        Me.CopyPartWave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CopyPartWave.Location = New System.Drawing.Point(7, 18)
        Me.CopyPartWave.Name = "CopyPartWave"
        Me.CopyPartWave.Size = New System.Drawing.Size(50, 24)
        Me.CopyPartWave.TabIndex = 108
        Me.CopyPartWave.Text = "コピー"
        Me.CopyPartWave.UseVisualStyleBackColor = False
        '
        'UndoWave
        '
        Me.UndoWave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UndoWave.Location = New System.Drawing.Point(60, 46)
        Me.UndoWave.Name = "UndoWave"
        Me.UndoWave.Size = New System.Drawing.Size(50, 24)
        Me.UndoWave.TabIndex = 107
        Me.UndoWave.Text = "戻し"
        Me.UndoWave.UseVisualStyleBackColor = False
        '
        'DownLoadBox
        '
        Me.DownLoadBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DownLoadBox.Controls.Add(Me.ExtMemFileName)
        Me.DownLoadBox.Controls.Add(Me.SaveExtMem)
        Me.DownLoadBox.Controls.Add(Me.ArbNoUpDown)
        Me.DownLoadBox.Controls.Add(Me.SaveIntMem)
        Me.DownLoadBox.Controls.Add(Me.DLChOutputOnCheck)
        Me.DownLoadBox.Controls.Add(Me.DLOK)
        Me.DownLoadBox.Controls.Add(Me.Label9)
        Me.DownLoadBox.Controls.Add(Me.DLOffset)
        Me.DownLoadBox.Controls.Add(Me.LongDataDL)
        Me.DownLoadBox.Controls.Add(Me.DLLocationCombo)
        Me.DownLoadBox.Controls.Add(Me.Label1)
        Me.DownLoadBox.Controls.Add(Me.DLChCombo)
        Me.DownLoadBox.Controls.Add(Me.DLChSelLabel)
        Me.DownLoadBox.Controls.Add(Me.DLFreq)
        Me.DownLoadBox.Controls.Add(Me.FreqLabel)
        Me.DownLoadBox.Controls.Add(Me.DLModeCombo)
        Me.DownLoadBox.Controls.Add(Me.DLModeLabel)
        Me.DownLoadBox.Controls.Add(Me.DLAmple)
        Me.DownLoadBox.Controls.Add(Me.AmpLabel)
        Me.DownLoadBox.Controls.Add(Me.DLPoints)
        Me.DownLoadBox.Controls.Add(Me.PointsLabel)
        Me.DownLoadBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DownLoadBox.Location = New System.Drawing.Point(798, 259)
        Me.DownLoadBox.Name = "DownLoadBox"
        Me.DownLoadBox.Size = New System.Drawing.Size(179, 215)
        Me.DownLoadBox.TabIndex = 79
        Me.DownLoadBox.TabStop = False
        Me.DownLoadBox.Text = "ダウンロード"
        '
        'ExtMemFileName
        '
        Me.ExtMemFileName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExtMemFileName.Location = New System.Drawing.Point(94, 189)
        Me.ExtMemFileName.Name = "ExtMemFileName"
        Me.ExtMemFileName.Size = New System.Drawing.Size(82, 19)
        Me.ExtMemFileName.TabIndex = 133
        Me.ExtMemFileName.Text = "Sample01"
        '
        'SaveExtMem
        '
        Me.SaveExtMem.AutoSize = True
        Me.SaveExtMem.Location = New System.Drawing.Point(0, 191)
        Me.SaveExtMem.Name = "SaveExtMem"
        Me.SaveExtMem.Size = New System.Drawing.Size(98, 16)
        Me.SaveExtMem.TabIndex = 132
        Me.SaveExtMem.Text = "外部ﾒﾓﾘ格納"
        Me.SaveExtMem.UseVisualStyleBackColor = True
        '
        'ArbNoUpDown
        '
        Me.ArbNoUpDown.Location = New System.Drawing.Point(114, 164)
        Me.ArbNoUpDown.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ArbNoUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ArbNoUpDown.Name = "ArbNoUpDown"
        Me.ArbNoUpDown.Size = New System.Drawing.Size(42, 19)
        Me.ArbNoUpDown.TabIndex = 131
        Me.ArbNoUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'SaveIntMem
        '
        Me.SaveIntMem.AutoSize = True
        Me.SaveIntMem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SaveIntMem.Checked = True
        Me.SaveIntMem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SaveIntMem.Location = New System.Drawing.Point(0, 165)
        Me.SaveIntMem.Name = "SaveIntMem"
        Me.SaveIntMem.Size = New System.Drawing.Size(98, 16)
        Me.SaveIntMem.TabIndex = 130
        Me.SaveIntMem.Text = "内部ﾒﾓﾘ格納"
        Me.SaveIntMem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.SaveIntMem.UseVisualStyleBackColor = False
        '
        'DLChOutputOnCheck
        '
        Me.DLChOutputOnCheck.AutoSize = True
        Me.DLChOutputOnCheck.BackColor = System.Drawing.Color.Yellow
        Me.DLChOutputOnCheck.Location = New System.Drawing.Point(3, 139)
        Me.DLChOutputOnCheck.Name = "DLChOutputOnCheck"
        Me.DLChOutputOnCheck.Size = New System.Drawing.Size(68, 16)
        Me.DLChOutputOnCheck.TabIndex = 129
        Me.DLChOutputOnCheck.Text = "出力ON"
        Me.DLChOutputOnCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.DLChOutputOnCheck.UseVisualStyleBackColor = False
        '
        'DLOK
        '
        Me.DLOK.AutoSize = True
        Me.DLOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DLOK.Location = New System.Drawing.Point(73, 132)
        Me.DLOK.Name = "DLOK"
        Me.DLOK.Size = New System.Drawing.Size(90, 27)
        Me.DLOK.TabIndex = 128
        Me.DLOK.Text = "ダウンロード"
        Me.DLOK.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 12)
        Me.Label9.TabIndex = 127
        Me.Label9.Text = "オフセット(VDC)"
        '
        'DLOffset
        '
        Me.DLOffset.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DLOffset.Location = New System.Drawing.Point(96, 60)
        Me.DLOffset.Name = "DLOffset"
        Me.DLOffset.Size = New System.Drawing.Size(62, 19)
        Me.DLOffset.TabIndex = 126
        Me.DLOffset.Text = "0"
        '
        'LongDataDL
        '
        Me.LongDataDL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LongDataDL.Location = New System.Drawing.Point(180, 52)
        Me.LongDataDL.Name = "LongDataDL"
        Me.LongDataDL.Size = New System.Drawing.Size(60, 38)
        Me.LongDataDL.TabIndex = 35
        Me.LongDataDL.Text = "ロングデータDL"
        Me.LongDataDL.UseVisualStyleBackColor = False
        Me.LongDataDL.Visible = False
        '
        'DLLocationCombo
        '
        Me.DLLocationCombo.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DLLocationCombo.FormattingEnabled = True
        Me.DLLocationCombo.Items.AddRange(New Object() {"SDRAM", "FLASH"})
        Me.DLLocationCombo.Location = New System.Drawing.Point(169, 25)
        Me.DLLocationCombo.Name = "DLLocationCombo"
        Me.DLLocationCombo.Size = New System.Drawing.Size(77, 21)
        Me.DLLocationCombo.TabIndex = 32
        Me.DLLocationCombo.Text = "SDRAM"
        Me.DLLocationCombo.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(178, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 12)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "転送先"
        Me.Label1.Visible = False
        '
        'DLChCombo
        '
        Me.DLChCombo.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DLChCombo.FormattingEnabled = True
        Me.DLChCombo.Items.AddRange(New Object() {"CH1", "CH2"})
        Me.DLChCombo.Location = New System.Drawing.Point(97, 109)
        Me.DLChCombo.Name = "DLChCombo"
        Me.DLChCombo.Size = New System.Drawing.Size(60, 21)
        Me.DLChCombo.TabIndex = 30
        Me.DLChCombo.Text = "CH1"
        '
        'DLChSelLabel
        '
        Me.DLChSelLabel.AutoSize = True
        Me.DLChSelLabel.Location = New System.Drawing.Point(4, 115)
        Me.DLChSelLabel.Name = "DLChSelLabel"
        Me.DLChSelLabel.Size = New System.Drawing.Size(82, 12)
        Me.DLChSelLabel.TabIndex = 29
        Me.DLChSelLabel.Text = "ダウンロードCh"
        '
        'DLFreq
        '
        Me.DLFreq.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DLFreq.Location = New System.Drawing.Point(83, 84)
        Me.DLFreq.Name = "DLFreq"
        Me.DLFreq.Size = New System.Drawing.Size(75, 19)
        Me.DLFreq.TabIndex = 28
        Me.DLFreq.Text = "1000000"
        '
        'FreqLabel
        '
        Me.FreqLabel.Location = New System.Drawing.Point(13, 85)
        Me.FreqLabel.Name = "FreqLabel"
        Me.FreqLabel.Size = New System.Drawing.Size(69, 30)
        Me.FreqLabel.TabIndex = 27
        Me.FreqLabel.Text = "ｻﾝﾌﾟﾙﾚｰﾄ(Sa/s)"
        '
        'DLModeCombo
        '
        Me.DLModeCombo.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DLModeCombo.FormattingEnabled = True
        Me.DLModeCombo.Items.AddRange(New Object() {"Freq", "SRate"})
        Me.DLModeCombo.Location = New System.Drawing.Point(180, 115)
        Me.DLModeCombo.Name = "DLModeCombo"
        Me.DLModeCombo.Size = New System.Drawing.Size(62, 21)
        Me.DLModeCombo.TabIndex = 26
        Me.DLModeCombo.Text = "Freq"
        Me.DLModeCombo.Visible = False
        '
        'DLModeLabel
        '
        Me.DLModeLabel.AutoSize = True
        Me.DLModeLabel.Location = New System.Drawing.Point(178, 93)
        Me.DLModeLabel.Name = "DLModeLabel"
        Me.DLModeLabel.Size = New System.Drawing.Size(36, 12)
        Me.DLModeLabel.TabIndex = 5
        Me.DLModeLabel.Text = "モード"
        Me.DLModeLabel.Visible = False
        '
        'DLAmple
        '
        Me.DLAmple.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DLAmple.Location = New System.Drawing.Point(96, 36)
        Me.DLAmple.Name = "DLAmple"
        Me.DLAmple.Size = New System.Drawing.Size(62, 19)
        Me.DLAmple.TabIndex = 4
        Me.DLAmple.Text = "1"
        '
        'AmpLabel
        '
        Me.AmpLabel.AutoSize = True
        Me.AmpLabel.Location = New System.Drawing.Point(23, 40)
        Me.AmpLabel.Name = "AmpLabel"
        Me.AmpLabel.Size = New System.Drawing.Size(64, 12)
        Me.AmpLabel.TabIndex = 3
        Me.AmpLabel.Text = "振幅(Vpp)"
        '
        'DLPoints
        '
        Me.DLPoints.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DLPoints.Location = New System.Drawing.Point(96, 16)
        Me.DLPoints.Name = "DLPoints"
        Me.DLPoints.Size = New System.Drawing.Size(62, 19)
        Me.DLPoints.TabIndex = 2
        Me.DLPoints.Text = "8192"
        '
        'PointsLabel
        '
        Me.PointsLabel.AutoSize = True
        Me.PointsLabel.Location = New System.Drawing.Point(23, 18)
        Me.PointsLabel.Name = "PointsLabel"
        Me.PointsLabel.Size = New System.Drawing.Size(31, 12)
        Me.PointsLabel.TabIndex = 0
        Me.PointsLabel.Text = "点数"
        '
        'SGSetupBox
        '
        Me.SGSetupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SGSetupBox.Controls.Add(Me.MemoryopCheck)
        Me.SGSetupBox.Controls.Add(Me.ConnectToSG)
        Me.SGSetupBox.Controls.Add(Me.Label7)
        Me.SGSetupBox.Controls.Add(Me.SGGPIBAddress)
        Me.SGSetupBox.Controls.Add(Me.Label6)
        Me.SGSetupBox.Controls.Add(Me.SGIPAddress)
        Me.SGSetupBox.Controls.Add(Me.Label5)
        Me.SGSetupBox.Controls.Add(Me.SerialNo)
        Me.SGSetupBox.Controls.Add(Me.IFTypebox)
        Me.SGSetupBox.Controls.Add(Me.DeviceSelBox)
        Me.SGSetupBox.Controls.Add(Me.Label4)
        Me.SGSetupBox.Controls.Add(Me.SGIdnQuery)
        Me.SGSetupBox.Controls.Add(Me.Label2)
        Me.SGSetupBox.Controls.Add(Me.VisaResource)
        Me.SGSetupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SGSetupBox.Location = New System.Drawing.Point(797, 7)
        Me.SGSetupBox.Name = "SGSetupBox"
        Me.SGSetupBox.Size = New System.Drawing.Size(180, 247)
        Me.SGSetupBox.TabIndex = 80
        Me.SGSetupBox.TabStop = False
        Me.SGSetupBox.Text = "SG装置設定"
        '
        'MemoryopCheck
        '
        Me.MemoryopCheck.AutoSize = True
        Me.MemoryopCheck.BackColor = System.Drawing.Color.Yellow
        Me.MemoryopCheck.Location = New System.Drawing.Point(114, 204)
        Me.MemoryopCheck.Name = "MemoryopCheck"
        Me.MemoryopCheck.Size = New System.Drawing.Size(48, 16)
        Me.MemoryopCheck.TabIndex = 124
        Me.MemoryopCheck.Text = "16M"
        Me.MemoryopCheck.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.MemoryopCheck.UseVisualStyleBackColor = False
        '
        'ConnectToSG
        '
        Me.ConnectToSG.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ConnectToSG.Location = New System.Drawing.Point(91, -2)
        Me.ConnectToSG.Name = "ConnectToSG"
        Me.ConnectToSG.Size = New System.Drawing.Size(65, 20)
        Me.ConnectToSG.TabIndex = 123
        Me.ConnectToSG.Text = "接続確認"
        Me.ConnectToSG.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 12)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = "GPIBｱﾄﾞﾚｽ"
        Me.Label7.Visible = False
        '
        'SGGPIBAddress
        '
        Me.SGGPIBAddress.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SGGPIBAddress.Location = New System.Drawing.Point(81, 134)
        Me.SGGPIBAddress.Name = "SGGPIBAddress"
        Me.SGGPIBAddress.Size = New System.Drawing.Size(30, 19)
        Me.SGGPIBAddress.TabIndex = 121
        Me.SGGPIBAddress.Text = "10"
        Me.SGGPIBAddress.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "IPｱﾄﾞﾚｽ"
        '
        'SGIPAddress
        '
        Me.SGIPAddress.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SGIPAddress.Location = New System.Drawing.Point(65, 115)
        Me.SGIPAddress.Name = "SGIPAddress"
        Me.SGIPAddress.Size = New System.Drawing.Size(100, 19)
        Me.SGIPAddress.TabIndex = 119
        Me.SGIPAddress.Text = "172.20.46.101"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 12)
        Me.Label5.TabIndex = 118
        Me.Label5.Text = "ｼﾘｱﾙ番号"
        '
        'SerialNo
        '
        Me.SerialNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SerialNo.Location = New System.Drawing.Point(65, 95)
        Me.SerialNo.Name = "SerialNo"
        Me.SerialNo.Size = New System.Drawing.Size(100, 19)
        Me.SerialNo.TabIndex = 117
        Me.SerialNo.Text = "BD194200001"
        '
        'IFTypebox
        '
        Me.IFTypebox.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.IFTypebox.Controls.Add(Me.GPIBRadio)
        Me.IFTypebox.Controls.Add(Me.TCPIpRadio)
        Me.IFTypebox.Controls.Add(Me.USBRadio)
        Me.IFTypebox.Location = New System.Drawing.Point(87, 21)
        Me.IFTypebox.Name = "IFTypebox"
        Me.IFTypebox.Size = New System.Drawing.Size(72, 72)
        Me.IFTypebox.TabIndex = 116
        Me.IFTypebox.TabStop = False
        Me.IFTypebox.Text = "I/F選択"
        Me.IFTypebox.UseCompatibleTextRendering = True
        '
        'GPIBRadio
        '
        Me.GPIBRadio.Location = New System.Drawing.Point(10, 53)
        Me.GPIBRadio.Name = "GPIBRadio"
        Me.GPIBRadio.Size = New System.Drawing.Size(53, 15)
        Me.GPIBRadio.TabIndex = 107
        Me.GPIBRadio.Text = "GPIB"
        Me.GPIBRadio.UseVisualStyleBackColor = True
        Me.GPIBRadio.Visible = False
        '
        'TCPIpRadio
        '
        Me.TCPIpRadio.AutoSize = True
        Me.TCPIpRadio.Location = New System.Drawing.Point(10, 34)
        Me.TCPIpRadio.Name = "TCPIpRadio"
        Me.TCPIpRadio.Size = New System.Drawing.Size(67, 16)
        Me.TCPIpRadio.TabIndex = 106
        Me.TCPIpRadio.Text = "TCP/IP"
        Me.TCPIpRadio.UseVisualStyleBackColor = True
        '
        'USBRadio
        '
        Me.USBRadio.AutoSize = True
        Me.USBRadio.Checked = True
        Me.USBRadio.Location = New System.Drawing.Point(10, 16)
        Me.USBRadio.Name = "USBRadio"
        Me.USBRadio.Size = New System.Drawing.Size(49, 16)
        Me.USBRadio.TabIndex = 105
        Me.USBRadio.TabStop = True
        Me.USBRadio.Text = "USB"
        Me.USBRadio.UseVisualStyleBackColor = True
        '
        'DeviceSelBox
        '
        Me.DeviceSelBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DeviceSelBox.Controls.Add(Me.SG4262Radio)
        Me.DeviceSelBox.Controls.Add(Me.SG4222Radio)
        Me.DeviceSelBox.Location = New System.Drawing.Point(5, 19)
        Me.DeviceSelBox.Name = "DeviceSelBox"
        Me.DeviceSelBox.Size = New System.Drawing.Size(78, 66)
        Me.DeviceSelBox.TabIndex = 115
        Me.DeviceSelBox.TabStop = False
        Me.DeviceSelBox.Text = "装置選択"
        '
        'SG4262Radio
        '
        Me.SG4262Radio.AutoSize = True
        Me.SG4262Radio.Location = New System.Drawing.Point(10, 40)
        Me.SG4262Radio.Name = "SG4262Radio"
        Me.SG4262Radio.Size = New System.Drawing.Size(68, 16)
        Me.SG4262Radio.TabIndex = 106
        Me.SG4262Radio.Text = "SG4262"
        Me.SG4262Radio.UseVisualStyleBackColor = True
        '
        'SG4222Radio
        '
        Me.SG4222Radio.AutoSize = True
        Me.SG4222Radio.Checked = True
        Me.SG4222Radio.Location = New System.Drawing.Point(10, 19)
        Me.SG4222Radio.Name = "SG4222Radio"
        Me.SG4222Radio.Size = New System.Drawing.Size(68, 16)
        Me.SG4222Radio.TabIndex = 105
        Me.SG4222Radio.TabStop = True
        Me.SG4222Radio.Text = "SG4222"
        Me.SG4222Radio.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 204)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 114
        Me.Label4.Text = "idn?"
        '
        'SGIdnQuery
        '
        Me.SGIdnQuery.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SGIdnQuery.Location = New System.Drawing.Point(5, 222)
        Me.SGIdnQuery.Multiline = True
        Me.SGIdnQuery.Name = "SGIdnQuery"
        Me.SGIdnQuery.Size = New System.Drawing.Size(154, 20)
        Me.SGIdnQuery.TabIndex = 113
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 154)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 12)
        Me.Label2.TabIndex = 112
        Me.Label2.Text = "VISAﾘｿｰｽ(ﾃﾞﾊﾞｲｽ依存部)"
        '
        'VisaResource
        '
        Me.VisaResource.Enabled = False
        Me.VisaResource.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.VisaResource.Location = New System.Drawing.Point(5, 170)
        Me.VisaResource.Multiline = True
        Me.VisaResource.Name = "VisaResource"
        Me.VisaResource.ReadOnly = True
        Me.VisaResource.Size = New System.Drawing.Size(158, 30)
        Me.VisaResource.TabIndex = 111
        Me.VisaResource.Text = "USB0::0X07EA::0X0304::BD194200001"
        '
        'WaveArith
        '
        Me.WaveArith.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.WaveArith.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.WaveArith.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WaveArith.Location = New System.Drawing.Point(94, 8)
        Me.WaveArith.Name = "WaveArith"
        Me.WaveArith.Size = New System.Drawing.Size(89, 26)
        Me.WaveArith.TabIndex = 81
        Me.WaveArith.Text = "波形演算"
        Me.WaveArith.UseVisualStyleBackColor = False
        '
        'SaveRecallBox
        '
        Me.SaveRecallBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SaveRecallBox.Controls.Add(Me.RecallData)
        Me.SaveRecallBox.Controls.Add(Me.SaveData)
        Me.SaveRecallBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SaveRecallBox.Location = New System.Drawing.Point(188, 8)
        Me.SaveRecallBox.Name = "SaveRecallBox"
        Me.SaveRecallBox.Size = New System.Drawing.Size(93, 69)
        Me.SaveRecallBox.TabIndex = 82
        Me.SaveRecallBox.TabStop = False
        Me.SaveRecallBox.Text = "格納／読出し"
        '
        'RecallData
        '
        Me.RecallData.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RecallData.Location = New System.Drawing.Point(7, 38)
        Me.RecallData.Name = "RecallData"
        Me.RecallData.Size = New System.Drawing.Size(76, 24)
        Me.RecallData.TabIndex = 1
        Me.RecallData.Text = "データ読出し"
        Me.RecallData.UseVisualStyleBackColor = False
        '
        'SaveData
        '
        Me.SaveData.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SaveData.Location = New System.Drawing.Point(8, 14)
        Me.SaveData.Name = "SaveData"
        Me.SaveData.Size = New System.Drawing.Size(75, 24)
        Me.SaveData.TabIndex = 0
        Me.SaveData.Text = "データ格納"
        Me.SaveData.UseVisualStyleBackColor = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenDataFile"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.CsvDataRate)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.ColNo)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.SkipLines)
        Me.GroupBox1.Controls.Add(Me.ReadCSVFile)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(285, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(147, 73)
        Me.GroupBox1.TabIndex = 83
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CSV/TABﾌｧｲﾙ読出し"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 12)
        Me.Label12.TabIndex = 124
        Me.Label12.Text = "倍率"
        '
        'CsvDataRate
        '
        Me.CsvDataRate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CsvDataRate.Location = New System.Drawing.Point(32, 48)
        Me.CsvDataRate.Name = "CsvDataRate"
        Me.CsvDataRate.Size = New System.Drawing.Size(35, 19)
        Me.CsvDataRate.TabIndex = 123
        Me.CsvDataRate.Text = "1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(1, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 12)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "列番号(≧1)"
        '
        'ColNo
        '
        Me.ColNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ColNo.Location = New System.Drawing.Point(79, 30)
        Me.ColNo.Name = "ColNo"
        Me.ColNo.Size = New System.Drawing.Size(35, 19)
        Me.ColNo.TabIndex = 121
        Me.ColNo.Text = "1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(1, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 12)
        Me.Label10.TabIndex = 120
        Me.Label10.Text = "読飛行(≧0)"
        '
        'SkipLines
        '
        Me.SkipLines.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SkipLines.Location = New System.Drawing.Point(80, 14)
        Me.SkipLines.Name = "SkipLines"
        Me.SkipLines.Size = New System.Drawing.Size(35, 19)
        Me.SkipLines.TabIndex = 119
        Me.SkipLines.Text = "0"
        '
        'ReadCSVFile
        '
        Me.ReadCSVFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReadCSVFile.Location = New System.Drawing.Point(83, 49)
        Me.ReadCSVFile.Name = "ReadCSVFile"
        Me.ReadCSVFile.Size = New System.Drawing.Size(51, 24)
        Me.ReadCSVFile.TabIndex = 1
        Me.ReadCSVFile.Text = "読出し"
        Me.ReadCSVFile.UseVisualStyleBackColor = False
        '
        'Arb_Editor_Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ClientSize = New System.Drawing.Size(981, 662)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.SaveRecallBox)
        Me.Controls.Add(Me.WaveArith)
        Me.Controls.Add(Me.SGSetupBox)
        Me.Controls.Add(Me.DownLoadBox)
        Me.Controls.Add(Me.EditWave)
        Me.Controls.Add(Me.OpenWaveSelForm)
        Me.Controls.Add(Me.WaveInterpo)
        Me.Controls.Add(Me.DeviceIDF)
        Me.Controls.Add(Me.WaveFrame)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Arb_Editor_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SG42任意波形エディタ"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.WaveFrame.ResumeLayout(False)
        Me.WaveFrame.PerformLayout()
        CType(Me.YAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DispWavePic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DeviceIDF.ResumeLayout(False)
        Me.DeviceIDF.PerformLayout()
        Me.WaveInterpo.ResumeLayout(False)
        Me.WaveInterpo.PerformLayout()
        Me.EditWave.ResumeLayout(False)
        Me.EditWave.PerformLayout()
        Me.DownLoadBox.ResumeLayout(False)
        Me.DownLoadBox.PerformLayout()
        CType(Me.ArbNoUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SGSetupBox.ResumeLayout(False)
        Me.SGSetupBox.PerformLayout()
        Me.IFTypebox.ResumeLayout(False)
        Me.IFTypebox.PerformLayout()
        Me.DeviceSelBox.ResumeLayout(False)
        Me.DeviceSelBox.PerformLayout()
        Me.SaveRecallBox.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
