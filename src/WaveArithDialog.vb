''' <summary>
''' Combines a source wave (Wavef) point by point with an operand wave (Wavef2) by addition,
''' subtraction or multiplication into Wavef3, and draws each of the three in its own picture box.
''' Redisplay copies the source from Arb_Editor_Main. Wavef2 and the range1_2, range2_2, ample_2 and
''' offset_2 fields are public and are only read here, never written. Every Paint draws the source
''' first and then runs Wave_Paint, which rebuilds Wavef3 and the result plot from scratch. OK
''' copies Wavef3 back into the main editor and sets its points, amplitude and scale. The range,
''' amplitude, offset and operation choice are read from a resume file on Load and written back to
''' it on every close.
''' </summary>
Public Class WaveArithDialog
    Public Const XSCALEMIN = 0
    Public Const XSCALEMAX = 8192
    Public Const XSCALEMAX2M = 2000000
    Public Const XSCALEMAX8M = 8000000
    Public Const XSCALEMAX16M = 16000000

    Public dwl As New DispWaveLib
    ''' <summary>
    ''' Each array has XSCALEMAX16M + 1 elements, because a VB array bound is the upper index.
    ''' Redisplay re-dimensions Wavef to maxmemorysize + 1 elements.
    ''' </summary>
    Public Wavef(XSCALEMAX16M) As Single
    Public Wavef2(XSCALEMAX16M) As Single
    Public Wavef3(XSCALEMAX16M) As Single
    Private maxmemorysize As Integer
    ''' <summary>
    ''' Element 0 holds the lower x and y limits and element 1 the upper limits. All three plots
    ''' share this array, so after a Paint it holds the result plot's scale, and OK passes that
    ''' scale on.
    ''' </summary>
    Private pscale(1) As PointD
    Private range1 As Integer   ' 波形の開始ポイント
    Private range2 As Integer   ' 波形の最終ポイント
    Private ample As Double     ' 演算結果の振幅
    Private offset As Double    ' 演算結果のオフセット

    ''' <summary>
    ''' The point count rounded up to a multiple of 1000, used as the x limit of whichever plot is
    ''' being drawn.
    ''' </summary>
    Private dispdl As Integer
    Private Wave_Enable As Boolean
    Public pengrid As New System.Drawing.Pen(Color.White, 1)
    Public pench() As System.Drawing.Pen = {New System.Drawing.Pen(Color.Yellow, 1),
                                               New System.Drawing.Pen(Color.Magenta, 1),
                                               New System.Drawing.Pen(Color.Cyan, 1),
                                               New System.Drawing.Pen(Color.Green, 1)}

    ' Arb_editor_MainTab画面へ値を渡すための変数
    Public range1_2 As Integer
    Public range2_2 As Integer
    Public ample_2 As Double
    Public offset_2 As Double

    ' フォームロード
    Private Sub WaveArithDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read once on load, this bounds how many points OK and Redisplay copy.
        maxmemorysize = Arb_Editor_Main.MaxMemorySize
        'レジュームファイルの復帰
        LoadResumeParam(Arb_Editor_Main.ProgLoadPath + "\WaveArith_resume.txt")
        ' Until a select button is pressed, Wave_Paint returns at once, so only the source area is
        ' drawn.
        Wave_Enable = False
    End Sub

    ' 元波形の選択押下
    Private Sub RedispSourceWave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RedispSourceWave.Click
        Wave_Enable = True
        RedispSourceWave.Enabled = False
        With ArithWaveSelD
            .Show()
        End With
    End Sub

    ' OKボタンが押された時の処理
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim fmax, fmin As Double
        ' Wave_Enable is set as soon as a select button is pressed. ArithWaveSelD is shown
        ' modeless, so this flag does not prove a wave was returned; Wave_Paint builds the result
        ' only once an operand range has come back.
        If Wave_Enable = False Or range1_2 = range2_2 Then
            MsgBox("演算波形がありません。", MsgBoxStyle.OkOnly, "確認")
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        With Arb_Editor_Main
            ' Copies maxmemorysize elements starting at 0, so entries past WFRange2UD also go to
            ' the main editor with whatever Wavef3 holds there.
            dwl.CopyArray(Wavef3, 0, .Wavef, 0, maxmemorysize)
            .Disp_Edit_Wave(pscale, CInt(WFRange1UD.Value), CInt(WFRange2UD.Value))
            .DispWaveSource = "INT"
            ' The count is the last index plus one, because points run from 0 to WFRange2UD.
            .DLPoints.Text = CStr(WFRange2UD.Value + 1)
            .DispPoints = CInt(.DLPoints.Text)

            ' Measures up to WFRange2UD, as Wave_Paint does.
            .Get_Wave_MaxMin(Wavef3, 0, WFRange2UD.Value, fmax, fmin)
            ' Keeps the extreme with the larger magnitude. For example, fmax 0.8 and fmin -1.5
            ' give a full scale of 1.5, an amplitude text of 3 and an offset of 0.
            If Math.Abs(fmax) < Math.Abs(fmin) Then
                fmax = fmin
            End If
            fmax = Math.Abs(fmax)
            .YFullScale = fmax
            .DLAmple.Text = CStr(Math.Round(fmax * 2, 3, MidpointRounding.AwayFromZero))
            .DLOffset.Text = "0"
            ' Assigns the array itself rather than a copy, so both forms share it until Redisplay
            ' replaces the dialog's array with a Clone.
            .pscale = pscale
            .InterpoEnableCheck.Checked = False
            With Arb_Editor_Main
                .Disp_StatusBar("演算波形を生成しました.", .DLPoints.Text, "")
            End With
        End With
        Me.Close()
    End Sub

    'キャンセルが押された時の処理
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' 演算波形の選択の押下
    Private Sub ArithWaveSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArithWaveSel.Click
        Wave_Enable = True
        ArithWaveSel.Enabled = False

        With ArithWaveSelD
            .Show()
        End With
    End Sub

    ' フォームの再描画
    Public Sub WaveArithDialog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Disp_SourceWave()
        Wave_Paint()    ' 演算結果波形を再描画
    End Sub

    ' 元波形エリアのグリッドと波形の描画
    Public Sub Disp_SourceWave()
        With dwl

            ' The controls are read again on every paint. Val gives 0 for text it cannot parse, so
            ' the empty offset that Redisplay sets counts as 0.
            range1 = CInt(WFRange1UD.Value)
            range2 = CInt(WFRange2UD.Value)
            ample = Val(WFAmplitude.Text)
            offset = Val(WFOffset.Text)

            '-----  Define dispdl !
            If (range2 + 1) Mod 1000 <> 0 Then
                dispdl = (Int((range2 + 1) / 1000) + 1) * 1000
            Else
                dispdl = range2 + 1
            End If
            pscale(0).x = 0
            pscale(1).x = dispdl
            ' Adds 20% headroom around the amplitude. For example, an amplitude of 2 with offset 0
            ' gives -1.2 to 1.2, which GetAdjMaxMin2 widens to -2 to 2.
            pscale(0).y = (-ample / 2 * 1.2) + offset
            pscale(1).y = (ample / 2 * 1.2) + offset
            GetAdjMaxMin2(pscale(1).y, pscale(0).y)

            '-----  Display grid and wave on DispWavePic
            .SetPlotScale(pscale)
            .DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
            .PlotWave(pench(0), Wavef, range1, range2, 1)
            .PlotXYAxisScale(SXaxisScalePB, 5, SYaxisScalePB, 5)
        End With
    End Sub

    ' Condition条件ファイルの読込み
    Public Function LoadResumeParam(ByRef filename As String)
        Dim infodata As String
        ' Item 0 of each line is its label, and only items 1 to 3 are used.
        Dim setupinfo(4) As String
        Dim filenum As Integer = 0
        ' Any error, such as a missing file, a short line or a failed conversion, jumps to the
        ' handler, and controls already set keep their new values. The result is 0 on success and
        ' -1 on failure.
        On Error GoTo ErrorHandler
        filenum = FreeFile()
        FileOpen(filenum, filename, OpenMode.Input)
        With Arb_Editor_Main

            ' The three lines must come in the order SaveResumeParam writes them: range, then
            ' amplitude and offset, then the three operation flags.
            infodata = LineInput(filenum)
            .Get_Items(infodata, setupinfo)
            WFRange1UD.Value = CDec(setupinfo(1))
            WFRange2UD.Value = CDec(setupinfo(2))

            infodata = LineInput(filenum)
            .Get_Items(infodata, setupinfo)
            WFAmplitude.Text = setupinfo(1)
            WFOffset.Text = setupinfo(2)

            infodata = LineInput(filenum)
            .Get_Items(infodata, setupinfo)
            ' CBool accepts the "True" and "False" text that CStr wrote for the radio states.
            PlusRadio.Checked = CBool(setupinfo(1))
            MinusRadio.Checked = CBool(setupinfo(2))
            MultiRadio.Checked = CBool(setupinfo(3))
        End With
        FileClose(filenum)

        On Error GoTo 0
        Return 0

ErrorHandler: ' Error-handling routine.
        ' A filenum of 0 means the error came before FreeFile returned, so there is no file to
        ' close.
        If filenum <> 0 Then
            FileClose(filenum)
        End If

        On Error GoTo 0
        Return -1
    End Function

    ' Condition条件ファイルのセーブ
    Public Function SaveResumeParam(ByRef filename As String)
        Dim filenum As Integer = 0
        Dim infodata As String = ""
        On Error GoTo ErrorHandler
        filenum = FreeFile()
        ' Output mode replaces the whole file, and the first field of each line is a label that
        ' the loader skips.
        FileOpen(filenum, filename, OpenMode.Output)
        infodata = "Func範囲," + CStr(WFRange1UD.Value) + "," + CStr(WFRange2UD.Value)
        PrintLine(filenum, infodata)
        infodata = "Func振幅/ｵﾌｾｯﾄ," + WFAmplitude.Text + "," + WFOffset.Text
        PrintLine(filenum, infodata)
        infodata = "演算種別," + CStr(PlusRadio.Checked) + "," + CStr(MinusRadio.Checked) + "," + CStr(MultiRadio.Checked)
        PrintLine(filenum, infodata)

        FileClose(filenum)
        On Error GoTo 0
        Return 0

ErrorHandler: ' Error-handling routine.
        If filenum <> 0 Then
            FileClose(filenum)
        End If
        On Error GoTo 0
        Return -1
    End Function

    ' 演算結果表示エリアの波形とグリッドの描画
    Public Sub Wave_Paint()
        If Wave_Enable = False Then Return  ' エリアが選択されていない時の処理
        ' The operand's range and scale come from the public fields.
        Dim range1p As Integer = range1_2
        Dim range2p As Integer = range2_2
        Dim amplep As Double = ample_2
        Dim offsetp As Double = offset_2

        ' An empty operand range, where start equals end, stops the work before anything is drawn
        ' or computed.
        If range1p = range2p Then Return
        With dwl

            '-----  Define dispdl
            If (range2p + 1) Mod 1000 <> 0 Then
                dispdl = (Int((range2p + 1) / 1000) + 1) * 1000
            Else
                dispdl = range2p + 1
            End If
            pscale(0).x = 0
            pscale(1).x = dispdl
            pscale(0).y = (-amplep / 2 * 1.2) + offsetp
            pscale(1).y = (amplep / 2 * 1.2) + offsetp
            GetAdjMaxMin2(pscale(1).y, pscale(0).y)
            '-----  Display grid and wave on ArithWavePB
            .SetPlotScale(pscale)
            .DispGridforArbEdit(pengrid, Color.Navy, ArithWavePB, dwl, 10, 10, True)
            ' Draws only the operand's own span from Wavef2 in ArithWavePB.
            .PlotWave(pench(0), Wavef2, range1p, range2p, 1)
            .PlotXYAxisScale(AXAxisScalePB, 5, AYAxisScalePB, 5)
        End With

        Dim i As Integer
        ' Wavef3 holds the source outside the operand span and the combined value inside it. For
        ' example, a source spanning 0 to 999 with an operand spanning 200 to 299 under Plus gives
        ' the source at 0 to 199, the sums at 200 to 299 and the source at 300 to 999.
        For i = 0 To range1p - 1
            Wavef3(i) = Wavef(i)
        Next

        ' If no radio is checked, the operand span of Wavef3 keeps whatever it held before.
        If PlusRadio.Checked = True Then
            For i = range1p To range2p
                Wavef3(i) = Wavef(i) + Wavef2(i)
            Next
        ElseIf MinusRadio.Checked = True Then
            For i = range1p To range2p
                Wavef3(i) = Wavef(i) - Wavef2(i)
            Next
        ElseIf MultiRadio.Checked = True Then
            For i = range1p To range2p
                Wavef3(i) = Wavef(i) * Wavef2(i)
            Next
        End If

        ' This is skipped when the operand reaches or passes the end of the source.
        If WFRange2UD.Value >= range2p + 1 Then
            For i = range2p + 1 To WFRange2UD.Value
                Wavef3(i) = Wavef(i)
            Next
        End If

        ' The result is measured and plotted over the source's range, not the operand's.
        range1p = CInt(WFRange1UD.Value)
        range2p = CInt(WFRange2UD.Value)
        Dim newpoints As Integer = range2p + 1
        Dim fmax, fmin As Double

        With Arb_Editor_Main

            ' Scales the result plot to the actual minimum and maximum of Wavef3, with no 20%
            ' headroom, unlike the source and operand plots.
            .Get_Wave_MaxMin(Wavef3, 0, newpoints - 1, fmax, fmin)
            ' The main editor's points, amplitude, offset and full scale are left to OK, so a
            ' repaint followed by Cancel leaves them as they were.
        End With

        ' For example, 2500 points gives 3000 and 3000 points stays 3000.
        If newpoints Mod 1000 <> 0 Then
            dispdl = (Int(newpoints / 1000) + 1) * 1000
        Else
            dispdl = newpoints
        End If
        pscale(0).x = 0
        pscale(1).x = dispdl
        pscale(0).y = fmin
        pscale(1).y = fmax
        GetAdjMaxMin2(pscale(1).y, pscale(0).y)
        '-----  Display grid and wave on ArithResultPB
        With dwl
            .SetPlotScale(pscale)
            .DispGridforArbEdit(pengrid, Color.Navy, ArithResultPB, dwl, 10, 10, True)
            .PlotWave(pench(0), Wavef3, range1p, range2p, 1)
            .PlotXYAxisScale(XAxisScalePB, 5, YAxisScalePB, 5)
        End With
    End Sub

    ''' <summary>
    ''' Rounds both limits outward to a 1, 2 or 5 step times a power of ten. For example, max 3.7
    ''' and min -0.4 become 5 and -0.5, and a positive min of 0.37 drops to 0.2. When the span is
    ''' almost zero, as with a flat wave, the limits become the fixed pair 1 and -1.
    ''' </summary>
    Private Sub GetAdjMaxMin2(ByRef maxv As Double, ByRef minv As Double)
        If Math.Abs(maxv - minv) < 1.0E-30 Then
            maxv = 1
            minv = -1
        Else
            If maxv >= 0 Then
                maxv = GetScaleOverV(maxv)
            Else
                maxv = GetScaleUnderV(maxv)
            End If
            If minv >= 0 Then
                minv = GetScaleUnderV(minv)
            Else
                minv = GetScaleOverV(minv)
            End If
        End If
    End Sub

    ' 現在の値から最大値を求める
    Private Function GetScaleOverV(ByVal fval2 As Double) As Double
        ' Dividing by 1.01 keeps a value at or just above a step on that step. Both 2.0 and 2.01
        ' map to 2, because each gives a linear of 1, whereas 2.0 undivided would give a linear of
        ' 2 and round up to 5.
        Dim fval As Double = Math.Abs(fval2) / 1.01
        Dim log10val As Double
        Dim base10 As Integer
        Dim linear As Integer
        If fval = 0 Then
            GetScaleOverV = 0
        Else
            log10val = log10(fval)
            base10 = Int(log10val)
            ' Because base10 is the floor of the logarithm, the quotient normally lies from 1 up
            ' to but not including 10, and its integer part chooses the step.
            linear = Int(fval / (10 ^ base10))
            If linear < 1 Then
                linear = 1
            ElseIf linear < 2 Then
                linear = 2
            ElseIf linear < 5 Then
                linear = 5
            Else
                linear = 10
            End If
            GetScaleOverV = linear * (10 ^ base10)
            If fval2 < 0 Then
                GetScaleOverV = -GetScaleOverV
            End If
        End If
    End Function

    ' 現在の値から最小値を求める
    Private Function GetScaleUnderV(ByVal fval2 As Double) As Double
        ' Rounds the magnitude down to a step: 1 gives 1, 2 to 4 give 2, and 5 to 9 give 5. For
        ' example, 7.3 becomes 5, and a negative input keeps its sign.
        Dim fval As Double = Math.Abs(fval2)
        Dim log10val As Double
        Dim base10 As Integer
        Dim linear As Integer
        If fval = 0 Then
            GetScaleUnderV = 0
        Else
            log10val = log10(fval)
            base10 = Int(log10val)
            linear = Int(fval / (10 ^ base10))
            If linear < 1 Then
                linear = 0
            ElseIf linear < 2 Then
                linear = 1
            ElseIf linear < 5 Then
                linear = 2
            ElseIf linear < 10 Then
                linear = 5
            Else
                linear = 10
            End If
            GetScaleUnderV = linear * (10 ^ base10)
            If fval2 < 0 Then
                GetScaleUnderV = -GetScaleUnderV
            End If
        End If
    End Function

    ' 常用対数値を求める
    Private Function log10(ByVal X As Double) As Double
        ' Divides the natural log by Arb_Editor_Main.Clog10. A non-positive input returns -40, but
        ' both callers test for zero before calling.
        If X > 0 Then
            Return (Math.Log(X) / Arb_Editor_Main.Clog10)
        Else
            Return -40
        End If
    End Function

    '+のラジオボタンが押された時の処理
    Private Sub PlusRadio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlusRadio.CheckedChanged, PlusRadio.Click
        ' Each operation click rebuilds Wavef3 and all three plots.
        Wave_Paint()
    End Sub

    ' -のラジオボタンが押された時の処理
    Private Sub minusRadio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinusRadio.Click, PlusRadio.CheckedChanged
        Wave_Paint()
    End Sub

    ' ×のラジオボタンが押された時の処理
    Private Sub multiRadio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiRadio.Click, PlusRadio.CheckedChanged
        Wave_Paint()
    End Sub

    Private Sub AYAxisScalePB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AYAxisScalePB.Click

    End Sub

    Private Sub WFOffset_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles WFOffset.KeyDown

    End Sub

    Private Sub WFAmpleLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFAmpleLabel.Click

    End Sub

    Private Sub WFOffsetLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WFOffsetLabel.Click

    End Sub

    Private Sub WaveArithDialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '---  Save parameters
        ' Settings are saved on every close, including Cancel.
        SaveResumeParam(Arb_Editor_Main.ProgLoadPath + "\WaveArith_resume.txt")
    End Sub

    Private Sub Redisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Redisplay.Click
        ' Any failure while copying the main editor's wave shows the no-wave message and leaves
        ' the dialog's fields partly updated.
        On Error GoTo ErrExit
        With Arb_Editor_Main
            ' A copy, so the dialog's repaints leave the main editor's scale alone.
            pscale = .pscale.Clone()
            ' The main editor's whole wave becomes the source, from index 0 to DispPoints - 1.
            range2 = .DispPoints - 1
            range1 = 0
            ' The amplitude shown is the main editor's full scale span less the 20% headroom that
            ' Disp_SourceWave adds back.
            WFAmplitude.Text = CStr(Math.Abs(pscale(1).y - pscale(0).y) / 1.2)
            WFOffset.Text = ""
        End With
        With dwl
            ' ReDim without Preserve clears Wavef before the copy fills it.
            ReDim Wavef(maxmemorysize)
            WFRange1UD.Value = range1
            WFRange2UD.Value = range2

            If (range2 + 1) Mod 1000 <> 0 Then
                dispdl = (Int((range2 + 1) / 1000) + 1) * 1000
            Else
                dispdl = range2 + 1
            End If
            dwl.CopyArray(Arb_Editor_Main.Wavef, 0, Wavef, 0, maxmemorysize)
            '-----  Display grid and wave on DispWavePic
            .SetPlotScale(pscale)
            ' Draws with the main editor's grid pen and first channel pen, not the dialog's own.
            .DispGridforArbEdit(Arb_Editor_Main.pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
            .PlotWave(Arb_Editor_Main.pench(0), Wavef, range1, range2, 1)
            .PlotXYAxisScale(SXaxisScalePB, 5, SYaxisScalePB, 5)
        End With
        Exit Sub

        '---  No source wave
ErrExit:
        MsgBox("演算波形がありません。", MsgBoxStyle.OkOnly, "確認")
    End Sub

    Private Sub MultiRadio_CheckedChanged(sender As Object, e As EventArgs) Handles MultiRadio.CheckedChanged

    End Sub
End Class
