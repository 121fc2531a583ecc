' Builds a preview waveform in the dialog's own Wavef buffer in one of three ways: from a standard
' function, by copying the main editor form's current wave, or by joining grid points with
' straight lines. OK copies that buffer into the main form. Before each change, the buffer is
' written to a backup file, and Undo reads it back together with the saved scale and display
' length. The dialog's shared state (range1, range2, dispdl, Pscale and Wave_Enable) is set by
' Select or Redisplay and read by Insert, Paint and OK. That is why Insert and OK refuse to run
' until one of those two has built a wave. Input fields are restored from a resume text file on
' Load and written back whenever the form closes, and the point list has its own CSV file.
Imports SG42_Arb_Editor.Arb_Editor_Main
Public Class WaveSelDialog

    '-      基本波形データモジュール

    Public dwl As New DispWaveLib
    Public DSO As DSOCtrl
    Public Wp As DispWaveLib

    '   pen rental
    Public pengrid As New Pen(Color.White, 1)
    ''' <summary>
    ''' Undo draws with this form's pengrid and pench(0), while every other plot here uses the main
    ''' form's pens.
    ''' </summary>
    Public pench() As Pen = {New Pen(Color.Yellow, 1), New Pen(Color.Magenta, 1),
                        New Pen(Color.Cyan, 1), New Pen(Color.Green, 1)}
    '    scale
    Public Const MARGINX = 10
    Public Const XSCALEMIN = 0
    Public Const XSCALEMAX = 8192
    Public Const XSCALEMAX2M = 2000000
    Public Const XSCALEMAX8M = 8000000
    Public Const XSCALEMAX16M = 16000000
    Public Const WAVE_BUFFER_FILE = "\Wavef_Backup.bin"
    ''' <summary>
    ''' Sized for the largest memory mode at first; Select and Redisplay re-dimension it to
    ''' maxmemorysize + 1 elements.
    ''' </summary>
    Public Wavef(XSCALEMAX16M) As Single

    ''' <summary>
    ''' Plot width in samples: range2 + 1 rounded up to the next multiple of 1000, so the grid
    ''' divides evenly.
    ''' </summary>
    Public dispdl As Integer
    Public Backup_dispdl As Integer
    Private FuncSetup As FunctionSetup

    ''' <summary>
    ''' Element 0 holds the lower-left corner of the plot (x = 0, y = minimum) and element 1 the
    ''' upper-right (x = dispdl, y = maximum).
    ''' </summary>
    Private Pscale(1) As PointD '       スケール
    Private PlotRange_Backup(1) As Point
    Private PlotScale_Backup(1) As PointD
    ''' <summary>
    ''' Read once on Load from the main form after its memory-mode handler has run.
    ''' </summary>
    Private maxmemorysize As Integer
    Private range1 As Integer
    Private range2 As Integer
    Private Wave_Enable As Boolean
    ''' <summary>
    ''' Set True at the end of Load; SaveData_Click clears it to keep RecallData_Click from acting
    ''' on the same click.
    ''' </summary>
    Private recalldialogopenflag As Boolean = False

    '************************************************************
    '**       波形選択フォームのLoadイベント            **
    '************************************************************

    Private Sub WaveSelDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The main form's memory-mode handler runs first so that MaxMemorySize is settled before
        ' it is copied and used as the range limit.
        With Arb_Editor_Main
            '       メモリーモードの最大メモリー長を確定
            .MemoryopCheck_CheckedChanged(sender, e)
            maxmemorysize = .MaxMemorySize

            WFRange1UD.Minimum = 0
            WFRange1UD.Value = 0

            ' The range limits are set before the resume file is read, so a stored range above the
            ' current memory size raises an error inside LoadResumeParam, which then skips the
            ' remaining records.
            WFRange2UD.Maximum = maxmemorysize - 1
            WFRange2UD.Value = maxmemorysize - 1

            LoadResumeParam(.ProgLoadPath & "\WaveSel_resume.txt")
            RecallPSData(.ProgLoadPath & "\PSData_resume.txt", DataGridView1)
        End With

        ' Setting SelectedIndex during the resume load already fires this handler, but the file's
        ' own visibility flags are applied after that. This call makes the visible inputs follow
        ' the selected function again.
        FuncSelCombo_SelectedIndexChanged(sender, e)
        ' No wave exists yet, so Insert and OK refuse until Select or Redisplay runs.
        Wave_Enable = False
        recalldialogopenflag = True
    End Sub
    Private Sub WaveSelDialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Runs after OK, Cancel or any other close, so the fields and point list are always kept
        ' for the next opening.
        With Arb_Editor_Main
            SaveResumeParam(.ProgLoadPath & "\WaveSel_resume.txt")
            SavePSData(.ProgLoadPath & "\PSData_resume.txt", DataGridView1)
        End With

    End Sub

    '******************************************************
    '**   標準ファンクション描画 処理　　　　**
    '******************************************************

    Private Sub SelectFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectFunc.Click
        ' Any runtime error skips only the failing statement, and the wave is still drawn from
        ' whatever values were obtained.
        On Error Resume Next

        '       まず、設定値を変数にセットする。
        Dim WFType = FuncSelCombo.Text              ':パラメータは全てTEXTプロパティに
        Dim cycles = CType(WFCyclesUD.Value, Integer)
        Dim WFAmpValue = Val(WFAmplitude.Text)
        Dim WFOffsetValue = Val(WFOffset.Text)
        Dim WFPhaseValue = Val(WFPhase.Text)
        Dim WFSymmetry = Val(Symmetry.Text)
        Dim WFDutyValue = Val(WFDuty.Text)
        Dim WFStartFreq = Val(StartFreq.Text)
        Dim WFEndFreq = Val(EndFreq.Text)
        range1 = WFRange1UD.Value               ':値は全てValueプロパティに
        range2 = WFRange2UD.Value

        Dim tmp As String
        ' Start and end frequencies are swapped in the text boxes and then re-read, so that start
        ' <= end; for example, 5000 and 100 become 100 and 5000.
        If WFStartFreq > WFEndFreq Then
            tmp = StartFreq.Text
            StartFreq.Text = EndFreq.Text
            EndFreq.Text = tmp
        End If
        WFEndFreq = Val(EndFreq.Text)
        WFStartFreq = Val(StartFreq.Text)

        ' Symmetry is held inside 0.1..99.9 percent; 0 becomes 0.1 and 120 becomes 99.9.
        If WFSymmetry <= 0 Then
            Symmetry.Text = "0.1"
        ElseIf WFSymmetry >= 100 Then
            Symmetry.Text = "99.9"
        End If
        WFSymmetry = Val(Symmetry.Text)

        ' The wave shown so far is kept for Undo before ReDim, without Preserve, zeroes every
        ' element 0..maxmemorysize, so samples outside range1..range2 are 0 in the generated wave.
        '       ホールド波形ファイルにWavefのデータを移し替える
        dwl.FileBinWrite(Arb_Editor_Main.ProgLoadPath & WAVE_BUFFER_FILE, Wavef, maxmemorysize)
        ReDim Wavef(maxmemorysize)

        '       ・・・以上で’セット完了

        If WFDutyValue < 20 Then WFDuty.Text = "20"
        WFDutyValue = Val(WFDuty.Text)
        ' For the "Sweep" type, the duty argument of GenerateWave carries the time rate instead; a
        ' negative rate becomes 1e-6, while 0 is kept.
        If WFType = "Sweep" Then
            WFDutyValue = Val(TimeRate.Text)
            If WFDutyValue < 0 Then TimeRate.Text = "1e-6"
            WFDutyValue = Val(TimeRate.Text)
        End If
        ' Rounds the display length up to whole thousands: range2 = 8191 gives 8192 samples and
        ' dispdl = 9000, while range2 = 999 gives exactly 1000.
        If (range2 + 1) Mod 1000 <> 0 Then
            dispdl = (Int((range2 + 1) / 1000) + 1) * 1000
        Else
            dispdl = (range2 + 1)
        End If

        With dwl
            '       振幅とオフセットから、描画スケールを求める。
            Pscale(0).x = 0
            Pscale(1).x = dispdl

            ' The vertical span is the peak-to-peak value plus 20 percent, centred on the offset;
            ' amplitude 2 and offset 0.5 give -0.7..1.7.
            Pscale(0).y = -WFAmpValue / 2 * 1.2 + WFOffsetValue
            Pscale(1).y = WFAmpValue / 2 * 1.2 + WFOffsetValue

            Call Arb_Editor_Main.GetAdjMaxMin2(Pscale(1).y, Pscale(0).y)
            .SetPlotScale(Pscale)
            ' A copy, so edits to Pscale elements made after this point leave PlotScale_Backup
            ' alone.
            PlotScale_Backup = Pscale.Clone()

            '           ****    表示点数（Dispdl)を書き換える場合　　****
            Backup_dispdl = dispdl
            '           *** 
            .GenerateWave(WFType, range1, range2, cycles, Wavef, WFAmpValue / 2, WFOffsetValue, WFPhaseValue, WFSymmetry,
                          WFDutyValue, WFStartFreq, WFEndFreq)
            .DispGridforArbEdit(Arb_Editor_Main.pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
            .PlotWave(Arb_Editor_Main.pench(0), Wavef, range1, range2, 1)
            ' Spans over 10000 samples get 5 x divisions instead of 10.
            If (Pscale(1).x <= 10000) Then
                .PlotXYAxisScale(XAxisScalePB, 10, YAxisScalePB, 10)
            Else
                .PlotXYAxisScale(XAxisScalePB, 5, YAxisScalePB, 10)
            End If
        End With
        ' Also hands the new wave to the arithmetic dialog's buffer, so that dialog starts from
        ' the same samples.
        dwl.CopyArray(Wavef, 0, WaveArithDialog.Wavef, 0, maxmemorysize)
        Wave_Enable = True

    End Sub

    ''' <summary>
    ''' Copies every wave parameter from the dialog fields into Setup, with text fields converted by
    ''' Val so that non-numeric text becomes 0.
    ''' </summary>
    Private Sub Save_FuncSetup(ByVal Setup As FunctionSetup)
        Setup.range1 = WFRange1UD.Value
        Setup.range2 = WFRange2UD.Value
        Setup.WaveType = FuncSelCombo.Text
        Setup.cycles = WFCyclesUD.Value
        Setup.ample = Val(WFAmplitude.Text)
        Setup.offset = Val(WFOffset.Text)
        Setup.phase = Val(WFPhase.Text)
        Setup.symmetryv = Val(Symmetry.Text)
        Setup.duty = Val(WFDuty.Text)
        Setup.startf = Val(StartFreq.Text)
        Setup.endf = Val(EndFreq.Text)
        Setup.timerate = Val(TimeRate.Text)
    End Sub

    ''' <summary>
    ''' Reverse of Save_FuncSetup. Range start is set before range end, and each assignment runs its
    ''' ValueChanged handler, which may shift the value to keep MARGINX against the other field's
    ''' current value.
    ''' </summary>
    Private Sub Load_FuncSetup(ByVal Setup As FunctionSetup)
        WFRange1UD.Value = Setup.range1
        WFRange2UD.Value = Setup.range2
        FuncSelCombo.Text = Setup.WaveType
        WFCyclesUD.Value = Setup.cycles
        WFAmplitude.Text = Setup.ample
        WFOffset.Text = Setup.offset
        WFPhase.Text = Setup.phase
        Symmetry.Text = Setup.symmetryv
        WFDuty.Text = Setup.duty
        StartFreq.Text = Setup.startf
        EndFreq.Text = Setup.endf
        TimeRate.Text = Setup.timerate
    End Sub


    '******************************************************
    '**       波形選択フォームクローズ（OKボタン）           **
    '******************************************************

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '       (1)　波形データをバッファにコピー
        '       ダウンロード振幅は、スケールを反映せず最大最小から求める。

        If Wave_Enable = False Then        '　　　２．制約
            MsgBox("波形選択がありません。", , "確認")
            Exit Sub
        End If

        ' These assignments run the range ValueChanged handlers, so the fields end up as the range
        ' of the wave last built.
        WFRange1UD.Value = range1           '       ・２つの現象（下記）の解消
        WFRange2UD.Value = range2           'OK押されダイアログが閉じられた時に'②：AllRangeChecked 消失
        '                                    '①：範囲の初期値の設定でそのままOK 
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        With Arb_Editor_Main
            ' The main buffer is re-dimensioned to the current memory size before the copy, so it
            ' matches this dialog's buffer length.
            ReDim .Wavef(maxmemorysize)
            dwl.CopyArray(Wavef, 0, .Wavef, 0, maxmemorysize)
            dwl.SetPlotScale(Pscale)

            .Disp_Edit_Wave(Pscale, WFRange1UD.Value, WFRange2UD.Value)

            .DispWaveSource = "INT"
            ' The download point count is range end + 1; a range of 0..8191 gives 8192.
            .DLPoints.Text = (WFRange2UD.Value + 1)
            .DispPoints = .DLPoints.Text
            .pscale = Pscale
            .InterpoEnableCheck.Checked = False
            .CursorDispCheck.Checked = False
            Dim ubmax, lbmin As Double
            ' Minimum and maximum are taken over 0..range end of this dialog's buffer, not over
            ' the plotted scale.
            Call .Get_Wave_MaxMin(Wavef, 0, WFRange2UD.Value, ubmax, lbmin)

            ' The larger magnitude wins, so the full scale covers both polarities. For example,
            ' ubmax 1.5 and lbmin -2 give YFullScale 2 and an amplitude of 4, with the offset
            ' reported as 0.
            If Math.Abs(ubmax) < Math.Abs(lbmin) Then
                ubmax = lbmin
            End If
            ubmax = Math.Abs(ubmax)
            .YFullScale = ubmax
            .DLAmple.Text = Math.Round(ubmax * 2, 3, MidpointRounding.AwayFromZero)
            .DLOffset.Text = "0"
            .Disp_StatusBar("選択波形を表示しました.", .DLPoints.Text, "")
        End With
        Me.Close()
    End Sub


    '******************************************************
    '**       波形選択フォームクローズ（キャンセル）           **
    '******************************************************

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' FormClosed still runs, so fields and the point list are saved even on Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AllRangeCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllRangeCheck.CheckedChanged
        ' Reuses the main form's memory-mode handler, the same one Load calls to settle
        ' MaxMemorySize.
        Arb_Editor_Main.MemoryopCheck_CheckedChanged(sender, e)
    End Sub

    '******************************************************
    '**         波形挿入 処理            **
    '******************************************************

    Private Sub InsertWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertWave.Click

        '       まず、設定値を変数にセットする。
        Dim WFType = FuncSelCombo.Text              ':パラメータは全てTEXTプロパティに
        Dim cycles = CType(WFCyclesUD.Value, Integer)
        Dim WFAmpValue = Val(WFAmplitude.Text)
        Dim WFOffsetValue = Val(WFOffset.Text)
        Dim WFPhaseValue = Val(WFPhase.Text)
        Dim WFSymmetry = Val(Symmetry.Text)
        Dim WFDutyValue = Val(WFDuty.Text)
        Dim WFStartFreq = Val(StartFreq.Text)
        Dim WFEndFreq = Val(EndFreq.Text)
        Dim WFRange1 As Integer = WFRange1UD.Value               ':値は全てValueプロパティに
        Dim WFRange2 As Integer = WFRange2UD.Value

        '     **基本波形を生成する範囲が不適合
        If Wave_Enable = False Or dispdl < 1 Then        '　　　２．制約
            MsgBox("元波形がありません。", , "確認")
            Exit Sub
        End If

        '       *** 波形挿入範囲が元波形の範囲を超えた場合
        If WFRange1 < range1 Then
            WFRange1UD.Value = range1
        End If
        If WFRange2 > range2 Then
            WFRange2UD.Value = range2
        End If
        WFRange1 = WFRange1UD.Value
        WFRange2 = WFRange2UD.Value
        '       *** 範囲選択が逆の処理 ***
        If WFRange1 > WFRange2 + 1 Then
            WFRange1UD.Value = range1 + 1
            WFRange2UD.Value = range2 - 1
        End If
        WFRange1 = WFRange1UD.Value
        WFRange2 = WFRange2UD.Value
        '       ****

        Dim tmp As String
        If WFStartFreq > WFEndFreq Then
            tmp = StartFreq.Text
            StartFreq.Text = EndFreq.Text
            EndFreq.Text = tmp
        End If
        WFEndFreq = Val(EndFreq.Text)
        WFStartFreq = Val(StartFreq.Text)

        If WFSymmetry <= 0 Then
            Symmetry.Text = "0.1"
        ElseIf WFSymmetry >= 100 Then
            Symmetry.Text = "99.9"
        End If
        WFSymmetry = Val(Symmetry.Text)

        ' Same parameter limits as Select: duty at least 20 and, for "Sweep", a non-negative time
        ' rate.
        If WFDutyValue < 20 Then WFDuty.Text = "20"
        WFDutyValue = Val(WFDuty.Text)
        If WFType = "Sweep" Then
            WFDutyValue = Val(TimeRate.Text)
            If WFDutyValue < 0 Then TimeRate.Text = "1e-6"
            WFDutyValue = Val(TimeRate.Text)
        End If


        '       ホールド波形ファイルにWavefのデータを移し替える
        dwl.FileBinWrite(Arb_Editor_Main.ProgLoadPath & WAVE_BUFFER_FILE, Wavef, maxmemorysize)
        With dwl
            '       指定範囲に基本波形を上書きする
            .GenerateWave(WFType, WFRange1, WFRange2, cycles, Wavef, WFAmpValue / 2, WFOffsetValue, WFPhaseValue, WFSymmetry,
                          WFDutyValue, WFStartFreq, WFEndFreq)
            .DispGridforArbEdit(Arb_Editor_Main.pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
            Pscale(0).x = 0
            Pscale(1).x = dispdl

            Dim Startpoint As Long = 0
            Dim Stoppoint As Long = dispdl - 1
            Dim ubmax, lbmin As Double
            ' The vertical scale follows the actual samples over the whole display width, since
            ' the inserted part may exceed the base wave's span.
            Call Arb_Editor_Main.Get_Wave_MaxMin(Wavef, Startpoint, Stoppoint, ubmax, lbmin)
            ' A flat wave (span under 1e-6) would give a zero-height plot, so the amplitude and
            ' offset fields set the scale instead.
            If Math.Abs(ubmax - lbmin) < 0.000001 Then
                Pscale(0).y = -WFAmpValue / 2 * 1.2 + WFOffsetValue
                Pscale(1).y = WFAmpValue / 2 * 1.2 + WFOffsetValue
            Else
                ' Each limit moves 20 percent outward from zero: lbmin -2 becomes -2.4, lbmin 0.5
                ' becomes 0.4, ubmax 3 becomes 3.6 and ubmax -1 becomes -0.8.
                If lbmin < 0 Then
                    lbmin *= 1.2
                Else
                    lbmin *= 0.8
                End If
                Pscale(0).y = lbmin
                If ubmax > 0 Then
                    ubmax *= 1.2
                Else
                    ubmax *= 0.8
                End If
                Pscale(1).y = ubmax
            End If
            Call Arb_Editor_Main.GetAdjMaxMin2(Pscale(1).y, Pscale(0).y)
            .SetPlotScale(Pscale)

            ' Plots the base wave's range, not the insertion range, so the whole edited wave is
            ' shown.
            .PlotWave(Arb_Editor_Main.pench(0), Wavef, range1, range2, 1)
            If (Pscale(1).x <= 10000) Then
                .PlotXYAxisScale(XAxisScalePB, 10, YAxisScalePB, 10)
            Else
                .PlotXYAxisScale(XAxisScalePB, 5, YAxisScalePB, 10)
            End If
        End With

        Call Save_FuncSetup(FuncSetup)

    End Sub

    '******************************************************
    '**       波形を元に戻す処理          **
    '******************************************************

    Private Sub UndoWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoWave.Click
        '           ****    表示点数（Dispdl)を書き換える場合　　****
        Pscale = PlotScale_Backup.Clone()
        dwl.SetPlotScale(Pscale)
        ' dispdl gets Backup_dispdl, the display length from the last New or Redisplay. The plot
        ' then covers 0..dispdl − 1.
        dispdl = Backup_dispdl
        '           *** 
        With dwl
            '       ホールドされていたwavefのデータを背景バッファーファイルから読み戻す
            .FileBinRead(Arb_Editor_Main.ProgLoadPath & WAVE_BUFFER_FILE, Wavef, maxmemorysize)
            .DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
            ' Plots from sample 0 through the restored display width rather than range1..range2.
            .PlotWave(pench(0), Wavef, 0, dispdl - 1, 1)
            If (Pscale(1).x <= 10000) Then
                .PlotXYAxisScale(XAxisScalePB, 10, YAxisScalePB, 10)
            Else
                .PlotXYAxisScale(XAxisScalePB, 5, YAxisScalePB, 10)
            End If
        End With

    End Sub

    Private Sub WFCyclesUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFCyclesUD.ValueChanged
    End Sub

    Private Sub WFOffset_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFOffset.TextChanged
    End Sub

    Private Sub WFAmplitude_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFAmplitude.TextChanged
    End Sub

    Private Sub WFPhase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFPhase.TextChanged
    End Sub

    Private Sub Symmetry_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Symmetry.TextChanged
    End Sub


    Private Sub FuncSelCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FuncSelCombo.SelectedIndexChanged

        ' Every optional input is first returned to the default set (phase and cycles only), so
        ' switching functions never leaves an earlier function's inputs showing.
        Symmetry.Visible = False
        StartFreq.Visible = False
        EndFreq.Visible = False
        WFDuty.Visible = False
        WFPhase.Visible = True
        WFCyclesUD.Visible = True
        SweepUnit.Visible = False
        ConvRate.Visible = False
        TimeRate.Visible = False


        If FuncSelCombo.SelectedIndex = 1 Then
            WFDuty.Visible = True
        ElseIf FuncSelCombo.SelectedIndex = 2 Then
            Symmetry.Visible = True
        ElseIf FuncSelCombo.SelectedIndex = 3 Then
            WFPhase.Visible = False
            WFCyclesUD.Visible = False
        ElseIf FuncSelCombo.SelectedIndex = 5 Then
            WFPhase.Visible = False
            WFCyclesUD.Visible = False
        ElseIf FuncSelCombo.SelectedIndex = 6 Then
            ConvRate.Visible = True
        ElseIf FuncSelCombo.SelectedIndex = 7 Then
            ConvRate.Visible = True
        ElseIf FuncSelCombo.SelectedIndex = 8 Then
            WFPhase.Visible = False
            StartFreq.Visible = True
            EndFreq.Visible = True
            WFCyclesUD.Visible = False
            TimeRate.Visible = True
        End If

    End Sub

    Private Sub StdWaveform_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StdWaveform.Enter

    End Sub

    Private Sub WaveFrame_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WaveFrame.Enter

    End Sub

    Private Sub DispWavePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub XAxisScalePB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XAxisScalePB.Click

    End Sub

    Private Sub EndFreq_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndFreq.TextChanged

    End Sub

    Private Sub StartFreq_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartFreq.TextChanged

    End Sub

    Private Sub FreqLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FreqLabel.Click

    End Sub

    Private Sub Startfreq_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles StartFreq.PreviewKeyDown

        ' Non-numeric text is replaced only when Return is pressed; other keys leave it for Val to
        ' read as 0 later.
        If e.KeyCode = Keys.Return Then
            If (Not IsNumeric(StartFreq.Text)) Then
                StartFreq.Text = "1000"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also wired to WFPhase, so Return in the phase box also resets a non-numeric end frequency.
    ''' </summary>
    Private Sub Endfreq_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles EndFreq.PreviewKeyDown, WFPhase.PreviewKeyDown
        If e.KeyCode = Keys.Return Then
            If (Not IsNumeric(EndFreq.Text)) Then
                EndFreq.Text = "10000000"
            End If

        End If
    End Sub

    Private Sub WFPhase_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WFPhase.PreviewKeyDown

        If e.KeyCode = Keys.Return Then
            If (Not IsNumeric(WFPhase.Text)) Then
                WFPhase.Text = "0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also wired to WFPhase, so Return in the phase box also checks the duty field.
    ''' </summary>
    Private Sub WFDuty_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WFDuty.PreviewKeyDown, WFPhase.PreviewKeyDown

        If e.KeyCode = Keys.Return Then
            If (Not IsNumeric(WFDuty.Text)) Then
                WFDuty.Text = "50"
            End If
        End If
    End Sub

    Private Sub DutyLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DutyLabel.Click

    End Sub

    ''' <summary>
    ''' Also wired to WFPhase, so Return in the phase box also checks the symmetry field.
    ''' </summary>
    Private Sub Symmetry_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Symmetry.PreviewKeyDown, WFPhase.PreviewKeyDown

        If e.KeyCode = Keys.Return Then
            If (Not IsNumeric(Symmetry.Text)) Then
                Symmetry.Text = "50"
            End If
        End If
    End Sub

    Private Sub SymmetryLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymmetryLabel.Click

    End Sub
    '*****************************************************
    '   波形範囲の設定がオーバーラップする場合の処理      *
    '*****************************************************

    Private Sub WFRange2UD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFRange2UD.ValueChanged

        Dim wf_range1 As Integer = WFRange1UD.Value
        Dim wf_range2 As Integer = WFRange2UD.Value
        ' Keeps the end at least MARGINX samples after the start, capped at the maximum: start 100
        ' with end set to 105 becomes 110. The assignment below fires this handler again, where
        ' the gap already holds.
        If wf_range2 - wf_range1 < MARGINX Then
            wf_range2 = wf_range1 + MARGINX
            If wf_range2 > WFRange2UD.Maximum Then
                wf_range2 = WFRange2UD.Maximum
            End If
        End If
        WFRange2UD.Value = wf_range2
        ' Allows at most one cycle per 10 samples, with a floor of 1: a span of 0..8191 gives
        ' 819.1. Lowering Maximum below the current cycle count also lowers the count.
        WFCyclesUD.Maximum = (wf_range2 - wf_range1) / 10
        If (WFCyclesUD.Maximum < 1) Then WFCyclesUD.Maximum = 1

    End Sub
    Private Sub WFRange1UD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFRange1UD.ValueChanged

        Dim wf_range1 As Integer = WFRange1UD.Value
        Dim wf_range2 As Integer = WFRange2UD.Value

        ' Mirror of the end handler: the start is pulled down to end − MARGINX, but not below the
        ' minimum. End 105 with start set to 100 becomes 95.
        If wf_range2 - wf_range1 < MARGINX Then
            wf_range1 = wf_range2 - MARGINX
            If wf_range1 < WFRange1UD.Minimum Then
                wf_range1 = WFRange1UD.Minimum
            End If
        End If
        WFRange1UD.Value = wf_range1

        WFCyclesUD.Maximum = (wf_range2 - wf_range1) / 10
        If (WFCyclesUD.Maximum < 1) Then WFCyclesUD.Maximum = 1

    End Sub

    Private Sub PhaseLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhaseLabel.Click

    End Sub

    Private Sub CycleLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CycleLabel.Click

    End Sub

    Private Sub WFOffsetLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFOffsetLabel.Click

    End Sub

    Private Sub WFAmpleLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFAmpleLabel.Click

    End Sub

    Private Sub WFpointsLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFpointsLabel.Click

    End Sub

    Private Sub FuncSelBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FuncSelBox.Enter

    End Sub

    ''' <summary>
    ''' Redraws on every form paint so the preview survives being covered, using 8
    ''' divisions instead of 10. range1 and range2 are those of the last New, Redisplay or point join.
    ''' </summary>
    Private Sub WaveSelDialog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        With dwl
            .DispGridforArbEdit(Arb_Editor_Main.pengrid, Color.Navy, DispWavePic, dwl, 8, 8, True)
            .PlotWave(Arb_Editor_Main.pench(0), Wavef, range1, range2, 1)
            If (Pscale(1).x <= 10000) Then
                .PlotXYAxisScale(XAxisScalePB, 8, YAxisScalePB, 8)
            Else
                .PlotXYAxisScale(XAxisScalePB, 4, YAxisScalePB, 8)
            End If
        End With
    End Sub


    '本プロジェクトで使用するロード文字列を読み込み
    ' 　csvリスト型 < ファンクション選択子, 範囲最小, 範囲最大,振幅, スタート周波数, ストップ周波数, デューティ, シンメトリー, 位相>
    Function LoadResumeParam(ByRef filename As String) As Object
        ' Records are read one line each in the fixed order SaveResumeParam writes them. Item 0 of
        ' each line is its label, and values start at item 1.
        Dim str_line As String
        Dim str(4) As String
        Dim fno As Integer = 0
        ' Any error (missing file, short file, value outside a control's range) jumps to Err and
        ' returns -1. Controls set before the failure keep their new values.
        On Error GoTo Err
        fno = FreeFile()
        FileOpen(fno, filename, OpenMode.Input)
        With Arb_Editor_Main
            '   ファンクション選択子
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            FuncSelCombo.SelectedIndex = str(1)
            '   0　範囲最小, 最大
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            WFRange1UD.Value = str(1)
            WFRange2UD.Value = str(2)
            '   振幅
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            WFAmplitude.Text = str(1)
            WFOffset.Text = str(2)
            '        cycles
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            WFCyclesUD.Value = str(1)
            '   位相
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            WFPhase.Text = str(1)
            WFPhase.Visible = Get_Bool_from_str(str(2))
            '   シンメトリ
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            Symmetry.Text = str(1)
            Symmetry.Visible = Get_Bool_from_str(str(2))
            '   波形範囲全範囲チェック
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            ' The text "True" or "False" converts to Boolean, and the change fires
            ' AllRangeCheck_CheckedChanged, which runs the main form's memory-mode handler.
            AllRangeCheck.Checked = str(1)
            '   デューティ
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            WFDuty.Text = str(1)
            WFDuty.Visible = Get_Bool_from_str(str(2))
            '   スタート、ストップ周波数
            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            StartFreq.Text = str(1)
            EndFreq.Text = str(2)
            StartFreq.Visible = Get_Bool_from_str(str(3))
            EndFreq.Visible = Get_Bool_from_str(str(4))

            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            '           収束割合
            ConvRate.Text = str(1)
            ConvRate.Visible = Get_Bool_from_str(str(2))

            str_line = LineInput(fno)
            .Get_Items(str_line, str)
            '           時間レート
            TimeRate.Text = str(1)
            TimeRate.Visible = Get_Bool_from_str(str(2))

        End With
        FileClose(fno)
        On Error GoTo 0                                 ' エラー・トラップ解除
        Return 0
Err:
        If fno <> 0 Then
            FileClose(fno)
        End If
        On Error GoTo 0                                 ' エラー・トラップ解除
        Return -1
    End Function
    '           文字列 "True" に依る
    Function Get_Bool_from_str(ByVal str As String) As Boolean
        ' The match is exact and case-sensitive, since Boolean values joined with & are written as
        ' "True" or "False". Anything else, including a blank or missing item, gives False.
        If str = "True" Then
            Return True
        End If
        Return False
    End Function

    '本プロジェクトで使用するセーブ文字列を書き込み
    ' 　csvリスト型 < ファンクション選択子, 範囲最小, 範囲最大,振幅, スタート周波数, ストップ周波数, デューティ, シンメトリー, 位相>
    Function SaveResumeParam(ByRef filename As String) As Object
        Dim fno As Integer = 0

        Dim str As String = ""

        On Error GoTo Err
        fno = FreeFile()
        ' Output mode replaces the whole file. Each record here must keep its position to match
        ' LoadResumeParam, so a new record has to be added to both in the same place.
        FileOpen(fno, filename, OpenMode.Output)

        '   A   ファンクション選択子
        PrintLine(fno, "Func選択," & FuncSelCombo.SelectedIndex)
        '   0　範囲最小, 最大
        PrintLine(fno, "Func範囲," & WFRange1UD.Value & "," & WFRange2UD.Value)
        '   1　振幅 , ｵﾌｾｯﾄ 
        PrintLine(fno, "Func振幅/ｵﾌｾｯﾄ," & WFAmplitude.Text & "," & WFOffset.Text)
        '   14 　cycles
        PrintLine(fno, "Funcｻｲｸﾙ," & WFCyclesUD.Value)
        '   位相
        PrintLine(fno, "Func位相," & WFPhase.Text & "," & WFPhase.Visible)
        '   6　シンメトリー
        PrintLine(fno, "Funcｼﾒﾄﾘ," & Symmetry.Text & "," & Symmetry.Visible)
        '   -0　全範囲チェック
        PrintLine(fno, "Func全範囲ﾁｪｯｸ," & AllRangeCheck.Checked)
        '   20 　デューティ
        PrintLine(fno, "Funcﾃﾞｭｰﾃｨ," & WFDuty.Text & "," & WFDuty.Visible)
        '   周波数
        PrintLine(fno, "Func周波数," & StartFreq.Text & "," & EndFreq.Text & "," &
                                       StartFreq.Visible & "," & EndFreq.Visible)
        '   収束割合
        PrintLine(fno, "Func収束割合," & ConvRate.Text & "," & ConvRate.Visible)
        '   時間レート
        PrintLine(fno, "Func時間ﾚｰﾄ," & TimeRate.Text & "," & TimeRate.Visible)
        FileClose(fno)
        On Error GoTo 0 ' エラー・トラップ解除
        Return 0
Err:
        If fno <> 0 Then
            FileClose(fno)
        End If
        On Error GoTo 0 ' エラー・トラップ解除
        Return -1

    End Function


    Private Sub WFAmplitude_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WFAmplitude.PreviewKeyDown

        Dim ADOUBLE As Double
        Dim ODOUBLE As Double
        If e.KeyCode = Keys.Return Then
            If IsNumeric(WFAmplitude.Text) Then
                ADOUBLE = Val(WFAmplitude.Text)
                ' Amplitude is held to 0.002..20, and non-numeric text becomes 1.
                If ADOUBLE < 0.002 Then
                    WFAmplitude.Text = 0.002
                ElseIf (ADOUBLE > 20) Then
                    WFAmplitude.Text = 20
                End If
            Else
                WFAmplitude.Text = 1
            End If
            ADOUBLE = Val(WFAmplitude.Text)
            If IsNumeric(WFOffset.Text) Then
                ODOUBLE = Val(WFOffset.Text)
                ' The offset is then limited so that offset ± amplitude / 2 stays within ±10.
                ' Amplitude 4 gives an offset limit of ±8, so the peak is 8 + 2 = 10.
                If ODOUBLE > (20 - ADOUBLE) / 2 Then
                    ODOUBLE = (20 - ADOUBLE) / 2
                End If
                If ODOUBLE < -(20 - ADOUBLE) / 2 Then
                    ODOUBLE = -(20 - ADOUBLE) / 2
                End If
                WFOffset.Text = ODOUBLE
            Else
                WFOffset.Text = 0
            End If
        End If
    End Sub

    Private Sub WFOffset_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles WFOffset.PreviewKeyDown

        Dim ADOUBLE As Double
        Dim ODOUBLE As Double
        If e.KeyCode = Keys.Return Then
            ' Unlike the amplitude handler, the amplitude is only read here, not clamped.
            ' Non-numeric text becomes 1 before the offset limit is computed from it.
            If IsNumeric(WFAmplitude.Text) Then
                ADOUBLE = Val(WFAmplitude.Text)
            Else
                ADOUBLE = 1
                WFAmplitude.Text = ADOUBLE
            End If

            If IsNumeric(WFOffset.Text) Then
                ODOUBLE = Val(WFOffset.Text)                                '   オフセットの限界制御
                If ODOUBLE > (20 - ADOUBLE) / 2 Then ODOUBLE = (20 - ADOUBLE) / 2
                If ODOUBLE < -(20 - ADOUBLE) / 2 Then ODOUBLE = -(20 - ADOUBLE) / 2
                WFOffset.Text = ODOUBLE
            Else
                WFOffset.Text = 0
            End If
        End If

    End Sub


    Private Sub Redisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Redisplay.Click

        On Error GoTo ER
        With dwl

            ' Takes the main form's shown wave as the new base: the range becomes 0..DispPoints −
            ' 1, and the cleared buffer receives a copy of the main form's samples. An error, such
            ' as a point count above the range maximum, lands at ER.
            ReDim Wavef(maxmemorysize)
            range2 = Arb_Editor_Main.DispPoints - 1
            range1 = 0
            WFRange1UD.Value = range1
            WFRange2UD.Value = range2

            If (range2 + 1) Mod 1000 <> 0 Then
                dispdl = (Int((range2 + 1) / 1000) + 1) * 1000
            Else
                dispdl = (range2 + 1)
            End If

            '           ここで表示している波形と、そのPscaleをコピーする。
            dwl.CopyArray(Arb_Editor_Main.Wavef, 0, Wavef, 0, maxmemorysize)
            ' A copy of the main form's scale array, so Insert leaves the main form's scale alone.
            Pscale = Arb_Editor_Main.pscale.Clone()
            dwl.SetPlotScale(Pscale)
            .DispGridforArbEdit(Arb_Editor_Main.pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
            '           CH1では,今のところ１波形のみの描画なのでpench(0)
            .PlotWave(Arb_Editor_Main.pench(0), Wavef, range1, range2, 1)
            ' The x span comes from the copied main-form scale, not from dispdl, so the division
            ' count follows the main form.
            If (Pscale(1).x <= 10000) Then
                .PlotXYAxisScale(XAxisScalePB, 10, YAxisScalePB, 10)
            Else
                .PlotXYAxisScale(XAxisScalePB, 5, YAxisScalePB, 10)
            End If
        End With

        ' The backup is written after the copy, so Undo returns to the wave just taken from the
        ' main form.
        dwl.FileBinWrite(Arb_Editor_Main.ProgLoadPath & WAVE_BUFFER_FILE, Wavef, maxmemorysize)
        PlotScale_Backup = Pscale.Clone()
        Backup_dispdl = dispdl                      '  表示点数を、バックアップ
        Wave_Enable = True
        Exit Sub
ER:
        MsgBox("演算波形がありません。", , "確認")

    End Sub

    Private Sub WFRange1UD_PreviewKeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) _
                                                    Handles WFRange1UD.PreviewKeyDown, WFRange2UD.PreviewKeyDown
        Dim A As Integer
        Dim O As Integer
        ' Return in either range box checks both. Non-numeric text takes the default end, and a
        ' gap under MARGINX resets the whole range: start 100 and end 105 become 0..maxmemorysize
        ' − 1.
        If e.KeyCode = Keys.Return Then
            If IsNumeric(WFRange1UD.Text) Then
                A = Val(WFRange1UD.Text)
            Else
                A = 0
                WFRange1UD.Text = A
            End If
            If IsNumeric(WFRange2UD.Text) Then
                O = Val(WFRange2UD.Text)
            Else
                O = maxmemorysize - 1
                WFRange2UD.Text = O
            End If

            If O - A < MARGINX Then
                A = 0
                O = maxmemorysize - 1
            End If

            WFRange1UD.Text = A
            WFRange2UD.Text = O
        End If
    End Sub

    Private Sub ConvRate_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ConvRate.PreviewKeyDown
        '   収束割合 限界制御
        Dim rate As Double

        If e.KeyCode = Keys.Return Then
            If IsNumeric(ConvRate.Text) Then
                rate = Val(ConvRate.Text)
                ' The rate is held to 1..1000, and non-numeric text becomes 10.
                If rate < 1 Then
                    rate = 1
                ElseIf rate > 1000 Then
                    rate = 1000
                End If
                ConvRate.Text = rate
            Else
                ConvRate.Text = "10"
            End If
        End If
    End Sub
    Private Sub TimeRate_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles TimeRate.PreviewKeyDown
        '           時間レート （秒） 限界制御
        Dim rate As Double

        If e.KeyCode = Keys.Return Then
            If IsNumeric(TimeRate.Text) Then
                rate = Val(TimeRate.Text)
                ' Only negative rates are raised to 1e-6, so 0 is accepted; non-numeric text
                ' becomes 1e-6.
                If rate < 0 Then
                    rate = 0.000001
                End If
                TimeRate.Text = rate
            Else
                TimeRate.Text = "1e-6"
            End If
        End If

    End Sub

    Private Sub SeriesPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeriesPoints.Click

        '       小区間内の値については直線補間を行う。
        '       １サンプル間隔は一定なので、X軸は扱わない。
        '       インデックス    :  DataGridView1[0, i].Value   X
        '       Y値             :  DataGridView1[1, i].Value   Y

        Dim Tx_current As Integer   '   値はインデックス,
        Dim Tx_backup As Integer
        Dim Ty_current As Double     '   値は電圧  で、Wavefに記録される。
        Dim Ty_backup As Double
        Dim i As Integer = 0
        Dim a As Double
        Dim b As Double
        Dim smin As Integer

        ' The buffer is saved for Undo before the points overwrite it. There is no re-dimension,
        ' so samples outside the joined points keep their values.
        dwl.FileBinWrite(Arb_Editor_Main.ProgLoadPath & WAVE_BUFFER_FILE, Wavef, maxmemorysize)
        range1 = WFRange1UD.Value
        range2 = WFRange2UD.Value
        If (range2 + 1) Mod 1000 <> 0 Then
            dispdl = (Int((range2 + 1) / 1000) + 1) * 1000
        Else
            dispdl = (range2 + 1)
        End If

        ' From here, a runtime error skips the failing statement and the join carries on.
        On Error Resume Next
        '   開始サンプル点のインデックスX, Y値を取得
        If DataGridView1(0, i).Value = "" Then
            MsgBox("接続点情報がありません。", , "確認")
            Exit Sub
        Else
            Tx_current = DataGridView1(0, i).Value
            If DataGridView1(1, i).Value <> "" Then
                Ty_current = DataGridView1(1, i).Value
            Else
                Ty_current = 0
            End If
            i += 1
        End If

        Do
            '   ２組目のインデックスX, Y値を取得
            If DataGridView1(0, i).Value = "" Then Exit Do
            Tx_backup = DataGridView1(0, i).Value
            If Tx_backup < 0 Then Exit Do
            '   Blank line next indexing
            If DataGridView1(1, i).Value = "" Then
                Ty_backup = Ty_current
            Else
                Ty_backup = DataGridView1(1, i).Value
            End If

            '   Start, End サンプル点のインデックスX, Y値に付き処理
            If Tx_current < Tx_backup Then
                a = (Ty_backup - Ty_current) / (Tx_backup - Tx_current)
                b = Ty_backup - a * Tx_backup
                For smin = Tx_current To Tx_backup
                    If smin < 0 Then Continue For
                    If smin > maxmemorysize Then Continue For
                    Wavef(smin) = a * smin + b
                Next
            Else    ' Tx_current >= Tx_backup Then
                Tx_backup = Tx_current + 1
                Wavef(Tx_backup) = Ty_backup      '   Fixed サンプルして記録
            End If
            ' Each segment's end becomes the next segment's start, so consecutive segments share
            ' an endpoint.
            Tx_current = Tx_backup
            Ty_current = Ty_backup
            i += 1
        Loop
        With dwl
            .DispGridforArbEdit(Arb_Editor_Main.pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
            Pscale(0).x = 0
            Pscale(1).x = dispdl

            Dim Startpoint As Long = 0
            Dim Stoppoint As Long = dispdl - 1
            Dim ubmax, lbmin As Double
            Call Arb_Editor_Main.Get_Wave_MaxMin(Wavef, Startpoint, Stoppoint, ubmax, lbmin)
            Dim ample As Double
            Dim offset As Double
            ample = WFAmplitude.Text
            offset = WFOffset.Text
            ' Same vertical scaling as Insert. The amplitude and offset text are used only when
            ' the joined wave is flat.
            If Math.Abs(ubmax - lbmin) < 0.000001 Then
                Pscale(0).y = -ample / 2 * 1.2 + offset
                Pscale(1).y = ample / 2 * 1.2 + offset
            Else
                If lbmin < 0 Then
                    lbmin *= 1.2
                Else
                    lbmin *= 0.8
                End If
                Pscale(0).y = lbmin
                If ubmax > 0 Then
                    ubmax *= 1.2
                Else
                    ubmax *= 0.8
                End If
                Pscale(1).y = ubmax
            End If

            Call Arb_Editor_Main.GetAdjMaxMin2(Pscale(1).y, Pscale(0).y)
            .SetPlotScale(Pscale)

            ' This join does not set Wave_Enable or update the Undo scale backups.
            .PlotWave(Arb_Editor_Main.pench(0), Wavef, range1, range2, 1)
            If (Pscale(1).x <= 10000) Then
                .PlotXYAxisScale(XAxisScalePB, 10, YAxisScalePB, 10)
            Else
                .PlotXYAxisScale(XAxisScalePB, 5, YAxisScalePB, 10)
            End If
        End With

    End Sub
    Private Sub SaveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveData.Click

        SaveFileDialog.FileName = "SG42_PS_Data.csv"
        SaveFileDialog.Filter = "CSVファイル(*.CSV)|*.CSV|すべてのファイル(*.*)|*.*"
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.Title = "波形点列保存ファイルを選択してください"
        SaveFileDialog.RestoreDirectory = True
        If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            SavePSData(SaveFileDialog.FileName, DataGridView1)
        End If
        ' Cleared whether or not a file was chosen, so that the RecallData_Click run for this same
        ' click always stops early.
        recalldialogopenflag = False

    End Sub
    '　指定の点列データファイル名で書き込む
    '　>>>　行番号, インデックス, 電圧 の順に記録
    Private Sub SavePSData(ByVal fntxt As String, ByVal PSDataGrid As System.Windows.Forms.DataGridView)
        ' Errors are passed over, so a file that cannot be opened writes nothing and no message is
        ' shown.
        On Error Resume Next

        Dim ptx_str As String  '   X軸の値
        Dim pty_str As String
        Dim eofi As Integer
        Dim fno As Integer = FreeFile()

        FileOpen(fno, fntxt, OpenMode.Output)
        eofi = 0
        Do
            ptx_str = DataGridView1(0, eofi).Value
            pty_str = DataGridView1(1, eofi).Value
            ' Each line is row number, index, voltage; for example, "3,100,1.5".
            PrintLine(fno, eofi & "," & ptx_str & "," & pty_str)
            ' The check comes after the write, so the terminating row (blank or negative index) is
            ' stored too, and RecallPSData stops on it.
            If (ptx_str = "" Or (Val(ptx_str) < 0)) Then Exit Do
            eofi += 1
        Loop

        FileClose(fno)

    End Sub

    ''' <summary>
    ''' SaveData.Click is wired here as well. SaveData_Click clears recalldialogopenflag after its
    ''' own dialog, so this handler then only re-arms the flag and returns without opening a file.
    ''' This relies on SaveData_Click running first.
    ''' </summary>
    Private Sub RecallData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallData.Click, SaveData.Click

        If recalldialogopenflag = False Then
            recalldialogopenflag = True
            Exit Sub
        End If
        OpenFileDialog.FileName = "*.csv"
        OpenFileDialog.Filter = "CSVファイル(*.CSV)|*.CSV|すべてのファイル(*.*)|*.*"
        OpenFileDialog.FilterIndex = 1
        OpenFileDialog.Title = "波形点列読出しファイルを選択してください"
        OpenFileDialog.RestoreDirectory = True
        If OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            RecallPSData(OpenFileDialog.FileName, DataGridView1)
        End If
    End Sub
    '　指定の点列データファイルから読み出す
    Private Sub RecallPSData(ByVal fntxt As String, ByVal PSDataGrid As System.Windows.Forms.DataGridView)
        Dim ptx_str As String  '   X軸の値
        Dim fno As Integer
        Dim eofi As Integer
        Dim segment(2) As String
        Dim psstr As String
        On Error Resume Next
        ' The grid is cleared first, so recalled points never mix with earlier ones.
        PSDataGrid.Rows.Clear()                                     '   全行データをクリア

        With Arb_Editor_Main
            fno = FreeFile()
            FileOpen(fno, fntxt, OpenMode.Input)
            eofi = 0
            Do
                If EOF(fno) Then Exit Do
                psstr = LineInput(fno)
                .Get_Items(psstr, segment)
                ' Item 0 is the row number written by SavePSData and is not used; items 1 and 2
                ' fill the index and voltage columns.
                ptx_str = segment(1)
                PSDataGrid.Rows.Add()
                PSDataGrid.Item(0, eofi).Value = ptx_str
                PSDataGrid.Item(1, eofi).Value = segment(2)
                ' The terminating row is added before the loop stops, so the grid ends with it
                ' just as it was saved.
                If (ptx_str = "" Or (Val(ptx_str) < 0)) Then Exit Do
                eofi += 1
            Loop
        End With
        FileClose(fno)
        On Error GoTo 0 ' エラー・トラップ解除
    End Sub

    Private Sub ClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearList.Click
        DataGridView1.Rows.Clear()
    End Sub


    Private Sub InsertLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertLine.Click
        Dim i As Integer
        Dim cline As Integer
        ' An empty grid has no current row to insert at.
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        DataGridView1.Rows.Add()
        cline = DataGridView1.CurrentRow.Index
        ' Values from the current row down move one row lower into the added row, then the current
        ' row is blanked. Rows A, B, C with B current become A, blank, B, C.
        For i = DataGridView1.RowCount - 2 To cline Step -1
            DataGridView1(0, i + 1).Value = DataGridView1(0, i).Value
            DataGridView1(1, i + 1).Value = DataGridView1(1, i).Value
        Next
        DataGridView1(0, cline).Value = ""  '   普通に挿入された本来の状態
        DataGridView1(1, cline).Value = ""
    End Sub

    ''' <summary>
    ''' Values below the current row move up one, the last row is blanked, then the row above the
    ''' last is removed. With AllowUserToAddRows left at its default True, the last row is the
    ''' grid's new-row slot, which cannot be removed, so a grid of that slot alone is left as it is.
    ''' </summary>
    Private Sub CutRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutRow.Click

        Dim i As Integer
        Dim pline As Integer
        If DataGridView1.Rows.Count < 2 Then Exit Sub
        pline = DataGridView1.CurrentRow.Index
        ' Example with rows A, B, C and the new-row slot, B current: B takes C's values, C takes
        ' the slot's blank values, and removing row 2 leaves A, C and the slot.
        For i = pline + 1 To DataGridView1.RowCount - 1

            DataGridView1(0, i - 1).Value = DataGridView1(0, i).Value
            DataGridView1(1, i - 1).Value = DataGridView1(1, i).Value
        Next

        Dim last As Integer
        last = DataGridView1.RowCount - 1
        DataGridView1(0, last).Value = ""
        DataGridView1(1, last).Value = ""
        DataGridView1.Rows.RemoveAt(last - 1)

    End Sub

    Private Sub ConvRate_TextChanged(sender As Object, e As EventArgs) Handles ConvRate.TextChanged

    End Sub
End Class
