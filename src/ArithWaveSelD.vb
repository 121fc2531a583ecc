''' <summary>
''' The wave selection of 波形演算. OK generates the chosen function with DispWaveLib.GenerateWave
''' and hands it to WaveArithDialog: into Wavef as the source wave when the source 選択 opened
''' this dialog, otherwise into Wavef2 as the operand wave.
''' </summary>
Public Class ArithWaveSelD

    Public dwl As New DispWaveLib

    Private Sub ArithWaveSelD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '       メモリーモードの最大メモリー長を確定
        Arb_Editor_Main.MemoryopCheck_CheckedChanged(sender, e)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim range1 As Integer = WFRange1UD.Value
        Dim range2 As Integer = WFRange2UD.Value
        Dim ample As Double = Val(WFAmplitude.Text)
        Dim offset As Double = Val(WFOffset.Text)

        With WaveArithDialog
            If .RedispSourceWave.Enabled = False Then
                '       元波形
                ReDim .Wavef(Arb_Editor_Main.MaxMemorySize)
                ' The entered amplitude is halved before generation, so 2.0 is passed as 1.0, but
                ' the unhalved value is what gets written back to the arithmetic dialog.
                dwl.GenerateWave(FuncSelCombo.Text, range1, range2, WFCyclesUD.Value, .Wavef, ample / 2, offset,
                                 Val(WFPhase.Text), Val(Symmetry.Text), Val(WFDuty.Text), 0, 0)
                .WFRange1UD.Value = range1
                .WFRange2UD.Value = range2
                .WFAmplitude.Text = ample
                .WFOffset.Text = offset
            Else
                '       演算波形
                dwl.GenerateWave(FuncSelCombo.Text, range1, range2, WFCyclesUD.Value, .Wavef2, ample / 2, offset,
                                 Val(WFPhase.Text), Val(Symmetry.Text), Val(WFDuty.Text), 0, 0)
                ' The operand wave's settings go into fields rather than the dialog's controls.
                .range1_2 = range1
                .range2_2 = range2
                .ample_2 = ample
                .offset_2 = offset
            End If
        End With
        ' DialogResult is set before Close so the caller's ShowDialog reports OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AllRangeCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllRangeCheck.CheckedChanged
        ' Toggling AllRangeCheck reruns the same main-form handler as Load.
        Arb_Editor_Main.MemoryopCheck_CheckedChanged(sender, e)
    End Sub

    Private Sub ArithWaveSelD_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '       選択ボタンを戻し、元波形・演算波形・演算結果を再描画
        With WaveArithDialog
            ' FormClosed runs after both OK and Cancel, so the selection buttons are re-enabled
            ' and all three waves are redrawn either way.
            .RedispSourceWave.Enabled = True
            .ArithWaveSel.Enabled = True
            .Disp_SourceWave()
            .Wave_Paint()
        End With
    End Sub
End Class
