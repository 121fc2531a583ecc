<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaveArithDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WaveArithDialog))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.StdWaveform = New System.Windows.Forms.GroupBox()
        Me.Redisplay = New System.Windows.Forms.Button()
        Me.RedispSourceWave = New System.Windows.Forms.Button()
        Me.EndFreq = New System.Windows.Forms.TextBox()
        Me.StartFreq = New System.Windows.Forms.TextBox()
        Me.FreqLabel = New System.Windows.Forms.Label()
        Me.WFDuty = New System.Windows.Forms.TextBox()
        Me.DutyLabel = New System.Windows.Forms.Label()
        Me.Symmetry = New System.Windows.Forms.TextBox()
        Me.SymmetryLabel = New System.Windows.Forms.Label()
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MultiRadio = New System.Windows.Forms.RadioButton()
        Me.MinusRadio = New System.Windows.Forms.RadioButton()
        Me.PlusRadio = New System.Windows.Forms.RadioButton()
        Me.ArithWavePB = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ArithWaveSel = New System.Windows.Forms.Button()
        Me.ArithResultPB = New System.Windows.Forms.PictureBox()
        Me.ExecArith = New System.Windows.Forms.Button()
        Me.DispWavePic = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.YAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.XAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.AYAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.AXAxisScalePB = New System.Windows.Forms.PictureBox()
        Me.SXaxisScalePB = New System.Windows.Forms.PictureBox()
        Me.SYaxisScalePB = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.StdWaveform.SuspendLayout()
        CType(Me.WFRange2UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WFRange1UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WFCyclesUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ArithWavePB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ArithResultPB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DispWavePic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AYAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AXAxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SXaxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SYaxisScalePB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(768, 394)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(219, 34)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(114, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'StdWaveform
        '
        Me.StdWaveform.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.StdWaveform.Controls.Add(Me.Redisplay)
        Me.StdWaveform.Controls.Add(Me.RedispSourceWave)
        Me.StdWaveform.Controls.Add(Me.EndFreq)
        Me.StdWaveform.Controls.Add(Me.StartFreq)
        Me.StdWaveform.Controls.Add(Me.FreqLabel)
        Me.StdWaveform.Controls.Add(Me.WFDuty)
        Me.StdWaveform.Controls.Add(Me.DutyLabel)
        Me.StdWaveform.Controls.Add(Me.Symmetry)
        Me.StdWaveform.Controls.Add(Me.SymmetryLabel)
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
        Me.StdWaveform.Location = New System.Drawing.Point(9, 11)
        Me.StdWaveform.Margin = New System.Windows.Forms.Padding(4)
        Me.StdWaveform.Name = "StdWaveform"
        Me.StdWaveform.Padding = New System.Windows.Forms.Padding(4)
        Me.StdWaveform.Size = New System.Drawing.Size(305, 149)
        Me.StdWaveform.TabIndex = 81
        Me.StdWaveform.TabStop = False
        Me.StdWaveform.Text = "元波形"
        '
        'Redisplay
        '
        Me.Redisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Redisplay.Location = New System.Drawing.Point(92, 10)
        Me.Redisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.Redisplay.Name = "Redisplay"
        Me.Redisplay.Size = New System.Drawing.Size(75, 25)
        Me.Redisplay.TabIndex = 102
        Me.Redisplay.Text = "編集波形"
        Me.Redisplay.UseVisualStyleBackColor = False
        '
        'RedispSourceWave
        '
        Me.RedispSourceWave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RedispSourceWave.Location = New System.Drawing.Point(184, 10)
        Me.RedispSourceWave.Margin = New System.Windows.Forms.Padding(4)
        Me.RedispSourceWave.Name = "RedispSourceWave"
        Me.RedispSourceWave.Size = New System.Drawing.Size(108, 32)
        Me.RedispSourceWave.TabIndex = 88
        Me.RedispSourceWave.Text = "選択"
        Me.RedispSourceWave.UseVisualStyleBackColor = False
        '
        'EndFreq
        '
        Me.EndFreq.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndFreq.Location = New System.Drawing.Point(199, 269)
        Me.EndFreq.Margin = New System.Windows.Forms.Padding(4)
        Me.EndFreq.Name = "EndFreq"
        Me.EndFreq.Size = New System.Drawing.Size(94, 19)
        Me.EndFreq.TabIndex = 100
        Me.EndFreq.Text = "10000000"
        Me.EndFreq.Visible = False
        '
        'StartFreq
        '
        Me.StartFreq.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StartFreq.Location = New System.Drawing.Point(100, 269)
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
        Me.FreqLabel.Location = New System.Drawing.Point(10, 271)
        Me.FreqLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FreqLabel.Name = "FreqLabel"
        Me.FreqLabel.Size = New System.Drawing.Size(149, 12)
        Me.FreqLabel.TabIndex = 98
        Me.FreqLabel.Text = "周波数(Hz)   　　        -"
        Me.FreqLabel.Visible = False
        '
        'WFDuty
        '
        Me.WFDuty.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFDuty.Location = New System.Drawing.Point(176, 238)
        Me.WFDuty.Margin = New System.Windows.Forms.Padding(4)
        Me.WFDuty.Name = "WFDuty"
        Me.WFDuty.Size = New System.Drawing.Size(120, 19)
        Me.WFDuty.TabIndex = 97
        Me.WFDuty.Text = "50"
        Me.WFDuty.Visible = False
        '
        'DutyLabel
        '
        Me.DutyLabel.AutoSize = True
        Me.DutyLabel.Location = New System.Drawing.Point(73, 241)
        Me.DutyLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DutyLabel.Name = "DutyLabel"
        Me.DutyLabel.Size = New System.Drawing.Size(71, 12)
        Me.DutyLabel.TabIndex = 96
        Me.DutyLabel.Text = "デューティ(%)"
        Me.DutyLabel.Visible = False
        '
        'Symmetry
        '
        Me.Symmetry.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Symmetry.Location = New System.Drawing.Point(176, 206)
        Me.Symmetry.Margin = New System.Windows.Forms.Padding(4)
        Me.Symmetry.Name = "Symmetry"
        Me.Symmetry.Size = New System.Drawing.Size(120, 19)
        Me.Symmetry.TabIndex = 95
        Me.Symmetry.Text = "50"
        Me.Symmetry.Visible = False
        '
        'SymmetryLabel
        '
        Me.SymmetryLabel.AutoSize = True
        Me.SymmetryLabel.Location = New System.Drawing.Point(73, 210)
        Me.SymmetryLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SymmetryLabel.Name = "SymmetryLabel"
        Me.SymmetryLabel.Size = New System.Drawing.Size(69, 12)
        Me.SymmetryLabel.TabIndex = 94
        Me.SymmetryLabel.Text = "シンメトリ(%)"
        Me.SymmetryLabel.Visible = False
        '
        'WFRange2UD
        '
        Me.WFRange2UD.Enabled = False
        Me.WFRange2UD.Location = New System.Drawing.Point(184, 50)
        Me.WFRange2UD.Margin = New System.Windows.Forms.Padding(4)
        Me.WFRange2UD.Maximum = New Decimal(New Integer() {15999999, 0, 0, 0})
        Me.WFRange2UD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFRange2UD.Name = "WFRange2UD"
        Me.WFRange2UD.Size = New System.Drawing.Size(117, 19)
        Me.WFRange2UD.TabIndex = 92
        Me.WFRange2UD.Value = New Decimal(New Integer() {8191, 0, 0, 0})
        '
        'WFRange1UD
        '
        Me.WFRange1UD.Enabled = False
        Me.WFRange1UD.Location = New System.Drawing.Point(55, 50)
        Me.WFRange1UD.Margin = New System.Windows.Forms.Padding(4)
        Me.WFRange1UD.Maximum = New Decimal(New Integer() {15999998, 0, 0, 0})
        Me.WFRange1UD.Name = "WFRange1UD"
        Me.WFRange1UD.Size = New System.Drawing.Size(112, 19)
        Me.WFRange1UD.TabIndex = 78
        '
        'WFPhase
        '
        Me.WFPhase.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFPhase.Location = New System.Drawing.Point(176, 175)
        Me.WFPhase.Margin = New System.Windows.Forms.Padding(4)
        Me.WFPhase.Name = "WFPhase"
        Me.WFPhase.Size = New System.Drawing.Size(120, 19)
        Me.WFPhase.TabIndex = 91
        Me.WFPhase.Text = "0"
        Me.WFPhase.Visible = False
        '
        'WFOffset
        '
        Me.WFOffset.Enabled = False
        Me.WFOffset.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFOffset.Location = New System.Drawing.Point(106, 113)
        Me.WFOffset.Margin = New System.Windows.Forms.Padding(4)
        Me.WFOffset.Name = "WFOffset"
        Me.WFOffset.Size = New System.Drawing.Size(120, 19)
        Me.WFOffset.TabIndex = 90
        Me.WFOffset.Text = "0"
        '
        'WFAmplitude
        '
        Me.WFAmplitude.Enabled = False
        Me.WFAmplitude.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WFAmplitude.Location = New System.Drawing.Point(105, 82)
        Me.WFAmplitude.Margin = New System.Windows.Forms.Padding(4)
        Me.WFAmplitude.Name = "WFAmplitude"
        Me.WFAmplitude.Size = New System.Drawing.Size(120, 19)
        Me.WFAmplitude.TabIndex = 89
        Me.WFAmplitude.Text = "0.5"
        '
        'WFCyclesUD
        '
        Me.WFCyclesUD.Location = New System.Drawing.Point(179, 145)
        Me.WFCyclesUD.Margin = New System.Windows.Forms.Padding(4)
        Me.WFCyclesUD.Maximum = New Decimal(New Integer() {820, 0, 0, 0})
        Me.WFCyclesUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFCyclesUD.Name = "WFCyclesUD"
        Me.WFCyclesUD.Size = New System.Drawing.Size(123, 19)
        Me.WFCyclesUD.TabIndex = 87
        Me.WFCyclesUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFCyclesUD.Visible = False
        '
        'PhaseLabel
        '
        Me.PhaseLabel.AutoSize = True
        Me.PhaseLabel.Location = New System.Drawing.Point(73, 179)
        Me.PhaseLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PhaseLabel.Name = "PhaseLabel"
        Me.PhaseLabel.Size = New System.Drawing.Size(54, 12)
        Me.PhaseLabel.TabIndex = 85
        Me.PhaseLabel.Text = "位相(度)"
        Me.PhaseLabel.Visible = False
        '
        'CycleLabel
        '
        Me.CycleLabel.AutoSize = True
        Me.CycleLabel.Location = New System.Drawing.Point(76, 148)
        Me.CycleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CycleLabel.Name = "CycleLabel"
        Me.CycleLabel.Size = New System.Drawing.Size(59, 12)
        Me.CycleLabel.TabIndex = 83
        Me.CycleLabel.Text = "サイクル数"
        Me.CycleLabel.Visible = False
        '
        'WFOffsetLabel
        '
        Me.WFOffsetLabel.AutoSize = True
        Me.WFOffsetLabel.Location = New System.Drawing.Point(9, 116)
        Me.WFOffsetLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.WFOffsetLabel.Name = "WFOffsetLabel"
        Me.WFOffsetLabel.Size = New System.Drawing.Size(78, 12)
        Me.WFOffsetLabel.TabIndex = 81
        Me.WFOffsetLabel.Text = "ｵﾌｾｯﾄ(Vdc)"
        '
        'WFAmpleLabel
        '
        Me.WFAmpleLabel.AutoSize = True
        Me.WFAmpleLabel.Location = New System.Drawing.Point(9, 85)
        Me.WFAmpleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.WFAmpleLabel.Name = "WFAmpleLabel"
        Me.WFAmpleLabel.Size = New System.Drawing.Size(64, 12)
        Me.WFAmpleLabel.TabIndex = 79
        Me.WFAmpleLabel.Text = "振幅(Vpp)"
        '
        'WFpointsLabel
        '
        Me.WFpointsLabel.AutoSize = True
        Me.WFpointsLabel.Location = New System.Drawing.Point(8, 52)
        Me.WFpointsLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.WFpointsLabel.Name = "WFpointsLabel"
        Me.WFpointsLabel.Size = New System.Drawing.Size(135, 12)
        Me.WFpointsLabel.TabIndex = 76
        Me.WFpointsLabel.Text = "レンジ　　　　　　　　    -"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.MultiRadio)
        Me.GroupBox1.Controls.Add(Me.MinusRadio)
        Me.GroupBox1.Controls.Add(Me.PlusRadio)
        Me.GroupBox1.Location = New System.Drawing.Point(320, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(72, 112)
        Me.GroupBox1.TabIndex = 83
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "演算"
        '
        'MultiRadio
        '
        Me.MultiRadio.AutoSize = True
        Me.MultiRadio.Location = New System.Drawing.Point(9, 76)
        Me.MultiRadio.Margin = New System.Windows.Forms.Padding(4)
        Me.MultiRadio.Name = "MultiRadio"
        Me.MultiRadio.Size = New System.Drawing.Size(36, 16)
        Me.MultiRadio.TabIndex = 88
        Me.MultiRadio.TabStop = True
        Me.MultiRadio.Text = "×"
        Me.MultiRadio.UseVisualStyleBackColor = True
        '
        'MinusRadio
        '
        Me.MinusRadio.AutoSize = True
        Me.MinusRadio.Location = New System.Drawing.Point(9, 50)
        Me.MinusRadio.Margin = New System.Windows.Forms.Padding(4)
        Me.MinusRadio.Name = "MinusRadio"
        Me.MinusRadio.Size = New System.Drawing.Size(36, 16)
        Me.MinusRadio.TabIndex = 86
        Me.MinusRadio.Text = "－"
        Me.MinusRadio.UseVisualStyleBackColor = True
        '
        'PlusRadio
        '
        Me.PlusRadio.AutoSize = True
        Me.PlusRadio.Checked = True
        Me.PlusRadio.Location = New System.Drawing.Point(9, 22)
        Me.PlusRadio.Margin = New System.Windows.Forms.Padding(4)
        Me.PlusRadio.Name = "PlusRadio"
        Me.PlusRadio.Size = New System.Drawing.Size(36, 16)
        Me.PlusRadio.TabIndex = 85
        Me.PlusRadio.TabStop = True
        Me.PlusRadio.Text = "＋"
        Me.PlusRadio.UseVisualStyleBackColor = True
        '
        'ArithWavePB
        '
        Me.ArithWavePB.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.ArithWavePB.BackColor = System.Drawing.Color.Navy
        Me.ArithWavePB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ArithWavePB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ArithWavePB.Location = New System.Drawing.Point(400, 171)
        Me.ArithWavePB.Margin = New System.Windows.Forms.Padding(4)
        Me.ArithWavePB.Name = "ArithWavePB"
        Me.ArithWavePB.Size = New System.Drawing.Size(280, 186)
        Me.ArithWavePB.TabIndex = 85
        Me.ArithWavePB.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.ArithWaveSel)
        Me.GroupBox2.Location = New System.Drawing.Point(448, 11)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(147, 68)
        Me.GroupBox2.TabIndex = 84
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "演算波形"
        '
        'ArithWaveSel
        '
        Me.ArithWaveSel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ArithWaveSel.Location = New System.Drawing.Point(20, 23)
        Me.ArithWaveSel.Margin = New System.Windows.Forms.Padding(4)
        Me.ArithWaveSel.Name = "ArithWaveSel"
        Me.ArithWaveSel.Size = New System.Drawing.Size(108, 32)
        Me.ArithWaveSel.TabIndex = 101
        Me.ArithWaveSel.Text = "選択"
        Me.ArithWaveSel.UseVisualStyleBackColor = False
        '
        'ArithResultPB
        '
        Me.ArithResultPB.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.ArithResultPB.BackColor = System.Drawing.Color.Navy
        Me.ArithResultPB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ArithResultPB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ArithResultPB.Location = New System.Drawing.Point(746, 171)
        Me.ArithResultPB.Margin = New System.Windows.Forms.Padding(4)
        Me.ArithResultPB.Name = "ArithResultPB"
        Me.ArithResultPB.Size = New System.Drawing.Size(280, 186)
        Me.ArithResultPB.TabIndex = 86
        Me.ArithResultPB.TabStop = False
        '
        'ExecArith
        '
        Me.ExecArith.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ExecArith.Location = New System.Drawing.Point(896, 96)
        Me.ExecArith.Margin = New System.Windows.Forms.Padding(4)
        Me.ExecArith.Name = "ExecArith"
        Me.ExecArith.Size = New System.Drawing.Size(108, 31)
        Me.ExecArith.TabIndex = 87
        Me.ExecArith.Text = "実行"
        Me.ExecArith.UseVisualStyleBackColor = False
        Me.ExecArith.Visible = False
        '
        'DispWavePic
        '
        Me.DispWavePic.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.DispWavePic.BackColor = System.Drawing.Color.Navy
        Me.DispWavePic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DispWavePic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispWavePic.Location = New System.Drawing.Point(59, 171)
        Me.DispWavePic.Margin = New System.Windows.Forms.Padding(4)
        Me.DispWavePic.Name = "DispWavePic"
        Me.DispWavePic.Size = New System.Drawing.Size(280, 186)
        Me.DispWavePic.TabIndex = 82
        Me.DispWavePic.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(810, 144)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 12)
        Me.Label3.TabIndex = 88
        Me.Label3.Text = "演算結果波形"
        '
        'YAxisScalePB
        '
        Me.YAxisScalePB.BackColor = System.Drawing.Color.White
        Me.YAxisScalePB.Location = New System.Drawing.Point(688, 171)
        Me.YAxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.YAxisScalePB.Name = "YAxisScalePB"
        Me.YAxisScalePB.Size = New System.Drawing.Size(53, 187)
        Me.YAxisScalePB.TabIndex = 100
        Me.YAxisScalePB.TabStop = False
        '
        'XAxisScalePB
        '
        Me.XAxisScalePB.BackColor = System.Drawing.Color.White
        Me.XAxisScalePB.Location = New System.Drawing.Point(750, 360)
        Me.XAxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.XAxisScalePB.Name = "XAxisScalePB"
        Me.XAxisScalePB.Size = New System.Drawing.Size(270, 19)
        Me.XAxisScalePB.TabIndex = 101
        Me.XAxisScalePB.TabStop = False
        '
        'AYAxisScalePB
        '
        Me.AYAxisScalePB.BackColor = System.Drawing.Color.White
        Me.AYAxisScalePB.Location = New System.Drawing.Point(344, 170)
        Me.AYAxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.AYAxisScalePB.Name = "AYAxisScalePB"
        Me.AYAxisScalePB.Size = New System.Drawing.Size(53, 187)
        Me.AYAxisScalePB.TabIndex = 102
        Me.AYAxisScalePB.TabStop = False
        '
        'AXAxisScalePB
        '
        Me.AXAxisScalePB.BackColor = System.Drawing.Color.White
        Me.AXAxisScalePB.Location = New System.Drawing.Point(405, 361)
        Me.AXAxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.AXAxisScalePB.Name = "AXAxisScalePB"
        Me.AXAxisScalePB.Size = New System.Drawing.Size(270, 18)
        Me.AXAxisScalePB.TabIndex = 103
        Me.AXAxisScalePB.TabStop = False
        '
        'SXaxisScalePB
        '
        Me.SXaxisScalePB.BackColor = System.Drawing.Color.White
        Me.SXaxisScalePB.Location = New System.Drawing.Point(62, 365)
        Me.SXaxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.SXaxisScalePB.Name = "SXaxisScalePB"
        Me.SXaxisScalePB.Size = New System.Drawing.Size(270, 18)
        Me.SXaxisScalePB.TabIndex = 105
        Me.SXaxisScalePB.TabStop = False
        '
        'SYaxisScalePB
        '
        Me.SYaxisScalePB.BackColor = System.Drawing.Color.White
        Me.SYaxisScalePB.Location = New System.Drawing.Point(3, 171)
        Me.SYaxisScalePB.Margin = New System.Windows.Forms.Padding(4)
        Me.SYaxisScalePB.Name = "SYaxisScalePB"
        Me.SYaxisScalePB.Size = New System.Drawing.Size(53, 187)
        Me.SYaxisScalePB.TabIndex = 104
        Me.SYaxisScalePB.TabStop = False
        '
        'WaveArithDialog
        '
        Me.AcceptButton = Me.ArithWaveSel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1032, 441)
        Me.Controls.Add(Me.SXaxisScalePB)
        Me.Controls.Add(Me.SYaxisScalePB)
        Me.Controls.Add(Me.AXAxisScalePB)
        Me.Controls.Add(Me.AYAxisScalePB)
        Me.Controls.Add(Me.XAxisScalePB)
        Me.Controls.Add(Me.YAxisScalePB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ExecArith)
        Me.Controls.Add(Me.ArithResultPB)
        Me.Controls.Add(Me.ArithWavePB)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DispWavePic)
        Me.Controls.Add(Me.StdWaveform)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WaveArithDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "波形演算"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.StdWaveform.ResumeLayout(False)
        Me.StdWaveform.PerformLayout()
        CType(Me.WFRange2UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WFRange1UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WFCyclesUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ArithWavePB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ArithResultPB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DispWavePic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AYAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AXAxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SXaxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SYaxisScalePB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents StdWaveform As System.Windows.Forms.GroupBox
    Public WithEvents EndFreq As System.Windows.Forms.TextBox
    Public WithEvents StartFreq As System.Windows.Forms.TextBox
    Friend WithEvents FreqLabel As System.Windows.Forms.Label
    Public WithEvents WFDuty As System.Windows.Forms.TextBox
    Public WithEvents DutyLabel As System.Windows.Forms.Label
    Friend WithEvents Symmetry As System.Windows.Forms.TextBox
    Friend WithEvents SymmetryLabel As System.Windows.Forms.Label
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MinusRadio As System.Windows.Forms.RadioButton
    Friend WithEvents PlusRadio As System.Windows.Forms.RadioButton
    Friend WithEvents MultiRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ArithWavePB As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ArithWaveSel As System.Windows.Forms.Button
    Friend WithEvents ArithResultPB As System.Windows.Forms.PictureBox
    Friend WithEvents ExecArith As System.Windows.Forms.Button
    Friend WithEvents DispWavePic As System.Windows.Forms.PictureBox
    Friend WithEvents RedispSourceWave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents YAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents XAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents AYAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents AXAxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents SXaxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents SYaxisScalePB As System.Windows.Forms.PictureBox
    Friend WithEvents Redisplay As System.Windows.Forms.Button
End Class
