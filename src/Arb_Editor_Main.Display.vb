' Runs the main window of an arbitrary-waveform editor: it starts and saves the session, fetches a
' waveform from an oscilloscope over TCP or a serial port, and lets the user measure or redraw
' that waveform with the mouse. Display goes through the dwl object, and every redraw reads the
' current axis range back from dwl.PlotScale. The edit buffer Wavef, its used length DispPoints,
' the cursor positions and the mouse-point arrays are form state shared by the mouse handlers.
' Before each click in the picture, Wavef is written to a buffer file, and UndoWave_Click reads
' that file back. The scale helpers round axis ends to 1-2-5 steps or to whole decades.
Partial Public Class Arb_Editor_Main
    Inherits System.Windows.Forms.Form

    Private Sub Arb_Editor_Main_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Errors are skipped for the whole handler, so MkDir on a folder that already exists does
        ' not stop start-up.
        On Error Resume Next
        ProgLoadPath = "C:\ProgramData\SG42任意波形エディタ"

        'カレントディレクトリを取得する
        MkDir(DATAFOLDER)
        MkDir(ProgLoadPath)
        ChDir(ProgLoadPath)
        ' CurDir() is read after ChDir so that ProgLoadPath holds the working folder as the system
        ' reports it, and the resume file is built from it.
        ProgLoadPath = CurDir()

        Dim fileName As String = ProgLoadPath
        Dim attrs As IO.FileAttributes = IO.File.GetAttributes(fileName)
        If (attrs And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
            attrs = attrs And Not IO.FileAttributes.ReadOnly
        Else
            attrs = attrs Or IO.FileAttributes.ReadOnly
        End If
        IO.File.SetAttributes(fileName, attrs)

        ' This reads the same resume.txt path that the FormClosed handler writes, so the settings
        ' last from one session to the next.
        Call LoadResumeParam(ProgLoadPath & "\resume.txt")

        ' The handler is called directly so its settings take effect once at start-up, before any
        ' user action.
        MemoryopCheck_CheckedChanged(eventSender, eventArgs)
        ' The initial x range runs from 0 to MaxMemorySize, which covers the whole waveform memory
        ' until a waveform sets its own range.
        pscale(0).x = 0
        pscale(1).x = MaxMemorySize
        dwl.SetPlotScale(pscale)
        MakeVisaResource()
        DispCursor1Flag = True
        DispWaveSource = "INT"

        Timer1.Enabled = True
        ToolStripStatusLabel5.Text = VERSION
        ToolStripStatusLabel1.Text = "波形選択/波形演算/データ読出しをクリックして下さい."
        MouseXP.Text = ""
        MouseYP.Text = ""
    End Sub

    Private Sub Arb_Editor_Main_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Call SaveResumeParam(ProgLoadPath & "\resume.txt")
    End Sub

    ''' <summary>
    ''' Hides all three address inputs and then shows only the one that fits the chosen interface.
    ''' The GPIB input stays hidden in every case. If neither the USB radio nor the TCP radio is
    ''' checked, VisaResource keeps its previous text.
    ''' </summary>
    Private Sub MakeVisaResource()
        SGIPAddress.Visible = False
        SerialNo.Visible = False
        SGGPIBAddress.Visible = False
        If USBRadio.Checked Then
            SerialNo.Visible = True
            If SG4222Radio.Checked = True Then
                ' The USB resource string takes a fixed prefix chosen by the model radio, with the
                ' serial number added at the end.
                VisaResource.Text = "USB0::0X07EA::0X0303::" & SerialNo.Text
            Else
                VisaResource.Text = "USB0::0X07EA::0X0304::" & SerialNo.Text
            End If
        ElseIf TCPIpRadio.Checked Then
            SGIPAddress.Visible = True
            VisaResource.Text = "TCPIP0::" & SGIPAddress.Text
        End If

    End Sub

    ''' <summary>
    ''' Indexes 0 and 1 are both forced to 1. Only indexes above 1 show the address box and the
    ''' transfer button.
    ''' </summary>
    Private Sub DevSelCombo_click(sender As Object, e As EventArgs)
        If DevSelCombo.SelectedIndex > 1 Then
            IPAddress.Visible = True
            DSDaqStart.Visible = True
        Else
            DevSelCombo.SelectedIndex = 1
            IPAddress.Visible = False
            DSDaqStart.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Reads one channel from the scope into wave.Wf, plots it, copies it into Wavef, and fills the
    ''' amplitude, offset and point-count fields. The instrument is set back to local control and
    ''' closed on success, and also on error if it was connected.
    ''' </summary>
    Private Sub DSDaqStart_Click(sender As Object, e As EventArgs) Handles DSDaqStart.Click
        Dim maxix, i As Integer
        Dim ymax, ymin As Double

        ' The buffers are re-created each time, so samples from an earlier transfer cannot remain
        ' past the new record length.
        ReDim wave.Wf(DATA_MAX)
        ReDim wave.Wi(DATA_MAX)
        ReDim wave.Wfs(1)
        ReDim wave.Wis(1)
        Call Disp_StatusBar("オシロから編集波形を転送します.", "", "ｵｼﾛ波形")
        CursorDispCheck.Checked = False
        InterpoEnableCheck.Checked = False

        On Error GoTo error1
        ' -1 marks the interface as not yet known. If the address has no dot and no "COM" prefix,
        ' it keeps that value.
        iftype = -1
        StopFlag = False

        If DevSelCombo.SelectedIndex > 1 Then
            iftype = IO_INTERFACE.USBVISA
        Else
            ' An address containing a dot is treated as a TCP host. A name starting with "COM", in
            ' any letter case, is treated as a serial port.
            If InStr(IPAddress.Text, ".") > 0 Then
                'インターフェイス種別の判定
                iftype = IO_INTERFACE.TCP
            Else
                If UCase(Microsoft.VisualBasic.Left(IPAddress.Text, 3)) = "COM" Then
                    iftype = IO_INTERFACE.RS232C
                End If
            End If
        End If

        If iftype = IO_INTERFACE.USBVISA Then
            i = MsgBox("非該当です。", MsgBoxStyle.OkOnly, "確認")
            Call Disp_StatusBar("波形転送中止.", "", "ｵｼﾛ波形")
            Exit Sub
        End If
        ' This relies on the numeric order of IO_INTERFACE values. An iftype left at -1 also
        ' passes, and InitDevice then takes its non-TCP branch.
        If iftype <= IO_INTERFACE.TCP Then

            IFConnected = False
            DaqEnd = False
            ' InitDevice returns 0 once the user confirms and the DSO object is made. It returns
            ' -1 on Cancel.
            If InitDevice(iftype, RS232C, IPAddress.Text) = 0 Then
                IFConnected = True
                Timer1.Enabled = True
                IdnQuery.Text = ""
                DSO.idn = DSO.GetResp("*IDN?", 256)
                IdnQuery.Text = DSO.idn
                DSO.SendToDSO("*ESE 255;DISP OFF")
                ' The channel index is the last character of the combo text minus one, so a name
                ' ending in 2 selects index 1.
                ch = Integer.Parse(Microsoft.VisualBasic.Right(AIChCombo.Text, 1)) - 1
                ToolStripStatusLabel1.Text = AIChCombo.Text & "の波形を転送中."
                ' CSng raises an error on a reply that is not a number, and that error sends
                ' control to error1.
                DSO.TimepDiv = CSng(DSO.GetResp("TDIV?", 256))
                DSO.TrigDelay = CSng(DSO.GetResp("TRDL?", 256))

                ' The device family decides the first argument to Get_Wave and the number of time
                ' divisions used for the sample spacing. For example, 1 ms/div over 10 divisions
                ' with 10000 points gives DeltaX = 1E-06. If neither family matches, WaveLength
                ' keeps its previous value.
                If DevSelCombo.SelectedIndex = REMOTESTREAMDAQ.DS2000MSO7000 Then
                    DSO.WaveLength = DSO.Get_Wave(0, ch, wave, DATA_MAX)
                    DSO.DeltaX = DSO.TimepDiv * 10 / DSO.WaveLength
                Else
                    If DevSelCombo.SelectedIndex = REMOTESTREAMDAQ.MDO4000 Then
                        DSO.WaveLength = DSO.Get_Wave(1, ch, wave, DATA_MAX)
                        DSO.DeltaX = DSO.TimepDiv * 12 / DSO.WaveLength
                    End If
                End If
                Call Disp_StatusBar("オシロ波形転送完了.", CStr(DSO.WaveLength), "ｵｼﾛ波形")
                DaqEnd = True
                pscale(0).x = 0
                pscale(1).x = DSO.WaveLength
                ' The y range is ±4 vertical divisions, shifted by the channel offset. With vdiv
                ' 0.5 and offset 0.2 it runs from -2.2 to 1.8, and GetAdjMaxMin2 then rounds that
                ' to -3 to 2.
                pscale(0).y = -DSO.vdiv(ch) * 4 - DSO.voffset(ch)
                pscale(1).y = DSO.vdiv(ch) * 4 - DSO.voffset(ch)
                Call GetAdjMaxMin2(pscale(1).y, pscale(0).y)
                dwl.SetPlotScale(pscale)

                Call dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 10, 10, True)
                dwl.PlotWave(pench(0), wave.Wf, 0, DSO.WaveLength - 1, 1)
                ' Records of 5,000,000 points or more get 5 x divisions instead of 10.
                If DSO.WaveLength < 5000000 Then
                    dwl.PlotXYAxisScale(XAxisScalePB, 10, YAxisScalePB, 10)
                Else
                    dwl.PlotXYAxisScale(XAxisScalePB, 5, YAxisScalePB, 10)
                End If
                ' GTL returns the instrument to local front-panel control before the link is
                ' closed.
                DSO.SendToDSO("GTL")
                DSO.Close()
                Timer1.Enabled = False
                ' maxix is the smaller of Wavef's upper bound and the record length, so CopyArray
                ' never writes past the end of Wavef.
                If UBound(Wavef) < DSO.WaveLength Then maxix = UBound(Wavef) Else maxix = DSO.WaveLength
                Call dwl.CopyArray(wave.Wf, 0, Wavef, 0, maxix)
                Call Get_Wave_MaxMin(Wavef, 0, maxix - 1, ymax, ymin)
                ' This keeps the larger magnitude of the two extremes. With ymax 0.8 and ymin
                ' -1.2, YFullScale becomes 1.2 and the amplitude field shows 2.4.
                If Math.Abs(ymax) < Math.Abs(ymin) Then ymax = ymin
                ymax = Math.Abs(ymax)
                YFullScale = ymax
                DLAmple.Text = Math.Round(ymax * 2, 4, MidpointRounding.AwayFromZero)
                DLOffset.Text = "0"

            Else
                Call Disp_StatusBar("オシロ波形転送中止.", "", "ｵｼﾛ波形")
                Exit Sub
            End If

        End If

        DispWaveSource = "V"
        ' If the connection branch was skipped, maxix is still 0 at this point.
        DLPoints.Text = maxix
        DispPoints = maxix
        Call Check_DL_Param()
        Call Disp_StatusBar("オシロ波形転送完了.", CStr(DSO.WaveLength), "ｵｼﾛ波形")
        Exit Sub
error1:
        ' As on success, a connected scope is set back to local and closed. A link that has failed
        ' may refuse GTL, so errors here are passed over.
        On Error GoTo -1
        On Error Resume Next
        If IFConnected Then
            DSO.SendToDSO("GTL")
            DSO.Close()
        End If
        MsgBox("オシロ関連エラーです｡" & vbLf & "装置状態を見直して下さい!", MsgBoxStyle.OkOnly, "確認")
        ' The ?. operator gives Nothing when DSO was never created, so the status text still
        ' updates.
        Call Disp_StatusBar("オシロ関連エラー.", DSO?.WaveLength.ToString(), "ｵｼﾛ波形")
        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Asks the user to confirm the interface, then creates DSO. Any iftype other than TCP takes
    ''' the serial branch.
    ''' </summary>
    Private Function InitDevice(iftype As Integer, rs232c As Object, IPAddress As String) As Integer
        Dim ret As Integer

        InitDevice = -1
        If iftype = IO_INTERFACE.TCP Then
            ret = MsgBox("インタフェースはTCP：" & IPAddress & "です｡接続OK?", MsgBoxStyle.OkCancel, "確認")
            ' On Cancel the function returns -1 and no DSO object is made.
            If ret = MsgBoxResult.Cancel Then Exit Function
            DSO = New DSOCtrl(rs232c, IPAddress, 5198, 0)
        Else
            ret = MsgBox("インタフェースはUSB(" & IPAddress & ")です｡接続OK?", MsgBoxStyle.OkCancel, "確認")
            If ret = MsgBoxResult.Cancel Then Exit Function
            ' Mid takes up to three characters after "COM", so "COM12" passes "12".
            DSO = New DSOCtrl(rs232c, "", Mid(IPAddress, 4, 3), 38400)
        End If
        InitDevice = 0

    End Function


    ''' <summary>
    ''' minv becomes the decade at or below itself and maxv lies xdiv decades above it. For example,
    ''' minv 0.035 with xdiv 3 gives 0.01 and 10. A non-positive minv becomes 1E-30.
    ''' </summary>
    Public Sub GetAdjMaxMin_Log(ByRef maxv As Single, ByRef minv As Single, ByRef xdiv As Double)
        '最大、最小値から切り良い最大、最小値を求める。
        Dim wm As Double
        If minv > 0 Then
            wm = 10 ^ (Math.Floor(log10(minv)))
        Else
            wm = 1E-30
        End If
        minv = wm
        maxv = wm * 10 ^ xdiv
    End Sub

    ''' <summary>
    ''' Scans the inclusive index range. If EndAddress is below StartAddress, the ±1E+30 starting
    ''' values are returned unchanged.
    ''' </summary>
    Public Sub Get_Wave_MaxMin(ByVal Wave() As Single, ByVal StartAddress As Long, ByVal EndAddress As Long, ByRef wavemax As Double, ByRef wavemin As Double)
        Dim maxs As Single = -1.0E+30F
        Dim mins As Single = 1.0E+30F
        Dim idx As Long
        Dim tmpv As Single
        For idx = StartAddress To EndAddress
            tmpv = Wave(idx)
            If maxs < tmpv Then maxs = tmpv
            If mins > tmpv Then mins = tmpv
        Next
        wavemax = maxs
        wavemin = mins
    End Sub


    ''' <summary>
    ''' Rounds the top of the axis outward to a 1-2-5 step, then sets the bottom to ten divisions of
    ''' a rounded step below it. A span under 1E-30 becomes ±1.
    ''' </summary>
    Public Sub GetAdjMaxMin2(ByRef maxv As Double, ByRef minv As Double)
        Dim va As Double
        If Math.Abs(maxv - minv) < 1.0E-30 Then
            maxv = 1.0
            minv = -1.0
        Else
            If maxv >= 0.0 Then
                maxv = GetScaleOverV(maxv)
            Else
                ' For a negative top, GetScaleUnderV shrinks the magnitude, which keeps the top at
                ' or above the data. For example, -0.37 becomes -0.2.
                maxv = GetScaleUnderV(maxv)
            End If
            va = GetScaleOverV((maxv - minv) / 10)
            minv = maxv - va * 10
        End If
    End Sub


    ''' <summary>
    ''' Rounds the magnitude up to 1, 2, 5 or 10 times a power of ten and keeps the sign.
    ''' </summary>
    Public Function GetScaleOverV(ByVal fval2 As Double) As Double
        Dim va1, va2 As Double
        Dim v1, v2 As Integer
        ' Dividing by 1.01 keeps a value on or just past a step from jumping up a step. For
        ' example, 5 gives 4.95, so v2 = 4, and the result is 5. Likewise 2.01 gives 2.
        va1 = Math.Abs(fval2) / 1.01
        If va1 = 0.0 Then
            GetScaleOverV = 0.0
        Else
            va2 = log10(va1)
            v1 = CInt(Int(va2))
            v2 = CInt(Int(va1 / (10 ^ v1)))
            If v2 < 1 Then
                v2 = 1
            ElseIf v2 < 2 Then
                v2 = 2
            ElseIf v2 < 5 Then
                v2 = 5
            Else
                v2 = 10
            End If
            GetScaleOverV = v2 * (10 ^ v1)
            If fval2 < 0.0 Then GetScaleOverV = -GetScaleOverV
        End If
    End Function


    ''' <summary>
    ''' Rounds the magnitude down to 1, 2 or 5 times a power of ten and keeps the sign. For example,
    ''' 0.37 gives v1 = -1 and v2 = 3, so the result is 0.2.
    ''' </summary>
    Public Function GetScaleUnderV(ByVal fval2 As Double) As Double
        Dim va1, va2 As Double
        Dim v1, v2 As Integer
        va1 = Math.Abs(fval2)
        If va1 = 0.0 Then
            GetScaleUnderV = 0.0
        Else
            va2 = log10(va1)
            v1 = CInt(Int(va2))
            v2 = CInt(Int(va1 / (10 ^ v1)))
            If v2 < 1 Then
                v2 = 0
            ElseIf v2 < 2 Then
                v2 = 1
            ElseIf v2 < 5 Then
                v2 = 2
            ElseIf v2 < 10 Then
                v2 = 5
            Else
                v2 = 10
            End If
            GetScaleUnderV = v2 * (10 ^ v1)
            If fval2 < 0.0 Then GetScaleUnderV = -GetScaleUnderV
        End If

    End Function

    ''' <summary>
    ''' Returns the starting decade exponent for a log axis. Below 0.01 it drops straight to -5.
    ''' </summary>
    Public Function GetLogXStv(ByVal fval1 As Double) As Integer
        'log軸のスタート値を求める
        If fval1 < 0.01 Then
            GetLogXStv = -5
        ElseIf fval1 < 0.1 Then
            GetLogXStv = -2
        ElseIf fval1 < 1.0 Then
            GetLogXStv = -1
        ElseIf fval1 < 10.0 Then
            GetLogXStv = 0
        ElseIf fval1 < 100.0 Then
            GetLogXStv = 1
        ElseIf fval1 < 1000.0 Then
            GetLogXStv = 2
        ElseIf fval1 < 10000.0 Then
            GetLogXStv = 3
        Else
            GetLogXStv = 4
        End If
    End Function

    ''' <summary>
    ''' Returns the end decade exponent, which is 10 to the result at or above fval2, limited to the
    ''' range 1 to 5.
    ''' </summary>
    Public Function GetLogXEndv(ByVal fval2 As Double) As Integer
        'log軸のエンド値を求める
        If fval2 <= 10.0 Then
            GetLogXEndv = 1
        ElseIf fval2 <= 100.0 Then
            GetLogXEndv = 2
        ElseIf fval2 <= 1000.0 Then
            GetLogXEndv = 3
        ElseIf fval2 <= 10000.0 Then
            GetLogXEndv = 4
        Else
            GetLogXEndv = 5
        End If
    End Function

    ''' <summary>
    ''' Uses the change-of-base rule by dividing by Clog10. A value of zero or below returns -40
    ''' instead of raising an error, and callers such as GetScaleOverV treat 0 themselves before
    ''' they get here.
    ''' </summary>
    Public Function log10(ByVal X As Double) As Double
        If X > 0.0 Then
            log10 = Math.Log(X) / Clog10
        Else
            log10 = -40.0
        End If
    End Function

    ''' <summary>
    ''' Rounds a volts-per-division value up to a step taken from 1, 2, 3, 5, 8 or 10 times a
    ''' decade. For example, 0.23 gives 0.3, 0.45 gives 0.5 and 0.7 gives 0.8. Values of 1E-30 or
    ''' less give 1.
    ''' </summary>
    Public Function RoundVdiv(ByVal vdiv As Single) As Single
        Dim vf As Single
        Dim rn As Integer
        If vdiv > 1.0E-30 Then
            vf = 10 ^ (Int(log10(vdiv)))
        Else
            RoundVdiv = 1
            Exit Function
        End If
        rn = CInt(Int(vdiv / vf + 1))
        If rn <= 3 Then
            rn = rn
        ElseIf rn <= 5 Then
            rn = 5
        ElseIf rn <= 8 Then
            rn = 8
        ElseIf rn <= 10 Then
            rn = 10
        End If
        RoundVdiv = rn * vf
    End Function

    Private Sub StopButton_Click(sender As Object, e As EventArgs) Handles StopButton.Click
        ' DSDaqStart_Click clears this flag before each transfer.
        StopFlag = True
    End Sub

    ''' <summary>
    ''' pscale is an array, so GetAdjMaxMin2 writes the rounded y limits into the caller's own
    ''' elements. Resetting the mouse state makes the next edit click count as a first point.
    ''' </summary>
    Public Sub Disp_Edit_Wave(ByVal pscale() As PointD, ByVal stp As Integer, ByVal endp As Integer)
        Call GetAdjMaxMin2(pscale(1).y, pscale(0).y)
        dwl.SetPlotScale(pscale)
        Call dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 20, 10, True)
        dwl.PlotWave(pench(0), Wavef, stp, endp, 1)
        dwl.PlotXYAxisScale(XAxisScalePB, 10, YAxisScalePB, 10)
        MouseUpp(0) = 0
        MouseOpinitFlag = True
        MouseMovecount = 1
    End Sub

    Private Sub DispWavePic_MouseDown(sender As Object, e As MouseEventArgs) Handles DispWavePic.MouseDown
        ' 波形表示領域のマウスでクリックしたとき
        Dim pos As System.Drawing.Point
        Dim x, y As Integer
        Dim i As Integer
        Dim pitchx, pitchy, xm, ym, xs, ys, dp0x, up0x As Double
        Dim px As Integer

        ' Clicks do nothing unless the cursor mode or the edit mode is on.
        If CursorDispCheck.Checked = False And InterpoEnableCheck.Checked = False Then Exit Sub

        pos = Cursor.Position
        pos = Me.PointToClient(pos)
        x = pos.X
        y = pos.Y


        On Error GoTo fin
        ' The buffer is saved before any change, so UndoWave_Click brings back the waveform as it
        ' was before this click.
        dwl.FileBinWrite(ProgLoadPath & WAVE_BUFFER_FILE, Wavef, UBound(Wavef))
        ' px is the x offset, in pixels, of the plot's left edge inside the form.
        px = DispWavePic.Left + WaveFrame.Left + MARGINX + 1
        ' 波形表示画面のクリック位置を求める。
        pitchx = dwl.PlotScale(0).x
        xs = dwl.PlotScale(1).x
        pitchy = dwl.PlotScale(0).y
        ys = dwl.PlotScale(1).y

        If CursorDispCheck.Checked = True Then
            ' タイムインターバルを測定する場合
            MouseDownp(0) = x - px
            MouseDownp(1) = y - DispWavePic.Top - WaveFrame.Top - 1
            pitchx = dwl.PlotScale(0).x
            xs = dwl.PlotScale(1).x
            pitchy = dwl.PlotScale(0).y
            ys = dwl.PlotScale(1).y


            ' Pixel x maps to sample index as x × xs / (width − 20). Pixel y blends ys at the top
            ' and pitchy at the bottom: with height 200, y 50, ys 2 and pitchy -3, the result is
            ' (2×150 − 3×50)/200 = 0.75.
            MouseDownpS(0) = MouseDownp(0) * xs / (DispWavePic.Width - 20)
            MouseDownpS(1) = (ys * (DispWavePic.Height - MouseDownp(1)) + pitchy * MouseDownp(1)) / DispWavePic.Height
            MouseUppS(0) = MouseUpp(0) * xs / (DispWavePic.Width - 20)
            MouseUppS(1) = (ys * (DispWavePic.Height - MouseUpp(1)) + pitchy * MouseUpp(1)) / DispWavePic.Height
            MouseDownp(0) = x - px
            MouseDownp(1) = y - DispWavePic.Top - WaveFrame.Top - 1
            MouseDownpS(0) = MouseDownp(0) * xs / (DispWavePic.Width - 20)
            MouseDownpS(1) = (ys * (DispWavePic.Height - MouseDownp(1)) + pitchy * MouseDownp(1)) / DispWavePic.Height
            ' Whichever of the two cursors is nearer the click is moved to it.
            If Math.Abs(MouseDownpS(0) - CurrentCursorP(0)) < Math.Abs(MouseDownpS(0) - CurrentCursorP(1)) Then
                CursorNO = 0
            Else
                CursorNO = 1
            End If
            CurrentCursorP(CursorNO) = MouseDownpS(0)

            Call Disp_Wave_Axis_CopyCursor((DispCursor1Flag))
        Else
            ' 波形エディットの場合
            dp0x = DispPoints

            If InterpoEnableCheck.Checked = True Then
                ' A click left of the previous point starts a new stroke.
                If MouseDownp(0) > x - px Then
                    MouseOpinitFlag = True
                    MouseDownp(0) = 0
                End If
                If MouseOpinitFlag = True Then
                    '一点法の場合
                    '1点目のマウスダウン時にマウスアッププレスの設定
                    MouseOpinitFlag = False
                    MouseUpp(0) = x - px
                    MouseUpp(1) = y - DispWavePic.Top - WaveFrame.Top - 1
                    MouseUppS(0) = MouseUpp(0) * xs / (DispWavePic.Width - 20)
                    MouseUppS(1) = (ys * (DispWavePic.Height - MouseUpp(1)) + pitchy * MouseUpp(1)) / DispWavePic.Height
                    If (MouseUppS(0)) >= 0.0# And (MouseUppS(0)) <= dp0x Then
                        ' The Double index is converted to the nearest integer index.
                        Wavef(MouseUppS(0)) = MouseUppS(1)
                    End If
                    Call dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 20, 10, True)
                    dwl.PlotWave(pench(0), Wavef, 0, dp0x - 1, 1)
                    Exit Sub
                Else
                    '2点目のマウスダウン時
                    MouseDownp(0) = x - px
                    MouseDownp(1) = y - DispWavePic.Top - WaveFrame.Top - 1
                    MouseDownpS(0) = MouseDownp(0) * xs / (DispWavePic.Width - 20)
                    MouseDownpS(1) = (ys * (DispWavePic.Height - MouseDownp(1)) + pitchy * MouseDownp(1)) / DispWavePic.Height
                    MouseUppS(0) = MouseUpp(0) * xs / (DispWavePic.Width - 20)
                    MouseUppS(1) = (ys * (DispWavePic.Height - MouseUpp(1)) + pitchy * MouseUpp(1)) / DispWavePic.Height
                    ' When the new point lies right of the last one, each sample between them is
                    ' set on the straight line through the two points. From (10, 1) to (14, 3) the
                    ' slope is 0.5 and the intercept is -4, so sample 12 becomes 2.
                    If MouseDownpS(0) > MouseUppS(0) Then
                        xm = (MouseDownpS(1) - MouseUppS(1)) / (MouseDownpS(0) - MouseUppS(0))
                        ym = (MouseDownpS(1) - MouseDownpS(0) * xm)
                        For i = MouseUppS(0) To MouseDownpS(0)
                            If i >= 0.0# Then
                                up0x = i
                                If i >= 0.0# And i <= dp0x Then
                                    Wavef(i) = xm * i + ym
                                End If
                            End If
                        Next
                    Else
                        ' A click at or left of the previous point sets only that one sample.
                        If (MouseDownpS(0)) >= 0.0# And (MouseDownpS(0)) <= dp0x Then
                            Wavef(MouseDownpS(0)) = MouseDownpS(1)
                        Else
                            Exit Sub
                        End If
                    End If
                    Call dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 20, 10, True)
                    dwl.PlotWave(pench(0), Wavef, 0, dp0x - 1, 1)
                    ' The point just placed becomes the anchor for the next click's line.
                    MouseUpp(0) = MouseDownp(0)
                    MouseUpp(1) = MouseDownp(1)
                    PbClearCounter = 0
                End If
            End If
        End If
        Exit Sub
fin:
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' A y value below -1E+30, such as the sentinel from Get_Wave_MaxMin, leaves the y readout
    ''' blank.
    ''' </summary>
    Private Sub DispMousePos(x As Integer, y As Double)
        If y < -1.0E+30 Then
            MouseYP.Text = ""
        Else
            MouseYP.Text = y
        End If
        MouseXP.Text = CStr(x)
    End Sub

    ''' <summary>
    ''' Always updates the coordinate readout. With the left button held it drags a cursor or, in
    ''' trace mode, draws the waveform along the mouse path.
    ''' </summary>
    Private Sub DispWavePic_MouseMove(sender As Object, e As MouseEventArgs) Handles DispWavePic.MouseMove
        ' 波形表示画面でマウス移動したとき
        Dim pos As System.Drawing.Point
        Dim x, y As Integer
        Dim cse As Integer
        Dim i As Integer
        Dim pitchx, pitchy, xm, xs, ys, dp0x, dp0y As Double
        Dim px As Integer

        If CursorDispCheck.Checked = False And InterpoEnableCheck.Checked = False Then Exit Sub

        On Error GoTo fin

        pos = Cursor.Position
        pos = Me.PointToClient(pos)
        x = pos.X
        y = pos.Y
        px = DispWavePic.Left + WaveFrame.Left + MARGINX + 1

        pitchx = dwl.PlotScale(0).x
        xs = dwl.PlotScale(1).x
        pitchy = dwl.PlotScale(0).y
        ys = dwl.PlotScale(1).y

        MouseDownp(0) = x - px
        MouseDownp(1) = y - DispWavePic.Top - WaveFrame.Top - 1

        pitchx = dwl.PlotScale(0).x
        xs = dwl.PlotScale(1).x
        pitchy = dwl.PlotScale(0).y
        ys = dwl.PlotScale(1).y
        MouseDownpS(0) = MouseDownp(0) * xs / (DispWavePic.Width - 20)
        MouseDownpS(1) = (ys * (DispWavePic.Height - MouseDownp(1)) + pitchy * MouseDownp(1)) / DispWavePic.Height
        MouseUppS(0) = MouseUpp(0) * xs / (DispWavePic.Width - 20)
        MouseUppS(1) = (ys * (DispWavePic.Height - MouseUpp(1)) + pitchy * MouseUpp(1)) / DispWavePic.Height

        Call DispMousePos(MouseDownpS(0), MouseDownpS(1))

        If CursorNO >= 0 And CursorDispCheck.Checked = True Then
            ' カーソル表示モードのとき
            If (sender.MouseButtons And sender.MouseButtons.Left) <> sender.MouseButtons.Left Then Exit Sub
            ' マウス左ボタンが押された状態でカーソルを動かしているとき
            Call Disp_Wave_Axis_CopyCursor((DispCursor1Flag))

            ' cse is the sample index under the pointer. It is stored as the moving cursor's new
            ' position after drawing.
            cse = CInt((x - px) * xs / (DispWavePic.Width - 20))
            ' カーソル位置の範囲補正
            If CurrentCursorP(0) < 0 Then CurrentCursorP(0) = 0 Else If CurrentCursorP(0) > DispPoints - 2 Then CurrentCursorP(0) = DispPoints - 2
            If CurrentCursorP(1) < 1 Then CurrentCursorP(1) = 1 Else If CurrentCursorP(1) > DispPoints - 1 Then CurrentCursorP(1) = DispPoints - 1


            If CurrentCursorP(0) > CurrentCursorP(1) Then
                i = CurrentCursorP(1)
                CurrentCursorP(1) = CurrentCursorP(0)
                CurrentCursorP(0) = i
            End If
            If CursorNO = 0 Then
                dwl.PlotCursor(penCursor(0), 1, cse)
                dwl.PlotCursor(penCursor(0), 2, CurrentCursorP(1))
            Else
                dwl.PlotCursor(penCursor(0), 1, CurrentCursorP(0))
                dwl.PlotCursor(penCursor(0), 2, cse)
            End If
            CurrentCursorP(CursorNO) = cse

        ElseIf InterpoEnableCheck.Checked = True Then
            ' 波形エディットモードの場合

            'マウスドラッグでから波形をなぞるモードのとき、処理する
            If MouseTraceRadio.Checked = False Then Exit Sub
            If (sender.MouseButtons And sender.MouseButtons.Left) <> sender.MouseButtons.Left Then Exit Sub
            ' マウス左ボタンが押された状態でカーソルを動かしているとき
            i = DispPoints
            ' A move of more than one sample to the right fills the gap by linear interpolation
            ' from the last point. Shorter or leftward moves set only the sample under the
            ' pointer.
            If (MouseDownpS(0) - MouseUppS(0)) > 1.0# Then
                dp0x = (MouseDownpS(1) - MouseUppS(1)) / (MouseDownpS(0) - MouseUppS(0))
                dp0y = (MouseDownpS(1) - MouseDownpS(0) * dp0x)
                For cse = MouseUppS(0) To MouseDownpS(0)
                    If cse >= 0.0# Then
                        xm = cse
                        If cse <= i Then
                            Wavef(cse) = dp0x * cse + dp0y
                        End If
                    End If
                Next
            Else
                Wavef(MouseDownpS(0)) = MouseDownpS(1)
            End If
            ' The grid is cleared and redrawn on one event in three, while the wave is replotted
            ' on every event.
            If PbClearCounter Mod 3 = 0 Then        ' 高速化のために３回に１回の割合で表示
                Call dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 20, 10, True)
            End If
            dwl.PlotWave(pench(0), Wavef, 0, i - 1, 2)
            ' The current pointer becomes the start of the next segment.
            MouseUpp(0) = MouseDownp(0)
            MouseUpp(1) = MouseDownp(1)
            PbClearCounter = PbClearCounter + 1
        End If
        Exit Sub
fin:
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' On release the waveform or cursors are redrawn once in full, and lastcpx keeps the moved
    ''' cursor's final index.
    ''' </summary>
    Private Sub DispWavePic_MouseUp(sender As Object, e As MouseEventArgs) Handles DispWavePic.MouseUp
        Dim i As Integer

        If CursorDispCheck.Checked = False And InterpoEnableCheck.Checked = False Then Exit Sub
        If InterpoEnableCheck.Checked = True Then
            i = DispPoints
            Call dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 20, 10, True)
            dwl.PlotWave(pench(0), Wavef, 0, i - 1, 2)
        ElseIf CursorNO >= 0 And (CursorDispCheck.Checked = True) Then
            Call Disp_Wave_Axis_CopyCursor((DispCursor1Flag))
            lastcpx = CurrentCursorP(CursorNO)
            If CursorNO = 0 Then
                dwl.PlotCursor(penCursor(0), 1, lastcpx)
                dwl.PlotCursor(penCursor(0), 2, CurrentCursorP(1))
            Else
                dwl.PlotCursor(penCursor(0), 1, CurrentCursorP(0))
                dwl.PlotCursor(penCursor(0), 2, lastcpx)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The parameter hides the form field of the same name. Callers pass (DispCursor1Flag) in
    ''' parentheses, which hands over a copy. Copy-range markers use penCursor(1) and are drawn only
    ''' when their start is inside DispPoints. Measurement cursors use penCursor(0).
    ''' </summary>
    Private Sub Disp_Wave_Axis_CopyCursor(DispCursor1Flag As Boolean)
        ' 波形表示をする。
        Dim tmppoint As Integer
        tmppoint = DispPoints
        Call dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 20, 10, True)
        dwl.PlotWave(pench(0), Wavef, 0, tmppoint - 1, 2)
        ' コピーカーソル範囲表示をする
        If CursorDispCheck.Checked = True Then
            If CopyRange(0) >= 0 And CopyRange(0) < DispPoints Then
                If DispCursor1Flag Then
                    dwl.PlotCursor(penCursor(1), 1, CopyRange(0))
                    dwl.PlotCursor(penCursor(1), 3, CopyRange(1))
                End If
            End If
            If CurrentCursorP(0) >= 0 And CurrentCursorP(1) < DispPoints Then
                dwl.PlotCursor(penCursor(0), 1, CurrentCursorP(0))
                dwl.PlotCursor(penCursor(0), 3, CurrentCursorP(1))
            End If
        End If
    End Sub

    Private Sub OpenWaveSelForm_Click(sender As Object, e As EventArgs) Handles OpenWaveSelForm.Click
        Call Disp_StatusBar("波形選択中です.", "", "波形選択")
        WaveSelDialog.Left = Me.Left + OpenWaveSelForm.Left
        ' Show opens the dialog without blocking, so the main form stays usable while a waveform
        ' is chosen.
        WaveSelDialog.Top = Me.Top + WaveFrame.Top * 1.3
        WaveSelDialog.Show()

    End Sub

    ''' <summary>
    ''' Fills the three status panes. The second and third get fixed prefixes before the given text.
    ''' </summary>
    Public Sub Disp_StatusBar(mes1 As String, mes2 As String, mes3 As String)
        ToolStripStatusLabel1.Text = mes1
        ToolStripStatusLabel2.Text = "データ長:" & mes2
        ToolStripStatusLabel3.Text = "モード:" & mes3
    End Sub

    ''' <summary>
    ''' Both undo buttons reload the copy saved at the start of the last click in the picture, then
    ''' redraw the waveform and cursors.
    ''' </summary>
    Private Sub UndoWave_Click(sender As Object, e As EventArgs) Handles UndoWave.Click, WInterpoUndo.Click
        dwl.FileBinRead(ProgLoadPath & WAVE_BUFFER_FILE, Wavef, UBound(Wavef))
        Call Disp_Wave_Axis_CopyCursor((DispCursor1Flag))
    End Sub


End Class
