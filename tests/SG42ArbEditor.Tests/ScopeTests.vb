Imports InstrumentStandIn

''' <summary>
''' オシロ入力 波形転送 against the instrument stand-in, run in this process.
''' </summary>
Public Class ScopeTests

    ''' <summary>
    ''' DS54/55/56** reads BYTE at 32 counts a division; DS8*000 reads WORD at 8192 and scales by 1.25.
    ''' </summary>
    <Theory>
    <InlineData(0, 1, 32, 1.0)>
    <InlineData(1, 2, 8192, 1.25)>
    Public Sub TransferShowsTheChannelsRecord(device As Integer, channel As Integer, countsPerDiv As Integer, scale As Double)
        ' Device 0 reads byte data at 32 counts per division, and device 1 reads word data at 8192
        ' counts per division with a 1.25 scale. The transfer puts the chosen channel's record
        ' into Wavef and sets the points and amplitude to match.
        Using app As New App()
            app.WithInstruments("0", Sub()
                app.Run(Sub()
                            app.Main.IPAddress.Text = "127.0.0.1"
                            app.Main.DevSelCombo.SelectedIndex = device
                            app.Main.AIChCombo.SelectedIndex = channel - 1
                            App.Raise(app.Main.DSDaqStart, "Click")
                        End Sub, App.Answer(DialogResult.OK))
            End Sub)
            ' The checks run after WithInstruments has returned, on the form's thread, against the
            ' wave that is already transferred.
            app.Run(Sub()
                        Dim n As Integer = Instruments.RecordLength
                        Dim peak As Double = 0
                        For i As Integer = 0 To n - 1 Step 7
                            ' Expected volts quantise the divisions to the count step before
                            ' scaling. For example, 2.3 divisions at 32 counts is Round(73.6) =
                            ' 74, which is 2.3125 divisions, then times volts per division and
                            ' scale, minus the channel offset.
                            Dim volts As Double = Math.Round(Instruments.WaveDivisions(channel, i, n) * countsPerDiv) / countsPerDiv *
                                Instruments.VoltsPerDiv(channel - 1) * scale - Instruments.Offsets(channel - 1)
                            Assert.Equal(volts, app.Main.Wavef(i), 4)
                        Next
                        For i As Integer = 0 To n - 1
                            peak = Math.Max(peak, Math.Abs(app.Main.Wavef(i)))
                        Next
                        Assert.Equal(CStr(n), app.Main.DLPoints.Text)
                        Assert.Equal(n, app.Main.DispPoints)
                        ' DLAmple is twice the largest absolute sample, compared to four decimals.
                        Assert.Equal(Math.Round(peak * 2, 4), CDbl(app.Main.DLAmple.Text), 4)
                        Assert.Equal("StandIn,Scope stand-in,0,1.0", app.Main.IdnQuery.Text)
                        Assert.Equal("オシロ波形転送完了.", app.Main.ToolStripStatusLabel1.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CancelStopsAndAMissingScopeShowsTheError()
        Using app As New App()
            app.Run(Sub()
                        app.Main.IPAddress.Text = "127.0.0.1"
                        App.Raise(app.Main.DSDaqStart, "Click")
                        Assert.Equal("オシロ波形転送中止.", app.Main.ToolStripStatusLabel1.Text)
                        App.Raise(app.Main.DSDaqStart, "Click")
                        Assert.Equal("オシロ関連エラー.", app.Main.ToolStripStatusLabel1.Text)
                    End Sub, App.Answer(DialogResult.Cancel), App.Answer(DialogResult.OK), App.Answer(DialogResult.OK))
        End Using
    End Sub

    <Fact>
    Public Sub AFailedTransferPutsTheScopeBackToLocalAndCloses()
        ' A bare TCP listener on the scope port answers *IDN? and replies "fast" to TDIV?, and the
        ' transfer then ends with the error shown below. ReuseAddress lets the port be bound again
        ' even if an earlier test left it in a waiting state.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, Instruments.ScopePort)
        listener.Server.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.ReuseAddress, True)
        listener.Start()
        Dim received As New Text.StringBuilder
        Dim scope As Tasks.Task = Tasks.Task.Run(Sub()
                                                     Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient(), reader As New StreamReader(client.GetStream()),
                                                           writer As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbLf}
                                                         ' Every received line is recorded until the client
                                                         ' closes the connection, when ReadLine returns
                                                         ' Nothing and the task ends.
                                                         Dim line As String = reader.ReadLine()
                                                         Do While line IsNot Nothing
                                                             received.AppendLine(line)
                                                             If line = "*IDN?" Then writer.WriteLine("Scope")
                                                             If line = "TDIV?" Then writer.WriteLine("fast")
                                                             line = reader.ReadLine()
                                                         Loop
                                                     End Using
                                                 End Sub)
        Try
            Using app As New App()
                app.Run(Sub()
                            app.Main.IPAddress.Text = "127.0.0.1"
                            App.Raise(app.Main.DSDaqStart, "Click")
                            Assert.Equal("オシロ関連エラー.", app.Main.ToolStripStatusLabel1.Text)
                        End Sub, App.Answer(DialogResult.OK), App.Answer(DialogResult.OK))
                ' The task finishes only once the client has closed the socket. The last command
                ' it sent must be GTL, which returns the instrument to local control.
                Assert.True(scope.Wait(10000), "the connection stayed open")
                Assert.EndsWith("GTL", received.ToString().TrimEnd())
            End Using
        Finally
            ' Stopping the listener in Finally frees the port even when an assert above fails.
            listener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' WaveFromDS reads each slot as DS54/55/56** does: the format by the acquisition type, over 10
    ''' divisions.
    ''' </summary>
    <Fact>
    Public Sub EverySlotOfAMultiChannelReadHasTheSameTimeSpan()
        ' Here Instruments is started directly, without an App. DSOCtrl talks to it over the scope
        ' port, and only slot 2 ("CH2") of the four is requested.
        Dim standIn As New Instruments("0", Path.GetTempFileName())
        standIn.Start()
        Try
            Dim dso As New DSOCtrl(Nothing, "127.0.0.1", Instruments.ScopePort, 0)
            Dim waves(3) As DSOWaves
            For i As Integer = 0 To 3
                ' ReDim (1000) gives 1001 elements per array, enough for the 1000 points
                ' requested.
                ReDim waves(i).Wf(1000)
                ReDim waves(i).Wi(1000)
            Next
            Assert.Equal(1000, dso.WaveFromDS(waves, {"OFF", "OFF", "CH2", "OFF"}, 1000))
            dso.Close()
            ' DeltaX spreads 10 divisions over the 1000 points read, so each point is TimePerDiv ×
            ' 10 / 1000 apart.
            Assert.Equal(CDbl(Instruments.TimePerDiv) * 10 / 1000, dso.DeltaX, 9)
            ' Slot 2 holds channel 2 quantised at 32 counts per division, scaled with the second
            ' entry of VoltsPerDiv and Offsets.
            Assert.Equal(Math.Round(Instruments.WaveDivisions(2, 100, 1000) * 32) / 32 * Instruments.VoltsPerDiv(1) - Instruments.Offsets(1), waves(2).Wf(100), 5)
        Finally
            standIn.Stop()
        End Try
    End Sub
End Class
