Imports WindowsApplication1

''' <summary>C8PROForm's jobs against the unit stand-in (UNIT_ADDRESS, UNIT_SERIAL).</summary>
<Trait("Model", "C8PRO")>
Public Class C8PROUnitTests

    ''' <summary>
    ''' Tests that need a connected form start here, and they assert right after this returns with
    ''' no wait, so the USB connect is taken to be done when PerformClick returns.
    ''' </summary>
    Private Shared Function Usb() As C8PROForm
        Dim f = C8PROFormTests.Open()
        f.USB联机.PerformClick()
        Return f
    End Function

    ''' <summary>The last frame the form built: "F Fn data".</summary>
    Private Shared Function Sent(ByVal f As C8PROForm) As String
        ' Bytes 2 and 3 are printed as they are, and bytes 4 and 5 are joined high byte first:
        ' SendBuf(4)=1 and SendBuf(5)=44 give 1*256+44 = 300, so a frame holding 8, 211, 0, 30
        ' reads "8 211 30".
        Return f.SendBuf(2) & " " & f.SendBuf(3) & " " & (f.SendBuf(4) * 256 + f.SendBuf(5))
    End Function

    Private Shared Sub Enter(ByVal c As Control, ByVal text As String)
        c.Text = text
        ' ChrW(13) is the carriage return an Enter key press produces, so the control's
        ' typed-entry handling runs as if the user had pressed Enter; Raise is given the protected
        ' method's name.
        Raise(c, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    <Fact>
    Public Sub UsbConnectDownloadsTheImageAndOfflineDropsIt()
        Ui.Run(Sub()
                   Dim f = Usb()
                   Assert.Contains("USB Connect", Title())
                   ' RxBuf(714) is used as a row index into ListView2, and the row it names is the
                   ' one showing "Boot call" after the download.
                   Assert.Equal("Boot call", f.ListView2.Items(f.RxBuf(714)).SubItems(2).Text)
                   f.离线操作ToolStripMenuItem.PerformClick()
                   ' 56814 is 221*256+238, so the offline frame has SendBuf(4)=221 and
                   ' SendBuf(5)=238; the WiFi test expects the same frame after Close.
                   Assert.Equal("2 204 56814", Sent(f))
                   Assert.Contains("Offline operation", Title())
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SerialConnectFindsTheUnitAndLoadsIt()
        Ui.Run(Sub()
                   Dim f = C8PROFormTests.Open()
                   f.串口联机.PerformClick()
                   ' Unlike USB, the serial connect is checked through Ui.WaitFor with a 10000
                   ' limit, and the title is passed as the failure text so that a failed run shows
                   ' how far it got.
                   Assert.True(Ui.WaitFor(Function() Title().Contains("Uart Connect"), 10000), Title())
                   Assert.True(f.SerialPort1.IsOpen)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WifiConnectLoadsTheImageAndStartsTheHeartbeat()
        Ui.Run(Sub()
                   Dim f = C8PROFormTests.Open()
                   f.WIFI联机.PerformClick()
                   Assert.True(Ui.WaitFor(Function() Title().Contains("WIFI Connect"), 10000), Title())
                   ' ReloadKeepsOneHeartbeat is handed a function rather than the timer itself, so
                   ' each call reads the form's WiFiHeartBeatTimer field as it is at that moment.
                   Assert.True(f.WiFiHeartBeatTimer.Enabled)
                   ReloadKeepsOneHeartbeat(f.MainWorkMode, Function() f.WiFiHeartBeatTimer)
                   f.Close()
                   ' Closing the form stops the timer and leaves the offline frame as the last one
                   ' built, the same one the offline menu item sends.
                   Assert.False(f.WiFiHeartBeatTimer.Enabled)
                   Assert.Equal("2 204 56814", Sent(f))
               End Sub)
    End Sub

    <Fact>
    Public Sub MasterVolumesStayUnderTheirMaximumAndMute()
        Ui.Run(Sub()
                   Dim f = Usb()
                   ' The maximum is raised first so that 30 lies under it; lowering the maximum to
                   ' 20 then pulls the volume bar down and sends the new volume of 20.
                   f.MusicMaxVolTb.Value = 60
                   f.MusicVolTrack.Value = 30
                   Assert.Equal("8 211 30", Sent(f))
                   f.MusicMaxVolTb.Value = 20
                   Assert.Equal(20, f.MusicVolTrack.Value)
                   Assert.Equal("8 211 20", Sent(f))
                   ' RxBuf(0) is read before the click, and the mute frame carries its opposite (1
                   ' when it was 0, 0 otherwise), so the test passes from either starting state.
                   Dim before = f.RxBuf(0)
                   f.MicVolLbMute.PerformClick()
                   Assert.Equal("8 228 " & If(before = 0, 1, 0), Sent(f))
                   ' Checking the box enables the volume bar it governs.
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
                   ' Selecting the second music input sends function 70 with data 1.
                   f.MusicInput2.PerformClick()
                   Assert.Equal("7 70 1", Sent(f))
                   ' The typed pitch is not sent as typed: "-3" goes out as 2.
                   Enter(f.PitchShiftLable, "-3")
                   Assert.Equal("8 204 2", Sent(f))
                   f.Table.SelectedTab = f.Mic1
                   Enter(f.MicHpfLable, "100Hz")
                   ' The expected data is read back from the bar, so the test does not depend on
                   ' which bar position "100Hz" maps to.
                   Assert.Equal("7 156 " & f.MicHpfTrabar.Value, Sent(f))
                   Enter(f.MicBassLable, "12")
                   Assert.Equal("8 253 12", Sent(f))
                   ' Index 3 sends 12, so the data sent is not the list index.
                   f.MicAttTime.SelectedIndex = 3
                   Assert.Equal("7 152 12", Sent(f))
                   f.Table.SelectedTab = f.MIC22
                   Enter(f.Mic2EffVolLable, "40")
                   Assert.Equal("8 223 40", Sent(f))
                   f.Table.SelectedTab = f.Echo
                   f.EchoVolTrabar.Value = 55
                   Assert.Equal("7 173 55", Sent(f))
                   ' In the same way, index 100 sends 105.
                   f.EchoHpf.SelectedIndex = 100
                   Assert.Equal("7 175 105", Sent(f))
                   ' The first click happens only when the caption reads "LR Unlock", which brings
                   ' the button to one known state; the second click then leaves left and right
                   ' linked, as shown by EchoRepeatR following EchoRepeatL to 30.
                   If f.EchoLRLock.Text = "LR Unlock" Then f.EchoLRLock.PerformClick()
                   f.EchoLRLock.PerformClick()
                   f.EchoRepeatL.SelectedIndex = 30
                   Assert.Equal(30, f.EchoRepeatR.SelectedIndex)
                   f.Table.SelectedTab = f.Rev
                   f.RevDirectVolPhase.PerformClick()
                   ' The expected data is taken from the caption after the click: "-" means 1.
                   Assert.Equal("8 232 " & If(f.RevDirectVolPhase.Text = "-", 1, 0), Sent(f))
                   f.Table.SelectedTab = f.MainOut
                   f.MainMuteL.PerformClick()
                   ' A red button means muted, which sends 1.
                   Assert.Equal("7 246 " & If(f.MainMuteL.BackColor = Drawing.Color.Red, 1, 0), Sent(f))
                   Enter(f.MainDelayL, "12.5ms")
                   ' The typed delay selects the matching list item.
                   Assert.Equal("12.5ms", f.MainDelayL.SelectedItem)
                   f.Table.SelectedTab = f.CenOut
                   Enter(f.CenMusicVolLable, "150%")
                   ' The percent sign is dropped and 150 is sent.
                   Assert.Equal("8 40 150", Sent(f))
                   f.Table.SelectedTab = f.SubOut
                   f.SubHpfSlope.SelectedIndex = 3
                   ' Slope index 3 enables the Q list.
                   Assert.True(f.SubHpfQ.Enabled)
                   f.Table.SelectedTab = f.TabPage1
                   f.RecTrab.Value = 7
                   ' This bar's frame starts with 9 and 0 rather than with the 7 or 8 used on the
                   ' other pages.
                   Assert.Equal("9 0 7", Sent(f))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EqIsTypedBypassedResetAndDraggedOnTheGraph()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.MainOut
                   Enter(f.MainFreqEQ2, "1k")
                   Assert.Equal("1kHz", f.MainFreqEQ2.SelectedItem)
                   ' "1k" is accepted and stored as "1kHz", and the frame that follows is 7 199
                   ' 204.
                   Assert.Equal("7 199 204", Sent(f))
                   TypeBadFreq(f.MainFreqEQ2)
                   TypeQ(f.MainQEQ2)
                   ' Bypassing band 3 sends 1 and disables that band's gain list.
                   f.MainBypassEQ3.Checked = True
                   Assert.Equal("7 221 1", Sent(f))
                   Assert.False(f.MainGainEQ3.Enabled)
                   ' The bypass-all button toggles: the first click checks every band, band 7
                   ' included, and disables reset; the second click unchecks them again.
                   f.MainBypassEQ.PerformClick()
                   Assert.True(f.MainBypassEQ7.Checked)
                   Assert.False(f.MainResetEQ.Enabled)
                   f.MainBypassEQ.PerformClick()
                   Assert.False(f.MainBypassEQ3.Checked)
                   ' Reset brings a gain moved to index 10 back to 60, and the drag below starts
                   ' from that 60.
                   f.MainGainEQ1.SelectedIndex = 10
                   f.MainResetEQ.PerformClick()
                   Assert.Equal(60, f.MainGainEQ1.SelectedIndex)
                   ' Band 1 dragged 40 pixels up: 20 gain steps higher, curve redrawn.
                   Dim before = f.MainPic.Image
                   Dim p = f.Rect(0).Location + New Drawing.Size(5, 5)
                   Raise(f.MainPic, "OnMouseDown", Mouse(p))
                   Raise(f.MainPic, "OnMouseMove", Mouse(p + New Drawing.Size(0, -40)))
                   Raise(f.MainPic, "OnMouseUp", Mouse(p + New Drawing.Size(0, -40)))
                   ' A higher gain is a lower index, at 2 pixels per step: 60 - 40/2 = 40.
                   Assert.Equal(40, f.MainGainEQ1.SelectedIndex)
                   ' NotSame shows that a new image was assigned rather than the old one being
                   ' drawn over.
                   Assert.NotSame(before, f.MainPic.Image)
                   ' The limiter's threshold handle dragged up raises the threshold.
                   Dim t = f.MainThrehold.SelectedIndex
                   Dim q = f.LimRect(0).Location + New Drawing.Size(5, 5)
                   Raise(f.MainLimiterPic, "OnMouseDown", Mouse(q))
                   Raise(f.MainLimiterPic, "OnMouseMove", Mouse(q + New Drawing.Size(0, -22)))
                   Raise(f.MainLimiterPic, "OnMouseUp", Mouse(q + New Drawing.Size(0, -22)))
                   ' Raising the threshold shows up as a smaller index, hence the "<" check.
                   Assert.True(f.MainThrehold.SelectedIndex < t)
                   LastPageBypassGoesBackOnReload(f.Table, f.TabPage1, f.RecBypassEQ, f.USB联机)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub FineAdjustBarStepsTheFocusedValueAndRepeatsWhileHeld()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.CenOut
                   f.CenGainEQ2.SelectedIndex = 60
                   ' The focus event is raised directly, which makes this list the one the
                   ' fine-adjust buttons step.
                   Raise(f.CenGainEQ2, "OnGotFocus", EventArgs.Empty)
                   Dim g = f.CenGainEQ2.SelectedIndex
                   Raise(f.ButtonAdd, "OnMouseDown", Mouse(New Drawing.Point(3, 3)))
                   Raise(f.ButtonAdd, "OnMouseUp", Mouse(New Drawing.Point(3, 3)))
                   ' One short press of ButtonAdd lowers the index by exactly one.
                   Assert.Equal(g - 1, f.CenGainEQ2.SelectedIndex)
                   Raise(f.ButtonMus, "OnMouseDown", Mouse(New Drawing.Point(3, 3)))
                   Ui.WaitFor(Function() False, 1200)
                   Raise(f.ButtonMus, "OnMouseUp", Mouse(New Drawing.Point(3, 3)))
                   ' After Add the index is g-1, so requiring more than g+2 means at least four
                   ' steps up; one step per press cannot reach that, so ButtonMus must repeat
                   ' while it is held.
                   Assert.True(f.CenGainEQ2.SelectedIndex > g + 2)
                   Raise(f.CenGainEQ2, "OnLostFocus", EventArgs.Empty)
                   ' Losing focus sets the list's text colour back to black.
                   Assert.Equal(Drawing.Color.Black, f.CenGainEQ2.ForeColor)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WorkModeIsSentAndEveryPageFollows()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.MainOut
                   f.MainWorkMode.SelectedIndex = 1
                   ' The work mode goes out as 8 214 with the mode index as data, and the surround
                   ' page's list follows the main one.
                   Assert.Equal("8 214 1", Sent(f))
                   Assert.Equal(1, f.SurWorkMode.SelectedIndex)
                   f.MainWorkMode.SelectedIndex = 0
                   ' Setting the mode back sends 0 and leaves the list on its first mode.
                   Assert.Equal("8 214 0", Sent(f))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AccessModesAskForThePasswordAndKeysChange()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.SysControl
                   f.CustomerMode.PerformClick()
                   ' Customer mode sends 8 219 1 and disables the music group.
                   Assert.Equal("8 219 1", Sent(f))
                   Assert.False(f.MusicGrp.Enabled)
                   ' The answer is set up before the click, because the AdminMode click is what
                   ' opens the KeySureDialog that the answer fills.
                   Ui.Answer(Sub(d)
                                 CType(d, KeySureDialog).PasswordTextBox.Text = "999999"
                                 CType(d, KeySureDialog).OK.PerformClick()
                             End Sub)
                   f.AdminMode.PerformClick()
                   ' A wrong password leaves the groups disabled.
                   Assert.False(f.MusicGrp.Enabled)
                   Ui.Answer(Sub(d)
                                 CType(d, KeySureDialog).PasswordTextBox.Text = Module1.UserKey
                                 CType(d, KeySureDialog).OK.PerformClick()
                             End Sub)
                   ' Switching to user mode with the current key sends 8 219 0; the music group
                   ' comes back while the main limiter group stays disabled.
                   f.UserMode.PerformClick()
                   Assert.Equal("8 219 0", Sent(f))
                   Assert.True(f.MusicGrp.Enabled)
                   Assert.False(f.MainLimGrp.Enabled)
                   f.OldKey.Text = Module1.UserKey : f.NewKey.Text = "1234" : f.NewKeySure.Text = "1234"
                   f.ModifyKeySure.PerformClick()
                   Assert.Equal("8 215 17185", Sent(f))
                   ' Module1.UserKey is shared state, so after this test it holds "1234" for any
                   ' later test that reads it.
                   Assert.Equal("1234", Module1.UserKey)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub UnitPresetsAreSavedRecalledBootedAndDeleted()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.SysControl
                   f.ListView2.Items(2).Selected = True
                   f.PresetNoTextBox.Text = "3" : f.PresetTextBox.Text = "A long party name"
                   f.SavePreset.PerformClick()
                   ' Preset number 3 goes out as 2, the zero-based index that matches the selected
                   ' row 2.
                   Assert.Equal("8 220 2", Sent(f))
                   ' The name comes back cut to its first 12 characters, "A long party".
                   f.RecallPreset.PerformClick()
                   ' Recall reloads the unit's image over USB: the name came back from the unit.
                   Assert.Equal("A long party", f.ListView2.Items(2).SubItems(1).Text)
                   f.StartAtPreset.PerformClick()
                   ' The boot preset is marked in the third column of its row.
                   Assert.Equal("Boot call", f.ListView2.Items(2).SubItems(2).Text)
                   f.ListView2.Items(2).Selected = True
                   f.PresetNoTextBox.Text = "3"
                   f.DeleteDevicePreset.PerformClick()
                   ' Deleting clears the row's name.
                   Assert.Equal("", f.ListView2.Items(2).SubItems(1).Text)
                   f.PresetNoTextBox.Text = "14"
                   f.DeleteDevicePreset.PerformClick()
                   ' Preset number 14 gives a message naming it, checked through Ui.Messages,
                   ' rather than a frame that could be asserted.
                   Assert.Contains(Ui.Messages, Function(m) m.Contains("14"))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PcPresetsAreSavedListedRecalledAndDeleted()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.SysControl
                   Dim file = IO.Path.Combine(Environment.CurrentDirectory, f.DefaultPath, "c8pro test.lc")
                   ' Deleting first makes the line count and the single matching row depend on
                   ' this run only; File.Delete does not throw when the file is missing.
                   IO.File.Delete(file)
                   f.SaveFileDialog1.FileName = file
                   ' FileName is set and the Save answer is registered before the click, because
                   ' that click opens the save dialog.
                   Ui.Answer(Sub(d) ClickButton(d, "Save"))
                   f.SaveParaToPC.PerformClick()
                   ' A saved image is 921 lines long.
                   Assert.Equal(921, IO.File.ReadAllLines(file).Length)
                   ' A boot preset byte past the 15 rows marks no row, and the recall still ends.
                   Dim lines = IO.File.ReadAllLines(file) : lines(714) = "20" : IO.File.WriteAllLines(file, lines)
                   ' Single fails when no row, or more than one row, ends with the test file's
                   ' name.
                   Dim row = f.ListView1.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(2).Text.EndsWith("c8pro test.lc"))
                   row.Selected = True
                   f.RecallPresetFromPc.PerformClick()
                   ' The last frame after the recall is the work-mode frame carrying RxBuf(667),
                   ' so the recall ends by sending the work mode.
                   Assert.Equal("8 214 " & f.RxBuf(667), Sent(f))
                   Assert.All(f.ListView2.Items.Cast(Of ListViewItem)(), Sub(i) Assert.Equal("", i.SubItems(2).Text))
                   ' The unit took boot preset 20 from the file: a recall of preset 1 puts it back.
                   lines(714) = "0" : IO.File.WriteAllLines(file, lines)
                   f.RecallPresetFromPc.PerformClick()
                   Assert.Equal("Boot call", f.ListView2.Items(0).SubItems(2).Text)
                   f.DeletePreset.PerformClick()
                   Assert.False(IO.File.Exists(file))
                   ' Deleting removes both the file and its row, which leaves ListView1 empty.
                   Assert.Equal(0, f.ListView1.Items.Count)

                   Dim all = IO.Path.Combine(Environment.CurrentDirectory, f.DefaultPath, "c8pro test.lcAll")
                   For Each item As ListViewItem In f.ListView2.Items
                       ' Only row 0 gets a name, so preset 1 is the only one written to the .lcAll
                       ' file.
                       item.SubItems(1).Text = If(item.Index = 0, "Saved", "")
                   Next
                   f.SaveFileDialog1.FileName = all
                   Ui.Answer(Sub(d) ClickButton(d, "Save"))
                   f.SaveAllPresetToPc.PerformClick()
                   ' Preset 1 only: its number, then its image.
                   Assert.Equal(1 + 921, IO.File.ReadAllLines(all).Length)
                   Dim allRow = f.ListView3.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(2).Text.EndsWith("c8pro test.lcAll"))
                   allRow.Selected = True
                   f.RecallAllPreset.PerformClick()
                   ' Recalling all presets ends with 8 220 0, the save frame for preset index 0,
                   ' which is the only preset in the file.
                   Assert.Equal("8 220 0", Sent(f))
                   f.DeleteAllPreset.PerformClick()
                   Assert.False(IO.File.Exists(all))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutEqWindowAndEnglishCaptions()
        Ui.Run(Sub()
                   Dim f = C8PROFormTests.Open()
                   f.关闭帮助ToolStripMenuItem.PerformClick()
                   ' The two menu items switch the tooltip's Active flag off and then on again.
                   Assert.False(f.HelpTool.Active)
                   f.开启帮助ToolStripMenuItem.PerformClick()
                   Assert.True(f.HelpTool.Active)
                   Dim about As Form = Nothing
                   Ui.Answer(Sub(d)
                                 ' The dialog is kept in a local so its type can be checked after
                                 ' the click returns, and it is closed so that the click can
                                 ' return.
                                 about = d
                                 d.Close()
                             End Sub)
                   f.关于ToolStripMenuItem.PerformClick()
                   Assert.IsType(Of AboutBox1)(about)
                   ' Clicking MainEQ shows Form2's default instance, which is closed here.
                   Raise(f.MainEQ, "OnClick", EventArgs.Empty)
                   Assert.True(WindowsApplication1.My.MyProject.Forms.Form2.Visible)
                   WindowsApplication1.My.MyProject.Forms.Form2.Close()
                   WindowsApplication1.My.MyProject.Forms.MainForm.英文ToolStripMenuItem.PerformClick()
                   ' Switching language from MainForm's menu also changes the captions and list
                   ' items on the open C8PROForm.
                   Assert.Equal("Usb Connect", f.USB联机.Text)
                   Assert.Equal("Music vol", f.MusicLb2.Text)
                   Assert.Equal("Sing", f.MainWorkMode.Items(0))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub HotkeysFocusTheVolumeBarsOfThePageShown()
        Ui.Run(Sub()
                   Dim f = C8PROFormTests.Open()
                   ' WndProc is protected, so it is reached through reflection; invoking it with a
                   ' WM_HOTKEY message tests the handling without registering a system hotkey.
                   Dim wndProc = GetType(C8PROForm).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   Dim press = Sub(id As Integer)
                                   wndProc.Invoke(f, New Object() {Message.Create(f.Handle, C8PROForm.WM_HOTKEY, New IntPtr(id), IntPtr.Zero)})
                                   Application.DoEvents()
                               End Sub
                   ' Hotkey id 1 focuses the mic volume bar, and ids 3 and 4 focus the volume bar
                   ' of the echo or reverb page while that page is shown.
                   press(1)
                   Assert.Same(f.MicVolTrack, f.ActiveControl)
                   f.Table.SelectedTab = f.Echo
                   press(3)
                   Assert.Same(f.EchoVolTrabar, f.ActiveControl)
                   f.Table.SelectedTab = f.Rev
                   press(4)
                   Assert.Same(f.RevDirectVolTrabar, f.ActiveControl)
                   f.Close()
               End Sub)
    End Sub

End Class
