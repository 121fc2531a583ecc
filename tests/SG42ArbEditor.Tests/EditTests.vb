''' <summary>
''' 波形補間 and 波形編集 with the real pointer on the edited wave, and the download fields' checks.
''' </summary>
Public Class EditTests

    ''' <summary>
    ''' Puts a wave of 1000 points on a -1..1 scale into the editor and draws it.
    ''' </summary>
    Private Shared Sub ShowWave(app As App, wave As Func(Of Integer, Single))
        ' Runs on the program's thread with no dialog answers, so Run fails if drawing the wave
        ' opens a dialog; samples past 999 are left as they were.
        app.Run(Sub()
                    For i As Integer = 0 To 999
                        app.Main.Wavef(i) = wave(i)
                    Next
                    app.Main.DispPoints = 1000
                    ' pscale(0) is the lower-left corner (sample 0, value -1) and pscale(1) the
                    ' upper-right (sample 1000, value 1); At reads the two corners the same way.
                    app.Main.pscale(0) = New PointD(0, -1)
                    app.Main.pscale(1) = New PointD(1000, 1)
                    App.Raise(app.Main.EditWaveRedisp, "Click")
                End Sub)
    End Sub

    ''' <summary>
    ''' The sample and the value under picture pixel (x, y), as the mouse handlers reckon them.
    ''' </summary>
    Private Shared Function At(app As App, x As Integer, y As Integer) As PointD
        ' r is set inside the step, which Control.Invoke runs to its end on the program's thread
        ' before Run returns, so it is filled when it is returned.
        Dim r As PointD
        app.Run(Sub()
                    With app.Main
                        ' Maps the box pixel into the form's client area and then subtracts the
                        ' box's and frame's positions and the margin, leaving mx and my measured
                        ' from the plot's top-left corner.
                        Dim p As Point = .PointToClient(.DispWavePic.PointToScreen(New Point(x, y)))
                        Dim mx As Double = p.X - (.DispWavePic.Left + .WaveFrame.Left + Arb_Editor_Main.MARGINX + 1)
                        Dim my As Double = p.Y - .DispWavePic.Top - .WaveFrame.Top - 1
                        Dim h As Double = .DispWavePic.Height
                        ' Example with a 520-pixel-wide, 400-pixel-high box: mx 250 gives 250 *
                        ' 1000 / 500 = sample 500, and my 100 gives (1 * 300 + -1 * 100) / 400 =
                        ' 0.5.
                        r = New PointD(mx * .pscale(1).x / (.DispWavePic.Width - 20), (.pscale(1).y * (h - my) + .pscale(0).y * my) / h)
                    End With
                End Sub)
        Return r
    End Function

    Private Shared Sub AssertLine(app As App, a As PointD, b As PointD)
        ' Checks five samples from a to b against the straight line through them, to 2 decimals;
        ' with a = (100, -0.5) and b = (500, 0.5), f 0.25 gives sample 200 and expects -0.25.
        For Each f As Double In {0.0, 0.25, 0.5, 0.75, 1.0}
            Dim s As Integer = CInt(a.x + (b.x - a.x) * f)
            Assert.Equal(a.y + (b.y - a.y) * (s - a.x) / (b.x - a.x), app.Main.Wavef(s), 2)
        Next
    End Sub

    <Fact>
    Public Sub TwoClicksDrawAStraightLine()
        Using app As New App()
            ' A flat zero wave, so any nonzero sample can only come from the mouse.
            ShowWave(app, Function(i) 0)
            app.Run(Sub() app.Main.InterpoEnableCheck.Checked = True)
            app.Mouse(app.Main.DispWavePic, "click 100 360", "click 500 120")
            AssertLine(app, At(app, 100, 360), At(app, 500, 120))
            ' A sample past the second click is still 0, so the line stops at the second point.
            Assert.Equal(0.0F, app.Main.Wavef(CInt(At(app, 520, 120).x)))
        End Using
    End Sub

    <Fact>
    Public Sub ADragDrawsFreeHandAndUndoPutsTheWaveBack()
        Using app As New App()
            ShowWave(app, Function(i) 0)
            app.Run(Sub()
                        app.Main.InterpoEnableCheck.Checked = True
                        app.Main.MouseTraceRadio.Checked = True
                    End Sub)
            app.Mouse(app.Main.DispWavePic, "down 100 360", "move 300 200", "up")
            Dim a As PointD = At(app, 100, 360)
            Dim b As PointD = At(app, 300, 200)
            AssertLine(app, a, b)
            app.Run(Sub() App.Raise(app.Main.WInterpoUndo, "Click"))
            ' Undo brings the sample halfway along the drag back to 0.
            Assert.Equal(0.0F, app.Main.Wavef(CInt((a.x + b.x) / 2)))
        End Using
    End Sub

    <Fact>
    Public Sub CopyPasteStretchesIntoTheCursorsCutClosesTheGapUndoRestores()
        Using app As New App()
            ' A ramp of i/1000, so each sample's value gives its index: sample 640 holds 0.64.
            ShowWave(app, Function(i) i / 1000.0F)
            app.Run(Sub()
                        app.Main.CursorDispCheck.Checked = True
                        App.Raise(app.Main.CopyPartWave, "Click")
                    End Sub)
            Dim w As Integer
            app.Run(Sub() w = app.Main.DispWavePic.Width)
            ' The inverse of At's x mapping, with 11 as the left offset, lands near samples 950
            ' and 640; p1 and p2 then read the samples actually hit back through At.
            Dim x950 As Integer = CInt(950 / 1000.0 * (w - 20)) + 11
            Dim x640 As Integer = CInt(640 / 1000.0 * (w - 20)) + 11
            app.Mouse(app.Main.DispWavePic, "click " & x950 & " 200", "click " & x640 & " 200")
            Dim p1 As Integer = CInt(At(app, x640, 200).x)
            Dim p2 As Integer = CInt(At(app, x950, 200).x)
            app.Run(Sub() App.Raise(app.Main.PastePartWave, "Click"))
            Assert.Equal(0.438F, app.Main.Wavef(p1), 3)
            Assert.Equal(0.562F, app.Main.Wavef(p2), 3)
            Assert.Equal(0.5F, app.Main.Wavef((p1 + p2) \ 2), 2)
            app.Run(Sub() App.Raise(app.Main.CutPartWave, "Click"))
            Assert.Equal(0.562F, app.Main.Wavef(p1), 3)
            ' After the cut the samples that followed p2 have moved left by p2 - p1: with p1 640
            ' and p2 950, sample 660 holds 0.97, 689 holds 0.999 and 690 is 0.
            Assert.Equal((p2 + 20) / 1000.0F, app.Main.Wavef(p1 + 20), 5)
            Assert.Equal(0.999F, app.Main.Wavef(p1 + 999 - p2), 5)
            Assert.Equal(0.0F, app.Main.Wavef(p1 + 1000 - p2))
            app.Run(Sub() App.Raise(app.Main.UndoWave, "Click"))
            ' The midpoint is back to 0.5, the pasted value rather than the ramp's, so the undo
            ' reverts only the cut.
            Assert.Equal(0.5F, app.Main.Wavef((p1 + p2) \ 2), 2)
            Assert.Equal(0.999F, app.Main.Wavef(999), 5)
        End Using
    End Sub

    <Fact>
    Public Sub EnterInADownloadFieldChecksIt()
        Using app As New App()
            app.Run(Sub()
                        With app.Main
                            Dim enter As New PreviewKeyDownEventArgs(Keys.Return)
                            .DLAmple.Text = "25"
                            ' A key other than Return leaves the text as typed.
                            App.Raise(.DLAmple, "PreviewKeyDown", New PreviewKeyDownEventArgs(Keys.A))
                            Assert.Equal("25", .DLAmple.Text)
                            App.Raise(.DLAmple, "PreviewKeyDown", enter)
                            ' On Return an amplitude of 25 comes back as 20, and text that is not
                            ' a number comes back as 1.
                            Assert.Equal("20", .DLAmple.Text)
                            .DLAmple.Text = "abc"
                            App.Raise(.DLAmple, "PreviewKeyDown", enter)
                            Assert.Equal("1", .DLAmple.Text)
                            .DLAmple.Text = "4"
                            ' This check runs with 4 in the amplitude field, and -9 comes back as
                            ' -8.
                            .DLOffset.Text = "-9"
                            App.Raise(.DLOffset, "PreviewKeyDown", enter)
                            Assert.Equal("-8", .DLOffset.Text)
                            .DLFreq.Text = "1e9"
                            App.Raise(.DLFreq, "PreviewKeyDown", enter)
                            Assert.Equal("60000000", .DLFreq.Text)
                            .DLPoints.Text = "x"
                            App.Raise(.DLPoints, "PreviewKeyDown", enter)
                            Assert.Equal("8192", .DLPoints.Text)
                            .DLPoints.Text = "x"
                            ' Switching the model leaves the unchecked "x" in place, so the points
                            ' field is checked only on Return.
                            .SG4222Radio.Checked = Not .SG4222Radio.Checked
                            Assert.Equal("x", .DLPoints.Text)
                        End With
                    End Sub)
        End Using
    End Sub
End Class
