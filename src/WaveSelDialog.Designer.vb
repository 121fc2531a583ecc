<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaveSelDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WaveSelDialog))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.WaveFrame = New System.Windows.Forms.GroupBox()
        Me.SweepUnit = New System.Windows.Forms.Label()
        Me.DispWavePic = New System.Windows.Forms.PictureBox()
        Me.YAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.XAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.StdWaveform = New System.Windows.Forms.GroupBox()
        Me.TimeRate = New System.Windows.Forms.TextBox()
        Me.TimeRateL = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SincTopNo = New System.Windows.Forms.Label()
        Me.ConvRate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EndFreq = New System.Windows.Forms.TextBox()
        Me.StartFreq = New System.Windows.Forms.TextBox()
        Me.FreqLabel = New System.Windows.Forms.Label()
        Me.WFDuty = New System.Windows.Forms.TextBox()
        Me.DutyLabel = New System.Windows.Forms.Label()
        Me.Symmetry = New System.Windows.Forms.TextBox()
        Me.SymmetryLabel = New System.Windows.Forms.Label()
        Me.AllRangeCheck = New System.Windows.Forms.CheckBox()
        Me.WFRange2UD = New System.Windows.Forms.NumericUpDown()
        Me.WFRange1UD = New System.Windows.Forms.NumericUpDown()
        Me.WFPhase = New System.Windows.Forms.TextBox()
        Me.WFOffset = New System.Windows.Forms.TextBox()
        Me.WFAmplitude = New System.Windows.Forms.TextBox()
        Me.WFCyclesUD = New System.Windows.Forms.NumericUpDown()
        Me.PhaseLabel = New System.Windows.Forms.Label()
        Me.CycleLabel = New System.Windows.Forms.Label()
        Me.WFOffsetLabel = New System.Windows.Forms.Label()
        Me.WFAmpleLabel = New System.Windows.Forms.Label()
        Me.WFpointsLabel = New System.Windows.Forms.Label()
        Me.FuncSelBox = New System.Windows.Forms.GroupBox()
        Me.SeriesPoints = New System.Windows.Forms.Button()
        Me.Redisplay = New System.Windows.Forms.Button()
        Me.InsertWave = New System.Windows.Forms.Button()
        Me.UndoWave = New System.Windows.Forms.Button()
        Me.SelectFunc = New System.Windows.Forms.Button()
        Me.FuncSelCombo = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.V = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RecallData = New System.Windows.Forms.Button()
        Me.SaveData = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ClearList = New System.Windows.Forms.Button()
        Me.InsertLine = New System.Windows.Forms.Button()
        Me.CutRow = New System.Windows.Forms.Button()
        Me.WaveFrame.SuspendLayout()
        CType(Me.DispWavePic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StdWaveform.SuspendLayout()
        CType(Me.WFRange2UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WFRange1UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WFCyclesUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FuncSelBox.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.AutoSize = True
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OK_Button.Location = New System.Drawing.Point(701, 449)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(810, 449)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'WaveFrame
        '
        Me.WaveFrame.BackColor = System.Drawing.Color.White
        Me.WaveFrame.Controls.Add(Me.SweepUnit)
        Me.WaveFrame.Controls.Add(Me.DispWavePic)
        Me.WaveFrame.Controls.Add(Me.YAxisScalePB)
        Me.WaveFrame.Controls.Add(Me.XAxisScalePB)
        Me.WaveFrame.Location = New System.Drawing.Point(309, 15)
        Me.WaveFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.WaveFrame.Name = "WaveFrame"
        Me.WaveFrame.Padding = New System.Windows.Forms.Padding(4)
        Me.WaveFrame.Size = New System.Drawing.Size(614, 386)
        Me.WaveFrame.TabIndex = 78
        Me.WaveFrame.TabStop = False
        Me.WaveFrame.Text = "波形"
        '
        'SweepUnit
        '
        Me.SweepUnit.AutoSize = True
        Me.SweepUnit.Location = New System.Drawing.Point(550, 362)
        Me.SweepUnit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SweepUnit.Name = "SweepUnit"
        Me.SweepUnit.Size = New System.Drawing.Size(22, 12)
        Me.SweepUnit.TabIndex = 100
        Me.SweepUnit.Text = "ms"
        Me.SweepUnit.Visible = False
        '
        'DispWavePic
        '
        Me.DispWavePic.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.DispWavePic.BackColor = System.Drawing.Color.Navy
        Me.DispWavePic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DispWavePic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispWavePic.Location = New System.Drawing.Point(75, 22)
        Me.DispWavePic.Margin = New System.Windows.Forms.Padding(4)
        Me.DispWavePic.Name = "DispWavePic"
        Me.DispWavePic.Size = New System.Drawing.Size(529, 312)
        Me.DispWavePic.TabIndex = 80
        Me.DispWavePic.TabStop = False
        '
        'YAxisScalePB
        '
        Me.YAxisScalePB.BackColor = System.Drawing.Color.White
        Me.YAxisScalePB.Location = New System.Drawing.Point(21, 22)
        Me.YAxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.YAxisScalePB.Name = "YAxisScalePB"
        Me.YAxisScalePB.Size = New System.Drawing.Size(53, 312)
        Me.YAxisScalePB.TabIndex = 99
        Me.YAxisScalePB.TabStop = False
        '
        'XAxisScalePB
        '
        Me.XAxisScalePB.BackColor = System.Drawing.Color.White
        Me.XAxisScalePB.Location = New System.Drawing.Point(82, 339)
        Me.XAxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.XAxisScalePB.Name = "XAxisScalePB"
        Me.XAxisScalePB.Size = New System.Drawing.Size(516, 19)
        Me.XAxisScalePB.TabIndex = 98
        Me.XAxisScalePB.TabStop = False
        '
        'StdWaveform
        '
        Me.StdWaveform.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.StdWaveform.Controls.Add(Me.TimeRate)
        Me.StdWaveform.Controls.Add(Me.TimeRateL)
        Me.StdWaveform.Controls.Add(Me.TextBox1)
        Me.StdWaveform.Controls.Add(Me.SincTopNo)
        Me.StdWaveform.Controls.Add(Me.ConvRate)
        Me.StdWaveform.Controls.Add(Me.Label1)
        Me.StdWaveform.Controls.Add(Me.EndFreq)
        Me.StdWaveform.Controls.Add(Me.StartFreq)
        Me.StdWaveform.Controls.Add(Me.FreqLabel)
        Me.StdWaveform.Controls.Add(Me.WFDuty)
        Me.StdWaveform.Controls.Add(Me.DutyLabel)
        Me.StdWaveform.Controls.Add(Me.Symmetry)
        Me.StdWaveform.Controls.Add(Me.SymmetryLabel)
        Me.StdWaveform.Controls.Add(Me.AllRangeCheck)
        Me.StdWaveform.Controls.Add(Me.WFRange2UD)
        Me.StdWaveform.Controls.Add(Me.WFRange1UD)
        Me.StdWaveform.Controls.Add(Me.WFPhase)
        Me.StdWaveform.Controls.Add(Me.WFOffset)
        Me.StdWaveform.Controls.Add(Me.WFAmplitude)
        Me.StdWaveform.Controls.Add(Me.WFCyclesUD)
        Me.StdWaveform.Controls.Add(Me.PhaseLabel)
        Me.StdWaveform.Controls.Add(Me.CycleLabel)
        Me.StdWaveform.Controls.Add(Me.WFOffsetLabel)
        Me.StdWaveform.Controls.Add(Me.WFAmpleLabel)
        Me.StdWaveform.Controls.Add(Me.WFpointsLabel)
        Me.StdWaveform.Controls.Add(Me.FuncSelBox)
        Me.StdWaveform.Location = New System.Drawing.Point(9, 15)
        Me.StdWaveform.Margin = New System.Windows.Forms.Padding(4)
        Me.StdWaveform.Name = "StdWaveform"
        Me.StdWaveform.Padding = New System.Windows.Forms.Padding(4)
        Me.StdWaveform.Size = New System.Drawing.Size(299, 460)
        Me.StdWaveform.TabIndex = 79
        Me.StdWaveform.TabStop = False
        Me.StdWaveform.Text = "基本波形"
        '
        'TimeRate
        '
        Me.TimeRate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TimeRate.Location = New System.Drawing.Point(123, 434)
        Me.TimeRate.Margin = New System.Windows.Forms.Padding(4)
        Me.TimeRate.Name = "TimeRate"
        Me.TimeRate.Size = New System.Drawing.Size(73, 19)
        Me.TimeRate.TabIndex = 110
        Me.TimeRate.Text = "1e-6"
        Me.TimeRate.Visible = False
        '
        'TimeRateL
        '
        Me.TimeRateL.AutoSize = True
        Me.TimeRateL.Location = New System.Drawing.Point(10, 437)
        Me.TimeRateL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TimeRateL.Name = "TimeRateL"
        Me.TimeRateL.Size = New System.Drawing.Size(91, 12)
        Me.TimeRateL.TabIndex = 109
        Me.TimeRateL.Text = "時間(s)/ｱﾄﾞﾚｽ"
        Me.TimeRateL.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(113, 381)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(120, 19)
        Me.TextBox1.TabIndex = 104
        Me.TextBox1.Text = "5"
        Me.TextBox1.Visible = False
        '
        'SincTopNo
        '
        Me.SincTopNo.AutoSize = True
        Me.SincTopNo.Location = New System.Drawing.Point(10, 385)
        Me.SincTopNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SincTopNo.Name = "SincTopNo"
        Me.SincTopNo.Size = New System.Drawing.Size(42, 12)
        Me.SincTopNo.TabIndex = 103
        Me.SincTopNo.Text = "山の数"
        Me.SincTopNo.Visible = False
        '
        'ConvRate
        '
        Me.ConvRate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ConvRate.Location = New System.Drawing.Point(113, 354)
        Me.ConvRate.Margin = New System.Windows.Forms.Padding(4)
        Me.ConvRate.Name = "ConvRate"
        Me.ConvRate.Size = New System.Drawing.Size(120, 19)
        Me.ConvRate.TabIndex = 102
        Me.ConvRate.Text = "50"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 358)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 12)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "収束割合(>1)"
        '
        'EndFreq
        '
        Me.EndFreq.BackColor = System.Drawing.Color.White
        Me.EndFreq.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndFreq.Location = New System.Drawing.Point(190, 408)
        Me.EndFreq.Margin = New System.Windows.Forms.Padding(4)
        Me.EndFreq.Name = "EndFreq"
        Me.EndFreq.Size = New System.Drawing.Size(94, 19)
        Me.EndFreq.TabIndex = 100
        Me.EndFreq.Text = "10000000"
        Me.EndFreq.Visible = False
        '
        'StartFreq
        '
        Me.StartFreq.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartFreq.Location = New System.Drawing.Point(100, 408)
        Me.StartFreq.Margin = New System.Windows.Forms.Padding(4)
        Me.StartFreq.Name = "StartFreq"
        Me.StartFreq.Size = New System.Drawing.Size(84, 19)
        Me.StartFreq.TabIndex = 99
        Me.StartFreq.Text = "1000"
        Me.StartFreq.Visible = False
        '
        'FreqLabel
        '
        Me.FreqLabel.AutoSize = True
        Me.FreqLabel.Location = New System.Drawing.Point(10, 411)
        Me.FreqLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FreqLabel.Name = "FreqLabel"
        Me.FreqLabel.Size = New System.Drawing.Size(149, 12)
        Me.FreqLabel.TabIndex = 98
        Me.FreqLabel.Text = "周波数(Hz)   　　        -"
        Me.FreqLabel.Visible = False
        '
        'WFDuty
        '
        Me.WFDuty.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFDuty.Location = New System.Drawing.Point(113, 324)
        Me.WFDuty.Margin = New System.Windows.Forms.Padding(4)
        Me.WFDuty.Name = "WFDuty"
        Me.WFDuty.Size = New System.Drawing.Size(120, 19)
        Me.WFDuty.TabIndex = 97
        Me.WFDuty.Text = "50"
        '
        'DutyLabel
        '
        Me.DutyLabel.AutoSize = True
        Me.DutyLabel.Location = New System.Drawing.Point(10, 328)
        Me.DutyLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DutyLabel.Name = "DutyLabel"
        Me.DutyLabel.Size = New System.Drawing.Size(71, 12)
        Me.DutyLabel.TabIndex = 96
        Me.DutyLabel.Text = "デューティ(%)"
        '
        'Symmetry
        '
        Me.Symmetry.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Symmetry.Location = New System.Drawing.Point(113, 295)
        Me.Symmetry.Margin = New System.Windows.Forms.Padding(4)
        Me.Symmetry.Name = "Symmetry"
        Me.Symmetry.Size = New System.Drawing.Size(120, 19)
        Me.Symmetry.TabIndex = 95
        Me.Symmetry.Text = "50"
        '
        'SymmetryLabel
        '
        Me.SymmetryLabel.AutoSize = True
        Me.SymmetryLabel.Location = New System.Drawing.Point(10, 298)
        Me.SymmetryLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SymmetryLabel.Name = "SymmetryLabel"
        Me.SymmetryLabel.Size = New System.Drawing.Size(69, 12)
        Me.SymmetryLabel.TabIndex = 94
        Me.SymmetryLabel.Text = "シンメトリ(%)"
        '
        'AllRangeCheck
        '
        Me.AllRangeCheck.AutoSize = True
        Me.AllRangeCheck.Location = New System.Drawing.Point(203, 134)
        Me.AllRangeCheck.Margin = New System.Windows.Forms.Padding(4)
        Me.AllRangeCheck.Name = "AllRangeCheck"
        Me.AllRangeCheck.Size = New System.Drawing.Size(63, 16)
        Me.AllRangeCheck.TabIndex = 93
        Me.AllRangeCheck.Text = "全範囲"
        Me.AllRangeCheck.UseVisualStyleBackColor = True
        '
        'WFRange2UD
        '
        Me.WFRange2UD.Location = New System.Drawing.Point(177, 152)
        Me.WFRange2UD.Margin = New System.Windows.Forms.Padding(4)
        Me.WFRange2UD.Maximum = New Decimal(New Integer() {8191, 0, 0, 0})
        Me.WFRange2UD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFRange2UD.Name = "WFRange2UD"
        Me.WFRange2UD.Size = New System.Drawing.Size(117, 19)
        Me.WFRange2UD.TabIndex = 92
        Me.WFRange2UD.Value = New Decimal(New Integer() {8191, 0, 0, 0})
        '
        'WFRange1UD
        '
        Me.WFRange1UD.Location = New System.Drawing.Point(55, 152)
        Me.WFRange1UD.Margin = New System.Windows.Forms.Padding(4)
        Me.WFRange1UD.Maximum = New Decimal(New Integer() {8190, 0, 0, 0})
        Me.WFRange1UD.Name = "WFRange1UD"
        Me.WFRange1UD.Size = New System.Drawing.Size(112, 19)
        Me.WFRange1UD.TabIndex = 78
        '
        'WFPhase
        '
        Me.WFPhase.AcceptsReturn = True
        Me.WFPhase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFPhase.Location = New System.Drawing.Point(113, 266)
        Me.WFPhase.Margin = New System.Windows.Forms.Padding(4)
        Me.WFPhase.Name = "WFPhase"
        Me.WFPhase.Size = New System.Drawing.Size(120, 19)
        Me.WFPhase.TabIndex = 91
        Me.WFPhase.Text = "0"
        '
        'WFOffset
        '
        Me.WFOffset.AcceptsReturn = True
        Me.WFOffset.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFOffset.Location = New System.Drawing.Point(117, 211)
        Me.WFOffset.Margin = New System.Windows.Forms.Padding(4)
        Me.WFOffset.Name = "WFOffset"
        Me.WFOffset.Size = New System.Drawing.Size(120, 19)
        Me.WFOffset.TabIndex = 90
        Me.WFOffset.Text = "0"
        '
        'WFAmplitude
        '
        Me.WFAmplitude.AcceptsReturn = True
        Me.WFAmplitude.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFAmplitude.Location = New System.Drawing.Point(116, 184)
        Me.WFAmplitude.Margin = New System.Windows.Forms.Padding(4)
        Me.WFAmplitude.Name = "WFAmplitude"
        Me.WFAmplitude.Size = New System.Drawing.Size(120, 19)
        Me.WFAmplitude.TabIndex = 89
        Me.WFAmplitude.Text = "0.5"
        '
        'WFCyclesUD
        '
        Me.WFCyclesUD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFCyclesUD.Location = New System.Drawing.Point(116, 238)
        Me.WFCyclesUD.Margin = New System.Windows.Forms.Padding(4)
        Me.WFCyclesUD.Maximum = New Decimal(New Integer() {820, 0, 0, 0})
        Me.WFCyclesUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFCyclesUD.Name = "WFCyclesUD"
        Me.WFCyclesUD.Size = New System.Drawing.Size(123, 19)
        Me.WFCyclesUD.TabIndex = 87
        Me.WFCyclesUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PhaseLabel
        '
        Me.PhaseLabel.AutoSize = True
        Me.PhaseLabel.Location = New System.Drawing.Point(10, 269)
        Me.PhaseLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PhaseLabel.Name = "PhaseLabel"
        Me.PhaseLabel.Size = New System.Drawing.Size(54, 12)
        Me.PhaseLabel.TabIndex = 85
        Me.PhaseLabel.Text = "位相(度)"
        '
        'CycleLabel
        '
        Me.CycleLabel.AutoSize = True
        Me.CycleLabel.Location = New System.Drawing.Point(14, 240)
        Me.CycleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CycleLabel.Name = "CycleLabel"
        Me.CycleLabel.Size = New System.Drawing.Size(59, 12)
        Me.CycleLabel.TabIndex = 83
        Me.CycleLabel.Text = "サイクル数"
        '
        'WFOffsetLabel
        '
        Me.WFOffsetLabel.AutoSize = True
        Me.WFOffsetLabel.Location = New System.Drawing.Point(14, 215)
        Me.WFOffsetLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.WFOffsetLabel.Name = "WFOffsetLabel"
        Me.WFOffsetLabel.Size = New System.Drawing.Size(78, 12)
        Me.WFOffsetLabel.TabIndex = 81
        Me.WFOffsetLabel.Text = "ｵﾌｾｯﾄ(Vdc)"
        '
        'WFAmpleLabel
        '
        Me.WFAmpleLabel.AutoSize = True
        Me.WFAmpleLabel.Location = New System.Drawing.Point(14, 188)
        Me.WFAmpleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.WFAmpleLabel.Name = "WFAmpleLabel"
        Me.WFAmpleLabel.Size = New System.Drawing.Size(64, 12)
        Me.WFAmpleLabel.TabIndex = 79
        Me.WFAmpleLabel.Text = "振幅(Vpp)"
        '
        'WFpointsLabel
        '
        Me.WFpointsLabel.AutoSize = True
        Me.WFpointsLabel.Location = New System.Drawing.Point(8, 155)
        Me.WFpointsLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.WFpointsLabel.Name = "WFpointsLabel"
        Me.WFpointsLabel.Size = New System.Drawing.Size(135, 12)
        Me.WFpointsLabel.TabIndex = 76
        Me.WFpointsLabel.Text = "レンジ　　　　　　　　    -"
        '
        'FuncSelBox
        '
        Me.FuncSelBox.BackColor = System.Drawing.Color.Silver
        Me.FuncSelBox.Controls.Add(Me.SeriesPoints)
        Me.FuncSelBox.Controls.Add(Me.Redisplay)
        Me.FuncSelBox.Controls.Add(Me.InsertWave)
        Me.FuncSelBox.Controls.Add(Me.UndoWave)
        Me.FuncSelBox.Controls.Add(Me.SelectFunc)
        Me.FuncSelBox.Controls.Add(Me.FuncSelCombo)
        Me.FuncSelBox.Location = New System.Drawing.Point(15, 16)
        Me.FuncSelBox.Margin = New System.Windows.Forms.Padding(4)
        Me.FuncSelBox.Name = "FuncSelBox"
        Me.FuncSelBox.Padding = New System.Windows.Forms.Padding(4)
        Me.FuncSelBox.Size = New System.Drawing.Size(243, 110)
        Me.FuncSelBox.TabIndex = 75
        Me.FuncSelBox.TabStop = False
        Me.FuncSelBox.Text = "ファンクション"
        '
        'SeriesPoints
        '
        Me.SeriesPoints.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SeriesPoints.Location = New System.Drawing.Point(152, 80)
        Me.SeriesPoints.Margin = New System.Windows.Forms.Padding(4)
        Me.SeriesPoints.Name = "SeriesPoints"
        Me.SeriesPoints.Size = New System.Drawing.Size(76, 25)
        Me.SeriesPoints.TabIndex = 98
        Me.SeriesPoints.Text = "点列接続"
        Me.SeriesPoints.UseVisualStyleBackColor = False
        '
        'Redisplay
        '
        Me.Redisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Redisplay.Location = New System.Drawing.Point(152, 8)
        Me.Redisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.Redisplay.Name = "Redisplay"
        Me.Redisplay.Size = New System.Drawing.Size(75, 25)
        Me.Redisplay.TabIndex = 97
        Me.Redisplay.Text = "編集波形"
        Me.Redisplay.UseVisualStyleBackColor = False
        '
        'InsertWave
        '
        Me.InsertWave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InsertWave.Location = New System.Drawing.Point(152, 55)
        Me.InsertWave.Margin = New System.Windows.Forms.Padding(4)
        Me.InsertWave.Name = "InsertWave"
        Me.InsertWave.Size = New System.Drawing.Size(75, 25)
        Me.InsertWave.TabIndex = 97
        Me.InsertWave.Text = "挿入"
        Me.InsertWave.UseVisualStyleBackColor = False
        '
        'UndoWave
        '
        Me.UndoWave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UndoWave.Location = New System.Drawing.Point(52, 57)
        Me.UndoWave.Margin = New System.Windows.Forms.Padding(4)
        Me.UndoWave.Name = "UndoWave"
        Me.UndoWave.Size = New System.Drawing.Size(75, 25)
        Me.UndoWave.TabIndex = 96
        Me.UndoWave.Text = "戻す"
        Me.UndoWave.UseVisualStyleBackColor = False
        '
        'SelectFunc
        '
        Me.SelectFunc.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SelectFunc.Location = New System.Drawing.Point(152, 31)
        Me.SelectFunc.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectFunc.Name = "SelectFunc"
        Me.SelectFunc.Size = New System.Drawing.Size(76, 25)
        Me.SelectFunc.TabIndex = 19
        Me.SelectFunc.Text = "新規"
        Me.SelectFunc.UseVisualStyleBackColor = False
        '
        'FuncSelCombo
        '
        Me.FuncSelCombo.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FuncSelCombo.FormattingEnabled = True
        Me.FuncSelCombo.Items.AddRange(New Object() {"Sine", "Square", "Ramp", "Noise", "Sinc", "DC", "ExpRise", "ExpFall"})
        Me.FuncSelCombo.Location = New System.Drawing.Point(10, 32)
        Me.FuncSelCombo.Margin = New System.Windows.Forms.Padding(4)
        Me.FuncSelCombo.Name = "FuncSelCombo"
        Me.FuncSelCombo.Size = New System.Drawing.Size(130, 21)
        Me.FuncSelCombo.TabIndex = 0
        Me.FuncSelCombo.Text = "Sine"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Address, Me.V})
        Me.DataGridView1.Location = New System.Drawing.Point(928, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.Size = New System.Drawing.Size(220, 426)
        Me.DataGridView1.TabIndex = 80
        '
        'Address
        '
        Me.Address.HeaderText = "Address"
        Me.Address.Name = "Address"
        Me.Address.Width = 80
        '
        'V
        '
        Me.V.HeaderText = "V"
        Me.V.Name = "V"
        Me.V.Width = 70
        '
        'RecallData
        '
        Me.RecallData.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RecallData.Location = New System.Drawing.Point(1005, 433)
        Me.RecallData.Name = "RecallData"
        Me.RecallData.Size = New System.Drawing.Size(76, 24)
        Me.RecallData.TabIndex = 82
        Me.RecallData.Text = "読出し"
        Me.RecallData.UseVisualStyleBackColor = False
        '
        'SaveData
        '
        Me.SaveData.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SaveData.Location = New System.Drawing.Point(928, 433)
        Me.SaveData.Name = "SaveData"
        Me.SaveData.Size = New System.Drawing.Size(75, 24)
        Me.SaveData.TabIndex = 81
        Me.SaveData.Text = "格納"
        Me.SaveData.UseVisualStyleBackColor = False
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.CheckFileExists = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'ClearList
        '
        Me.ClearList.BackColor = System.Drawing.Color.Yellow
        Me.ClearList.Location = New System.Drawing.Point(930, 459)
        Me.ClearList.Name = "ClearList"
        Me.ClearList.Size = New System.Drawing.Size(73, 24)
        Me.ClearList.TabIndex = 83
        Me.ClearList.Text = "クリア"
        Me.ClearList.UseVisualStyleBackColor = False
        '
        'InsertLine
        '
        Me.InsertLine.BackColor = System.Drawing.Color.Silver
        Me.InsertLine.Location = New System.Drawing.Point(1006, 459)
        Me.InsertLine.Name = "InsertLine"
        Me.InsertLine.Size = New System.Drawing.Size(73, 24)
        Me.InsertLine.TabIndex = 84
        Me.InsertLine.Text = "挿入"
        Me.InsertLine.UseVisualStyleBackColor = False
        '
        'CutRow
        '
        Me.CutRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CutRow.Location = New System.Drawing.Point(1082, 460)
        Me.CutRow.Name = "CutRow"
        Me.CutRow.Size = New System.Drawing.Size(63, 24)
        Me.CutRow.TabIndex = 85
        Me.CutRow.Text = "削除"
        Me.CutRow.UseVisualStyleBackColor = False
        '
        'WaveSelDialog
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1155, 484)
        Me.Controls.Add(Me.CutRow)
        Me.Controls.Add(Me.InsertLine)
        Me.Controls.Add(Me.ClearList)
        Me.Controls.Add(Me.RecallData)
        Me.Controls.Add(Me.SaveData)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.StdWaveform)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.WaveFrame)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WaveSelDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "波形選択"
        Me.WaveFrame.ResumeLayout(False)
        Me.WaveFrame.PerformLayout()
        CType(Me.DispWavePic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StdWaveform.ResumeLayout(False)
        Me.StdWaveform.PerformLayout()
        CType(Me.WFRange2UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WFRange1UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WFCyclesUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FuncSelBox.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents WaveFrame As System.Windows.Forms.GroupBox
    Friend WithEvents YAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents XAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents StdWaveform As System.Windows.Forms.GroupBox
    Friend WithEvents AllRangeCheck As System.Windows.Forms.CheckBox
    Friend WithEvents WFRange2UD As System.Windows.Forms.NumericUpDown
    Friend WithEvents WFRange1UD As System.Windows.Forms.NumericUpDown
    Friend WithEvents WFPhase As System.Windows.Forms.TextBox
    Friend WithEvents WFOffset As System.Windows.Forms.TextBox
    Friend WithEvents WFAmplitude As System.Windows.Forms.TextBox
    Friend WithEvents WFCyclesUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents PhaseLabel As System.Windows.Forms.Label
    Friend WithEvents CycleLabel As System.Windows.Forms.Label
    Friend WithEvents WFOffsetLabel As System.Windows.Forms.Label
    Friend WithEvents WFAmpleLabel As System.Windows.Forms.Label
    Friend WithEvents WFpointsLabel As System.Windows.Forms.Label
    Friend WithEvents FuncSelBox As System.Windows.Forms.GroupBox
    Friend WithEvents SelectFunc As System.Windows.Forms.Button
    Friend WithEvents FuncSelCombo As System.Windows.Forms.ComboBox
    Friend WithEvents UndoWave As System.Windows.Forms.Button
    Friend WithEvents InsertWave As System.Windows.Forms.Button
    Friend WithEvents Symmetry As System.Windows.Forms.TextBox
    Friend WithEvents SymmetryLabel As System.Windows.Forms.Label
    Public WithEvents WFDuty As System.Windows.Forms.TextBox
    Public WithEvents DutyLabel As System.Windows.Forms.Label
    Friend WithEvents DispWavePic As System.Windows.Forms.PictureBox
    Friend WithEvents Redisplay As System.Windows.Forms.Button
    Friend WithEvents SweepUnit As System.Windows.Forms.Label
    Public WithEvents ConvRate As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents EndFreq As System.Windows.Forms.TextBox
    Public WithEvents StartFreq As System.Windows.Forms.TextBox
    Friend WithEvents FreqLabel As System.Windows.Forms.Label
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents SincTopNo As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SeriesPoints As System.Windows.Forms.Button
    Friend WithEvents Address As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents V As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecallData As System.Windows.Forms.Button
    Friend WithEvents SaveData As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ClearList As System.Windows.Forms.Button
    Friend WithEvents InsertLine As System.Windows.Forms.Button
    Friend WithEvents CutRow As System.Windows.Forms.Button
    Public WithEvents TimeRate As System.Windows.Forms.TextBox
    Public WithEvents TimeRateL As System.Windows.Forms.Label
End Class
