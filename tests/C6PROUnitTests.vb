Imports WindowsApplication1

''' <summary>C6PROForm's jobs against the unit stand-in (UNIT_ADDRESS, UNIT_SERIAL).</summary>
<Trait("Model", "C6PRO")>
Public Class C6PROUnitTests

    Private Shared Function Usb() As C6PROForm
        Dim f = C6PROFormTests.OpenC6PRO()
        f.USB联机.PerformClick()
        Return f
    End Function

    ''' <summary>The last frame the form built: "F Fn data".</summary>
    Private Shared Function Sent(ByVal f As C6PROForm) As String
        Return f.SendBuf(2) & " " & f.SendBuf(3) & " " & (f.SendBuf(4) * 256 + f.SendBuf(5))
    End Function

    Private Shared Function Title() As String
        Return WindowsApplication1.My.MyProject.Forms.MainForm.Text
    End Function

    <Fact>
    Public Sub UsbConnectDownloadsTheImageAndOfflineDropsIt()
        Ui.Run(Sub()
                   Dim f = Usb()
                   Assert.Contains("USB Connect", Title())
                   Assert.Equal("Boot call", f.ListView2.Items(f.RxBuf(714)).SubItems(2).Text)
                   f.离线操作ToolStripMenuItem.PerformClick()
                   Assert.Equal("2 204 56814", Sent(f))
                   Assert.Contains("Offline operation", Title())
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SerialConnectFindsTheUnitAndLoadsIt()
        Ui.Run(Sub()
                   Dim f = C6PROFormTests.OpenC6PRO()
                   f.串口联机.PerformClick()
                   Assert.True(Ui.WaitFor(Function() Title().Contains("Uart Connect"), 10000), Title())
                   Assert.True(f.SerialPort1.IsOpen)
                   f.Close()
                   Assert.True(Ui.WaitFor(Function() Not f.SerialPort1.IsOpen, 3000), "open " & f.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub WifiConnectLoadsTheImageAndStartsTheHeartbeat()
        Ui.Run(Sub()
                   Dim f = C6PROFormTests.OpenC6PRO()
                   f.WIFI联机.PerformClick()
                   Assert.True(Ui.WaitFor(Function() Title().Contains("WIFI Connect"), 10000), Title())
                   Assert.True(f.WiFiHeartBeatTimer.Enabled)
                   f.Close()
                   Assert.False(f.WiFiHeartBeatTimer.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub MasterVolumesStayUnderTheirMaximumAndMute()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.MusicMaxVolTb.Value = 100
                   f.MusicVolTrack.Value = 30
                   Assert.Equal("8 211 30", Sent(f))
                   f.MusicMaxVolTb.Value = 20
                   Assert.Equal(20, f.MusicVolTrack.Value)
                   Assert.Equal("8 211 20", Sent(f))
                   Dim before = f.RxBuf(0)
                   f.MicVolLbMute.PerformClick()
                   Assert.Equal("8 228 " & If(before = 0, 1, 0), Sent(f))
                   f.EffectStVolOn.Checked = True
                   Assert.True(f.EffectStVolTb.Enabled)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ChannelPagesSendTheirSettings()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.Music
                   f.MusicInput2.PerformClick()
                   Assert.Equal("7 70 1", Sent(f))
                   f.MicHpfTrabar.Value = 10
                   Assert.Equal("7 156 10", Sent(f))
                   f.Mic2EffVol.Value = 40
                   Assert.Equal("8 223 40", Sent(f))
                   f.EchoVolTrabar.Value = 55
                   Assert.Equal("7 173 55", Sent(f))
                   f.Table.SelectedTab = f.Rev
                   f.RevDirectVolPhase.PerformClick()
                   Assert.Equal("8 232 " & If(f.RevDirectVolPhase.Text = "-", 1, 0), Sent(f))
                   f.Table.SelectedTab = f.MainOut
                   f.MainMuteL.PerformClick()
                   Assert.Equal("7 246 " & If(f.MainMuteL.BackColor = Drawing.Color.Red, 1, 0), Sent(f))
                   f.Table.SelectedTab = f.SubOut
                   f.SubHpfSlope.SelectedIndex = 3
                   Assert.True(f.SubHpfQ.Enabled)
                   f.RecTrab.Value = 7
                   Assert.Equal("9 0 7", Sent(f))
                   f.Close()
               End Sub)
    End Sub

End Class
