Imports WindowsApplication1

''' <summary>C6PROForm's jobs against the unit stand-in (UNIT_ADDRESS, UNIT_SERIAL).</summary>
<Trait("Model", "C6PRO")>
Public Class C6PROUnitTests

    ''' <summary>
    ''' Most tests start here: the panel is opened as a user would open it, and then USB connect is
    ''' clicked. Every later assertion can therefore read RxBuf and SendBuf as they stand once the
    ''' connect click has returned.
    ''' </summary>
    Private Shared Function Usb() As C6PROForm
        Dim f = C6PROFormTests.OpenC6PRO()
        f.USB联机.PerformClick()
        Return f
    End Function

    ''' <summary>The last frame the form built: "F Fn data".</summary>
    Private Shared Function Sent(ByVal f As C6PROForm) As String
        ' The data word is big-endian over bytes 4 and 5, so bytes 8, 211, 0, 30 read as "8 211
        ' 30". The expected "2 204 56814" means byte 4 is 221 and byte 5 is 238, since 221*256+238
        ' = 56814. Bytes 0 and 1 are left out of the string.
        Return f.SendBuf(2) & " " & f.SendBuf(3) & " " & (f.SendBuf(4) * 256 + f.SendBuf(5))
    End Function

    ''' <summary>
    ''' After the USB connect, the title and the boot-preset row are checked. Then the offline menu
    ''' item must both send its frame and change the title.
    ''' </summary>
    <Fact>
    Public Sub UsbConnectDownloadsTheImageAndOfflineDropsIt()
        Ui.Run(Sub()
                   Dim f = Usb()
                   Assert.Contains("USB Connect", Title())
                   ' RxBuf(714) is used as the row index into ListView2. The row it points at must
                   ' be the one marked as the boot preset.
                   Assert.Equal("Boot call", f.ListView2.Items(f.RxBuf(714)).SubItems(2).Text)
                   f.离线操作ToolStripMenuItem.PerformClick()
                   Assert.Equal("2 204 56814", Sent(f))
                   Assert.Contains("Offline operation", Title())
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Serial connect is asynchronous, so the test polls the title for up to 10 s. Closing the form
    ''' must then close the port within 3 s.
    ''' </summary>
    <Fact>
    Public Sub SerialConnectFindsTheUnitAndLoadsIt()
        Ui.Run(Sub()
                   Dim f = C6PROFormTests.OpenC6PRO()
                   f.串口联机.PerformClick()
                   Assert.True(Ui.WaitFor(Function() Title().Contains("Uart Connect"), 10000), Title())
                   Assert.True(f.SerialPort1.IsOpen)
                   f.Close()
                   ' IsDisposed is added to the failure message, so a failed run shows whether
                   ' Close actually disposed the form.
                   Assert.True(Ui.WaitFor(Function() Not f.SerialPort1.IsOpen, 3000), "open " & f.IsDisposed)
               End Sub)
    End Sub

    ''' <summary>
    ''' WiFi connect is also polled through the title. The heartbeat timer must be running after the
    ''' connect and stopped after Close.
    ''' </summary>
    <Fact>
    Public Sub WifiConnectLoadsTheImageAndStartsTheHeartbeat()
        Ui.Run(Sub()
                   Dim f = C6PROFormTests.OpenC6PRO()
                   f.WIFI联机.PerformClick()
                   Assert.True(Ui.WaitFor(Function() Title().Contains("WIFI Connect"), 10000), Title())
                   Assert.True(f.WiFiHeartBeatTimer.Enabled)
                   ReloadKeepsOneHeartbeat(f.MainWorkMode, Function() f.WiFiHeartBeatTimer)
                   ' Within 6 s the last frame built must become all zeros, with F, Fn and data
                   ' each 0, while the timer keeps running.
                   Assert.True(Ui.WaitFor(Function() Sent(f) = "0 0 0", 6000))
                   f.Close()
                   Assert.False(f.WiFiHeartBeatTimer.Enabled)
               End Sub)
    End Sub

    ''' <summary>
    ''' Moving the maximum slider below the current volume must pull the volume down and resend it.
    ''' </summary>
    <Fact>
    Public Sub MasterVolumesStayUnderTheirMaximumAndMute()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.MusicMaxVolTb.Value = 100
                   f.MusicVolTrack.Value = 30
                   ' The volume 30 stays below the maximum of 100, so it is sent unchanged.
                   Assert.Equal("8 211 30", Sent(f))
                   f.MusicMaxVolTb.Value = 20
                   ' Lowering the maximum to 20 clamps the track from 30 to 20. The clamped value
                   ' is sent again as "8 211 20".
                   Assert.Equal(20, f.MusicVolTrack.Value)
                   Assert.Equal("8 211 20", Sent(f))
                   Dim before = f.RxBuf(0)
                   f.MicVolLbMute.PerformClick()
                   ' Mute is a toggle read from RxBuf(0) before the click: 0 expects 1 to be sent,
                   ' and any other value expects 0.
                   Assert.Equal("8 228 " & If(before = 0, 1, 0), Sent(f))
                   f.EffectStVolOn.Checked = True
                   Assert.True(f.EffectStVolTb.Enabled)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Each channel tab is visited and one control per kind is driven, including buttons, text
    ''' boxes confirmed with Enter, trackbars and combo boxes. Each one is checked against the
    ''' single frame it builds.
    ''' </summary>
    <Fact>
    Public Sub ChannelPagesSendTheirSettings()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.Music
                   f.MusicInput2.PerformClick()
                   Assert.Equal("7 70 1", Sent(f))
                   f.MusicBassLable.Text = "30"
                   ' ChrW(13) is Enter. Typing alone sends nothing, and only the Enter key press
                   ' commits "30" as the data word.
                   Raise(f.MusicBassLable, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   Assert.Equal("8 254 30", Sent(f))
                   f.Table.SelectedTab = f.Mic1
                   f.MicHpfTrabar.Value = 10
                   Assert.Equal("7 156 10", Sent(f))
                   f.MicRatio.SelectedIndex = 20
                   Assert.Equal("7 154 20", Sent(f))
                   f.Mic2EffVol.Value = 40
                   Assert.Equal("8 223 40", Sent(f))
                   f.EchoVolTrabar.Value = 55
                   Assert.Equal("7 173 55", Sent(f))
                   ' Locking the echo channels with the phases apart sends the phase R takes from L.
                   f.Table.SelectedTab = f.Echo
                   f.EchoPhaseR.PerformClick()
                   ' EchoPhaseR is clicked first so the two phases differ. The lock then copies
                   ' L's "+" onto R and sends 0 for it.
                   f.EchoLRLock.PerformClick()
                   Assert.Equal("+", f.EchoPhaseR.Text)
                   Assert.Equal("8 226 0", Sent(f))
                   f.Table.SelectedTab = f.Rev
                   f.RevDirectVolPhase.PerformClick()
                   ' The expected value is taken from the button text after the click, so the
                   ' check holds whichever phase the unit started with. MainMuteL below is handled
                   ' the same way through its red back color.
                   Assert.Equal("8 232 " & If(f.RevDirectVolPhase.Text = "-", 1, 0), Sent(f))
                   f.Table.SelectedTab = f.MainOut
                   f.MainMuteL.PerformClick()
                   Assert.Equal("7 246 " & If(f.MainMuteL.BackColor = Drawing.Color.Red, 1, 0), Sent(f))
                   f.Table.SelectedTab = f.SubOut
                   f.SubHpfSlope.SelectedIndex = 3
                   ' Slope index 3 is one where the Q control becomes editable.
                   Assert.True(f.SubHpfQ.Enabled)
                   f.RecTrab.Value = 7
                   Assert.Equal("9 0 7", Sent(f))
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' A single EQ band is driven through every input path: typed frequency, bypass per band and
    ''' for all bands, reset, and mouse drags on the EQ and limiter graphs.
    ''' </summary>
    <Fact>
    Public Sub EqIsTypedBypassedResetAndDraggedOnTheGraph()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.MainOut
                   f.MainFreqEQ2.Text = "1k"
                   Raise(f.MainFreqEQ2, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                   ' The typed "1k" is matched to the list item "1kHz". Its frame carries data
                   ' 204.
                   Assert.Equal("1kHz", f.MainFreqEQ2.SelectedItem)
                   Assert.Equal("7 199 204", Sent(f))
                   TypeBadFreq(f.MainFreqEQ2)
                   TypeQ(f.MainQEQ2)
                   f.MainBypassEQ3.Checked = True
                   Assert.Equal("7 221 1", Sent(f))
                   Assert.False(f.MainGainEQ3.Enabled)
                   ' The all-bypass button checks every band, shown here by band 7, and disables
                   ' reset. The second click clears them again, shown by band 3.
                   f.MainBypassEQ.PerformClick()
                   Assert.True(f.MainBypassEQ7.Checked)
                   Assert.False(f.MainResetEQ.Enabled)
                   f.MainBypassEQ.PerformClick()
                   Assert.False(f.MainBypassEQ3.Checked)
                   f.MainGainEQ1.SelectedIndex = 10
                   f.MainResetEQ.PerformClick()
                   ' Reset returns a gain of 10 to index 60, which is the index the drag below
                   ' starts from.
                   Assert.Equal(60, f.MainGainEQ1.SelectedIndex)
                   ' Band 1 dragged 40 pixels up: 20 gain steps higher, curve redrawn.
                   Dim before = f.MainPic.Image
                   ' Rect(0) is band 1's handle on the graph. Offsetting by (5,5) puts the press
                   ' inside it.
                   Dim p = f.Rect(0).Location + New Drawing.Size(5, 5)
                   Raise(f.MainPic, "OnMouseDown", Mouse(p))
                   Raise(f.MainPic, "OnMouseMove", Mouse(p + New Drawing.Size(0, -40)))
                   Raise(f.MainPic, "OnMouseUp", Mouse(p + New Drawing.Size(0, -40)))
                   ' Moving 40 px up lowers the index by 20, which is 2 px per step: 60 − 40/2 =
                   ' 40. Here a lower index means a higher gain.
                   Assert.Equal(40, f.MainGainEQ1.SelectedIndex)
                   Assert.NotSame(before, f.MainPic.Image)
                   ' The limiter's threshold handle dragged up raises the threshold.
                   Dim t = f.MainThrehold.SelectedIndex
                   ' LimRect(0) is the threshold handle. After it is dragged up 22 px, only a
                   ' decrease of the index is required, not an exact value.
                   Dim q = f.LimRect(0).Location + New Drawing.Size(5, 5)
                   Raise(f.MainLimiterPic, "OnMouseDown", Mouse(q))
                   Raise(f.MainLimiterPic, "OnMouseMove", Mouse(q + New Drawing.Size(0, -22)))
                   Raise(f.MainLimiterPic, "OnMouseUp", Mouse(q + New Drawing.Size(0, -22)))
                   Assert.True(f.MainThrehold.SelectedIndex < t)
                   LastPageBypassGoesBackOnReload(f.Table, f.TabPage1, f.RecBypassEQ, f.USB联机)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' A gain box is given focus first, so that the fine-adjust buttons act on it. ButtonAdd lowers
    ''' its index by one per click.
    ''' </summary>
    <Fact>
    Public Sub FineAdjustBarStepsTheFocusedValueAndRepeatsWhileHeld()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.CenOut
                   f.CenGainEQ2.SelectedIndex = 60
                   Raise(f.CenGainEQ2, "OnGotFocus", EventArgs.Empty)
                   Dim g = f.CenGainEQ2.SelectedIndex
                   Raise(f.ButtonAdd, "OnMouseDown", Mouse(New Drawing.Point(3, 3)))
                   Raise(f.ButtonAdd, "OnMouseUp", Mouse(New Drawing.Point(3, 3)))
                   Assert.Equal(g - 1, f.CenGainEQ2.SelectedIndex)
                   Raise(f.ButtonMus, "OnMouseDown", Mouse(New Drawing.Point(3, 3)))
                   ' The predicate is never true, so this only waits 1200 ms while ButtonMus is
                   ' held. The held button must keep stepping, and more than 2 steps past the
                   ' start are required.
                   Ui.WaitFor(Function() False, 1200)
                   Raise(f.ButtonMus, "OnMouseUp", Mouse(New Drawing.Point(3, 3)))
                   Assert.True(f.CenGainEQ2.SelectedIndex > g + 2)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Changing the work mode on MainOut must send it. It must also change the surround page's
    ''' selector and RxBuf(667) to match. The mode is set back to 0 so that later tests start from
    ''' the same state.
    ''' </summary>
    <Fact>
    Public Sub WorkModeIsSentAndEveryPageFollows()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.MainOut
                   f.MainWorkMode.SelectedIndex = 1
                   Assert.Equal("8 214 1", Sent(f))
                   Assert.Equal(1, f.SurWorkMode.SelectedIndex)
                   Assert.Equal(1, f.RxBuf(667))
                   f.MainWorkMode.SelectedIndex = 0
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Customer mode is sent and locks the music group. Admin mode with a password other than the
    ''' stored key leaves it locked. User mode with the stored key unlocks the music group while the
    ''' main limiter group stays disabled.
    ''' </summary>
    <Fact>
    Public Sub AccessModesAskForThePasswordAndKeysChange()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.SysControl
                   f.CustomerMode.PerformClick()
                   Assert.Equal("8 219 1", Sent(f))
                   Assert.False(f.MusicGrp.Enabled)
                   ' The handler is queued before the click that opens the KeySureDialog. It fills
                   ' the password box and presses OK.
                   Ui.Answer(Sub(d)
                                 CType(d, KeySureDialog).PasswordTextBox.Text = "999999"
                                 CType(d, KeySureDialog).OK.PerformClick()
                             End Sub)
                   f.AdminMode.PerformClick()
                   Assert.False(f.MusicGrp.Enabled)
                   Ui.Answer(Sub(d)
                                 CType(d, KeySureDialog).PasswordTextBox.Text = Module1.UserKey
                                 CType(d, KeySureDialog).OK.PerformClick()
                             End Sub)
                   f.UserMode.PerformClick()
                   Assert.Equal("8 219 0", Sent(f))
                   Assert.True(f.MusicGrp.Enabled)
                   Assert.False(f.MainLimGrp.Enabled)
                   f.OldKey.Text = Module1.UserKey : f.NewKey.Text = "1234" : f.NewKeySure.Text = "1234"
                   f.ModifyKeySure.PerformClick()
                   ' The key change frame carries 17185, which is 67*256+33. Module1.UserKey then
                   ' holds the new key.
                   Assert.Equal("8 215 17185", Sent(f))
                   Assert.Equal("1234", Module1.UserKey)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' PresetNoTextBox is 1-based and the ListView2 rows are 0-based: preset "3" is row 2, and the
    ''' frames send 2.
    ''' </summary>
    <Fact>
    Public Sub UnitPresetsAreSavedRecalledBootedAndDeleted()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.SysControl
                   f.ListView2.Items(2).Selected = True
                   f.PresetNoTextBox.Text = "3" : f.PresetTextBox.Text = "A long party name"
                   f.SavePreset.PerformClick()
                   Assert.Equal("8 220 2", Sent(f))
                   f.RecallPreset.PerformClick()
                   ' Recall reloads the unit's image over USB: the name came back from the unit.
                   Assert.Equal("A long party", f.ListView2.Items(2).SubItems(1).Text)
                   Assert.Equal("Boot call", f.ListView2.Items(2).SubItems(2).Text)
                   f.ListView2.Items(2).Selected = True
                   f.StartAtPreset.PerformClick()
                   Assert.Equal("8 233 2", Sent(f))
                   f.PresetNoTextBox.Text = "3"
                   f.DeleteDevicePreset.PerformClick()
                   Assert.Equal("", f.ListView2.Items(2).SubItems(1).Text)
                   ' Once preset 3, the boot preset, is deleted, row 14 takes the boot mark and "8
                   ' 233 14" is sent. Preset 14 itself cannot be deleted, and the refusal shows up
                   ' as a message.
                   Assert.Equal("Boot call", f.ListView2.Items(14).SubItems(2).Text)
                   Assert.Equal("8 233 14", Sent(f))
                   f.PresetNoTextBox.Text = "14"
                   f.DeleteDevicePreset.PerformClick()
                   Assert.Contains("14 is the default factory data group cannot be deleted！", Ui.Messages)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' The files are written into DefaultPath through the save dialog. Each one must appear in
    ''' ListView1 or ListView3, be recalled from there, and be deleted from disk or from the list.
    ''' </summary>
    <Fact>
    Public Sub PcPresetsAreSavedRecalledAndDeletedInDefaultPath()
        Ui.Run(Sub()
                   Dim f = Usb()
                   f.Table.SelectedTab = f.SysControl
                   Dim folder = f.DefaultPath
                   ' The user goes to the preset folder in the dialog and types the name.
                   f.SaveFileDialog1.InitialDirectory = folder
                   AnswerFile(f.SaveFileDialog1, "one.lc")
                   f.SaveParaToPC.PerformClick()
                   Dim row = f.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(2).Text.EndsWith("one.lc"))
                   row.Selected = True
                   ' RxBuf(668) is set to 99 beforehand, so that the 0 seen after the recall can
                   ' only have come from the file.
                   f.RxBuf(668) = 99
                   f.RecallPresetFromPc.PerformClick()
                   Assert.Equal(0, f.RxBuf(668))
                   Assert.Equal("8 214 0", Sent(f))
                   f.DeletePreset.PerformClick()
                   Assert.False(IO.File.Exists(IO.Path.Combine(folder, "one.lc")))
                   ' All presets: one named preset on the unit goes to the .lcAll file and back.
                   f.ListView2.Items(4).Selected = True
                   f.PresetNoTextBox.Text = "5" : f.PresetTextBox.Text = "Five"
                   f.SavePreset.PerformClick()
                   AnswerFile(f.SaveFileDialog1, "all.lcAll")
                   f.SaveAllPresetToPc.PerformClick()
                   Dim lines = IO.File.ReadAllLines(IO.Path.Combine(folder, "all.lcAll"))
                   ' The first line of the .lcAll file is "4", which is the row index of the one
                   ' named preset saved as number 5. Recall-all sends the same 4.
                   Assert.Equal("4", lines(0))
                   f.ListView3.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(2).Text.EndsWith("all.lcAll")).Selected = True
                   f.RecallAllPreset.PerformClick()
                   Assert.Equal("8 220 4", Sent(f))
                   f.DeleteAllPreset.PerformClick()
                   Assert.Equal(0, f.ListView3.Items.Count)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' The help tool must follow its two menu items. The About dialog must be shown and closed
    ''' through the queued handler. Clicking CenEQ must show Form2. Switching MainForm to English
    ''' must relabel this already open panel.
    ''' </summary>
    <Fact>
    Public Sub HelpAboutEqLabelAndEnglishCaptions()
        Ui.Run(Sub()
                   Dim f = C6PROFormTests.OpenC6PRO()
                   f.开启帮助ToolStripMenuItem.PerformClick()
                   Assert.True(f.HelpTool.Active)
                   f.关闭帮助ToolStripMenuItem.PerformClick()
                   Assert.False(f.HelpTool.Active)
                   Dim shown = False
                   Ui.Answer(Sub(d)
                                 shown = TypeOf d Is AboutBox1
                                 d.Close()
                             End Sub)
                   f.关于ToolStripMenuItem.PerformClick()
                   Assert.True(shown)
                   f.Table.SelectedTab = f.CenOut
                   Raise(f.CenEQ, "OnClick", EventArgs.Empty)
                   Assert.True(WindowsApplication1.My.MyProject.Forms.Form2.Visible)
                   WindowsApplication1.My.MyProject.Forms.Form2.Close()
                   WindowsApplication1.My.MyProject.Forms.MainForm.英文ToolStripMenuItem.PerformClick()
                   Assert.Equal("Connect", f.联机ToolStripMenuItem.Text)
                   Assert.Equal("Disco", f.MainWorkMode.Items(1))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub HotKeysF1ToF5FocusTheirVolumes()
        Ui.Run(Sub()
                   Dim f = C6PROFormTests.OpenC6PRO()
                   ' WndProc is protected, so it is called through reflection. It gets a WM_HOTKEY
                   ' message whose wParam carries the hot key id.
                   Dim wndProc = GetType(C6PROForm).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   Dim hotKey = Sub(id As Integer)
                                    Dim m = Message.Create(f.Handle, C6PROForm.WM_HOTKEY, New IntPtr(id), IntPtr.Zero)
                                    wndProc.Invoke(f, New Object() {m})
                                    ' DoEvents lets the focus change made by the handler take
                                    ' effect before Focused is read.
                                    Application.DoEvents()
                                End Sub
                   hotKey(1)
                   Assert.True(f.MicVolTrack.Focused)
                   f.Table.SelectedTab = f.Echo
                   ' Hot key 4 is pressed with the Echo tab selected, and it focuses that page's
                   ' direct volume bar.
                   hotKey(4)
                   Assert.True(f.EchoDirectVolTrabar.Focused)
                   f.Close()
               End Sub)
    End Sub

End Class
