Imports WindowsApplication1

Public Class C6FormTests

    ''' <summary>Opens C6Form as the user does: MainForm's C6效果器 menu item.</summary>
    Friend Shared Function OpenC6() As C6Form
        WindowsApplication1.My.Settings.UnitAddress = If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
        Dim m As MainForm = WindowsApplication1.My.MyProject.Forms.MainForm
        m.Show()
        m.C6效果器.PerformClick()
        Return WindowsApplication1.My.MyProject.Forms.C6Form
    End Function

    <Fact>
    Public Sub MenuOpensC6FormAndEachTabRedrawsItsGraph()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   Assert.True(f.Visible)
                   Assert.Same(WindowsApplication1.My.MyProject.Forms.MainForm, f.MdiParent)
                   Assert.Equal(16, f.ListView2.Items.Count)
                   Dim pics() As PictureBox = {f.MusicPic, f.MicPic, f.EffectPic, f.MainPic, f.CenPic, f.SubPic, f.SurPic}
                   For i = 0 To 6
                       f.tabcontol.SelectedIndex = (i + 1) Mod 7
                       pics(i).Image = Nothing
                       f.tabcontol.SelectedIndex = i
                       Assert.NotNull(pics(i).Image)
                   Next
                   f.Close()
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

End Class

<Trait("Model", "C6")>
Public Class C6FormUnitTests

    Private Shared Function Frame(ByVal f As C6Form) As String
        Return BitConverter.ToString(CType(GetType(C6Form).GetField("SendBuf", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Byte()))
    End Function

    Friend Shared Function ConnectWifi() As C6Form
        Dim f = C6FormTests.OpenC6()
        f.WIFI联机ToolStripMenuItem.PerformClick()
        Assert.True(Ui.WaitFor(Function() WindowsApplication1.My.MyProject.Forms.MainForm.Text.Contains("WIFI Connect"), 8000), WindowsApplication1.My.MyProject.Forms.MainForm.Text)
        Return f
    End Function

    <Fact>
    Public Sub WifiLinkDownloadsTheImageAndOfflineDropsIt()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   Assert.True(f.AdminMode.Checked)
                   f.离线操作ToolStripMenuItem.PerformClick()
                   Assert.Contains("Offline operation", WindowsApplication1.My.MyProject.Forms.MainForm.Text)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SerialLinkDownloadsTheImage()
        Ui.Run(Sub()
                   Dim f = C6FormTests.OpenC6()
                   f.串口联机ToolStripMenuItem.PerformClick()
                   Assert.True(Ui.WaitFor(Function() WindowsApplication1.My.MyProject.Forms.MainForm.Text.Contains("Uart Connect"), 8000), WindowsApplication1.My.MyProject.Forms.MainForm.Text)
                   f.Close()
               End Sub)
    End Sub

End Class
