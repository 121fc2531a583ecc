<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArithWaveSelD
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FuncSelCombo = New System.Windows.Forms.ComboBox()
        Me.FuncLabel = New System.Windows.Forms.Label()
        Me.WFRange1UD = New System.Windows.Forms.NumericUpDown()
        Me.WFRange2UD = New System.Windows.Forms.NumericUpDown()
        Me.WFpointsLabel = New System.Windows.Forms.Label()
        Me.AllRangeCheck = New System.Windows.Forms.CheckBox()
        Me.WFAmplitude = New System.Windows.Forms.TextBox()
        Me.WFAmpleLabel = New System.Windows.Forms.Label()
        Me.WFOffset = New System.Windows.Forms.TextBox()
        Me.WFOffsetLabel = New System.Windows.Forms.Label()
        Me.WFCyclesUD = New System.Windows.Forms.NumericUpDown()
        Me.CycleLabel = New System.Windows.Forms.Label()
        Me.WFPhase = New System.Windows.Forms.TextBox()
        Me.PhaseLabel = New System.Windows.Forms.Label()
        Me.WFDuty = New System.Windows.Forms.TextBox()
        Me.DutyLabel = New System.Windows.Forms.Label()
        Me.Symmetry = New System.Windows.Forms.TextBox()
        Me.SymmetryLabel = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.WFRange1UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WFRange2UD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WFCyclesUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FuncSelCombo
        '
        Me.FuncSelCombo.Items.AddRange(New Object() {"Sine", "Square", "Ramp", "Noise", "Sinc", "DC", "ExpRise", "ExpFall"})
        Me.FuncSelCombo.Location = New System.Drawing.Point(116, 12)
        Me.FuncSelCombo.Size = New System.Drawing.Size(130, 20)
        Me.FuncSelCombo.TabIndex = 0
        Me.FuncSelCombo.Text = "Sine"
        Me.FuncSelCombo.Name = "FuncSelCombo"
        '
        'FuncLabel
        '
        Me.FuncLabel.AutoSize = True
        Me.FuncLabel.Location = New System.Drawing.Point(14, 16)
        Me.FuncLabel.TabIndex = 1
        Me.FuncLabel.Text = "ファンクション"
        Me.FuncLabel.Name = "FuncLabel"
        '
        'WFRange1UD
        '
        Me.WFRange1UD.Location = New System.Drawing.Point(55, 40)
        Me.WFRange1UD.Maximum = New Decimal(New Integer() {15999998, 0, 0, 0})
        Me.WFRange1UD.Size = New System.Drawing.Size(112, 19)
        Me.WFRange1UD.TabIndex = 2
        Me.WFRange1UD.Name = "WFRange1UD"
        '
        'WFRange2UD
        '
        Me.WFRange2UD.Location = New System.Drawing.Point(177, 40)
        Me.WFRange2UD.Maximum = New Decimal(New Integer() {15999999, 0, 0, 0})
        Me.WFRange2UD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFRange2UD.Size = New System.Drawing.Size(117, 19)
        Me.WFRange2UD.TabIndex = 3
        Me.WFRange2UD.Value = New Decimal(New Integer() {8191, 0, 0, 0})
        Me.WFRange2UD.Name = "WFRange2UD"
        '
        'WFpointsLabel
        '
        Me.WFpointsLabel.AutoSize = True
        Me.WFpointsLabel.Location = New System.Drawing.Point(8, 43)
        Me.WFpointsLabel.TabIndex = 4
        Me.WFpointsLabel.Text = "レンジ"
        Me.WFpointsLabel.Name = "WFpointsLabel"
        '
        'AllRangeCheck
        '
        Me.AllRangeCheck.AutoSize = True
        Me.AllRangeCheck.Location = New System.Drawing.Point(203, 64)
        Me.AllRangeCheck.TabIndex = 5
        Me.AllRangeCheck.Text = "全範囲"
        Me.AllRangeCheck.UseVisualStyleBackColor = True
        Me.AllRangeCheck.Name = "AllRangeCheck"
        '
        'WFAmplitude
        '
        Me.WFAmplitude.Location = New System.Drawing.Point(116, 88)
        Me.WFAmplitude.Size = New System.Drawing.Size(120, 19)
        Me.WFAmplitude.TabIndex = 6
        Me.WFAmplitude.Text = "0.5"
        Me.WFAmplitude.Name = "WFAmplitude"
        '
        'WFAmpleLabel
        '
        Me.WFAmpleLabel.AutoSize = True
        Me.WFAmpleLabel.Location = New System.Drawing.Point(14, 91)
        Me.WFAmpleLabel.TabIndex = 7
        Me.WFAmpleLabel.Text = "振幅(Vpp)"
        Me.WFAmpleLabel.Name = "WFAmpleLabel"
        '
        'WFOffset
        '
        Me.WFOffset.Location = New System.Drawing.Point(116, 114)
        Me.WFOffset.Size = New System.Drawing.Size(120, 19)
        Me.WFOffset.TabIndex = 8
        Me.WFOffset.Text = "0"
        Me.WFOffset.Name = "WFOffset"
        '
        'WFOffsetLabel
        '
        Me.WFOffsetLabel.AutoSize = True
        Me.WFOffsetLabel.Location = New System.Drawing.Point(14, 117)
        Me.WFOffsetLabel.TabIndex = 9
        Me.WFOffsetLabel.Text = "ｵﾌｾｯﾄ(Vdc)"
        Me.WFOffsetLabel.Name = "WFOffsetLabel"
        '
        'WFCyclesUD
        '
        Me.WFCyclesUD.Location = New System.Drawing.Point(116, 140)
        Me.WFCyclesUD.Maximum = New Decimal(New Integer() {1600000, 0, 0, 0})
        Me.WFCyclesUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFCyclesUD.Size = New System.Drawing.Size(120, 19)
        Me.WFCyclesUD.TabIndex = 10
        Me.WFCyclesUD.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.WFCyclesUD.Name = "WFCyclesUD"
        '
        'CycleLabel
        '
        Me.CycleLabel.AutoSize = True
        Me.CycleLabel.Location = New System.Drawing.Point(14, 143)
        Me.CycleLabel.TabIndex = 11
        Me.CycleLabel.Text = "サイクル数"
        Me.CycleLabel.Name = "CycleLabel"
        '
        'WFPhase
        '
        Me.WFPhase.Location = New System.Drawing.Point(116, 166)
        Me.WFPhase.Size = New System.Drawing.Size(120, 19)
        Me.WFPhase.TabIndex = 12
        Me.WFPhase.Text = "0"
        Me.WFPhase.Name = "WFPhase"
        '
        'PhaseLabel
        '
        Me.PhaseLabel.AutoSize = True
        Me.PhaseLabel.Location = New System.Drawing.Point(14, 169)
        Me.PhaseLabel.TabIndex = 13
        Me.PhaseLabel.Text = "位相(度)"
        Me.PhaseLabel.Name = "PhaseLabel"
        '
        'WFDuty
        '
        Me.WFDuty.Location = New System.Drawing.Point(116, 192)
        Me.WFDuty.Size = New System.Drawing.Size(120, 19)
        Me.WFDuty.TabIndex = 14
        Me.WFDuty.Text = "50"
        Me.WFDuty.Name = "WFDuty"
        '
        'DutyLabel
        '
        Me.DutyLabel.AutoSize = True
        Me.DutyLabel.Location = New System.Drawing.Point(14, 195)
        Me.DutyLabel.TabIndex = 15
        Me.DutyLabel.Text = "デューティ(%)"
        Me.DutyLabel.Name = "DutyLabel"
        '
        'Symmetry
        '
        Me.Symmetry.Location = New System.Drawing.Point(116, 218)
        Me.Symmetry.Size = New System.Drawing.Size(120, 19)
        Me.Symmetry.TabIndex = 16
        Me.Symmetry.Text = "50"
        Me.Symmetry.Name = "Symmetry"
        '
        'SymmetryLabel
        '
        Me.SymmetryLabel.AutoSize = True
        Me.SymmetryLabel.Location = New System.Drawing.Point(14, 221)
        Me.SymmetryLabel.TabIndex = 17
        Me.SymmetryLabel.Text = "シンメトリ(%)"
        Me.SymmetryLabel.Name = "SymmetryLabel"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(86, 252)
        Me.OK_Button.Size = New System.Drawing.Size(100, 26)
        Me.OK_Button.TabIndex = 18
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(194, 252)
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 26)
        Me.Cancel_Button.TabIndex = 19
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'ArithWaveSelD
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(304, 290)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.SymmetryLabel)
        Me.Controls.Add(Me.Symmetry)
        Me.Controls.Add(Me.DutyLabel)
        Me.Controls.Add(Me.WFDuty)
        Me.Controls.Add(Me.PhaseLabel)
        Me.Controls.Add(Me.WFPhase)
        Me.Controls.Add(Me.CycleLabel)
        Me.Controls.Add(Me.WFCyclesUD)
        Me.Controls.Add(Me.WFOffsetLabel)
        Me.Controls.Add(Me.WFOffset)
        Me.Controls.Add(Me.WFAmpleLabel)
        Me.Controls.Add(Me.WFAmplitude)
        Me.Controls.Add(Me.AllRangeCheck)
        Me.Controls.Add(Me.WFpointsLabel)
        Me.Controls.Add(Me.WFRange2UD)
        Me.Controls.Add(Me.WFRange1UD)
        Me.Controls.Add(Me.FuncLabel)
        Me.Controls.Add(Me.FuncSelCombo)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ArithWaveSelD"
        Me.ShowInTaskbar = False
        Me.Text = "演算波形選択"
        CType(Me.WFRange1UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WFRange2UD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WFCyclesUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FuncSelCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FuncLabel As System.Windows.Forms.Label
    Friend WithEvents WFRange1UD As System.Windows.Forms.NumericUpDown
    Friend WithEvents WFRange2UD As System.Windows.Forms.NumericUpDown
    Friend WithEvents WFpointsLabel As System.Windows.Forms.Label
    Friend WithEvents AllRangeCheck As System.Windows.Forms.CheckBox
    Friend WithEvents WFAmplitude As System.Windows.Forms.TextBox
    Friend WithEvents WFAmpleLabel As System.Windows.Forms.Label
    Friend WithEvents WFOffset As System.Windows.Forms.TextBox
    Friend WithEvents WFOffsetLabel As System.Windows.Forms.Label
    Friend WithEvents WFCyclesUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents CycleLabel As System.Windows.Forms.Label
    Friend WithEvents WFPhase As System.Windows.Forms.TextBox
    Friend WithEvents PhaseLabel As System.Windows.Forms.Label
    Friend WithEvents WFDuty As System.Windows.Forms.TextBox
    Friend WithEvents DutyLabel As System.Windows.Forms.Label
    Friend WithEvents Symmetry As System.Windows.Forms.TextBox
    Friend WithEvents SymmetryLabel As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
