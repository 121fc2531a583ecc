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
        Using app As New App()
            app.WithInstruments("0", Sub()
                app.Run(Sub()
                            app.Main.IPAddress.Text = "127.0.0.1"
                            app.Main.DevSelCombo.SelectedIndex = device
                            app.Main.AIChCombo.SelectedIndex = channel - 1
                            App.Raise(app.Main.DSDaqStart, "Click")
                        End Sub, App.Answer(DialogResult.OK))
            End Sub)
            app.Run(Sub()
                        Dim n As Integer = Instruments.RecordLength
                        Dim peak As Double = 0
                        For i As Integer = 0 To n - 1 Step 7
                            Dim volts As Double = Math.Round(Instruments.WaveDivisions(channel, i, n) * countsPerDiv) / countsPerDiv *
                                Instruments.VoltsPerDiv(channel - 1) * scale - Instruments.Offsets(channel - 1)
                            Assert.Equal(volts, app.Main.Wavef(i), 4)
                        Next
                        For i As Integer = 0 To n - 1
                            peak = Math.Max(peak, Math.Abs(app.Main.Wavef(i)))
                        Next
                        Assert.Equal(CStr(n), app.Main.DLPoints.Text)
                        Assert.Equal(n, app.Main.DispPoints)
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
End Class
