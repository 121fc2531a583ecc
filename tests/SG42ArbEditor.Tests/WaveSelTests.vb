''' <summary>
''' 波形選択: 新規, 挿入, 戻す, 編集波形, 点列接続 with its grid, OK, and the dialog's resume files.
''' </summary>
Public Class WaveSelTests

    ''' <summary>
    ''' One cycle per 500 samples, which matches two cycles over 0..999.
    ''' </summary>
    Private Shared Function Sine(i As Integer) As Single
        Return CSng(Math.Sin(2 * Math.PI * i / 500))
    End Function

    <Fact>
    Public Sub NewInsertUndoAndOKPutTheWaveIntoTheEditor()
        Using app As New App()
            app.Run(Sub()
                        App.Raise(app.Main.OpenWaveSelForm, "Click")
                        With App.Forms().WaveSelDialog
                            .FuncSelCombo.SelectedIndex = 0
                            .WFRange1UD.Value = 0
                            .WFRange2UD.Value = 999
                            .WFCyclesUD.Value = 2
                            .WFAmplitude.Text = "2"
                            .WFOffset.Text = "0"
                            App.Raise(.SelectFunc, "Click")
                            Assert.Equal(Sine(125), .Wavef(125), 5)
                            Assert.Equal(0.0F, .Wavef(1000))
                            .FuncSelCombo.SelectedIndex = 5
                            .WFOffset.Text = "0.3"
                            .WFRange1UD.Value = 200
                            .WFRange2UD.Value = 299
                            App.Raise(.InsertWave, "Click")
                            Assert.Equal(0.3F, .Wavef(250), 5)
                            Assert.Equal(Sine(350), .Wavef(350), 5)
                            App.Raise(.UndoWave, "Click")
                            Assert.Equal(Sine(250), .Wavef(250), 5)
                            .WFRange1UD.Value = 0
                            .WFRange2UD.Value = 999
                            ' Index 5 and offset 0.3 are still selected, so this SelectFunc makes
                            ' the whole range 0.3 until the undo that follows.
                            App.Raise(.SelectFunc, "Click")
                            Assert.Equal(0.3F, .Wavef(125), 5)
                            App.Raise(.UndoWave, "Click")
                            Assert.Equal(Sine(125), .Wavef(125), 5)
                            App.Raise(.OK_Button, "Click")
                        End With
                        Assert.Equal(Sine(125), app.Main.Wavef(125), 5)
                        Assert.Equal("1000", app.Main.DLPoints.Text)
                        Assert.Equal(1000, app.Main.DispPoints)
                        Assert.Equal("2", app.Main.DLAmple.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PointsJoinFromTheGridWhoseRowsAreSavedReadClearedInsertedAndDeleted()
        Using app As New App()
            Dim file As String = Path.Combine(app.Dir, "points.csv")
            app.Run(Sub()
                        For i As Integer = 0 To 99
                            app.Main.Wavef(i) = 0.25
                        Next
                        app.Main.DispPoints = 100
                        App.Raise(app.Main.OpenWaveSelForm, "Click")
                        With App.Forms().WaveSelDialog
                            App.Raise(.Redisplay, "Click")
                            Assert.Equal(99D, .WFRange2UD.Value)
                            Assert.Equal(0.25F, .Wavef(50))
                            .DataGridView1.Rows.Clear()
                            .DataGridView1.Rows.Add("0", "0")
                            .DataGridView1.Rows.Add("10", "1")
                            .DataGridView1.Rows.Add("20", "-1")
                            App.Raise(.SeriesPoints, "Click")
                            Assert.Equal(0.5F, .Wavef(5), 5)
                            Assert.Equal(0.0F, .Wavef(15), 5)
                            Assert.Equal(0.25F, .Wavef(50))
                        End With
                    End Sub)
            ' Invoke fetches the dialog on the form's thread so the same reference can be used in
            ' the later Run calls.
            Dim dlg As WaveSelDialog = app.Main.Invoke(Function() App.Forms().WaveSelDialog)
            app.Run(Sub() App.Raise(dlg.SaveData, "Click"), App.ChooseFile(dlg.SaveFileDialog, file))
            ' SaveData writes each grid row as its row number, x and y. The last line, "3,,", is
            ' the grid's empty new row.
            Assert.StartsWith("0,0,0" & vbCrLf & "1,10,1" & vbCrLf & "2,20,-1" & vbCrLf & "3,,", IO.File.ReadAllText(file))
            app.Run(Sub()
                        App.Raise(dlg.ClearList, "Click")
                        ' ClearList leaves only the new row, and CutRow on that row leaves the
                        ' count at one.
                        Assert.Equal(1, dlg.DataGridView1.RowCount)
                        App.Raise(dlg.CutRow, "Click")
                        Assert.Equal(1, dlg.DataGridView1.RowCount)
                        App.Raise(dlg.RecallData, "Click")
                        Assert.Equal("20", dlg.DataGridView1(0, 2).Value)
                        dlg.DataGridView1.CurrentCell = dlg.DataGridView1(0, 1)
                        ' InsertLine puts an empty row at the current row 1, pushing x "10" down
                        ' to row 2. Cutting row 1 again brings "10" back up, with y "-1" still on
                        ' row 2.
                        App.Raise(dlg.InsertLine, "Click")
                        Assert.Equal("", dlg.DataGridView1(0, 1).Value)
                        Assert.Equal("10", dlg.DataGridView1(0, 2).Value)
                        dlg.DataGridView1.CurrentCell = dlg.DataGridView1(0, 1)
                        App.Raise(dlg.CutRow, "Click")
                        Assert.Equal("10", dlg.DataGridView1(0, 1).Value)
                        Assert.Equal("-1", dlg.DataGridView1(1, 2).Value)
                        Dim scale() As PointD = app.Main.pscale.Clone()
                        dlg.FuncSelCombo.SelectedIndex = 5
                        dlg.WFOffset.Text = "3"
                        ' The range is still 0..99 after Redisplay, so index 5 with offset 3 sets
                        ' sample 50 to 3. Cancel must then leave the editor's pscale as it was.
                        App.Raise(dlg.InsertWave, "Click")
                        Assert.Equal(3.0F, dlg.Wavef(50), 5)
                        App.Raise(dlg.Cancel_Button, "Click")
                        Assert.Equal(scale, app.Main.pscale)
                    End Sub, App.ChooseFile(dlg.OpenFileDialog, file))
        End Using
    End Sub

    <Fact>
    Public Sub TheDialogKeepsItsSettingsAndPoints()
        Using app As New App()
            app.Run(Sub()
                        App.Raise(app.Main.OpenWaveSelForm, "Click")
                        With App.Forms().WaveSelDialog
                            .FuncSelCombo.SelectedIndex = 1
                            .WFRange1UD.Value = 100
                            .WFRange2UD.Value = 5099
                            .WFCyclesUD.Value = 5
                            .WFAmplitude.Text = "3"
                            .WFOffset.Text = "0.2"
                            .WFDuty.Text = "30"
                            .DataGridView1.Rows.Add("7", "0.5")
                            App.Raise(.Cancel_Button, "Click")
                        End With
                        App.Raise(app.Main.OpenWaveSelForm, "Click")
                        With App.Forms().WaveSelDialog
                            Assert.Equal(1, .FuncSelCombo.SelectedIndex)
                            Assert.Equal(100D, .WFRange1UD.Value)
                            Assert.Equal(5099D, .WFRange2UD.Value)
                            Assert.Equal(5D, .WFCyclesUD.Value)
                            Assert.Equal("3", .WFAmplitude.Text)
                            Assert.Equal("0.2", .WFOffset.Text)
                            Assert.Equal("30", .WFDuty.Text)
                            Assert.True(.WFDuty.Visible)
                            Assert.Equal("7", .DataGridView1(0, 0).Value)
                            Assert.Equal("0.5", .DataGridView1(1, 0).Value)
                        End With
                    End Sub)
        End Using
    End Sub
End Class
