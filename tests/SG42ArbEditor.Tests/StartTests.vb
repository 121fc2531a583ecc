''' <summary>
''' Checks that the settings saved when the app closes are restored on the next start. A first App
''' sets radios, texts, combo indexes, checkboxes, the arb number and the external file name, waits
''' about 1.2 s until ToolStripStatusLabel4 shows text, and is then disposed. A second App opened on
''' the same directory must show each of those values again. It must also show two values the test
''' never sets directly: VisaResource, rebuilt from the TCP/IP choice and address, and
''' MaxMemorySize, which comes back as XSCALEMAX8M.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartRestoresTheSettingsThatTheLastCloseWrote()
        Dim dir As String
        Using app As New App()
            dir = app.Dir
            app.Run(Sub()
                        With app.Main
                            Assert.Equal(Arb_Editor_Main.VERSION, .ToolStripStatusLabel5.Text)
                            .SG4262Radio.Checked = True
                            .TCPIpRadio.Checked = True
                            .SerialNo.Text = "SN123"
                            .SGIPAddress.Text = "127.0.0.1"
                            .DLPoints.Text = "4000"
                            .DLAmple.Text = "2.5"
                            .DLModeCombo.SelectedIndex = 1
                            .DLChCombo.SelectedIndex = 1
                            .DLLocationCombo.SelectedIndex = 1
                            .DLChOutputOnCheck.Checked = True
                            .DevSelCombo.SelectedIndex = 1
                            .AIChCombo.SelectedIndex = 2
                            .IPAddress.Text = "127.0.0.1"
                            .SaveIntMem.Checked = False
                            .ArbNoUpDown.Value = 7
                            .SaveExtMem.Checked = True
                            .ExtMemFileName.Text = "WAVE7"
                        End With
                    End Sub)
            Thread.Sleep(1200)
            app.Run(Sub() Assert.NotEqual("", app.Main.ToolStripStatusLabel4.Text))
        End Using

        ' Passing the first instance's directory makes the second App read what the first wrote
        ' when it closed.
        Using app As New App(dir)
            app.Run(Sub()
                        With app.Main
                            Assert.True(.SG4262Radio.Checked)
                            Assert.False(.SG4222Radio.Checked)
                            Assert.True(.TCPIpRadio.Checked)
                            Assert.Equal("SN123", .SerialNo.Text)
                            Assert.Equal("127.0.0.1", .SGIPAddress.Text)
                            ' The resource string is not restored as typed. It is rebuilt from
                            ' TCPIpRadio and SGIPAddress as "TCPIP0::" followed by the address.
                            Assert.Equal("TCPIP0::127.0.0.1", .VisaResource.Text)
                            Assert.Equal("4000", .DLPoints.Text)
                            Assert.Equal("2.5", .DLAmple.Text)
                            Assert.Equal(1, .DLModeCombo.SelectedIndex)
                            Assert.Equal(1, .DLChCombo.SelectedIndex)
                            Assert.Equal(1, .DLLocationCombo.SelectedIndex)
                            Assert.True(.DLChOutputOnCheck.Checked)
                            Assert.Equal(1, .DevSelCombo.SelectedIndex)
                            Assert.Equal(2, .AIChCombo.SelectedIndex)
                            Assert.Equal("127.0.0.1", .IPAddress.Text)
                            Assert.False(.SaveIntMem.Checked)
                            Assert.Equal(7D, .ArbNoUpDown.Value)
                            Assert.True(.SaveExtMem.Checked)
                            Assert.Equal("WAVE7", .ExtMemFileName.Text)
                            Assert.Equal(Arb_Editor_Main.XSCALEMAX8M, .MaxMemorySize)
                        End With
                    End Sub)
        End Using
    End Sub
End Class
