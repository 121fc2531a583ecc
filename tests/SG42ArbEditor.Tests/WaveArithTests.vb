''' <summary>
''' 波形演算: the source and the operand chosen in ArithWaveSelD, + − ×, and OK into the editor.
''' </summary>
Public Class WaveArithTests

    ''' <summary>
    ''' Clicking a select button opens ArithWaveSelD and disables the button until that dialog's OK.
    ''' The operand is then built over 0..range2 with the given function, amplitude and offset.
    ''' </summary>
    Private Shared Sub Choose(selectButton As Button, func As String, range2 As Integer, ample As String, offset As String)
        App.Raise(selectButton, "Click")
        Assert.False(selectButton.Enabled)
        With App.Forms().ArithWaveSelD
            .FuncSelCombo.Text = func
            .WFRange1UD.Value = 0
            .WFRange2UD.Value = range2
            .WFAmplitude.Text = ample
            .WFOffset.Text = offset
            App.Raise(.OK_Button, "Click")
        End With
        Assert.True(selectButton.Enabled)
    End Sub

    <Fact>
    Public Sub ArithmeticCombinesTheChosenWavesAndOKPutsTheResultIntoTheEditor()
        Using app As New App()
            app.Run(Sub()
                        App.Raise(app.Main.WaveArith, "Click")
                        Dim dlg = App.Forms().WaveArithDialog
                        Choose(dlg.RedispSourceWave, "Sine", 999, "2", "0")
                        Assert.Equal(999D, dlg.WFRange2UD.Value)
                        Choose(dlg.ArithWaveSel, "DC", 999, "1", "0.5")
                        Assert.Equal(999, dlg.range2_2)
                        Dim source As Single = dlg.Wavef(250)
                        Assert.Equal(1.0, source, 3)
                        dlg.MinusRadio.Checked = True
                        App.Raise(dlg.MinusRadio, "Click")
                        Assert.Equal(source - 0.5F, dlg.Wavef3(250), 5)
                        dlg.MultiRadio.Checked = True
                        App.Raise(dlg.MultiRadio, "Click")
                        Assert.Equal(source * 0.5F, dlg.Wavef3(250), 5)
                        ' Setting PlusRadio.Checked alone, with no Click raised, already
                        ' recomputes Wavef3.
                        dlg.PlusRadio.Checked = True
                        Assert.Equal(source + 0.5F, dlg.Wavef3(250), 5)
                        Assert.Equal(dlg.Wavef(750) + 0.5F, dlg.Wavef3(750), 5)
                        ' OK copies the 1000-point result into the editor, and DLAmple becomes
                        ' twice the peak: 1.5 × 2 = 3.
                        App.Raise(dlg.OK_Button, "Click")
                        Assert.Equal("1000", app.Main.DLPoints.Text)
                        Assert.Equal(source + 0.5F, app.Main.Wavef(250), 5)
                        Assert.Equal("3", app.Main.DLAmple.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TheEditorsWaveIsASourceAndOKNeedsASelection()
        Using app As New App()
            app.Run(Sub()
                        For i As Integer = 0 To 499
                            app.Main.Wavef(i) = i / 500.0F
                        Next
                        app.Main.DispPoints = 500
                        app.Main.pscale(1).y = 1
                        app.Main.pscale(0).y = -1
                        App.Raise(app.Main.WaveArith, "Click")
                        Dim dlg = App.Forms().WaveArithDialog
                        App.Raise(dlg.OK_Button, "Click")
                        Assert.True(dlg.Visible)
                        App.Raise(dlg.Redisplay, "Click")
                        Assert.Equal(499D, dlg.WFRange2UD.Value)
                        Choose(dlg.ArithWaveSel, "DC", 499, "1", "-0.25")
                        Assert.Equal(0.4F - 0.25F, dlg.Wavef3(200), 5)
                        App.Raise(dlg.OK_Button, "Click")
                        Assert.Equal("500", app.Main.DLPoints.Text)
                        Assert.Equal(0.4F - 0.25F, app.Main.Wavef(200), 5)
                    End Sub, App.Answer(DialogResult.OK))
        End Using
    End Sub

    <Fact>
    Public Sub RepaintsAndCancelLeaveTheEditorAlone()
        Using app As New App()
            app.Run(Sub()
                        With app.Main
                            For i As Integer = 0 To 499
                                .Wavef(i) = i / 500.0F
                            Next
                            .DispPoints = 500
                            .DLPoints.Text = "500"
                            .DLAmple.Text = "2"
                            .DLOffset.Text = "0.5"
                            .YFullScale = 1
                            .pscale(0) = New PointD(0, -3)
                            .pscale(1) = New PointD(500, 2)
                        End With
                        ' Clone copies the pscale array, so the later comparison checks against
                        ' its values before the dialog opened.
                        Dim scale() As PointD = app.Main.pscale.Clone()
                        App.Raise(app.Main.WaveArith, "Click")
                        Dim dlg = App.Forms().WaveArithDialog
                        App.Raise(dlg.Redisplay, "Click")
                        App.Raise(dlg.ArithWaveSel, "Click")
                        App.Raise(App.Forms().ArithWaveSelD.Cancel_Button, "Click")
                        App.Raise(dlg.OK_Button, "Click")
                        Assert.True(dlg.Visible)
                        Choose(dlg.ArithWaveSel, "DC", 499, "1", "3")
                        ' Calls the Paint handler directly with no event arguments, so a repaint
                        ' runs while the dialog holds its own wave and scale.
                        dlg.WaveArithDialog_Paint(dlg, Nothing)
                        App.Raise(dlg.Cancel_Button, "Click")
                        With app.Main
                            Assert.Equal(500, .DispPoints)
                            Assert.Equal("500", .DLPoints.Text)
                            Assert.Equal("2", .DLAmple.Text)
                            Assert.Equal("0.5", .DLOffset.Text)
                            Assert.Equal(1.0, .YFullScale)
                            Assert.Equal(scale, .pscale)
                        End With
                    End Sub, App.Answer(DialogResult.OK))
        End Using
    End Sub

    <Fact>
    Public Sub TheDialogKeepsItsSettings()
        Using app As New App()
            app.Run(Sub()
                        App.Raise(app.Main.WaveArith, "Click")
                        With App.Forms().WaveArithDialog
                            .WFRange1UD.Value = 10
                            .WFRange2UD.Value = 4999
                            .WFAmplitude.Text = "3"
                            .WFOffset.Text = "0.5"
                            .MinusRadio.Checked = True
                            App.Raise(.Cancel_Button, "Click")
                        End With
                        App.Raise(app.Main.WaveArith, "Click")
                        With App.Forms().WaveArithDialog
                            Assert.Equal(10D, .WFRange1UD.Value)
                            Assert.Equal(4999D, .WFRange2UD.Value)
                            Assert.Equal("3", .WFAmplitude.Text)
                            Assert.Equal("0.5", .WFOffset.Text)
                            Assert.True(.MinusRadio.Checked)
                        End With
                    End Sub)
        End Using
    End Sub
End Class
