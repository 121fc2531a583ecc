' Controls a digital oscilloscope over either a TCP socket or a late-bound serial port object,
' choosing the transport once in the constructor and branching on ifdevice in every send and read.
' Commands are text lines ending in LF; replies are read and cut at the first CR or LF by GPTrim.
' WaveFromDS must run before the public timing fields are used: it reads timebase, trigger delay
' and cursors, then for each enabled channel GetScaledWaveform sets the data format, requests
' DTWAVE?, and reads a "#" block through GetVBinWave. Setup save and restore reuse the same "#"
' digit-count and length header through GetPreAmble and MakePreAmble.
Imports System.Text
Imports System.IO

Public Class DSOCtrl
    Public idn As String
    ''' <summary>
    ''' Time per division from TDIV?; GetScaledWaveform multiplies it by the division count to get
    ''' the record's time span.
    ''' </summary>
    Public TimepDiv As String
    Public TrigDelay As Single
    ''' <summary>
    ''' Time between samples, set only when a read returns more than one sample; its unit is
    ''' whatever TDIV? reports.
    ''' </summary>
    Public DeltaX As Single
    Public WaveLength As Integer
    Public TrigLevel As Single
    Public TrigSource As String
    Public TrigSlope As String
    ''' <summary>
    ''' Per-channel settings indexed by zero-based channel number, refreshed by GetScaledWaveform
    ''' from VDIV?, OFST?, INV? and TRA? just before that channel's data is read.
    ''' </summary>
    Public vdiv(7) As Single
    Public voffset(7) As Single
    Public traonoff(7) As String
    Public inv(7) As String
    Public StartTime As Single
    Public EndTime As Single
    ''' <summary>
    ''' Cursor positions in divisions counted from the left edge, kept in ascending order; they
    ''' default to 0.02 and 9.98 when the horizontal cursors are not active.
    ''' </summary>
    Public Cursor(1) As Single
    Public CursorOn As Boolean
    Public xs(2), ys(2) As Single

    Public xad(1) As Integer
    Public xdivno As Integer
    Public ydivno As Integer

    Private dm As System.Net.Sockets.TcpClient
    Private ns As System.Net.Sockets.NetworkStream
    Private ifdevice As String
    ''' <summary>
    ''' Late-bound so the same Read, Write and ReadLine calls reach the serial port object, which is
    ''' used whenever ifdevice is not "TCP".
    ''' </summary>
    Private rs As Object
    Public Sub New(rs232c As Object, hostname As String, port As Integer, br As Integer)

        ' A non-empty host name always wins; otherwise a serial port "COM<port>" is opened only
        ' when port is positive and the baud rate exceeds 9000, and with neither, no transport is
        ' opened and ifdevice stays unset.
        If (hostname <> "") Then
            dm = New System.Net.Sockets.TcpClient(hostname, port)
            ns = dm.GetStream
            ifdevice = "TCP"
        ElseIf port > 0 And br > 9000 Then
            Me.rs = rs232c
            rs.BaudRate = br
            rs.PortName = "COM" & port
            rs.Open()
            rs.NewLine = vbLf
            ifdevice = "USB"
        End If
    End Sub
    Public Sub Close()
        If (ifdevice = "TCP") Then
            ns.Close()
            dm.Close()
        ElseIf (ifdevice = "USB") Then
            rs.close()
        End If
    End Sub
    ''' <summary>
    ''' On TCP the command is UTF-8 encoded with LF appended and an empty command is dropped; on
    ''' serial WriteLine supplies the LF terminator.
    ''' </summary>
    Public Sub SendToDSO(command As String)
        If (ifdevice = "TCP") Then
            Dim ut As System.Text.Encoding = System.Text.Encoding.UTF8
            If command = "" Then Exit Sub
            Dim s As String = command & vbLf
            Dim sendBytes As Byte() = ut.GetBytes(s)
            ns.Write(sendBytes, 0, sendBytes.Length)
        Else
            rs.newline = vbLf
            rs.WriteLine(command)
        End If
    End Sub
    ''' <summary>
    ''' Sends the text with no terminator, so the next write continues on the same line; SetVSetup
    ''' uses it for the block header placed ahead of the body.
    ''' </summary>
    Public Sub SendToDSO2(command As String)
        If (command = "") Then Exit Sub
        Dim ut As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim s As String = command
        Dim sendBytes As Byte() = ut.GetBytes(s)
        If (ifdevice = "TCP") Then
            ns.Write(sendBytes, 0, sendBytes.Length)
        Else
            rs.write(sendBytes, 0, sendBytes.Length)
        End If
    End Sub
    ''' <summary>
    ''' Writes LF into command(cl) and sends cl+1 bytes, so the buffer must hold at least cl+1
    ''' elements and its byte at index cl is overwritten; with cl = 3 the scope receives bytes 0 to
    ''' 2 followed by LF.
    ''' </summary>
    Public Sub SendToDSOBin(command As Byte(), cl As Integer)
        command(cl) = &HA
        If (ifdevice = "TCP") Then
            ns.Write(command, 0, cl + 1)
        Else
            rs.Write(command, 0, cl + 1)
        End If
    End Sub
    ''' <summary>
    ''' On TCP the first Read waits for data, and further chunks of BufferSize+1 bytes are appended
    ''' only while more bytes are already buffered; on serial one LF-terminated line is read.
    ''' </summary>
    Public Function GetResp(command As String, BufferSize As Integer) As String
        SendToDSO(command)
        Dim resp As String
        If (ifdevice = "TCP") Then
            Dim ut As System.Text.Encoding = System.Text.Encoding.UTF8
            Dim ms As New System.IO.MemoryStream()
            Dim bytes(BufferSize) As Byte
            Dim numberOfBytesRead As Integer
            Do
                numberOfBytesRead = ns.Read(bytes, 0, bytes.Length)
                If numberOfBytesRead = 0 Then
                    resp = ""
                End If
                ms.Write(bytes, 0, numberOfBytesRead)
            Loop While ns.DataAvailable

            Dim response As String = ut.GetString(ms.ToArray())
            resp = GPTrim(response)
            ms.Close()
        Else
            Dim respx As String = rs.ReadLine()
            resp = GPTrim(respx)
        End If
        Return resp
    End Function
    ''' <summary>
    ''' Keeps characters up to the first CR or LF and drops NUL characters, so "1.0E-3" followed by
    ''' CR LF gives "1.0E-3".
    ''' </summary>
    Public Function GPTrim(ByVal rbuf As String) As String
        Dim i, ml, ak As Integer
        Dim st, rets As String
        ml = Len(rbuf)
        rets = ""
        For i = 1 To ml
            st = Mid(rbuf, i, 1)
            ak = Asc(st)
            If (ak = 10) Or (ak = 13) Then
                Exit For
            ElseIf ak <> 0 Then
                rets = rets & st
            End If
        Next
        Return rets
    End Function

    ''' <summary>
    ''' stopf is cleared here and must be set by the caller from an event handled during DoEvents;
    ''' that sends STOP and returns False, while a nonzero TESR? reply ends the wait with True.
    ''' </summary>
    Public Function ManualTrigger(ByRef stopf As Boolean) As Boolean
        stopf = False
        Dim cstate As String
        ' TESR? is read once before WSGL is sent, and the wait below starts only after that.
        cstate = GetResp("TESR?", 256)
        SendToDSO("WSGL")
        Do
            Application.DoEvents()
            If (stopf) Then
                SendToDSO("STOP")
                Return False
            End If
            cstate = GetResp("TESR?", 256)
        Loop While (CInt(cstate) = 0)
        Return True
    End Function
    ''' <summary>
    ''' Slots 0 to 3 of chstr and wave correspond one to one; the result is the sample count of the
    ''' last channel that returned more than one sample, or 0 if none did.
    ''' </summary>
    Public Function WaveFromDS(ByRef wave() As DSOWaves, chstr() As String, maxwl As Integer) As Integer
        TimepDiv = CSng(GetResp("TDIV?", 256))
        TrigDelay = GetResp("TRDL?", 256)

        ReadDSOCursor()

        Dim ioff, i, chno, waveleng As Integer
        For i = 0 To 3
            If (UCase(chstr(i)) <> "OFF") Then
                ' An entry such as "CH2" gives zero-based channel 1. Every slot is read as wtype 0,
                ' whose format follows the acquisition type, over 10 divisions.
                chno = CInt(Mid(chstr(i), 3, 1)) - 1
                ioff = Get_Wave(0, chno, wave(i), maxwl)
                If ioff > 1 Then waveleng = ioff
            End If

        Next
        Return waveleng
    End Function

    ''' <summary>
    ''' Splits on commas into item, dropping CR and LF, and returns commas plus one; "-2.5,3.1"
    ''' gives "-2.5", "3.1" and 2, and under On Error Resume Next a field past the array's end is
    ''' skipped rather than raising.
    ''' </summary>
    Private Function Get_Items(strL As String, item() As String) As Integer
        On Error Resume Next
        Dim ct, i, ppt, ml As Integer
        Dim st, st1 As String
        ct = 0
        st = ""
        ml = Len(strL)
        For i = 1 To ml
            st1 = Mid(strL, i, 1)
            If st1 = "," Then
                item(ct) = st
                ct = ct + 1
                st = ""
            Else
                If st1 <> vbLf And st1 <> vbCr Then st = st + st1
            End If
        Next i

        item(ct) = st
        Get_Items = ct + 1
        On Error GoTo 0
    End Function

    Private Sub ReadDSOCursor()
        Dim startX As Single
        Dim strA As String
        Dim item(2) As String
        strA = GetResp("CURM?", 80)
        Cursor(0) = 0.02
        Cursor(1) = 9.98
        CursorOn = False
        ' HCUR? is queried only when CURM? starts with "DH"; otherwise the defaults set above
        ' remain in place.
        If strA = "OFF" Or Left(strA, 2) <> "DH" Then Return
        strA = GetResp("HCUR?", 80)
        Get_Items(strA, item)
        ' Adding 5 shifts the reported positions onto the 0-to-10 division scale, so "-3,2" gives
        ' 2 and 7.
        Cursor(0) = Val(item(0)) + 5.0
        Cursor(1) = Val(item(1)) + 5.0
        CursorOn = True
        If Cursor(0) > Cursor(1) Then
            startX = Cursor(1)
            Cursor(1) = Cursor(0)
            Cursor(0) = startX
        End If
    End Sub

    ''' <summary>
    ''' The caller must allocate wave.Wf and wave.Wi; in WORD mode only Wf is written.
    ''' </summary>
    Public Function Get_Wave(wtype As Integer, ch As Integer, ByRef wave As DSOWaves, maxdl As Integer) As Integer
        Get_Wave = GetScaledWaveform(wtype, ch, maxdl, wave.Wf, wave.Wi)
    End Function

    Private Function GetScaledWaveform(wtype As Integer, ch As Integer, wl As Integer, ByRef wave() As Single, ByRef waveI() As Short) As Integer
        ' Return the Scaled Waveform in wave() and the byte waveform in waveI()
        Dim cstate, preamble, oneword As String
        Dim i, wl1, a1 As Integer
        Dim a As Double
        Dim waveb(wl * 2) As Byte
        Dim acqtype As String = "N"
        Dim wsf As Integer = 0
        Dim asize As Double = 1.0
        Dim optstr As String

        ' Channel ch maps to the scope's one-based name, so ch = 1 queries "C2:" and selects
        ' "CH2".
        If (ch < 8) Then
            oneword = "CH" & ch + 1
            optstr = "C" & ch + 1 & ":"
        Else
            optstr = "C1:"
            oneword = "CH1"
        End If
        vdiv(ch) = CSng(GetResp(optstr + "VDIV?", 256))
        voffset(ch) = CSng(GetResp(optstr + "OFST?", 256))
        inv(ch) = Left(GetResp(optstr + "INV?", 256), 3)
        traonoff(ch) = Left(GetResp(optstr + "TRA?", 256), 3)
        acqtype = Left(GetResp("ACQ?", 256), 1)
        ' wtype 0 uses BYTE data for acquisition types N and P and big-endian WORD data otherwise;
        ' wtype 1 always uses WORD with asize 1.25; any other wtype stays BYTE with asize 1.
        If (wtype = 0) Then
            If (acqtype = "N" Or acqtype = "P") Then
                SendToDSO("DTFORM BYTE")
            Else
                SendToDSO("DTBORD H/L")
                SendToDSO("DTFORM WORD")
                wsf = 1
            End If
        ElseIf wtype = 1 Then
            SendToDSO("DTBORD H/L")
            SendToDSO("DTFORM WORD")
            wsf = 1
            asize = 1.25
        End If
        optstr = "DTPOINTS " & wl
        SendToDSO(optstr)
        SendToDSO("DTSTART 0")

        optstr = "WAVESRC " + oneword
        SendToDSO(optstr)

        SendToDSO("DTWAVE?")
        wl1 = GetVBinWave(waveb, wl)
        ' GetVBinWave returns a byte count, so WORD mode halves it into samples: 2000 bytes give
        ' 1000 samples.
        wl1 = CInt(wl1 / (wsf + 1))
        ' With one sample or fewer, the arrays and timing fields are left unchanged, but that
        ' count is still returned.
        If wl1 > 1 Then
            WaveLength = wl1
            ' The record spans 2*(5+wtype) divisions, 10 for wtype 0 and 12 for wtype 1; with
            ' TimepDiv 0.001, wtype 0 and 1000 samples, DeltaX is 1E-5, and StartTime is -0.005
            ' minus TrigDelay.
            DeltaX = CSng((CDbl(TimepDiv) * 2 * (5 + wtype)) / WaveLength)
            StartTime = CSng(-CDbl(TimepDiv) * (5 + wtype) - TrigDelay)
            EndTime = CSng(CDbl(TimepDiv) * (5 + wtype) - TrigDelay)
            If (wsf = 0) Then
                If inv(ch) = "OFF" Then
                    For a1 = 0 To wl1 - 1
                        ' Each byte is read as signed -128 to 127 at 32 counts per division; byte
                        ' 200 becomes -56, so Wi is 72 and the value is -1.75*vdiv*asize -
                        ' voffset.
                        i = waveb(a1)
                        If i > 127 Then i -= 256
                        waveI(a1) = CShort(i + 128)
                        wave(a1) = CSng(i / 32.0F * vdiv(ch) * asize - voffset(ch))
                    Next
                Else
                    For a1 = 0 To wl1 - 1
                        i = waveb(a1)
                        If i > 127 Then i -= 256
                        ' Inverted channels mirror the raw count within 0 to 255 and negate the
                        ' scaled value before the offset is subtracted.
                        waveI(a1) = CShort(255 - (i + 128))
                        wave(a1) = CSng(-CSng(i) / 32.0F * vdiv(ch) * asize - voffset(ch))
                    Next
                End If
            ElseIf (wsf = 1) Then 'WORD Data HI/LO
                If inv(ch) = "OFF" Then
                    For a1 = 0 To wl1 - 1
                        ' High byte first, read as signed 16-bit at 8192 counts per division, so
                        ' bytes 20h and 00h give exactly one division.
                        a = waveb(a1 * 2)
                        a = a * 256.0 + waveb(a1 * 2 + 1)
                        If a > 32767 Then a -= 65536
                        wave(a1) = CSng(CSng(a) / 8192.0F * vdiv(ch) * asize - voffset(ch))
                    Next
                Else
                    For a1 = 0 To wl1 - 1
                        a = waveb(a1 * 2)
                        a = a * 256.0 + waveb(a1 * 2 + 1)
                        If a > 32767 Then a -= 65536
                        wave(a1) = CSng(-CSng(a) / 8192.0F * vdiv(ch) * asize - voffset(ch))
                    Next
                End If
            End If 'end format
        End If
        Return wl1
    End Function
    ''' <summary>
    ''' The array is a reference type, so filling it fills the caller's buffer despite ByVal.
    ''' </summary>
    Private Function GetVBinWave(ByVal wave() As Byte, ByVal wl As Integer) As Integer
        ' Read Binary Data Block
        Dim wavelength, cv, cl As Integer
        Dim scope As Object
        If (ifdevice = "TCP") Then
            scope = ns
        Else
            scope = rs
        End If
        Dim ut As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim ms As New System.IO.MemoryStream()
        Dim bytes(100) As Byte
        Dim numberOfBytesRead As Integer
        Dim responses As String
        Dim acl As Integer
        Dim hl As Integer
        acl = scope.Read(bytes, 0, 2)
        ' bytes(1) is the ASCII digit giving how many length digits follow, capped between 0 and
        ' 99.
        hl = Math.Max(0, Math.Min(CInt(bytes(1)) - 48, bytes.Length - 2))
        acl += scope.Read(bytes, 2, hl)
        ms.Write(bytes, 0, acl)
        responses = ut.GetString(ms.ToArray())
        cv = CInt(Val(Mid(responses, 2, 1)))
        ' "#42000" gives a digit count of 4 and a length of 2000, capped below at 0 and above at
        ' the buffer size minus one.
        wavelength = CInt(Val(Mid(responses, 3, cv)))
        If wavelength < 0 Then wavelength = 0
        If wavelength > wave.Length - 1 Then wavelength = wave.Length - 1

        cl = 0
        Do
            ' Each pass asks for the remaining length plus one extra byte, so a 2000-byte block
            ' ends with cl = 2001 and returns 2000.
            acl = scope.Read(wave, cl, wavelength + 1)
            If acl <= 0 Then Exit Do
            cl += acl
            wavelength -= acl
            Application.DoEvents()
        Loop While wavelength >= 0
        ms.Close()
        Return cl - 1
    End Function
    Public Function GetVSetup(stype As Boolean, ByRef SetupBin() As Byte, ByRef Setup As String) As Integer
        Dim scope As Object
        Dim wl As Integer
        If (ifdevice = "TCP") Then
            scope = ns
        Else
            scope = rs
        End If
        ' stype False reads the binary setup into SetupBin; True reads the text setup into Setup.
        If stype = False Then SendToDSO("DTSTUP?") Else SendToDSO("SETUP?")
        ' Read Binary Data Block
        Dim ut As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim ms As New System.IO.MemoryStream()
        Dim bytes(5000) As Byte
        Dim numberOfBytesRead As Integer
        Dim responses As String
        Dim acl, cl, cv As Integer
        ' The first 10 bytes are taken as the whole header, which matches the 8-digit form that
        ' MakePreAmble builds.
        acl = scope.Read(bytes, 0, 10)
        ms.Write(bytes, 0, acl)
        responses = ut.GetString(ms.ToArray())
        wl = GetPreAmble(responses)
        ms.Close()
        cl = 0
        If stype = False Then 'binary setup
            If wl < 0 Then wl = 0
            If wl > SetupBin.Length - 1 Then wl = SetupBin.Length - 1
            Do
                acl = scope.Read(SetupBin, cl, wl + 1)
                If acl <= 0 Then Exit Do
                cl += acl
                wl -= acl
                Application.DoEvents()
            Loop While wl >= 0
            cl -= 1
        Else
            Dim ms2 As New System.IO.MemoryStream()
            Do
                acl = scope.Read(bytes, 0, bytes.Length)
                Application.DoEvents()
                ms2.Write(bytes, 0, acl)
            Loop While If(ifdevice = "TCP", ns.DataAvailable, rs.BytesToRead > 0)
            Setup = ut.GetString(ms2.ToArray())
            ' The final character of the reply is dropped, and the returned count is the length of
            ' what remains.
            Setup = Left(Setup, Setup.Length - 1)
            cl = Setup.Length
            ms2.Close()
        End If


        Return cl
    End Function
    Public Sub SetVSetup(stype As Boolean, ByRef SetupB() As Byte, ByRef Setup As String, wl As Integer)
        Dim scope As Object
        If (ifdevice = "TCP") Then
            scope = ns
        Else
            scope = rs
        End If

        ' The command goes out as its own LF-terminated line, followed by the "#8" header without
        ' a terminator, then the body with a terminating LF, so SetupB needs at least wl+1
        ' elements.
        If stype = False Then
            SendToDSO("DTSTUP")
            SendToDSO2(MakePreAmble(wl))
            SendToDSOBin(SetupB, wl)
        Else
            SendToDSO("SETUP")
            SendToDSO2(MakePreAmble(wl))
            SendToDSO(Setup)
        End If
    End Sub

    ''' <summary>
    ''' Pads wl to eight digits, so 1234 gives "#800001234"; a value longer than eight digits keeps
    ''' only its last eight.
    ''' </summary>
    Public Function MakePreAmble(wl As Integer) As String
        Dim s1 As String
        Dim s2 As String
        Dim i As Integer
        s1 = "0000000" & wl
        s2 = Right(s1, 8)
        Return "#8" & s2
    End Function
    ''' <summary>
    ''' "#800001234" gives 1234; a non-digit in the second character yields a digit count of 0 and a
    ''' length of 0.
    ''' </summary>
    Public Function GetPreAmble(preamble As String) As Integer
        Dim cv, wl As Integer
        cv = CInt(Val(Mid(preamble, 2, 1)))
        wl = CInt(Val(Mid(preamble, 3, cv)))
        Return wl
    End Function

End Class
Public Structure PointD
    Public x As Double
    Public y As Double
    Public Sub New(xc As Double, yc As Double)
        x = xc
        y = yc
    End Sub

End Structure

''' <summary>
''' One channel's record: Wf in volts, Wi the raw counts.
''' </summary>
Public Structure DSOWaves
    Public Wf() As Single
    Public Wi() As Short
    Public Wfs() As Single
    Public Wis() As Short
End Structure

''' <summary>
''' The oscilloscope's interface; -1 stands for none.
''' </summary>
Public Enum IO_INTERFACE
    RS232C = 0
    TCP = 1
    USBVISA = 2
End Enum

''' <summary>
''' DevSelCombo's entries: index 0 reads a 10-division record, index 1 a 12-division one.
''' </summary>
Public Enum REMOTESTREAMDAQ
    DS2000MSO7000 = 0
    MDO4000 = 1
End Enum
