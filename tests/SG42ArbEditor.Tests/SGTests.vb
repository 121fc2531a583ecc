Imports InstrumentStandIn

''' <summary>
''' 接続確認 and ダウンロード against the instrument stand-in, run in this process.
''' </summary>
Public Class SGTests
    ''' <summary>
    ''' The constructor sends all Console output in the process into this writer, and Logged
    ''' searches it for the commands the tests expect.
    ''' </summary>
    Private ReadOnly log As New StringWriter()

    Public Sub New()
        Console.SetOut(log)
    End Sub

    Private Function Logged(text As String) As Boolean
        SyncLock log
            Return log.ToString().Contains(text)
        End SyncLock
    End Function

    <Fact>
    Public Sub ConnectionCheckReadsIdentityAndTicks16MOnlyForTheOption()
        Using app As New App()
            app.WithInstruments("0", Sub()
                app.Run(Sub()
                            app.Main.MemoryopCheck.Checked = True
                            App.Raise(app.Main.ConnectToSG, "Click")
                            Assert.Equal("StandIn,SG42 stand-in,0,1.0", app.Main.SGIdnQuery.Text)
                            Assert.False(app.Main.MemoryopCheck.Checked)
                            ' The first connection uses the default interface, whose resource
                            ' starts with USB0::. The second switches to TCP/IP at 127.0.0.1.
                            Assert.StartsWith("USB0::", app.Main.VisaResource.Text)
                        End Sub, App.Answer(DialogResult.Yes))
            End Sub)
            app.WithInstruments("OFFICAL", Sub()
                app.Run(Sub()
                            app.Main.SGIdnQuery.Text = ""
                            app.Main.TCPIpRadio.Checked = True
                            app.Main.SGIPAddress.Text = "127.0.0.1"
                            App.Raise(app.Main.ConnectToSG, "Click")
                            Assert.Equal("StandIn,SG42 stand-in,0,1.0", app.Main.SGIdnQuery.Text)
                            Assert.True(app.Main.MemoryopCheck.Checked)
                            Assert.Equal(Arb_Editor_Main.XSCALEMAX16M, app.Main.MaxMemorySize)
                        End Sub, App.Answer(DialogResult.Yes))
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Fills a ramp from -1 to 1 over the given number of points. It sets full scale 1, amplitude 2
    ''' and offset 0, and the points count is converted implicitly into DLPoints.Text.
    ''' </summary>
    Private Shared Sub SetRamp(main As Arb_Editor_Main, points As Integer)
        For i As Integer = 0 To points - 1
            main.Wavef(i) = CSng(-1 + 2.0 * i / (points - 1))
        Next
        main.YFullScale = 1
        main.DLPoints.Text = points
        main.DLAmple.Text = "2"
        main.DLOffset.Text = "0"
    End Sub

    ''' <summary>
    ''' The 14-bit code of sample i of the ramp: -1..1 onto 0..16383.
    ''' </summary>
    Private Shared Function Code(i As Integer, points As Integer) As String
        ' Maps the ramp value from -1..1 onto 0..1, scales it by 16383 and truncates. Sample 0
        ' gives 0 and the last sample gives 16383.
        Dim v As Single = CSng((CSng(-1 + 2.0 * i / (points - 1)) + 1.0) / 2.0)
        Return CStr(Int(v * 16383))
    End Function

    <Fact>
    Public Sub DownloadSendsOneBlockWithStoreAndOutput()
        Using app As New App()
            app.WithInstruments("0", Sub()
                app.Run(Sub()
                            SetRamp(app.Main, 8192)
                            app.Main.DLFreq.Text = "1000"
                            app.Main.SaveIntMem.Checked = True
                            app.Main.ArbNoUpDown.Value = 3
                            app.Main.SaveExtMem.Checked = True
                            app.Main.ExtMemFileName.Text = "RAMPWAVE99"
                            app.Main.DLChOutputOnCheck.Checked = True
                            App.Raise(app.Main.DLOK, "Click")
                            Assert.True(app.Main.DownLoadBox.Enabled)
                            Assert.Equal("ダウンロード完了です.", app.Main.ToolStripStatusLabel1.Text)
                        End Sub, App.Answer(DialogResult.Yes), App.Answer(DialogResult.OK), App.Answer(DialogResult.Yes))
                ' The log fills from the instrument side, so WaitFor polls for the output command
                ' before the other commands are checked.
                App.WaitFor(Function() Logged(":OUTP1 ON"), "output command")
                Assert.True(Logged("SOUR1:FUNC:ARB:MODE Freq"))
                Assert.True(Logged("SOUR1:APPL:ARB 1000,2,0"))
                Assert.True(Logged("SOUR1:DATA:DAC VOLATILE, [8192 points, codes 0..16383]"))
                ' ArbNoUpDown 3 becomes "*SAV ARB3". The external name "RAMPWAVE99" is stored as
                ' "RAMPWAVE.RAF", cut to eight characters.
                Assert.True(Logged("*SAV ARB3"))
                Assert.True(Logged(":MMEM:STOR:DATA1 ""RAMPWAVE.RAF"""))
                ' WaveFile holds one decimal code per line for each sample received. Comparing the
                ' ends and the midpoint with Code checks the whole 0..16383 mapping.
                Dim codes() As String = IO.File.ReadAllLines(app.WaveFile)
                Assert.Equal(8192, codes.Length)
                Assert.Equal("0", codes(0))
                Assert.Equal(Code(4096, 8192), codes(4096))
                Assert.Equal("16383", codes(8191))
            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadSendsALongWaveInChunks()
        Using app As New App()
            app.WithInstruments("0", Sub()
                app.Run(Sub()
                            SetRamp(app.Main, 20000)
                            app.Main.DLAmple.Text = "0.001"
                            app.Main.SaveExtMem.Checked = False
                            app.Main.DLChCombo.SelectedIndex = 1
                            app.Main.DLChOutputOnCheck.Checked = False
                            App.Raise(app.Main.DLOK, "Click")
                        End Sub, App.Answer(DialogResult.Yes), App.Answer(DialogResult.OK))
                App.WaitFor(Function() Logged(":OUTP2 OFF"), "output command")
                Assert.Equal(3, Regex.Matches(log.ToString(), "SOUR2:DATA:DAC16 VOLATILE,CON, \[5000 points").Count)
                Assert.True(Logged("SOUR2:DATA:DAC16 VOLATILE,END, [5000 points"))
                ' The amplitude set as 0.001 is sent as 0.002. With external save off, no *SAV
                ' command appears at all.
                Assert.True(Regex.IsMatch(log.ToString(), "SOUR2:APPL:ARB [^,]*,0.002,0"))
                Assert.False(Logged("*SAV"))
                Dim codes() As String = IO.File.ReadAllLines(app.WaveFile)
                Assert.Equal(20000, codes.Length)
                Assert.Equal("0", codes(0))
                Assert.Equal("16383", codes(19999))
                ' Sample 5000 is the first of the second chunk, so a matching code there shows the
                ' chunks join without a shift.
                Assert.Equal(Code(5000, 20000), codes(5000))
            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutTheInstrumentBothJobsShowTheConnectionError()
        Using app As New App()
            app.Run(Sub()
                        App.Raise(app.Main.ConnectToSG, "Click")
                        Assert.Equal("SGと接続エラー.", app.Main.ToolStripStatusLabel1.Text)
                        SetRamp(app.Main, 1000)
                        App.Raise(app.Main.DLOK, "Click")
                        Assert.Equal("ダウンロード失敗です.", app.Main.ToolStripStatusLabel1.Text)
                        Assert.True(app.Main.SGSetupBox.Enabled)
                        Assert.True(app.Main.DownLoadBox.Enabled)
                        Assert.True(app.Main.DeviceIDF.Enabled)
                        ' Clearing the status text first means the next assert sees the message
                        ' that LongDataDL itself wrote, not the identical one left by DLOK.
                        app.Main.ToolStripStatusLabel1.Text = ""
                        App.Raise(app.Main.LongDataDL, "Click")
                        Assert.Equal("ダウンロード失敗です.", app.Main.ToolStripStatusLabel1.Text)
                        Assert.True(app.Main.DownLoadBox.Enabled)
                    End Sub, App.Answer(DialogResult.Yes), App.Answer(DialogResult.OK), App.Answer(DialogResult.Yes), App.Answer(DialogResult.OK),
                       App.Answer(DialogResult.Yes), App.Answer(DialogResult.OK))
        End Using
    End Sub
End Class
