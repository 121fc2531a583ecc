' Stand-in for the two devices that SG42 Arb Editor reaches: a signal generator on 127.0.0.1:5025
' and an oscilloscope on 127.0.0.1:5198. It prints what it receives. As the SG it answers *IDN?
' and *OPT?, takes LF-terminated commands and #5nnnnn definite-length blocks, and writes each
' received waveform (chunks joined) to a file, one 14-bit code a line. As the scope it answers
' the queries of DSOCtrl from its own settings and DTWAVE? with a computed waveform.
' Usage: mono InstrumentStandIn.exe [--option OPT] [--out FILE]
Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class Instruments
    Public Const SGPort As Integer = 5025
    Public Const ScopePort As Integer = 5198
    Public Const RecordLength As Integer = 10000
    Public Const TimePerDiv As String = "1E-03"
    ' Volts per division and offset of CH1..CH4, and again of CH5..CH8.
    Public Shared ReadOnly VoltsPerDiv() As Double = {0.5, 1.0, 2.0, 0.2}
    Public Shared ReadOnly Offsets() As Double = {0.0, 0.25, 0.0, 0.0}

    Private ReadOnly sgOption As String
    Private ReadOnly waveFile As String
    Private ReadOnly listeners As New List(Of TcpListener)
    Private Shared ReadOnly printLock As New Object

    Public Sub New(sgOption As String, waveFile As String)
        Me.sgOption = sgOption
        Me.waveFile = waveFile
    End Sub

    Public Shared Sub Main(args() As String)
        Dim opt As String = "0"
        Dim out As String = "sg_wave.txt"
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--option" Then opt = args(i + 1)
            If args(i) = "--out" Then out = args(i + 1)
        Next
        Dim standIn As New Instruments(opt, out)
        standIn.Start()
        Print("listening on 127.0.0.1:" & SGPort & " (SG) and 127.0.0.1:" & ScopePort & " (scope)")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub Start()
        Listen(SGPort, AddressOf ServeSG)
        Listen(ScopePort, AddressOf ServeScope)
    End Sub

    Public Sub [Stop]()
        For Each l As TcpListener In listeners
            l.Stop()
        Next
    End Sub

    Private Sub Listen(port As Integer, serve As Action(Of NetworkStream))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        listeners.Add(listener)
        Dim t As New Thread(Sub()
                                Try
                                    Do
                                        Dim client As TcpClient = listener.AcceptTcpClient()
                                        Dim c As New Thread(Sub()
                                                                Using client
                                                                    Try
                                                                        serve(client.GetStream())
                                                                    Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is SocketException
                                                                    End Try
                                                                End Using
                                                            End Sub)
                                        c.IsBackground = True
                                        c.Start()
                                    Loop
                                Catch ex As SocketException
                                End Try
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Shared Sub Print(line As String)
        SyncLock printLock
            Console.WriteLine(line)
        End SyncLock
    End Sub

    Private Shared Sub Reply(s As NetworkStream, text As String)
        Dim b() As Byte = Encoding.ASCII.GetBytes(text & vbLf)
        s.Write(b, 0, b.Length)
    End Sub

    Private Shared Function ReadExactly(s As NetworkStream, count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim got As Integer = 0
        Do While got < count
            Dim n As Integer = s.Read(data, got, count - got)
            If n <= 0 Then Throw New IO.IOException("block cut short")
            got += n
        Loop
        Return data
    End Function

    ' ---- signal generator ----

    Private Sub ServeSG(s As NetworkStream)
        Dim cmd As New StringBuilder
        Dim codes As New List(Of Integer)
        Do
            Dim b As Integer = s.ReadByte()
            If b < 0 Then Exit Do
            If b = 10 Then
                SGCommand(s, cmd.ToString())
                cmd.Clear()
            ElseIf b = AscW("#"c) Then
                Dim digits As Integer = s.ReadByte() - AscW("0"c)
                Dim length As Integer = CInt(Encoding.ASCII.GetString(ReadExactly(s, digits)))
                SGBlock(cmd.ToString(), ReadExactly(s, length), codes)
                cmd.Clear()
            ElseIf b <> 13 Then
                cmd.Append(ChrW(b))
            End If
        Loop
        If cmd.Length > 0 Then SGCommand(s, cmd.ToString())
    End Sub

    Private Sub SGCommand(s As NetworkStream, cmd As String)
        Print("SG< " & cmd)
        Select Case cmd.Trim().ToUpperInvariant()
            Case "*IDN?"
                Reply(s, "StandIn,SG42 stand-in,0,1.0")
            Case "*OPT?"
                Reply(s, sgOption)
        End Select
    End Sub

    ''' <summary>
    ''' A block holds two bytes a point, low byte first. A ",CON," block is kept until the block
    ''' that ends the wave, then the whole wave goes to the file.
    ''' </summary>
    Private Sub SGBlock(header As String, data() As Byte, codes As List(Of Integer))
        Dim points As Integer = data.Length \ 2
        Dim lo As Integer = Integer.MaxValue
        Dim hi As Integer = Integer.MinValue
        For i As Integer = 0 To points - 1
            Dim code As Integer = data(2 * i) Or (CInt(data(2 * i + 1)) << 8)
            codes.Add(code)
            lo = Math.Min(lo, code)
            hi = Math.Max(hi, code)
        Next
        Print("SG< " & header & " [" & points & " points, codes " & lo & ".." & hi & "]")
        If header.ToUpperInvariant().Contains(",CON,") Then Return
        IO.File.WriteAllLines(waveFile, codes.ConvertAll(Function(c) c.ToString()).ToArray())
        Print("SG  wave of " & codes.Count & " points written to " & waveFile)
        codes.Clear()
    End Sub

    ' ---- oscilloscope ----

    Private Sub ServeScope(s As NetworkStream)
        Dim word As Boolean = False
        Dim points As Integer = RecordLength
        Dim channel As Integer = 1
        Dim line As New StringBuilder
        Do
            Dim b As Integer = s.ReadByte()
            If b < 0 Then Exit Do
            If b = 13 Then Continue Do
            If b <> 10 Then
                line.Append(ChrW(b))
                Continue Do
            End If
            Print("DSO< " & line.ToString())
            For Each part As String In line.ToString().Split(";"c)
                Dim cmd As String = part.Trim().ToUpperInvariant()
                Dim ch As Integer = If(cmd.StartsWith("C") AndAlso cmd.Length > 2 AndAlso cmd(2) = ":"c, Val(cmd.Substring(1, 1)), 0)
                If cmd = "*IDN?" Then
                    Reply(s, "StandIn,Scope stand-in,0,1.0")
                ElseIf cmd = "TDIV?" Then
                    Reply(s, TimePerDiv)
                ElseIf cmd = "TRDL?" Then
                    Reply(s, "0")
                ElseIf cmd = "ACQ?" Then
                    Reply(s, "N")
                ElseIf cmd = "CURM?" Then
                    Reply(s, "OFF")
                ElseIf cmd.EndsWith(":VDIV?") Then
                    Reply(s, VoltsPerDiv((ch - 1) Mod 4).ToString(Globalization.CultureInfo.InvariantCulture))
                ElseIf cmd.EndsWith(":OFST?") Then
                    Reply(s, Offsets((ch - 1) Mod 4).ToString(Globalization.CultureInfo.InvariantCulture))
                ElseIf cmd.EndsWith(":INV?") Then
                    Reply(s, "OFF")
                ElseIf cmd.EndsWith(":TRA?") Then
                    Reply(s, "ON")
                ElseIf cmd.StartsWith("DTFORM ") Then
                    word = (cmd = "DTFORM WORD")
                ElseIf cmd.StartsWith("DTPOINTS ") Then
                    points = Math.Min(CInt(cmd.Substring(9)), RecordLength)
                ElseIf cmd.StartsWith("WAVESRC CH") Then
                    channel = CInt(cmd.Substring(10))
                ElseIf cmd = "DTWAVE?" Then
                    SendWave(s, channel, points, word)
                End If
            Next
            line.Clear()
        Loop
    End Sub

    ''' <summary>
    ''' The wave of channel n is n cycles of a sine 3 divisions high, in BYTE (signed, 32 counts a
    ''' division) or WORD (high byte first, 8192 counts a division), sent as "#" n length, the
    ''' bytes and a closing LF.
    ''' </summary>
    Public Shared Function WaveDivisions(channel As Integer, i As Integer, points As Integer) As Double
        Return 3.0 * Math.Sin(2 * Math.PI * channel * i / points)
    End Function

    Private Shared Sub SendWave(s As NetworkStream, channel As Integer, points As Integer, word As Boolean)
        Dim size As Integer = If(word, 2, 1)
        Dim data(points * size - 1) As Byte
        For i As Integer = 0 To points - 1
            If word Then
                Dim c As Integer = CInt(Math.Round(WaveDivisions(channel, i, points) * 8192)) And &HFFFF
                data(2 * i) = CByte(c >> 8)
                data(2 * i + 1) = CByte(c And &HFF)
            Else
                data(i) = CByte(CInt(Math.Round(WaveDivisions(channel, i, points) * 32)) And &HFF)
            End If
        Next
        Dim len As String = data.Length.ToString()
        Dim header() As Byte = Encoding.ASCII.GetBytes("#" & len.Length & len)
        Dim all(header.Length + data.Length) As Byte
        header.CopyTo(all, 0)
        data.CopyTo(all, header.Length)
        all(all.Length - 1) = 10
        s.Write(all, 0, all.Length)
        Print("DSO> CH" & channel & " " & points & " points " & If(word, "WORD", "BYTE"))
    End Sub
End Class
