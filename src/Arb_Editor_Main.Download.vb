' Edits ranges of the waveform buffer Wavef (copy, cut and a paste that resamples linearly),
' checks the download settings, and sends the waveform to a signal generator as SCPI commands over
' a VISA session. Copy and cut first save the whole buffer to a backup file and record the cursor
' span in CopyRange. DispCursor1Flag tells paste whether to read that span from live Wavef (after
' a copy) or from the backup file (after a cut). Download scales the samples to 0..1 against the
' full scale and packs them into binary blocks with Get_ByteDataBlock, sending either one block or
' 5000-point chunks. The memory option and the model radios set MaxMemorySize, which caps the
' download points and the range spinners on three dialogs.
Imports Ivi.Visa.Interop
Partial Public Class Arb_Editor_Main
    Inherits System.Windows.Forms.Form

    Public Const MARGINX As Integer = 10
    ''' <summary>
    ''' The leading backslash makes this name act as a path separator plus file name when it is
    ''' appended to ProgLoadPath.
    ''' </summary>
    Public Const WAVE_BUFFER_FILE As String = "\Wavef_Backup.bin"


    ''' <summary>
    ''' Turning cursors on places cursor 1 at 7/16 and cursor 2 at 9/16 of the displayed points,
    ''' e.g. 1600 points give 700 and 900. Turning them off redraws the grid and wave so the cursor
    ''' lines disappear.
    ''' </summary>
    Private Sub CursorDispCheck_CheckedChanged(sender As Object, e As EventArgs) Handles CursorDispCheck.CheckedChanged
        Dim i As Single
        Dim point As Integer
        point = DispPoints
        If CursorDispCheck.Checked = True Then
            ' Cursor mode and interpolation are kept apart: enabling cursors clears the
            ' interpolation check.
            InterpoEnableCheck.Checked = False
            i = point * 7 / 16
            dwl.PlotCursor(penCursor(0), 1, i)
            CurrentCursorP(0) = i

            i = point * 9 / 16
            dwl.PlotCursor(penCursor(0), 2, i)
            CurrentCursorP(1) = i
            CursorNO = -1
        Else
            dwl.DispGridforArbEdit(pengrid, Color.Navy, DispWavePic, dwl, 20, 10, True)
            dwl.PlotWave(pench(0), Wavef, 0, point - 1, 2)
            MouseXP.Text = ""
            MouseYP.Text = ""
        End If


        ' In both branches CopyRange is reset to -1 and point+1000, which lie outside the
        ' displayed indices, so no copied span stays marked.
        CopyRange(0) = -1
        CopyRange(1) = point + 1000
    End Sub


    ''' <summary>
    ''' Saves the full buffer to the backup file and records the cursor span. Setting
    ''' DispCursor1Flag to True makes the next paste take its source from live Wavef.
    ''' </summary>
    Private Sub CopyPartWave_Click(sender As Object, e As EventArgs) Handles CopyPartWave.Click
        dwl.FileBinWrite(ProgLoadPath & WAVE_BUFFER_FILE, Wavef, MaxMemorySize)
        CopyRange(0) = CurrentCursorP(0)
        CopyRange(1) = CurrentCursorP(1)
        DispCursor1Flag = True
        Disp_Wave_Axis_CopyCursor(DispCursor1Flag)
    End Sub

    ''' <summary>
    ''' Maps the copied span [c0,c1] onto the paste span [p0,p1] with target =
    ''' (p1-p0)/(c1-c0)*(i-c0)+p0. For example, copying 100..200 and pasting at 500..700 sends i=150
    ''' to 600. When consecutive targets are less than 2 apart, the sample is written directly.
    ''' Otherwise the gap is filled with a straight line between the previous and current source
    ''' samples.
    ''' </summary>
    Private Sub PastePartWave_Click(sender As Object, e As EventArgs) Handles PastePartWave.Click
        Dim wbuf As Single()
        ' Sized to the largest memory size so any paste target index fits in the scratch buffer.
        ReDim wbuf(XSCALEMAX16M)
        Dim start As Integer
        Dim last As Integer
        Dim i As Integer
        Dim sc As Integer
        Dim si As Double
        Dim sd As Double
        Dim Cursor1Range(1) As Integer
        Dim CopyRange1(1) As Integer
        PasteRange(0) = CurrentCursorP(0)
        PasteRange(1) = CurrentCursorP(1)
        ' Array assignment shares the array object, so whatever SwapInt does to Cursor1Range also
        ' applies to PasteRange, and the same holds for CopyRange1 and CopyRange.
        Cursor1Range = PasteRange
        CopyRange1 = CopyRange
        dwl.SwapInt(Cursor1Range)
        dwl.SwapInt(CopyRange1)
        ' The fill step reads Wavef(i - 1), so the copy start is raised to at least 1 to keep that
        ' index at 0 or above.
        If CopyRange1(0) < 1 Then CopyRange1(0) = 1
        ' After a cut, the post-cut buffer is kept in wbuf and the pre-cut buffer is reloaded from
        ' the backup file to serve as the source. The result is built in wbuf and then copied back
        ' into Wavef.
        If DispCursor1Flag = False Then
            dwl.CopyArray(Wavef, 0, wbuf, 0, MaxMemorySize)
            dwl.FileBinRead(ProgLoadPath & WAVE_BUFFER_FILE, Wavef, UBound(Wavef))
            start = Cursor1Range(0)
            For i = CopyRange1(0) To CopyRange1(1)
                ' The Double result is rounded when assigned to Integer. For example, a span ratio
                ' of 2 with i-c0=3 gives p0+6.
                last = (Cursor1Range(1) - Cursor1Range(0)) / (CopyRange1(1) - CopyRange1(0)) * (i - CopyRange1(0)) + Cursor1Range(0)
                If Math.Abs(last - start) < 2 Then
                    wbuf(last) = Wavef(i)
                Else
                    ' sd is the slope per target index and si is the intercept, chosen so the line
                    ' passes Wavef(i) at index last. For example, samples 0 then 1 with start=600
                    ' and last=602 give sd=0.5 and si=-300, filling 0, 0.5 and 1.
                    sd = (Wavef(i) - Wavef(i - 1)) / (last - start)
                    si = Wavef(i) - sd * last
                    For sc = start To last
                        wbuf(sc) = sd * sc + si
                    Next
                End If
                start = last
            Next
            dwl.CopyArray(wbuf, 0, Wavef, 0, MaxMemorySize)
        Else
            ' After a copy, source and target are both Wavef, so samples are written in place.
            start = Cursor1Range(0)
            For i = CopyRange1(0) To CopyRange1(1)
                last = (Cursor1Range(1) - Cursor1Range(0)) / (CopyRange1(1) - CopyRange1(0)) * (i - CopyRange1(0)) + Cursor1Range(0)
                If Math.Abs(last - start) < 2 Then
                    Wavef(last) = Wavef(i)
                Else
                    sd = (Wavef(i) - Wavef(i - 1)) / (last - start)
                    si = Wavef(i) - sd * last
                    For sc = start To last
                        Wavef(sc) = sd * sc + si
                    Next
                End If
                start = last
            Next
        End If
        Disp_Wave_Axis_CopyCursor(DispCursor1Flag)

    End Sub




    ''' <summary>
    ''' Orders the two cursors, shifts everything after the span left over it, and zero-fills the
    ''' freed tail. For example, with a size of 1000 and a span of 100..300, 700 samples move from
    ''' 300 to 100 and indices 800..999 become 0.
    ''' </summary>
    Private Sub CutPartWave_Click(sender As Object, e As EventArgs) Handles CutPartWave.Click
        Dim i As Integer
        Dim st As Integer
        Dim last As Integer
        st = CurrentCursorP(0)
        last = CurrentCursorP(1)
        ' The backup is written before Wavef changes, so a later paste can read back the removed
        ' samples.
        dwl.FileBinWrite(ProgLoadPath & WAVE_BUFFER_FILE, Wavef, MaxMemorySize)
        If CurrentCursorP(0) > CurrentCursorP(1) Then
            st = CurrentCursorP(1)
            last = CurrentCursorP(0)
        End If
        dwl.CopyArray(Wavef, last, Wavef, st, MaxMemorySize - last)
        For i = st + MaxMemorySize - last To MaxMemorySize - 1
            Wavef(i) = 0.0
        Next
        CopyRange(0) = CurrentCursorP(0)
        CopyRange(1) = CurrentCursorP(1)
        ' A False flag makes the next paste read its source from the backup file instead of the
        ' shortened buffer.
        DispCursor1Flag = False
        Disp_Wave_Axis_CopyCursor(DispCursor1Flag)
    End Sub

    Private Sub DLOK_Click(sender As Object, e As EventArgs) Handles DLOK.Click
        Dim i As Integer
        Dim Command() As String
        Dim Scpi As String
        Dim byte_data() As Byte
        Dim ByteDataLen As Integer
        Dim res_value() As Single
        Dim max As Double
        Dim min As Double
        Dim datarec As Boolean
        Dim datasend As Integer
        Dim longdatapoints As Integer
        Dim WaveName As String
        Dim SourceStr As String
        Dim stw As Double
        Dim FullScale As Double
        Dim fn As String
        ReDim Command(10)
        ReDim byte_data(40000)
        ' These boxes stay disabled during the transfer. The cancel, success and error paths each
        ' enable them again.
        SGSetupBox.Enabled = False
        DownLoadBox.Enabled = False


        DeviceIDF.Enabled = False


        Check_DL_Param()
        ReDim res_value(Val(DLPoints.Text))
        Dim points As Integer = Val(DLPoints.Text)
        Disp_StatusBar("SGに編集波形をダウンロードしています.", DLPoints.Text, "波形ﾀﾞｳﾝﾛｰﾄﾞ")

        ' If cursors were on, unchecking fires CursorDispCheck_CheckedChanged, which redraws the
        ' wave without cursors and resets CopyRange.
        CursorDispCheck.Checked = False
        InterpoEnableCheck.Checked = False
        ' Any error from here on, including VISA failures, jumps to errortrap, which closes the
        ' session if one was opened.
        sg42 = Nothing
        On Error GoTo errortrap
        If UBound(Wavef) < points Then
            DLPoints.Text = UBound(Wavef)
        End If
        points = Val(DLPoints.Text)
        Call Get_Wave_MaxMin(Wavef, 0, points - 1, max, min)
        datarec = False

        ' When the waveform peak exceeds YFullScale, the full scale grows to the larger absolute
        ' extreme, the amplitude becomes twice that value and the offset becomes 0. For example,
        ' max 1.2 and min -1.5 give YFullScale 1.5 and amplitude 3.
        If (Math.Abs(max) > YFullScale Or Math.Abs(min) > YFullScale) Then datarec = True
        If (datarec = True) Then
            If (Math.Abs(max) < Math.Abs(min)) Then max = min
            max = Math.Abs(max)
            YFullScale = max
            DLAmple.Text = (Math.Round(max * 2.0, 3, MidpointRounding.AwayFromZero))
            DLOffset.Text = "0"

        End If
        FullScale = YFullScale
        ' A floor of 1e-9 keeps the normalisation below from dividing by zero.
        If Math.Abs(FullScale) < 1.0E-09 Then
            FullScale = 1.0E-09
        End If

        MakeVisaResource()
        sgiftype = VisaResource.Text & "::INSTR"
        Dim ret As Integer = MsgBox("SG ID＝<" & sgiftype & ">で合っていますか?" & "SGの<UTILITY:IOｺﾝﾌｨｸﾞ>で確認して下さい!", MsgBoxStyle.YesNo, "確認")
        If ret = MsgBoxResult.No Then
            Disp_StatusBar("ダウンロード中止.", DLPoints.Text, "波形ﾀﾞｳﾝﾛｰﾄﾞ")
            SGSetupBox.Enabled = True
            DownLoadBox.Enabled = True
            DeviceIDF.Enabled = True
            Exit Sub
        End If

        ' Opens without a lock and with a 2000 ms timeout. A failure here jumps to errortrap.
        sg42 = rm.Open(sgiftype, AccessMode.NO_LOCK, 2000, "")

        ' With SendEndEnabled, each write ends with END asserted on its last byte.
        sg42.SendEndEnabled = True
        SGIdnQuery.Text = GetQResp42(sg42, "*IDN?")
        Dim sgoption As String
        sgoption = GetQResp42(sg42, "*OPT?")
        ' VB passes the Text properties ByRef by copy-in/copy-out, so the clamped strings are
        ' written back to the text boxes.
        Check_Ampl_Offset(DLAmple.Text, DLOffset.Text)
        ' The channel number is the last character of the combo text, so a text ending in 2 gives
        ' "SOUR2:".
        SourceStr = "SOUR" & Strings.Right(DLChCombo.Text, 1) & ":"
        Command(0) = SourceStr & "FUNC:ARB:MODE " & DLModeCombo.Text & vbLf
        sg42.WriteString(Command(0))
        Command(0) = SourceStr & "APPL:ARB " & DLFreq.Text & "," & DLAmple.Text & "," & DLOffset.Text & vbLf
        sg42.WriteString(Command(0))
        'データダウンロード
        For i = 0 To points - 1
            ' Maps -FullScale..+FullScale onto 0..1 and clips values outside it. For example, with
            ' FullScale 1.5, a sample of -0.75 becomes 0.25.
            res_value(i) = (Wavef(i) + FullScale) / (FullScale * 2.0)
            If res_value(i) > 1.0 Then
                res_value(i) = 1.0
            ElseIf res_value(i) < 0.0 Then
                res_value(i) = 0.0
            End If
        Next
        ' Up to 16000 points go in a single DATA:DAC block. This fits the 5-digit byte count and
        ' the 40001-byte buffer, since 32000 data bytes plus the header is less than that.
        If points <= 16000 Then
            Command(1) = "DATA:DAC VOLATILE"
            ByteDataLen = Get_ByteDataBlock(SourceStr, points, Command(1), res_value, 0, byte_data)

            sg42.Write(byte_data, ByteDataLen)
            MsgBox("ダウンロードしました!", vbOKOnly, "SGとの接続")

            ' Saving to internal memory is attempted only when the point count is at most
            ' XSCALEMAX.
            If SaveIntMem.Checked = True And points <= XSCALEMAX Then

                Disp_StatusBar("右の内部メモリに格納しています.", "ARB" & ArbNoUpDown.Value, "任意波形格納")
                Command(0) = "*SAV ARB" & ArbNoUpDown.Value & vbLf
                sg42.WriteString(Command(0))
            End If
        Else
            ' Above MaxMemorySize, the transfer goes ahead only when the *OPT? reply equals the
            ' string compared here.
            If points > MaxMemorySize And sgoption <> "OFFICAL" Then
                MsgBox("転送できません.", vbOKOnly, "SGとの接続")
            Else
                If points <= 10000 Then
                    stw = 100
                Else
                    If points <= XSCALEMAX2M Then
                        stw = 1000
                    Else
                        If points <= XSCALEMAX8M Then
                            stw = 1000
                        Else
                            stw = 3000
                        End If
                    End If
                End If

                ' The status text is shown, then the thread sleeps for stw milliseconds before
                ' chunks are sent.
                Disp_StatusBar("ロングデータなので,少々時間がかかります.", DLPoints.Text, "波形ﾀﾞｳﾝﾛｰﾄﾞ")
                System.Threading.Thread.Sleep(stw)
                longdatapoints = 5000
                WaveName = "CON"
                datasend = 0
                ' Each chunk is tagged CON until 5000 or fewer points remain, and then the
                ' remainder is sent tagged END. For example, 12000 points go as 5000 CON, 5000 CON
                ' and 2000 END.
                While (1)
                    Command(1) = "DATA:DAC16 VOLATILE," & WaveName
                    ByteDataLen = Get_ByteDataBlock(SourceStr, longdatapoints, Command(1), res_value, datasend, byte_data)
                    sg42.Write(byte_data, ByteDataLen)
                    datasend = datasend + longdatapoints
                    ToolStripStatusLabel2.Text = "転送済ﾃﾞｰﾀ:" & datasend
                    ' DoEvents lets the status label repaint between chunks.
                    Application.DoEvents()
                    If WaveName = "END" Then Exit While
                    If (points - datasend) <= 5000 Then
                        longdatapoints = points - datasend
                        WaveName = "END"
                    End If
                End While
                If SaveIntMem.Checked = False Then
                    MsgBox("ダウンロードしました!", vbOKOnly, "SGとの接続")
                Else
                    MsgBox("ダウンロードしました!" & Chr(10) & "内部メモリには格納できません!", vbOKOnly, "SGとの接続")
                End If
            End If
        End If
        'External Mem File Name

        If SaveExtMem.Checked = True Then
            ret = MsgBox("SGに外部メモリを挿入して下さい!", MsgBoxStyle.YesNo, "任意波形格納")
            If ret = MsgBoxResult.Yes Then
                ' The file name is cut to its first 8 characters, gets a .RAF extension, and is
                ' sent inside double quotes (Chr(34)).
                fn = (Strings.Left(ExtMemFileName.Text, 8) & ".RAF")
                Disp_StatusBar("右の外部メモリに格納しています.", "ﾌｧｲﾙ名:" & fn, "任意波形格納")
                Command(0) = ":MMEM:STOR:DATA" & Strings.Right(DLChCombo.Text, 1) & " " & Chr(34) & fn & Chr(34) & vbLf
                sg42.WriteString(Command(0))
            End If


        End If

        ' The output is switched on or off last, after the data and any storage commands, and then
        ' the session is closed.
        Scpi = ":OUTP" & Strings.Right(DLChCombo.Text, 1)
        If (DLChOutputOnCheck.Checked = True) Then
            Scpi = Scpi & " ON"
        Else
            Scpi = Scpi & " OFF"
        End If
        sg42.WriteString(Scpi)
        sg42.Close()
        Disp_StatusBar("ダウンロード完了です.", DLPoints.Text, "波形ﾀﾞｳﾝﾛｰﾄﾞ")
        SGSetupBox.Enabled = True
        DownLoadBox.Enabled = True


        DeviceIDF.Enabled = True
        Exit Sub

errortrap:
        ' sg42 is set to Nothing before On Error, so Close is called only on a session that was
        ' actually opened.
        If sg42 IsNot Nothing Then sg42.Close()
        MsgBox("装置接続エラーです｡" & Chr(10) & "装置設定を見直して下さい!", vbOKOnly, "確認")
        Disp_StatusBar("ダウンロード失敗です.", DLPoints.Text, "波形ﾀﾞｳﾝﾛｰﾄﾞ")
        SGSetupBox.Enabled = True
        DownLoadBox.Enabled = True


        DeviceIDF.Enabled = True
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Fills in defaults and clamps the entered values. The offset limit is ±(20-ampl)/2, so offset
    ''' plus half the amplitude stays within 10. For example, amplitude 4 allows offset up to ±8.
    ''' Frequency is kept between 1e-6 and 6e7, and points are capped at MaxMemorySize.
    ''' </summary>
    Private Sub Check_DL_Param()
        Dim ampl As Double
        Dim offset As Double
        If (IsNumeric(DLPoints.Text) = False) Then
            DLPoints.Text = "8192"
        ElseIf (Val(DLPoints.Text) > MaxMemorySize) Then
            DLPoints.Text = (MaxMemorySize)
        End If
        If (IsNumeric(DLAmple.Text) = False) Then
            DLAmple.Text = "1"
        End If
        ampl = Val(DLAmple.Text)
        If (ampl < 0) Then
            ampl = 0.1
        ElseIf (ampl > 20.0) Then
            ampl = 20.0
        End If
        DLAmple.Text = ampl
        If (IsNumeric(DLOffset.Text) = False) Then
            DLOffset.Text = "0"
        Else
            offset = Val(DLOffset.Text)
            If offset > (20.0 - ampl) / 2 Then
                offset = (20.0 - ampl) / 2
            ElseIf offset < -(20.0 - ampl) / 2 Then
                offset = -(20.0 - ampl) / 2
            End If
            DLOffset.Text = offset
        End If
        If (IsNumeric(DLFreq.Text) = False) Then
            DLFreq.Text = "20000000"
        Else
            If (Val(DLFreq.Text) < 1.0E-06) Then
                DLFreq.Text = (1.0E-06)
            ElseIf (Val(DLFreq.Text) > 60000000) Then
                DLFreq.Text = 60000000
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same offset rule as Check_DL_Param, but with a minimum amplitude of 0.002. The
    ''' offset is clamped against the amplitude after that amplitude has been corrected.
    ''' </summary>
    Private Sub Check_Ampl_Offset(ByRef Sample As String, ByRef Soffset As String)
        Dim ampl As Double
        Dim offset As Double
        If (IsNumeric(Sample) = True) Then
            ampl = Val(Sample)
            If (ampl < 0.002) Then
                Sample = "0.002"
            ElseIf (ampl > 20.0) Then
                Sample = "20"
            End If
        Else
            Sample = "1"
        End If

        ampl = Val(Sample)
        If (IsNumeric(Soffset) = True) Then
            offset = Val(Soffset)
            If offset > (20.0 - ampl) / 2 Then
                offset = (20.0 - ampl) / 2
            End If
            If offset < -(20.0 - ampl) / 2 Then
                offset = -(20.0 - ampl) / 2
            End If
            Soffset = offset
        Else
            Soffset = "0"
        End If
    End Sub

    ''' <summary>
    ''' Writes source+command+",#5"+a 5-digit byte count, then two bytes per sample, low byte first.
    ''' For example, 5000 points give "0000"&amp;10000, whose right 5 digits are ",#510000". Arrays
    ''' are references, so the bytes land in the caller's buffer, which must hold the header plus
    ''' 2*points. The return value is the total length.
    ''' </summary>
    Private Function Get_ByteDataBlock(ByVal source As String, ByVal points As Integer, ByVal daqcommand As String, ByVal data() As Single, ByVal displ As Integer, ByVal ByteData() As Byte) As Integer
        Dim scount As String
        Dim lenbyte As String
        Dim Scpi As String
        Dim i As Integer
        Dim j As Integer
        Dim hdata As Short

        Dim high As Byte
        Dim low As Byte
        scount = "0000" & (points * 2)
        lenbyte = ",#5" & Strings.Right(scount, 5)
        Scpi = source & daqcommand & lenbyte
        j = 0
        For i = 0 To Len(Scpi) - 1
            ByteData(j) = Asc(Mid(Scpi, i + 1, 1))
            j = j + 1
        Next
        For i = 0 To points - 1
            ' A 0..1 sample becomes 0..16383. For example, 0.5 gives 8191, which has high byte 31
            ' and low byte 255.
            hdata = Int(data(i + displ) * 16383)

            high = Int(hdata / 256)
            low = hdata And 255

            ByteData(j) = low
            j = j + 1
            ByteData(j) = high
            j = j + 1
        Next i
        Get_ByteDataBlock = j
    End Function


    ''' <summary>
    ''' Opens a session, reads *IDN? and *OPT?, and closes it. Setting MemoryopCheck fires its
    ''' handler, which updates MaxMemorySize and the dialog limits.
    ''' </summary>
    Private Sub ConnectToSG_Click(sender As Object, e As EventArgs) Handles ConnectToSG.Click
        Dim sgoption As String
        Disp_StatusBar("SGと接続中です.", "", "SG接続")


        sg42 = Nothing
        On Error GoTo errortrap
        MakeVisaResource()
        sgiftype = VisaResource.Text & "::INSTR"
        Dim ret As Integer = MsgBox("SG ID＝<" & sgiftype & ">" & Chr(10) & "で合っていますか?" & Chr(10) & "SGの<UTILITY:IOｺﾝﾌｨｸﾞ>で確認して下さい!", MsgBoxStyle.YesNo, "確認")
        If ret = MsgBoxResult.No Then
            Disp_StatusBar("SGと接続中止.", "", "SG接続")
            Exit Sub
        End If

        sg42 = rm.Open(sgiftype, AccessMode.NO_LOCK, 2000, "")

        sg42.SendEndEnabled = True
        SGIdnQuery.Text = GetQResp42(sg42, "*IDN?")
        sgoption = GetQResp42(sg42, "*OPT?")
        If (sgoption = "OFFICAL") Then
            MemoryopCheck.Checked = True
        Else
            MemoryopCheck.Checked = False
        End If
        sg42.Close()
        Disp_StatusBar("SGと正常接続.", "", "SG接続")


        Exit Sub

errortrap:
        If sg42 IsNot Nothing Then sg42.Close()
        MsgBox("装置接続エラーです｡" & Chr(10) & "装置設定を見直して下さい!", vbOKOnly, "確認")
        Disp_StatusBar("SGと接続エラー.", "", "SG接続")
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Sends the command with a trailing LF and reads up to 256 characters. The reply is cut at its
    ''' first line ending by GPTrim.
    ''' </summary>
    Public Function GetQResp42(ByVal sg As Ivi.Visa.Interop.IMessage, ByVal command As String) As String
        Dim Query As String
        sg.WriteString(command & vbLf)
        Query = sg.ReadString(256)
        GetQResp42 = GPTrim(Query)
    End Function

    ''' <summary>
    ''' The result is built as a new string, and rbuf is left as it was.
    ''' </summary>
    Public Function GPTrim(ByRef rbuf As String) As String
        Dim i As Integer
        Dim rp As Integer = Len(rbuf)
        Dim Buf As Integer
        Dim Work As String = ""
        Dim rchar As String

        For i = 1 To rp
            rchar = Mid(rbuf, i, 1) ' 一文字取得
            Buf = Asc(rchar) ' その文字のアスキーコードを取得
            ' The reply stops at the first LF (10) or CR (13), and NULs are dropped.
            If Buf = 10 Or Buf = 13 Then ' 改行コードなら終わり
                Exit For
            ElseIf Buf <> 0 Then
                Work = Work & rchar
            End If
        Next

        Return (Work)
    End Function


    ''' <summary>
    ''' Fills one period across points samples. SIN spans ±1. TRI with 8 points gives 0, 0.5, 1,
    ''' 0.5, 0, -0.5, -1, -0.5. LIN ramps from -1 up to 1-2/points. Any other WaveType leaves the
    ''' array untouched. The array is a reference, so the caller's buffer is filled.
    ''' </summary>
    Public Sub GenerateWave(ByVal WaveType As String, ByVal points As Long, ByVal wavef() As Single)
        Dim i As Integer
        Dim pi As Double
        Dim np As Integer
        np = points
        If WaveType = "SIN" Then
            pi = 3.14159
            For i = 0 To np - 1
                wavef(i) = Math.Sin(2 * pi * i / np)
            Next
        ElseIf WaveType = "TRI" Then
            For i = 0 To np - 1
                If i < np / 4 Then
                    wavef(i) = 4 * i / np
                ElseIf i < np * 3 / 4 Then
                    wavef(i) = -4 * i / np + 2
                Else
                    wavef(i) = 4 * i / np - 4
                End If
            Next
        ElseIf WaveType = "LIN" Then
            For i = 0 To np - 1
                wavef(i) = 2 / points * i - 1
            Next

        End If
    End Sub


    Private Sub VisaResource_TextChanged(sender As Object, e As EventArgs) Handles VisaResource.TextChanged
    End Sub

    ''' <summary>
    ''' The memory size depends on the chosen model, so the resource string is rebuilt and the
    ''' memory handler runs again.
    ''' </summary>
    Private Sub SG4222Radio_CheckedChanged(sender As Object, e As EventArgs) Handles SG4222Radio.CheckedChanged
        MakeVisaResource()
        MemoryopCheck_CheckedChanged(sender, e)
    End Sub

    Private Sub SG4262Radio_CheckedChanged(sender As Object, e As EventArgs) Handles SG4262Radio.CheckedChanged
        MakeVisaResource()
        MemoryopCheck_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The connection-type radios only rebuild the VISA resource string.
    ''' </summary>
    Private Sub USBRadio_CheckedChanged(sender As Object, e As EventArgs) Handles USBRadio.CheckedChanged
        MakeVisaResource()
    End Sub

    Private Sub TCPIpRadio_CheckedChanged(sender As Object, e As EventArgs) Handles TCPIpRadio.CheckedChanged
        MakeVisaResource()
    End Sub

    Private Sub GPIBRadio_CheckedChanged(sender As Object, e As EventArgs) Handles GPIBRadio.CheckedChanged
        MakeVisaResource()
    End Sub

    ''' <summary>
    ''' Sets MaxMemorySize from the option check and the model. It then bounds the range spinners on
    ''' three dialogs: the end at MaxMemorySize-1 and the start at MaxMemorySize-2, so the start can
    ''' stay below the end.
    ''' </summary>
    Public Sub MemoryopCheck_CheckedChanged(sender As Object, e As EventArgs) Handles MemoryopCheck.CheckedChanged
        'Array Param Data Setup
        Dim DataSelectDialog = WaveSelDialog
        DataSelectDialog.WFRange1UD.Minimum = 0
        DataSelectDialog.WFRange1UD.Value = 0
        If MemoryopCheck.Checked = True Then
            MaxMemorySize = XSCALEMAX16M
            DataSelectDialog.WFRange2UD.Maximum = MaxMemorySize - 1
            DataSelectDialog.WFRange1UD.Maximum = MaxMemorySize - 2
        Else
            If SG4222Radio.Checked = True Then
                MaxMemorySize = XSCALEMAX2M
            Else
                MaxMemorySize = XSCALEMAX8M
            End If
            ' A NumericUpDown throws if Maximum drops below its current Value, so the value is
            ' lowered before the new Maximum is set.
            If DataSelectDialog.WFRange2UD.Value > MaxMemorySize - 1 Then DataSelectDialog.WFRange2UD.Value = (MaxMemorySize - 2)
            DataSelectDialog.WFRange2UD.Maximum = MaxMemorySize - 1

            If DataSelectDialog.WFRange1UD.Value > MaxMemorySize - 2 Then DataSelectDialog.WFRange1UD.Value = 0
            DataSelectDialog.WFRange1UD.Maximum = MaxMemorySize - 2
        End If

        ' With AllRangeCheck set, the range covers the whole buffer from 0 to the end maximum.
        If DataSelectDialog.AllRangeCheck.Checked = True Then
            DataSelectDialog.WFRange2UD.Value = DataSelectDialog.WFRange2UD.Maximum
            DataSelectDialog.WFRange1UD.Value = 0
        Else
            If DataSelectDialog.WFRange2UD.Value > DataSelectDialog.WFRange2UD.Maximum Then DataSelectDialog.WFRange2UD.Value = DataSelectDialog.WFRange2UD.Maximum
            If DataSelectDialog.WFRange1UD.Value > DataSelectDialog.WFRange1UD.Maximum Then DataSelectDialog.WFRange1UD.Value = DataSelectDialog.WFRange1UD.Maximum
        End If

        ' Keeps the download point count within the newly chosen memory size.
        If (Val(DLPoints.Text) > MaxMemorySize) Then DLPoints.Text = MaxMemorySize
        ' Only the local reference is cleared. The dialog instance itself is left unchanged.
        DataSelectDialog = Nothing
        Dim WaveArithDlg = WaveArithDialog
        WaveArithDlg.WFRange1UD.Minimum = 0
        WaveArithDlg.WFRange1UD.Value = 0
        If MemoryopCheck.Checked = True Then
            MaxMemorySize = XSCALEMAX16M
            WaveArithDlg.WFRange2UD.Maximum = MaxMemorySize - 1
            WaveArithDlg.WFRange1UD.Maximum = MaxMemorySize - 2
        Else
            If SG4222Radio.Checked = True Then
                MaxMemorySize = XSCALEMAX2M
            Else
                MaxMemorySize = XSCALEMAX8M
            End If
            If WaveArithDlg.WFRange2UD.Value > MaxMemorySize - 1 Then WaveArithDlg.WFRange2UD.Value = (MaxMemorySize - 2)
            WaveArithDlg.WFRange2UD.Maximum = MaxMemorySize - 1


            If WaveArithDlg.WFRange1UD.Value > MaxMemorySize - 2 Then WaveArithDlg.WFRange1UD.Value = 0
            WaveArithDlg.WFRange1UD.Maximum = MaxMemorySize - 2
        End If
        WaveArithDlg = Nothing
        Dim ArithWaveSelDialog = ArithWaveSelD
        ArithWaveSelDialog.WFRange1UD.Minimum = 0
        ArithWaveSelDialog.WFRange1UD.Value = 0
        If MemoryopCheck.Checked = True Then
            MaxMemorySize = XSCALEMAX16M
            ArithWaveSelDialog.WFRange2UD.Maximum = MaxMemorySize - 1
            ArithWaveSelDialog.WFRange1UD.Maximum = MaxMemorySize - 2
        Else
            If SG4222Radio.Checked = True Then
                MaxMemorySize = XSCALEMAX2M
            Else
                MaxMemorySize = XSCALEMAX8M
            End If
            If ArithWaveSelDialog.WFRange2UD.Value > MaxMemorySize - 1 Then ArithWaveSelDialog.WFRange2UD.Value = (MaxMemorySize - 2)
            ArithWaveSelDialog.WFRange2UD.Maximum = MaxMemorySize - 1

            If ArithWaveSelDialog.WFRange1UD.Value > MaxMemorySize - 2 Then ArithWaveSelDialog.WFRange1UD.Value = 0
            ArithWaveSelDialog.WFRange1UD.Maximum = MaxMemorySize - 2
        End If
        If ArithWaveSelDialog.AllRangeCheck.Checked = True Then
            ArithWaveSelDialog.WFRange2UD.Value = ArithWaveSelDialog.WFRange2UD.Maximum
            ArithWaveSelDialog.WFRange1UD.Value = 0
        Else
            If ArithWaveSelDialog.WFRange2UD.Value > ArithWaveSelDialog.WFRange2UD.Maximum Then ArithWaveSelDialog.WFRange2UD.Value = ArithWaveSelDialog.WFRange2UD.Maximum
            If ArithWaveSelDialog.WFRange1UD.Value > ArithWaveSelDialog.WFRange1UD.Maximum Then ArithWaveSelDialog.WFRange1UD.Value = ArithWaveSelDialog.WFRange1UD.Maximum
        End If
        ArithWaveSelDialog = Nothing
    End Sub
End Class
