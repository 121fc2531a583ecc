''' <summary>
''' The rules that the download, the displays and the wave generation rest on.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Get_ByteDataBlock is non-public, so it is called through reflection. Its result is the
    ''' number of bytes written into block: a text header, then two bytes per sample.
    ''' </summary>
    <Fact>
    Public Sub ByteDataBlockHasTheHeaderThenLowByteFirst()
        Using app As New App()
            app.Run(Sub()
                        Dim block(100) As Byte
                        Dim n As Integer = GetType(Arb_Editor_Main).GetMethod("Get_ByteDataBlock", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                            .Invoke(app.Main, New Object() {"SOUR2:", 2, "DATA:DAC VOLATILE", New Single() {0.75, 1}, 0, block})
                        ' The header is the prefix, then the command, then an IEEE 488.2
                        ' definite-length block mark. In "#500004", 5 is the number of length
                        ' digits and 00004 is the data byte count for two samples.
                        Dim header As String = "SOUR2:DATA:DAC VOLATILE,#500004"
                        Assert.Equal(header.Length + 4, n)
                        Assert.Equal(header, Text.Encoding.ASCII.GetString(block, 0, header.Length))
                        ' Here each sample becomes the value times 16383, truncated, and is
                        ' written low byte first. 0.75 gives 12287 (0x2FFF → 255, 47) and 1 gives
                        ' 16383 (0x3FFF → 255, 63).
                        Assert.Equal(New Byte() {255, 47, 255, 63}, block.Skip(header.Length).Take(4).ToArray())
                    End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' GetAdjMaxMin2 widens a range outward to a 1-2-5 step: 3.7..0 becomes 5..0, and -0.3..0.3
    ''' becomes -0.5..0.5. A zero-width range (2..2) is replaced by -1..1. GetAdjMaxMin_Log turns
    ''' 0.035..0 into 0.01..10.
    ''' </summary>
    <Fact>
    Public Sub AdjustedScaleRoundsOutwardOnOneTwoFive()
        Using app As New App()
            app.Run(Sub()
                        Dim maxv As Double = 3.7, minv As Double = 0
                        app.Main.GetAdjMaxMin2(maxv, minv)
                        Assert.Equal(5.0, maxv, 9)
                        Assert.Equal(0.0, minv, 9)
                        maxv = 0.3 : minv = -0.3
                        app.Main.GetAdjMaxMin2(maxv, minv)
                        Assert.Equal(0.5, maxv, 9)
                        Assert.Equal(-0.5, minv, 9)
                        maxv = 2 : minv = 2
                        app.Main.GetAdjMaxMin2(maxv, minv)
                        Assert.Equal(1.0, maxv)
                        Assert.Equal(-1.0, minv)
                        Dim logMax As Single = 0, logMin As Single = 0.035F
                        app.Main.GetAdjMaxMin_Log(logMax, logMin, 3)
                        Assert.Equal(0.01F, logMin, 6)
                        Assert.Equal(10.0F, logMax, 4)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GeneratedWaveFillsItsRangeOnly()
        Dim wave(300) As Single
        Dim dwl As New DispWaveLib()
        ' Two cycles over samples 100..199 give 50-sample cycles around offset 0.5 with amplitude
        ' 1, so the levels are 1.5 and -0.5. With the tenth argument 25, each cycle stays high for
        ' 12 samples (100..111), and the second cycle starts high again at 150.
        dwl.GenerateWave("Square", 100, 199, 2, wave, 1, 0.5, 0, 50, 25, 0, 0)
        ' Samples just outside 100..199 stay at their initial 0, which shows that generation
        ' writes only its range.
        Assert.Equal(0.0F, wave(99))
        Assert.Equal(1.5F, wave(100))
        Assert.Equal(1.5F, wave(111))
        Assert.Equal(-0.5F, wave(112))
        Assert.Equal(1.5F, wave(150))
        Assert.Equal(-0.5F, wave(199))
        Assert.Equal(0.0F, wave(200))
    End Sub

    <Fact>
    Public Sub GeneratedCyclesFillTheRangeExactlyWithThePhaseOfOneCycle()
        Dim dwl As New DispWaveLib()
        Dim wave(999) As Single
        ' Six cycles over 1000 samples: sample 999 in the last cycle must equal sample 164 in the
        ' first, which lies five 167-sample cycles earlier.
        dwl.GenerateWave("Square", 0, 999, 6, wave, 1, 0, 0, 50, 50, 0, 0)
        Assert.Equal(wave(999 - 5 * 167), wave(999))
        dwl.GenerateWave("Square", 0, 999, 3, wave, 1, 0, 0, 50, 50, 0, 0)
        Assert.Equal(1.0F, wave(999))
        ' A 90-degree phase moves the 50% square's edges by a quarter of a 500-sample cycle (125
        ' samples). Sample 0 is high, 125 is low and 375 is high.
        dwl.GenerateWave("Square", 0, 999, 2, wave, 1, 0, 90, 50, 50, 0, 0)
        Assert.Equal(1.0F, wave(0))
        Assert.Equal(-1.0F, wave(125))
        Assert.Equal(1.0F, wave(375))
        Dim saw(99) As Single
        ' With the ninth argument 0, the ramp falls linearly from 1 at sample 0 to -1 at sample
        ' 99. Sample 50 is 1 - 2 × 50 / 99.
        dwl.GenerateWave("Ramp", 0, 99, 1, saw, 1, 0, 0, 0, 50, 0, 0)
        Assert.Equal(1.0F, saw(0))
        Assert.Equal(1 - 2 * 50 / 99.0F, saw(50), 5)
    End Sub

    ''' <summary>
    ''' Draws with pen into a 220 x 100 picture whose plot area is x 10..210, scaled 0..n by -1..1,
    ''' and tells whether any pixel in columns x0..x1 and rows y0..y1 was drawn.
    ''' </summary>
    Private Shared Function Drawn(n As Integer, plot As Action(Of DispWaveLib, Pen), x0 As Integer, x1 As Integer, y0 As Integer, y1 As Integer) As Boolean
        ' A new Bitmap starts fully transparent, so any pixel with non-zero alpha is one the plot
        ' call drew.
        Using bmp As New Bitmap(220, 100), g As Graphics = Graphics.FromImage(bmp), pen As New Pen(Color.Red)
            Dim dwl As New DispWaveLib()
            dwl.SetPlotGraph(g)
            dwl.SetPlotRange({New Point(10, 0), New Point(210, 100)})
            dwl.SetPlotScale({New PointD(0, -1), New PointD(n, 1)})
            plot(dwl, pen)
            For x As Integer = x0 To x1
                For y As Integer = y0 To y1
                    If bmp.GetPixel(x, y).A <> 0 Then Return True
                Next
            Next
            Return False
        End Using
    End Function

    <Fact>
    Public Sub PlotsKeepPeaksAndStayOnTheirSamples()
        Dim spike(19999) As Single
        spike(150) = 1
        ' 20000 samples over 200 pixel columns is 100 samples per column. The single spike at
        ' sample 150 therefore falls near x = 11.5, and it must still reach the top rows after
        ' thinning.
        Assert.True(Drawn(20000, Sub(d, p) d.PlotWave(p, spike, 0, 19999, 1), 10, 14, 0, 2))
        Dim flat(99) As Single, ts(99) As Single, flatI(99) As Short
        For i As Integer = 0 To 99
            ts(i) = i
        Next
        ' Plotting only samples 50..99 of x = i against 0 maps to columns 110..208 on the middle
        ' row (50). Nothing may appear left of x 100 or in the upper rows, which would show a line
        ' drawn from an earlier sample.
        Assert.False(Drawn(100, Sub(d, p) d.PlotWaveXY(p, ts, flat, 50, 99, 1), 0, 100, 0, 40))
        Assert.True(Drawn(100, Sub(d, p) d.PlotWaveXY(p, ts, flat, 50, 99, 1), 110, 200, 49, 51))
        Assert.False(Drawn(100, Sub(d, p) d.PlotWaveI(p, flatI, 50, 99, 1), 0, 100, 0, 40))
    End Sub
End Class
