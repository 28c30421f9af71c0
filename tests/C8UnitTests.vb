Imports WindowsApplication1

''' <summary>C8Form's jobs against the unit stand-in (model C8), opened as MainForm opens it.</summary>
<Trait("Model", "C8")>
Public Class C8UnitTests

    Private Shared Function Open() As C8Form
        WindowsApplication1.My.Settings.UnitAddress = If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
        Dim main = WindowsApplication1.My.MyProject.Forms.MainForm
        main.Show()
        main.C8效果器.PerformClick()
        Return WindowsApplication1.My.MyProject.Forms.C8Form
    End Function

    Private Shared Function Title() As String
        Return WindowsApplication1.My.MyProject.Forms.MainForm.Text
    End Function

    Private Shared Sub WifiConnect(ByVal c8 As C8Form)
        c8.WIFI联机.PerformClick()
        Assert.True(Ui.WaitFor(Function() Title().Contains("WIFI Connect"), 15000), Title())
    End Sub

    <Fact>
    Public Sub WifiConnectsDownloadsAndGoesOfflineTwice()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   For attempt = 1 To 2
                       WifiConnect(c8)
                       c8.离线操作ToolStripMenuItem.PerformClick()
                       Assert.Contains("Offline operation", Title())
                   Next
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub UsbConnectsAndDownloads()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   c8.USB联机.PerformClick()
                   Assert.Contains("USB Connect", Title())
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SerialConnectsAndDownloads()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   c8.串口联机.PerformClick()
                   Assert.True(Ui.WaitFor(Function() Title().Contains("Uart Connect"), 15000), Title())
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub MasterVolumesStayUnderTheirMaximum()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   c8.MusicMaxVolTb.Value = 50
                   c8.MusicVolTrack.Value = 30
                   Assert.Equal("30", c8.MusicVolLb.Text)
                   c8.MusicMaxVolTb.Value = 20
                   Assert.Equal(20, c8.MusicVolTrack.Value)
                   Assert.Equal(20, c8.RxBuf(689))
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkModeGoesToEveryPageAndReloads()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   c8.SubWorkMode.SelectedIndex = 1
                   For Each cb As ComboBox In c8.WorkModeArray
                       Assert.Equal(1, cb.SelectedIndex)
                   Next
                   Assert.Equal(1, c8.RxBuf(667))
                   c8.Close()
               End Sub)
    End Sub

End Class
