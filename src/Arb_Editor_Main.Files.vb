' Saves and restores the form's instrument and download settings as a comma-separated text file.
' It stores and recalls the edited waveform as a binary file plus a .TXT settings sidecar, imports
' one CSV column as a waveform, and sends a generated sine wave to a signal generator over VISA.
' Each text file is read back line by line in the exact order its writer emits it, and Get_Items
' splits each line, with field 0 holding the label and later fields the values. The handlers share
' the form's waveform buffer Wavef, the plot scale pscale, the point count DispPoints and
' YFullScale, and every load path rebuilds Wavef before drawing it with Disp_Edit_Wave.
' LoadResumeParam, SaveResumeParam, RecallDataInf and CsvFileRead catch errors, close the file and
' return -1.
Option Explicit On 
Partial Public Class Arb_Editor_Main
    Inherits System.Windows.Forms.Form

    Private disposed As Boolean

    ''' <summary>
    ''' Reads the sixteen lines SaveResumeParam writes, in the same order, and puts field 1 (and
    ''' field 2 where a line holds two values) into each control. Each value goes through VB's
    ''' implicit conversion from string, so True/False become Checked states and digit strings
    ''' become SelectedIndex or Value. A short file, an unconvertible value or an index the control
    ''' rejects jumps to Myerror, which closes the file and returns -1; controls already set keep
    ''' their new values. Returns 0 on success.
    ''' </summary>
    Public Function LoadResumeParam(ByRef filename As String)
        Dim buffer As String
        ' Five slots, indices 0 to 4; the widest line has four fields (label plus three radio
        ' states). Slots a line doesn't fill keep the previous line's values.
        Dim items_str(4) As String
        Dim errcode As Int32
        errcode = 0
        Dim i As Integer
        ' Starts at zero so Myerror can tell whether FreeFile has assigned a file number before
        ' closing it.
        Dim filenum As Integer = 0
        On Error GoTo Myerror


        filenum = FreeFile()
        FileOpen(filenum, filename, OpenMode.Input)
        ' 16k,1M,4M,16Mのチェック,SG4222Radio.Checked,SG4262Radio.Checked()
        buffer = LineInput(filenum)
        ' items_str(0) is the label written by SaveResumeParam and is ignored; values start at
        ' index 1.
        Call Get_Items(buffer, items_str)
        SG4222Radio.Checked = items_str(1)
        SG4262Radio.Checked = items_str(2)
        ' Usb,Tcpchip:ipアドレス(63)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        USBRadio.Checked = items_str(1)
        TCPIpRadio.Checked = items_str(2)
        GPIBRadio.Checked = items_str(3)
        ' シリアル番号
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        SerialNo.Text = items_str(1)
        ' SGIPAddress(32)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        SGIPAddress.Text = items_str(1)
        ' SGGPIBAddress(31)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        SGGPIBAddress.Text = items_str(1)
        ' DLPoints(1)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        DLPoints.Text = items_str(1)
        ' DLAmple(1)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        DLAmple.Text = items_str(1)
        ' DLMode(9)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        DLModeCombo.SelectedIndex = items_str(1)
        ' DLCh(7)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        DLChCombo.SelectedIndex = items_str(1)
        ' DLLocationCombo(16)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        DLLocationCombo.SelectedIndex = items_str(1)
        ' DLChOutputOnCheck(10)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        DLChOutputOnCheck.Checked = items_str(1)
        ' DevSelCombo(50)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        DevSelCombo.SelectedIndex = items_str(1)
        'AIChCombo(51)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        AIChCombo.SelectedIndex = items_str(1)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        IPAddress.Text = items_str(1)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        SaveIntMem.Checked = items_str(1)
        ' The second field of the same line is the arb number; a value outside the control's
        ' Minimum..Maximum raises an error and the load ends with -1.
        ArbNoUpDown.Value = items_str(2)
        buffer = LineInput(filenum)
        Call Get_Items(buffer, items_str)
        SaveExtMem.Checked = items_str(1)
        ExtMemFileName.Text = items_str(2)
        FileClose(filenum)
        LoadResumeParam = 0
        Exit Function
Myerror:
        If filenum <> 0 Then
            FileClose(filenum)
        End If
        LoadResumeParam = -1
    End Function
    ''' <summary>
    ''' Splits strL at every comma or tab into item(0), item(1), and so on, dropping CR and LF
    ''' characters, and returns the number of fields found. For example A,1000 gives item(0)=A and
    ''' item(1)=1000 and returns 2, and an empty string gives item(0) empty and returns 1. The array
    ''' is filled in place, so the caller sees the values even though it is passed ByVal.
    ''' </summary>
    Public Function Get_Items(ByVal strL As String, ByVal item() As String) As Integer
        ' With Resume Next, a field past the end of item is dropped but j still advances, so the
        ' return value counts every field on the line, not only those stored; CsvFileRead relies
        ' on this count.
        On Error Resume Next
        Dim buffer As String
        Dim i As Integer
        Dim n As Integer = 1
        Dim j As Integer
        Dim str As String
        Dim ch As String
        j = 0
        str = ""
        n = Len(strL)

        For i = 1 To n
            ch = Mid$(strL, i, 1)
            If ch = "," Or ch = vbTab Then
                item(j) = str
                j = j + 1
                str = ""
            Else
                If ch <> vbLf And ch <> vbCr Then
                    str = str & ch
                End If
            End If
        Next i
        ' The text after the last separator is the final field, so a line ending in a comma stores
        ' an empty final field.
        item(j) = str
        Get_Items = j + 1
    End Function
    ''' <summary>
    ''' Writes one labelled line per setting, as label,value[,value], in the order LoadResumeParam
    ''' reads them; Booleans are written as True/False and combo boxes as their SelectedIndex. Text
    ''' that itself contains a comma or tab is split into extra fields on reading, so only the part
    ''' before it is restored. Returns 0, or -1 after closing the file if opening or writing fails.
    ''' </summary>
    Public Function SaveResumeParam(ByRef filename As String)
        Dim filenum As Integer = 0
        Dim str As String = ""
        On Error GoTo Myerror
        filenum = FreeFile()
        FileOpen(filenum, filename, OpenMode.Output)
        ' 16k,1M,4M,16Mのチェック,SG4222Radio.Checked,SG4262Radio.Checked()
        PrintLine(filenum, "SG選択ﾁｪｯｸ," & SG4222Radio.Checked &
                              "," & SG4262Radio.Checked)
        ' Usb,Gpib,TCPchip:ipアドレス(63)
        PrintLine(filenum, "SG/IF選択ﾁｪｯｸ," & USBRadio.Checked & "," &
                    TCPIpRadio.Checked & "," & GPIBRadio.Checked)
        ' SerialNo(69)
        PrintLine(filenum, "SG/シリアル番号," & SerialNo.Text)
        ' SGIPAddress(32)
        PrintLine(filenum, "SG/IPアドレス," & SGIPAddress.Text)
        ' SGGPIBAddress(31)
        PrintLine(filenum, "SG/GPIBアドレス," & SGGPIBAddress.Text)
        ' DLPoints(1)
        PrintLine(filenum, "DL点数," & DLPoints.Text)
        ' DLAmple(1)
        PrintLine(filenum, "DL振幅," & DLAmple.Text)
        ' DLMode(9)
        PrintLine(filenum, "DLモード," & DLModeCombo.SelectedIndex)
        ' DLCh(7)
        PrintLine(filenum, "DL/CH," & DLChCombo.SelectedIndex)
        ' DLLocationCombo(16)
        PrintLine(filenum, "DLロケーション," & DLLocationCombo.SelectedIndex)
        ' DLChOutputOnCheck(10)
        PrintLine(filenum, "DL/CH出力チェック," & DLChOutputOnCheck.Checked)
        ' DevSelCombo(50)
        PrintLine(filenum, "装置選択," & DevSelCombo.SelectedIndex)
        ' AIChCombo(51)
        PrintLine(filenum, "AI/CH," & AIChCombo.SelectedIndex)
        ' IPAddress(63)
        PrintLine(filenum, "Comポート/IPアドレス," & IPAddress.Text)
        ' SaveIntMem(72)
        PrintLine(filenum, "内部メモリ格納チェック/番号," & SaveIntMem.Checked & "," & ArbNoUpDown.Value)
        ' SaveExtMem(73,74)
        PrintLine(filenum, "外部メモリ格納チェック/ファイル名," & SaveExtMem.Checked & "," & ExtMemFileName.Text)
        FileClose(filenum)
        SaveResumeParam = 0
        Exit Function
Myerror:
        If filenum <> 0 Then
            FileClose(filenum)
        End If
        SaveResumeParam = -1
    End Function
    Private Sub WaveArith_Click(sender As System.Object, e As System.EventArgs) Handles WaveArith.Click
        Disp_StatusBar("演算波形を生成しています.", "", "演算波形生成")
        ' Places the non-modal dialog relative to the form's screen position: horizontally at the
        ' OpenWaveSelForm offset, vertically at 1.3 times the WaveFrame offset.
        WaveArithDialog.Left = Left + OpenWaveSelForm.Left
        WaveArithDialog.Top = Top + WaveFrame.Top * 1.3
        WaveArithDialog.Show()

    End Sub
    ''' <summary>
    ''' Builds a sine of DLPoints samples and shows it, then, after the user confirms the VISA
    ''' address, sends it to the generator. At most 16000 points go in one block; more go in chunks
    ''' of 5000 points, which the code allows only when the *OPT? reply matches the string it
    ''' checks. The three setup boxes stay disabled from just before the session opens until every
    ''' path re-enables them.
    ''' </summary>
    Private Sub LongDataDL_Click(sender As System.Object, e As System.EventArgs) Handles LongDataDL.Click
        'データ数,オフセット,振幅,移相,エイジング
        Dim Params(10) As String
        ' Byte buffer reused for every block Get_ByteDataBlock builds; its size is fixed at 40001
        ' bytes.
        Dim Bytev(400 * 100) As Byte
        Dim RespData As String
        Dim cmd As String
        Dim arbno As String
        Dim newarb As String
        Dim i As Integer
        Dim totaldatalen As Integer
        Dim datalen As Integer
        Dim startdataptr As Integer
        Dim len As Integer
        Dim sgmode As String
        Dim buf As String
        Dim sgoption As String
        Dim deviceid As String
        Dim vdataid As String
        totaldatalen = Val(DLPoints.Text)
        Dim am As Double = Val(DLAmple.Text)
        ' ReDim without Preserve replaces the edited waveform in Wavef with a cleared full-size
        ' buffer before the sine is generated into it.
        ReDim Wavef(XSCALEMAX16M)
        With dwl
            '任意の波形を生成する
            .GenerateWave("SINE", 0, totaldatalen, 10, Wavef, am / 2, 0, 0, 0, 0, 0, 0)
            ' The plot spans 0..totaldatalen across and 1.2 times the half amplitude either way,
            ' e.g. DLAmple 2 gives am 2 and a y range of -1.2 to 1.2.
            pscale(0).x = 0
            pscale(1).x = totaldatalen
            pscale(0).y = -am / 2 * 1.2
            pscale(1).y = am / 2 * 1.2
            .SetPlotScale(pscale)
            '波形を表示する
            Disp_Edit_Wave(pscale, 0, totaldatalen)
        End With

        ' The resource string is the VisaResource text with ::INSTR appended; answering No returns
        ' before any box is disabled or any session is opened.
        MakeVisaResource()
        sgiftype = VisaResource.Text & "::INSTR"
        Dim RetVal As MsgBoxResult = MsgBox("SG ID＝<" & sgiftype & ">" &
        vbLf & "で合っていますか?" & vbLf &
        "SGの<UTILITY:IOｺﾝﾌｨｸﾞ>で確認して下さい!",
        MsgBoxStyle.YesNo, "確認")
        If RetVal = MsgBoxResult.No Then
            Exit Sub
        End If
        ' As in DLOK_Click, the boxes are disabled during the transfer, so no second click reopens
        ' the session, and any error jumps to errortrap, which closes it.
        SGSetupBox.Enabled = False
        DownLoadBox.Enabled = False
        DeviceIDF.Enabled = False
        ' Cleared before the error handler is armed, so errortrap can tell whether rm.Open
        ' returned a session before closing it.
        sg42 = Nothing
        On Error GoTo errortrap
        ' Opens the instrument without a lock and with a 2000 ms open timeout; a failure here
        ' jumps to errortrap.
        sg42 = rm.Open(sgiftype, Ivi.Visa.Interop.AccessMode.NO_LOCK, 2000, "")
        sg42.SendEndEnabled = True
        SGIdnQuery.Text = GetQResp42(sg42, "*IDN?")
        sgoption = GetQResp42(sg42, "*OPT?")
        ' Channel prefix from the last character of the channel combo text, e.g. CH1 gives SOUR1:;
        ' it prefixes APPL:ARB and is passed on to Get_ByteDataBlock.
        buf = "SOUR" & Microsoft.VisualBasic.Right(DLChCombo.Text, 1) & ":"
        cmd = buf & "APPL:ARB " & DLFreq.Text & "," & DLAmple.Text & vbLf
        sg42.WriteString(cmd)     'データの書き込み
        If totaldatalen <= 16000 Then
            cmd = "DATA:DAC VOLATILE"
            ' The return value is the byte count passed to Write, so only the filled part of Bytev
            ' is sent.
            len = Get_ByteDataBlock(buf, totaldatalen, cmd, Wavef, 0, Bytev)
            sg42.Write(Bytev, len)     'データの書き込み
            sg42.Close()
            Call MsgBox("ダウンロードしました!", , "SGとの接続")
        Else
            If sgoption <> "OFFICAL" Then
                sg42.Close()
                MsgBox("転送できません｡", , "SGとの接続")
            Else
                ToolStripStatusLabel1.Text = "ダウンロード中"
                Dim continuedata As String
                Dim datalen_A_Pulse As Int32
                datalen_A_Pulse = 5000
                continuedata = "CON"
                startdataptr = 0
                ' Each pass sends datalen_A_Pulse points from startdataptr and advances; once 5000
                ' or fewer points remain, the next block carries exactly the remainder tagged END.
                ' For 23000 points, blocks start at 0, 5000, 10000 and 15000 (CON, 5000 each),
                ' then at 20000 with 3000 points tagged END, and the loop exits with startdataptr
                ' at 23000.
                Do
                    cmd = "DATA:DAC16 VOLATILE," & continuedata
                    ' datalen is the byte count and goes only to Write; the sample pointer
                    ' advances by the point count datalen_A_Pulse instead.
                    datalen = Get_ByteDataBlock(buf, datalen_A_Pulse, cmd, Wavef, startdataptr, Bytev)
                    sg42.Write(Bytev, datalen)
                    startdataptr = startdataptr + datalen_A_Pulse
                    ToolStripStatusLabel3.Text = "転送済ﾃﾞｰﾀ:" & startdataptr
                    ' Keeps the status label repainting; the disabled boxes keep a second click out.
                    System.Windows.Forms.Application.DoEvents()
                    ' The END test comes before the remainder test, so the END block is sent
                    ' exactly once and then the loop stops.
                    If continuedata = "END" Then
                        Exit Do
                    End If
                    If totaldatalen - startdataptr <= 5000 Then
                        datalen_A_Pulse = totaldatalen - startdataptr
                        continuedata = "END"
                    End If
                Loop
                sg42.Close()
                Call MsgBox("ダウンロードしました!", , "SGとの接続")
            End If
        End If
        SGSetupBox.Enabled = True
        DownLoadBox.Enabled = True
        DeviceIDF.Enabled = True
        Exit Sub

' Reached on any error once the handler is armed: closes a session that was opened, reports, and
' re-enables the three boxes so the user can retry.
errortrap:
        If sg42 IsNot Nothing Then sg42.Close()
        MsgBox("装置接続エラーです｡" & Chr(10) & "装置設定を見直して下さい!", vbOKOnly, "確認")
        Disp_StatusBar("ダウンロード失敗です.", DLPoints.Text, "波形ﾀﾞｳﾝﾛｰﾄﾞ")
        SGSetupBox.Enabled = True
        DownLoadBox.Enabled = True
        DeviceIDF.Enabled = True
        On Error GoTo 0
    End Sub
    Private Sub DLPoints_TextChanged(sender As System.Object, e As System.EventArgs) Handles DLPoints.TextChanged
    End Sub
    Private Sub XEScale_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then

        End If
    End Sub
    ''' <summary>
    ''' Turns off interpolation and cursor display, then writes the settings sidecar with
    ''' SaveDataInf, followed by the DispPoints samples of Wavef through dwl.FileBinWrite to the
    ''' chosen file.
    ''' </summary>
    Private Sub SaveData_Click(sender As System.Object, e As System.EventArgs) Handles SaveData.Click
        Disp_StatusBar("編集波形をファイルに書き込みます.", "", "波形格納")
        InterpoEnableCheck.Checked = False
        CursorDispCheck.Checked = False
        SaveFileDialog.FileName = "SG42_Data.dat"
        SaveFileDialog.Filter = "DATファイル(*.dat)|*.dat|すべてのファイル(*.*)|*.*"
        SaveFileDialog.FilterIndex = 1
        SaveFileDialog.Title = "データ保存ファイルを選択してください"
        SaveFileDialog.RestoreDirectory = True
        SaveFileDialog.OverwritePrompt = True
        If (SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' SaveDataInf has no error handler, so a failure there propagates out of this click
            ' handler before the binary file is written.
            SaveDataInf(SaveFileDialog.FileName, DLPoints.Text, DispPoints, pscale, DLAmple.Text, DLOffset.Text, YFullScale, SG4222Radio.Checked, MemoryopCheck.Checked)
            dwl.FileBinWrite(SaveFileDialog.FileName, Wavef, DispPoints)
            Disp_StatusBar("編集波形書き込み完了.", "", "波形格納")
        Else
            Disp_StatusBar("編集波形書き込み中止.", "", "波形格納")
        End If
    End Sub
    ''' <summary>
    ''' Reads the .TXT sidecar first, which refreshes DLPoints, DispPoints, pscale, amplitude,
    ''' offset, YFullScale and the two checkboxes; only if that succeeds is Wavef resized and filled
    ''' from the binary file.
    ''' </summary>
    Private Sub RecallData_Click(sender As System.Object, e As System.EventArgs) Handles RecallData.Click
        Disp_StatusBar("波形データをファイルから読み出します.", "", "波形読出し")
        CursorDispCheck.Checked = False
        InterpoEnableCheck.Checked = False
        OpenFileDialog.FileName = "*.dat"
        OpenFileDialog.Filter = "DATファイル(*.dat)|*.dat|すべてのファイル(*.*)|*.*"
        OpenFileDialog.FilterIndex = 1
        OpenFileDialog.Title = "データ読出しファイルを選択してください"
        OpenFileDialog.RestoreDirectory = True
        If (OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' Returning early on -1 leaves Wavef holding the previous waveform when the sidecar
            ' can't be read.
            If RecallDataInf(OpenFileDialog.FileName, DLPoints.Text, DispPoints, pscale, DLAmple.Text, DLOffset.Text, YFullScale,
                          SG4222Radio.Checked, MemoryopCheck.Checked) < 0 Then
                Disp_StatusBar("波形データ読出しエラー.", DLPoints.Text, "波形読出し")
                Exit Sub
            End If
            ' ReDim gives DispPoints + 1 cleared elements, indices 0..DispPoints, before
            ' FileBinRead fills them.
            ReDim Wavef(DispPoints)
            Dim ret As Integer = dwl.FileBinRead(OpenFileDialog.FileName, Wavef, DispPoints)
            Disp_Edit_Wave(pscale, 0, DispPoints - 1)
            ' The wave is drawn even when FileBinRead returns a negative value; only the status
            ' text reports it.
            Disp_StatusBar(If(ret < 0, "波形データ読出しエラー.", "波形データ読出し完了."), DLPoints.Text, "波形読出し")
        Else
            Disp_StatusBar("波形データ読出し中止.", DLPoints.Text, "波形読出し")
        End If
    End Sub
    ''' <summary>
    ''' Values come back through ByRef arguments. When the caller passes a control property, VB
    ''' copies the result back into it on return. A missing sidecar or a short file returns -1 and
    ''' leaves the remaining arguments as they were.
    ''' </summary>
    Private Function RecallDataInf(ByVal filename As String, ByRef dlp As String, ByRef displ As Int32, ByRef pscale() As PointD,
    ByRef dlample As String, ByRef dloffset As String, ByRef wavemax As Double, ByRef sg4222radio As Boolean, ByRef memorycheck As Boolean) As Integer
        ' Reads the eight lines SaveDataInf writes, in its order; item(0) of each line is the
        ' label and is ignored.
        Dim l As Integer
        Dim ftxt As String
        Dim filenum As Integer
        Dim strL As String
        ' Three slots cover the widest lines, label plus two values (the scale corners and
        ' amplitude/offset).
        Dim item(2) As String
        On Error GoTo Myerror
        l = Len(filename)
        ' Sidecar path is the file name minus its last four characters plus .TXT, e.g. a.dat
        ' becomes a.TXT.
        ftxt = Microsoft.VisualBasic.Left(filename, l - 4) & ".TXT"
        filenum = FreeFile()
        FileOpen(filenum, ftxt, OpenMode.Input)

        strL = LineInput(filenum)
        Call Get_Items(strL, item)
        dlp = item(1)
        strL = LineInput(filenum)
        Call Get_Items(strL, item)
        displ = item(1)

        strL = LineInput(filenum)
        Call Get_Items(strL, item)
        '左下スケール
        pscale(0).x = item(1)
        pscale(0).y = item(2)

        strL = LineInput(filenum)
        Call Get_Items(strL, item)
        '右上スケール
        pscale(1).x = item(1)
        pscale(1).y = item(2)

        strL = LineInput(filenum)
        Call Get_Items(strL, item)
        dlample = item(1)
        dloffset = item(2)
        strL = LineInput(filenum)
        Call Get_Items(strL, item)
        wavemax = item(1)
        '"SG4222Radio.Checked"
        With WaveSelDialog
            strL = LineInput(filenum)
            Call Get_Items(strL, item)
            sg4222radio = .Get_Bool_from_str(item(1))
            '"SG4262Radio.Checked"
            strL = LineInput(filenum)
            Call Get_Items(strL, item)
            memorycheck = .Get_Bool_from_str(item(1))
        End With
        FileClose(filenum)
        RecallDataInf = 0
        Exit Function
Myerror:
        If filenum <> 0 Then
            FileClose(filenum)
        End If
        RecallDataInf = -1
    End Function
    ''' <summary>
    ''' Writes the eight-line sidecar that RecallDataInf reads: data length, display points, the two
    ''' scale corners, amplitude and offset, YFS, and two Booleans as True/False. The numeric
    ''' parameters are typed, so the caller's text values are converted at the call.
    ''' </summary>
    Private Sub SaveDataInf(ByVal filename As String, ByVal dlp As Int32, ByVal displ As Int32,
                    ByVal pscale() As PointD,
                    ByVal dlample As Double, ByVal dloffset As Double,
                    ByVal wavemax As Double, ByVal sg4222radio As Boolean, ByVal memorycheck As Boolean)
        Dim l As Integer
        Dim ftxt As String
        Dim filenum As Integer
        l = Len(filename)
        ' Same path rule as RecallDataInf, so both agree on the sidecar name; a name shorter than
        ' four characters makes Left raise an error.
        ftxt = Microsoft.VisualBasic.Left(filename, l - 4) & ".TXT"
        filenum = FreeFile()
        FileOpen(filenum, ftxt, OpenMode.Output)
        PrintLine(filenum, "データ長," & dlp)
        PrintLine(filenum, "xフルスケール," & displ)
        '左下スケール
        PrintLine(filenum, "左下スケール," & pscale(0).x & "," & pscale(0).y)
        '右上スケール
        PrintLine(filenum, "右上スケール," & pscale(1).x & "," & pscale(1).y)
        'DL振幅/オフセット
        PrintLine(filenum, "DL振幅/オフセット," & dlample & "," & dloffset)
        'YFullScale
        PrintLine(filenum, "YFS," & wavemax)
        'SG4222Radio.Checked
        PrintLine(filenum, "SG4222チェック," & sg4222radio)
        'SG4262Radio.Checked
        PrintLine(filenum, "16Mチェック," & memorycheck)
        FileClose(filenum)
    End Sub

    ''' <summary>
    ''' Turning interpolation on clears the cursor display check, turning it off blanks the mouse
    ''' coordinate readouts, and either way the wave is redrawn.
    ''' </summary>
    Private Sub InterpoEnableCheck_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles InterpoEnableCheck.CheckedChanged
        If InterpoEnableCheck.Checked Then
            CursorDispCheck.Checked = False
        Else
            MouseXP.Text = ""
            MouseYP.Text = ""
        End If
        Call EditWaveRedisp_Click(sender, e)
    End Sub

    Private Sub Arb_Editor_Main_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Uses pscale and DispPoints as they stand, so the form repaints whatever the last load or
        ' generation set.
        Disp_Edit_Wave(pscale, 0, DispPoints - 1)
    End Sub

    Private Sub EditWaveRedisp_Click(sender As System.Object, e As System.EventArgs) Handles EditWaveRedisp.Click
        Disp_Edit_Wave(pscale, 0, DispPoints - 1)
    End Sub

    Private Sub DLParam_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles DLPoints.PreviewKeyDown, DLAmple.PreviewKeyDown, DLOffset.PreviewKeyDown, DLFreq.PreviewKeyDown
        ' Pressing Enter in any of the four download parameter boxes runs Check_DL_Param.
        If e.KeyCode = Keys.Return Then Check_DL_Param()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        dtNow = DateTime.Now()   ' 現在の日付と時刻を取得する
        ToolStripStatusLabel4.Text = dtNow.ToString()
    End Sub

    Private Sub StatusStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked

    End Sub

    Private Sub ChOutputOnCheck_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub DLModeCombo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles DLModeCombo.SelectedIndexChanged

    End Sub

    Private Sub DLFreq_TextChanged(sender As System.Object, e As System.EventArgs) Handles DLFreq.TextChanged

    End Sub

    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub DispWavePic_Click(sender As System.Object, e As System.EventArgs) Handles DispWavePic.Click

    End Sub

    Private Sub LineInterpoNext_Click(sender As System.Object, e As System.EventArgs) Handles LineInterpoNext.Click
        MouseOpinitFlag = True

    End Sub

    Private Sub Label9_Click(sender As System.Object, e As System.EventArgs) Handles Label9.Click

    End Sub

    Private Sub DLOffset_TextChanged(sender As System.Object, e As System.EventArgs) Handles DLOffset.TextChanged

    End Sub

    Private Sub AIChCombo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AIChCombo.SelectedIndexChanged

    End Sub

    Private Sub ArbNoUpDown_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ArbNoUpDown.ValueChanged

    End Sub

    Private Sub Label13_Click(sender As System.Object, e As System.EventArgs) Handles Label13.Click

    End Sub

    Private Sub Arb_Editor_Main_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub MouseTraceRadio_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles MouseTraceRadio.CheckedChanged

    End Sub

    Private Sub SGIdnQuery_TextChanged(sender As System.Object, e As System.EventArgs) Handles SGIdnQuery.TextChanged

    End Sub

    ''' <summary>
    ''' Reads one column of a CSV or text file into Wavef, scales it by CsvDataRate, then sets the
    ''' amplitude, offset, point count and plot scale from the data. SkipLines, ColNo and
    ''' CsvDataRate are first forced into range: non-numeric or too-small values become 0, 1 and 1.
    ''' </summary>
    Private Sub ReadCSVFile_Click(sender As System.Object, e As System.EventArgs) Handles ReadCSVFile.Click
        Dim i As Int32
        Dim Max As Double
        Dim Min As Double
        Dim a As Integer
        Disp_StatusBar("CSV波形データをファイルから読み出します.", "", "CSVファイル読出し")
        CursorDispCheck.Checked = False
        InterpoEnableCheck.Checked = False
        OpenFileDialog.FileName = "*.csv"
        OpenFileDialog.Filter = "csvファイル(*.csv)|*.csv|csvファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        OpenFileDialog.FilterIndex = 1
        OpenFileDialog.Title = "CSVファイルを選択してください"
        OpenFileDialog.RestoreDirectory = True
        If (OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' Wavef is cleared to full size so CsvFileRead can fill up to XSCALEMAX16M + 1
            ' samples.
            ReDim Wavef(XSCALEMAX16M)
            If IsNumeric(SkipLines.Text) = False Then
                SkipLines.Text = 0
            End If
            If Val(SkipLines.Text) < 0 Then
                SkipLines.Text = 0
            End If
            If IsNumeric(ColNo.Text) = False Then
                ColNo.Text = 1
            End If
            If Val(ColNo.Text) < 1 Then
                ColNo.Text = 1
            End If
            If IsNumeric(CsvDataRate.Text) = False Then
                CsvDataRate.Text = 1
            End If
            If Val(CsvDataRate.Text) <= 0 Then
                CsvDataRate.Text = 1
            End If
            a = CsvFileRead(OpenFileDialog.FileName, Wavef, SkipLines.Text, ColNo.Text)
            ' Both 0 (no usable lines) and -1 (read failure) go to Myerror, which shows a in the
            ' status bar.
            If a <= 0 Then
                GoTo Myerror
            End If
            Dim DataRate As Single
            Dim Ampl As Double
            DataRate = Val(CsvDataRate.Text)
            Dim j, n As Int32
            For j = 0 To a - 1
                Wavef(j) = Wavef(j) * DataRate
            Next
            Dim CompAmpli As Double
            ' The peak with the larger magnitude sets the full scale; e.g. Max 0.8 and Min -1.5
            ' give CompAmpli -1.5, YFullScale 1.5 and DLAmple 3.
            Call Get_Wave_MaxMin(Wavef, 0, a - 1, Max, Min)
            CompAmpli = Max
            If Math.Abs(Max) < Math.Abs(Min) Then
                CompAmpli = Min
            End If
            Me.YFullScale = Math.Abs(CompAmpli)
            Ampl = Math.Abs(CompAmpli) * 2
            DLAmple.Text = Math.Round(Ampl, 4, MidpointRounding.AwayFromZero)
            DLOffset.Text = "0"
            DispPoints = a
            DLPoints.Text = a
            ' Rounds the x range up to the next multiple of 1000: 2500 points give 3000, and 3000
            ' stays 3000.
            If a Mod 1000 <> 0 Then
                n = ((Int(a / 1000) + 1) * 1000)
            Else
                n = a
            End If
            '終了
            pscale(0).x = 0
            pscale(1).x = n
            ' The y range is the data's own Min..Max, without the 20% margin LongDataDL adds.
            pscale(0).y = Min
            pscale(1).y = Max

            Disp_Edit_Wave(pscale, 0, DispPoints - 1)
            Disp_StatusBar("波形データ読出し完了.", DispPoints, "CSVファイル読出し")
        Else
            Disp_StatusBar("波形データ読出し中止.", "", "CSVファイル読出し")
        End If
        Exit Sub
Myerror:
        Disp_StatusBar("波形データ読出しエラー.", a, "CSVファイル読出し")
    End Sub

    ''' <summary>
    ''' Reads column colno (1 is the first) of a comma or tab separated file into wave, after
    ''' skipping skip lines; blank lines and lines with fewer columns are passed over. Returns the
    ''' number of samples read, or -1 when the file can't be read.
    ''' </summary>
    Public Function CsvFileRead(ByVal filename As String, ByVal wave() As Single, ByVal skip As Integer, ByVal colno As Integer) As Integer
        Dim buffer As String
        ' colno + 1 slots, indices 0..colno, enough to hold the requested column at index colno -
        ' 1; extra columns are dropped by Get_Items but still counted.
        Dim items_str(colno) As String
        Dim n As Integer = 0
        Dim filenum As Integer = 0
        On Error GoTo Myerror
        filenum = FreeFile()
        FileOpen(filenum, filename, OpenMode.Input)
        ' Stops at end of file or once wave is full, so at most UBound(wave) + 1 samples are read.
        Do While Not EOF(filenum) And n <= UBound(wave)
            buffer = LineInput(filenum)
            ' Skipped lines are counted before the blank-line test, so blank lines inside the skip
            ' range use up the count.
            If skip > 0 Then
                skip -= 1
            ElseIf Trim(buffer) <> "" And Get_Items(buffer, items_str) >= colno Then
                wave(n) = Val(items_str(colno - 1))
                n += 1
            End If
        Loop
        FileClose(filenum)
        ' Return leaves before Myerror; n is 0 when no line qualified.
        Return n
Myerror:
        If filenum <> 0 Then
            FileClose(filenum)
        End If
        Return -1
    End Function
End Class
