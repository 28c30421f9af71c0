Imports WindowsApplication1

''' <summary>C8Form's jobs against the unit stand-in (model C8), opened as MainForm opens it.</summary>
<Trait("Model", "C8")>
Public Class C8UnitTests

    ''' <summary>
    ''' Unlike C8PROFormTests.Open, this does not close leftover MDI children.
    ''' </summary>
    Private Shared Function Open() As C8Form
        WindowsApplication1.My.Settings("UnitAddress") = If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
        Dim main = WindowsApplication1.My.MyProject.Forms.MainForm
        main.Show()
        ' The caption is cleared before each connect, and again after each offline, so that text
        ' left by an earlier connect cannot satisfy the next title check.
        main.Text = ""
        main.C8效果器.PerformClick()
        Return WindowsApplication1.My.MyProject.Forms.C8Form
    End Function

    Private Shared Sub WifiConnect(ByVal c8 As C8Form)
        c8.WIFI联机.PerformClick()
        ' The WiFi connect is checked through Ui.WaitFor with a 15000 limit, and the title doubles
        ' as the failure text.
        Assert.True(Ui.WaitFor(Function() Title().Contains("WIFI Connect"), 15000), Title())
    End Sub

    <Fact>
    Public Sub WifiConnectsDownloadsAndGoesOfflineTwice()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   For attempt = 1 To 2
                       WifiConnect(c8)
                       ' Each connect waits its ten ticks before it reads the download.
                       Assert.Equal(11, CInt(c8.Wifi_Cnt))
                       c8.离线操作ToolStripMenuItem.PerformClick()
                       Assert.Contains("Offline operation", Title())
                       ' The caption is cleared so that the second round's check cannot pass on
                       ' the first round's caption.
                       WindowsApplication1.My.MyProject.Forms.MainForm.Text = ""
                   Next
                   c8.Close()
               End Sub)
    End Sub

    ''' <summary>What the stand-in serving UNIT_ADDRESS has printed (its output must go to a file).</summary>
    Private Shared Function UnitLog() As String
        Dim address = If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
        ' The scan looks for a process whose NUL-separated command line has an argument ending in
        ' "Unit.exe" and whose --address value (the loopback address when the flag is absent, the
        ' same fallback used for UNIT_ADDRESS) equals the address tested here.
        For Each proc In IO.Directory.GetDirectories("/proc")
            ' Entries that are not processes have no cmdline, and processes can exit or deny
            ' access during the scan; those IOException and UnauthorizedAccessException cases move
            ' on to the next entry.
            Try
                ' cmdline ends with a NUL, so Split leaves a trailing empty string, and a
                ' "--address" given last still has an args(i + 1) to read.
                Dim args = IO.File.ReadAllText(proc & "/cmdline").Split(ChrW(0))
                Dim i = Array.IndexOf(args, "--address")
                If Not args.Any(Function(a) a.EndsWith("Unit.exe")) OrElse If(i < 0, "127.0.0.1", args(i + 1)) <> address Then Continue For
                ' fd/1 is the process's standard output. Only a seekable one, a regular file
                ' rather than a pipe or terminal, is read, and it is opened afresh, so each call
                ' returns everything written so far.
                Using out As New IO.FileStream(proc & "/fd/1", IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    If out.CanSeek Then Return New IO.StreamReader(out).ReadToEnd()
                End Using
            Catch ex As IO.IOException
            Catch ex As UnauthorizedAccessException
            End Try
        Next
        ' Reached when no matching process has its output in a seekable file.
        Throw New InvalidOperationException("no stand-in output in a file for " & address)
    End Function

    <Fact>
    Public Sub WifiHeartbeatReachesTheUnitUntilOffline()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   ' Split yields one more piece than there are heartbeat lines (output holding
                   ' two of them gives 3), and only differences are compared, so the extra piece
                   ' cancels out.
                   Dim beats = Function() UnitLog().Split({"WIFI FC FD 00 00 00 00 FE FF"}, StringSplitOptions.None).Length
                   WifiConnect(c8)
                   Dim before = beats()
                   ' A beat logged after the connect, within the 8000 limit, shows that the
                   ' timer's frames reach the unit.
                   Assert.True(Ui.WaitFor(Function() beats() > before, 8000), "no heartbeat")
                   ReloadKeepsOneHeartbeat(c8.MainWorkMode, Function() c8.WiFiHeartBeatTimer)
                   c8.离线操作ToolStripMenuItem.PerformClick()
                   before = beats()
                   Ui.WaitFor(Function() False, 6000)
                   ' After going offline, a 6000 wait adds no beats, so the heartbeat stopped
                   ' together with the connection.
                   Assert.Equal(before, beats())
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub UsbConnectsAndDownloads()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   c8.USB联机.PerformClick()
                   ' The USB result is checked right after the click, with no wait.
                   Assert.Contains("USB Connect", Title())
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SerialConnectsAndDownloads()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   ' Finally closes the form even when the assertion fails, and the port name is
                   ' added to the failure text.
                   Try
                       c8.串口联机.PerformClick()
                       Assert.True(Ui.WaitFor(Function() Title().Contains("Uart Connect"), 15000), Title() & " on " & c8.SerialPort1.PortName)
                   Finally
                       c8.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub MasterVolumesStayUnderTheirMaximum()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   ' The maximum is set to 50 first so that 30 fits under it; dropping it to 20
                   ' then pulls the volume down, and the form stores 20 in RxBuf(689).
                   c8.MusicMaxVolTb.Value = 50
                   c8.MusicVolTrack.Value = 30
                   Assert.Equal("30", c8.MusicVolLb.Text)
                   c8.MusicMaxVolTb.Value = 20
                   Assert.Equal(20, c8.MusicVolTrack.Value)
                   Assert.Equal(20, CInt(c8.RxBuf(689)))
                   Dim unmuted = c8.MusicVolLbMute.Image
                   ' Mute swaps the button's image and stores 1 in RxBuf(265).
                   c8.MusicVolLbMute.PerformClick()
                   Assert.NotSame(unmuted, c8.MusicVolLbMute.Image)
                   Assert.Equal(1, CInt(c8.RxBuf(265)))
                   c8.Table.SelectedIndex = 10
                   ' The stereo volume bar is enabled only while its checkbox is checked.
                   c8.MusicStVolOn.Checked = True
                   Assert.True(c8.MusicStVolTb.Enabled)
                   c8.MusicStVolOn.Checked = False
                   Assert.False(c8.MusicStVolTb.Enabled)
                   ' Typed entries move their bars.
                   c8.MainMusicVolLable.Text = "150"
                   ' Each typed value is applied on a carriage-return key press; "-3" ends up as 2
                   ' on the pitch bar, so the bar value is not the typed number.
                   Raise(c8.MainMusicVolLable, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Assert.Equal(150, c8.MainMusicVolTrabar.Value)
                   c8.MicBassLable.Text = "9"
                   Raise(c8.MicBassLable, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Assert.Equal(9, c8.MicBassTrabar.Value)
                   c8.PitchShiftLable.Text = "-3"
                   Raise(c8.PitchShiftLable, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Assert.Equal(2, c8.PitchShift.Value)
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkModeGoesToEveryPageAndReloads()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   c8.SubWorkMode.SelectedIndex = 1
                   ' Setting one page's work mode sets every list in WorkModeArray and stores the
                   ' index in RxBuf(667).
                   For Each cb As ComboBox In c8.WorkModeArray
                       Assert.Equal(1, cb.SelectedIndex)
                   Next
                   Assert.Equal(1, CInt(c8.RxBuf(667)))
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub UnitPresetSavedRecalledAndDeleted()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   c8.Table.SelectedIndex = 10
                   c8.ListView2.Items(2).Selected = True
                   c8.PresetNoTextBox.Text = "3"
                   c8.PresetTextBox.Text = "A long party name"
                   c8.SavePreset.PerformClick()
                   ' On this form, saving a preset also marks its row "Boot call"; the messages
                   ' are joined into the failure text.
                   Assert.True("Boot call" = c8.ListView2.Items(2).SubItems(2).Text, String.Join("|", Ui.Messages))
                   c8.离线操作ToolStripMenuItem.PerformClick()
                   WindowsApplication1.My.MyProject.Forms.MainForm.Text = ""
                   ' The caption and the row's name are cleared before reconnecting, so the name
                   ' seen afterwards comes from the WiFi download, cut to 12 characters.
                   c8.ListView2.Items(2).SubItems(1).Text = ""
                   WifiConnect(c8)
                   Assert.Equal("A long party", c8.ListView2.Items(2).SubItems(1).Text)
                   c8.Table.SelectedIndex = 10
                   c8.ListView2.Items(2).Selected = True
                   c8.PresetTextBox.Text = "Song"
                   c8.PresetNoTextBox.Text = "3"
                   c8.RecallPreset.PerformClick()
                   ' After the recall, the title names a USB connect even though this session
                   ' connected over WiFi.
                   Assert.Contains("USB Connect", Title())
                   c8.DeleteDevicePreset.PerformClick()
                   Assert.Equal("", c8.ListView2.Items(2).SubItems(1).Text)
                   ' Deleting clears row 2's name, and the boot mark then sits on row 15, so this
                   ' list has at least 16 rows.
                   Assert.Equal("Boot call", c8.ListView2.Items(15).SubItems(2).Text)
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EqBypassAllAndResetOnAPage()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   ' On page 6, bypass-all toggles every band and disables reset while it is on;
                   ' reset returns a gain at index 10 to 60.
                   c8.Table.SelectedIndex = 6
                   c8.MainBypassEQ.PerformClick()
                   Assert.True(c8.MainBypassEQ3.Checked And c8.MainBypassEQ7.Checked)
                   Assert.False(c8.MainResetEQ.Enabled)
                   c8.MainBypassEQ.PerformClick()
                   Assert.False(c8.MainBypassEQ3.Checked)
                   c8.MainGainEQ2.SelectedIndex = 10
                   c8.MainResetEQ.PerformClick()
                   Assert.Equal(60, c8.MainGainEQ2.SelectedIndex)
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AdminWithSuperKeyThenGuest()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   ' The super key comes from the settings.
                   WindowsApplication1.My.Settings("AdminSuperKey") = "654321"
                   Ui.Answer(Sub(f)
                                 CType(f, KeySureDialog).PasswordTextBox.Text = "654321"
                                 CType(f, KeySureDialog).OK.PerformClick()
                             End Sub)
                   c8.AdminMode.PerformClick()
                   Assert.Contains("administrator", Title())
                   ' Going from admin to customer mode needs no password: the title changes to
                   ' Guest with no answer set up.
                   c8.CustomerMode.PerformClick()
                   Assert.Contains("Guest", Title())
                   ' Each AdminMode click opens a new KeySureDialog, so the answer is registered
                   ' again before the second click.
                   Ui.Answer(Sub(f)
                                 CType(f, KeySureDialog).PasswordTextBox.Text = "654321"
                                 CType(f, KeySureDialog).OK.PerformClick()
                             End Sub)
                   c8.AdminMode.PerformClick()
                   WindowsApplication1.My.Settings("AdminSuperKey") = "121018"
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub FineAdjustButtonsStepTheFocusedList()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   c8.Table.SelectedIndex = 1
                   ' Real focus is used here, and DoEvents lets the focus change run before the
                   ' buttons are pressed.
                   c8.MusicGainEQ1.Focus()
                   Application.DoEvents()
                   ' OnMouseDown and OnMouseUp are protected on Control, so reflection invokes
                   ' them directly on ButtonAdd.
                   Dim down = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   Dim up = GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   Dim before = c8.MusicGainEQ1.SelectedIndex
                   down.Invoke(c8.ButtonAdd, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
                   Ui.WaitFor(Function() False, 1500)
                   up.Invoke(c8.ButtonAdd, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
                   ' Holding ButtonAdd across the 1500 wait must lower the index by more than one
                   ' step; the before and after values go into the failure text.
                   Assert.True(c8.MusicGainEQ1.SelectedIndex < before - 1, before & " " & c8.MusicGainEQ1.SelectedIndex)
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ChannelPagesStoreWhatTheySend()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   c8.Table.SelectedIndex = 6
                   c8.MainMuteL.PerformClick()
                   ' Each control stores the value it sends in RxBuf at its own index: mute L at
                   ' 384 and echo phase L at 206.
                   Assert.Equal(1, CInt(c8.RxBuf(384)))
                   c8.Table.SelectedIndex = 4
                   c8.EchoPhaseL.PerformClick()
                   Assert.Equal(1, CInt(c8.RxBuf(206)))
                   ' Converted values are stored rather than list indexes: delay index 990 stores
                   ' 10, and high-pass index 100 stores 43.
                   c8.CenDelay.SelectedIndex = 990
                   Assert.Equal(10, CInt(c8.RxBuf(522)))
                   c8.SubHpf.SelectedIndex = 100
                   Assert.Equal(43, CInt(c8.RxBuf(459)))
                   c8.MicBassTrabar.Value = 7
                   Assert.Equal(7, CInt(c8.RxBuf(5)))
                   ' The input gain goes to its own byte, not over the input select.
                   c8.MusicInput1.Checked = True
                   c8.MusicInputGain.SelectedIndex = 2
                   Assert.Equal(2, CInt(c8.RxBuf(675)))
                   Assert.Equal(1, CInt(c8.RxBuf(674)))
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EqTypedEntryAndDragOnTheGraph()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   c8.Table.SelectedIndex = 1
                   c8.MusicFreqEQ3.Text = "1k"
                   Raise(c8.MusicFreqEQ3, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Assert.Equal("1kHz", c8.MusicFreqEQ3.Text)
                   TypeBadFreq(c8.MusicFreqEQ3)
                   TypeQ(c8.MusicQEQ3)
                   Dim before = c8.MusicPic.Image
                   Dim gain = c8.MusicGainEQ3.SelectedIndex
                   Dim p = c8.Rect(2).Location + New Drawing.Size(5, 5)
                   ' Rect(2) is band 3's handle on this graph, and the (5, 5) offset puts the
                   ' press inside it; dragging 40 pixels up lowers the gain index by 20, at 2
                   ' pixels per step.
                   Raise(c8.MusicPic, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
                   Raise(c8.MusicPic, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, p.X, p.Y - 40, 0))
                   Raise(c8.MusicPic, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y - 40, 0))
                   Assert.Equal(gain - 20, c8.MusicGainEQ3.SelectedIndex)
                   Assert.NotSame(before, c8.MusicPic.Image)
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub HotKeysFocusTheMasterVolumes()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   Dim wndProc = GetType(C8Form).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   ' &H312 is WM_HOTKEY, and the WParam of 1 is the hotkey id, which focuses the
                   ' mic volume bar.
                   wndProc.Invoke(c8, {Message.Create(c8.Handle, &H312, New IntPtr(1), IntPtr.Zero)})
                   Assert.Same(c8.MicVolTrack, c8.ActiveControl)
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutEqLabelAndEnglishCaptions()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   c8.关闭帮助ToolStripMenuItem.PerformClick()
                   Assert.False(c8.HelpTool.Active)
                   c8.开启帮助ToolStripMenuItem.PerformClick()
                   Assert.True(c8.HelpTool.Active)
                   ' The answer closes the About box so that the click returns.
                   Ui.Answer(Sub(f) f.Close())
                   c8.关于ToolStripMenuItem.PerformClick()
                   Raise(c8.MainEQ, "OnClick", EventArgs.Empty)
                   Assert.True(WindowsApplication1.My.MyProject.Forms.Form2.Visible)
                   WindowsApplication1.My.MyProject.Forms.Form2.Close()
                   WindowsApplication1.My.MyProject.Forms.MainForm.英文ToolStripMenuItem.PerformClick()
                   Assert.Equal("Sing", c8.MainWorkMode.Items(0))
                   ' The English captions reach both the open C8Form's lists and MainForm's menu
                   ' item.
                   Assert.Equal("C8 Karaoke", WindowsApplication1.My.MyProject.Forms.MainForm.C8效果器.Text)
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PcPresetsSavedListedRecalledAndDeleted()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   c8.Table.SelectedIndex = 10
                   ' The preset folder as the program names it (d:\C8 Parameter) under MONO_IOMAP.
                   Dim file = IO.Path.Combine(Environment.CurrentDirectory, "d:", "C8 Parameter", "c8test.lc")
                   c8.MusicMaxVolTb.Value = 50
                   c8.MusicStVolTb.Value = 7
                   c8.SaveFileDialog1.FileName = file
                   Ui.Answer(Sub(d) ClickButton(d, "Save"))
                   ' FileName and the Save answer are set before the click that opens the dialog;
                   ' a C8 image is 897 lines, against 921 for C8PRO.
                   c8.SaveParaToPC.PerformClick()
                   Assert.Equal(897, IO.File.ReadAllLines(file).Length)
                   ' The bar is changed after saving, so reading 7 back after the recall shows
                   ' that the value came from the file.
                   c8.MusicStVolTb.Value = 3
                   c8.ListView1.Items.Cast(Of ListViewItem).First(Function(it) it.SubItems(2).Text.EndsWith("c8test.lc")).Selected = True
                   c8.RecallPresetFromPc.PerformClick()
                   Assert.Equal(7, c8.MusicStVolTb.Value)
                   ' Deleting removes the file and leaves ListView1 empty.
                   c8.DeletePreset.PerformClick()
                   Assert.False(IO.File.Exists(file))
                   Assert.Empty(c8.ListView1.Items)
                   ' All presets: the named ones, each a number line and its image.
                   Dim all = IO.Path.ChangeExtension(file, "lcAll")
                   For Each item As ListViewItem In c8.ListView2.Items
                       ' Only row 0 is named, so the file holds one number line followed by one
                       ' 897-line image.
                       item.SubItems(1).Text = If(item.Index = 0, "Saved", "")
                   Next
                   c8.SaveFileDialog1.FileName = all
                   Ui.Answer(Sub(d) ClickButton(d, "Save"))
                   c8.SaveAllPresetToPc.PerformClick()
                   Assert.Equal(1 + 897, IO.File.ReadAllLines(all).Length)
                   c8.ListView3.Items.Cast(Of ListViewItem).First(Function(it) it.SubItems(2).Text.EndsWith("c8test.lcAll")).Selected = True
                   c8.RecallAllPreset.PerformClick()
                   c8.DeleteAllPreset.PerformClick()
                   Assert.False(IO.File.Exists(all))
                   c8.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub LimiterDraggedOnItsGraph()
        Ui.Run(Sub()
                   Dim c8 = Open()
                   WifiConnect(c8)
                   ' On page 2, dragging the mic limiter's threshold handle 22 pixels up lowers
                   ' the threshold index by exactly 10.
                   c8.Table.SelectedIndex = 2
                   Dim before = c8.MicThreshold.SelectedIndex
                   Dim p = c8.LimRect(0).Location + New Drawing.Size(5, 5)
                   Raise(c8.MicLimiterPic, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
                   Raise(c8.MicLimiterPic, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, p.X, p.Y - 22, 0))
                   Raise(c8.MicLimiterPic, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y - 22, 0))
                   Assert.Equal(before - 10, c8.MicThreshold.SelectedIndex)
                   Assert.NotNull(c8.MicLimiterPic.Image)
                   c8.Close()
               End Sub)
    End Sub

End Class
