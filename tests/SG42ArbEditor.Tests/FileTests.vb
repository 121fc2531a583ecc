''' <summary>
''' データ格納 / データ読出し and CSV/TAB ファイル読出し.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Saves a 3000-sample wave together with its settings, changes each saved value, then recalls
    ''' the file and checks that every value came back. The first dialog answer goes to the save and
    ''' the second to the open, and both point at the same path.
    ''' </summary>
    <Fact>
    Public Sub SavedWaveAndSidecarReadBack()
        Using app As New App()
            Dim file As String = Path.Combine(app.Dir, "wave.dat")
            app.Run(Sub()
                        With app.Main
                            For i As Integer = 0 To 2999
                                ' Sample i is sin(i / 100), so sample 1500 holds sin(15). The
                                ' recall must restore that value after it is zeroed below.
                                .Wavef(i) = CSng(Math.Sin(i / 100.0))
                            Next
                            .DispPoints = 3000
                            .DLPoints.Text = "3000"
                            .pscale(0) = New PointD(0, -1.5)
                            .pscale(1) = New PointD(3000, 1.5)
                            .DLAmple.Text = "2"
                            .DLOffset.Text = "0.5"
                            .YFullScale = 1
                            App.Raise(.SaveData, "Click")
                            ' Each value set here differs from the saved one, so the asserts after
                            ' RecallData can pass only if the recall restored it.
                            .DispPoints = 10
                            .DLPoints.Text = "10"
                            .DLAmple.Text = "9"
                            .DLOffset.Text = "0"
                            .pscale(1) = New PointD(10, 9)
                            .YFullScale = 5
                            .Wavef(1500) = 0
                            App.Raise(.RecallData, "Click")
                            Assert.Equal(3000, .DispPoints)
                            Assert.Equal("3000", .DLPoints.Text)
                            Assert.Equal("2", .DLAmple.Text)
                            Assert.Equal("0.5", .DLOffset.Text)
                            Assert.Equal(1.0, .YFullScale)
                            Assert.Equal(3000.0, .pscale(1).x)
                            Assert.Equal(CSng(Math.Sin(15.0)), .Wavef(1500))
                            Assert.Equal("波形データ読出し完了.", .ToolStripStatusLabel1.Text)
                        End With
                    End Sub, App.ChooseFile(app.Main.SaveFileDialog, file), App.ChooseFile(app.Main.OpenFileDialog, file))
            ' Saving also writes wave.TXT beside wave.dat, with the same base name.
            Assert.True(IO.File.Exists(Path.Combine(app.Dir, "wave.TXT")))
            ' Cutting the saved file down to its first 4000 bytes makes the next recall fail, and
            ' the status bar then shows the read error instead of the completion message.
            IO.File.WriteAllBytes(file, IO.File.ReadAllBytes(file).Take(4000).ToArray())
            app.Run(Sub()
                        App.Raise(app.Main.RecallData, "Click")
                        Assert.Equal("波形データ読出しエラー.", app.Main.ToolStripStatusLabel1.Text)
                    End Sub, App.ChooseFile(app.Main.OpenFileDialog, file))
        End Using
    End Sub

    ''' <summary>
    ''' Runs once with comma-separated lines and once with tab-separated lines. The file is the
    ''' same: one header line, then three rows of time and volts.
    ''' </summary>
    <Theory>
    <InlineData(",")>
    <InlineData(vbTab)>
    Public Sub CsvReadTakesOneColumnAfterTheSkippedLines(separator As String)
        Using app As New App()
            Dim file As String = Path.Combine(app.Dir, "data.csv")
            IO.File.WriteAllLines(file, {"time" & separator & "volts", "0" & separator & "0.5", "1" & separator & "-1.5", "2" & separator & "1"})
            app.Run(Sub()
                        With app.Main
                            ' With one line skipped, column 2 (counted from 1) and CsvDataRate 2,
                            ' the volts column 0.5, -1.5, 1 loads as 1, -3, 2. Each value is
                            ' doubled, and there are three samples.
                            .SkipLines.Text = "1"
                            .ColNo.Text = "2"
                            .CsvDataRate.Text = "2"
                            App.Raise(.ReadCSVFile, "Click")
                            Assert.Equal(1.0F, .Wavef(0))
                            Assert.Equal(-3.0F, .Wavef(1))
                            Assert.Equal(2.0F, .Wavef(2))
                            Assert.Equal("3", .DLPoints.Text)
                            ' DLAmple is twice the largest magnitude: |-3| × 2 = 6, not max - min
                            ' (5).
                            Assert.Equal("6", .DLAmple.Text)
                            Assert.Equal("波形データ読出し完了.", .ToolStripStatusLabel1.Text)
                        End With
                    End Sub, App.ChooseFile(app.Main.OpenFileDialog, file))
        End Using
    End Sub

    <Fact>
    Public Sub CsvReadOfAFileWithNoDataShowsTheError()
        Using app As New App()
            Dim file As String = Path.Combine(app.Dir, "empty.csv")
            ' A file with no lines at all must give the read error rather than an empty wave.
            IO.File.WriteAllText(file, "")
            app.Run(Sub()
                        App.Raise(app.Main.ReadCSVFile, "Click")
                        Assert.Equal("波形データ読出しエラー.", app.Main.ToolStripStatusLabel1.Text)
                    End Sub, App.ChooseFile(app.Main.OpenFileDialog, file))
        End Using
    End Sub
End Class
