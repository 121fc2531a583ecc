''' <summary>
''' The rules that the download, the displays and the wave generation rest on.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub ByteDataBlockHasTheHeaderThenLowByteFirst()
        Using app As New App()
            app.Run(Sub()
                        Dim block(100) As Byte
                        Dim n As Integer = GetType(Arb_Editor_Main).GetMethod("Get_ByteDataBlock", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                            .Invoke(app.Main, New Object() {"SOUR2:", 2, "DATA:DAC VOLATILE", New Single() {0.75, 1}, 0, block})
                        Dim header As String = "SOUR2:DATA:DAC VOLATILE,#500004"
                        Assert.Equal(header.Length + 4, n)
                        Assert.Equal(header, Text.Encoding.ASCII.GetString(block, 0, header.Length))
                        Assert.Equal(New Byte() {255, 47, 255, 63}, block.Skip(header.Length).Take(4).ToArray())
                    End Sub)
        End Using
    End Sub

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
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GeneratedWaveFillsItsRangeOnly()
        Dim wave(300) As Single
        Dim dwl As New DispWaveLib()
        dwl.GenerateWave("Square", 100, 199, 2, wave, 1, 0.5, 0, 50, 25, 0, 0)
        Assert.Equal(0.0F, wave(99))
        Assert.Equal(1.5F, wave(100))
        Assert.Equal(1.5F, wave(111))
        Assert.Equal(-0.5F, wave(112))
        Assert.Equal(1.5F, wave(150))
        Assert.Equal(-0.5F, wave(199))
        Assert.Equal(0.0F, wave(200))
    End Sub
End Class
