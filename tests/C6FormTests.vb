Imports WindowsApplication1

''' <summary>
''' Tests that drive C6Form without a unit link: each opens the form through MainForm's menu, works
''' its real controls and closes it again.
''' </summary>
Public Class C6FormTests

    ''' <summary>Opens C6Form as the user does: MainForm's C6效果器 menu item.</summary>
    Friend Shared Function OpenC6() As C6Form
        ' UNIT_ADDRESS, when set, replaces the loopback default; the setting is written before the
        ' menu click that opens the form.
        WindowsApplication1.My.Settings("UnitAddress") = If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
        Dim m As MainForm = WindowsApplication1.My.MyProject.Forms.MainForm
        m.Show()
        m.C6效果器.PerformClick()
        ' The form is read back as the My.Forms default instance, which the tests expect to be the
        ' one the click showed; the first test asserts it is visible and has MainForm as its MDI
        ' parent.
        Return WindowsApplication1.My.MyProject.Forms.C6Form
    End Function

    <Fact>
    Public Sub MenuOpensC6FormAndEachTabRedrawsItsGraph()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   Assert.True(f.Visible)
                   Assert.Same(WindowsApplication1.My.MyProject.Forms.MainForm, f.MdiParent)
                   ' The unit preset list is expected to hold 16 rows, one per C6 preset slot,
                   ' even with no link made.
                   Assert.Equal(16, f.ListView2.Items.Count)
                   Dim pics() As PictureBox = {f.MusicPic, f.MicPic, f.EffectPic, f.MainPic, f.CenPic, f.SubPic, f.SurPic}
                   For i = 0 To 6
                       ' Another tab is selected first because setting SelectedIndex to the value
                       ' it already has raises no change; for i = 6 that tab is 0. The picture is
                       ' cleared between the two steps, so a non-null Image afterwards shows the
                       ' graph was drawn again on entering tab i.
                       f.tabcontol.SelectedIndex = (i + 1) Mod 7
                       pics(i).Image = Nothing
                       f.tabcontol.SelectedIndex = i
                       Assert.NotNull(pics(i).Image)
                   Next
                   f.Close()
                   ' Closing disposes the form, so the next OpenC6 gets a new default instance
                   ' from My.Forms.
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    '''<summary>A .lc file in the C6 presets folder is listed and recalled into the controls (byte 98 is the echo volume).</summary>
    <Fact>
    Public Sub PcPresetIsListedAndRecalled()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   ' Indices 0 to 773 give 774 lines, one decimal byte per line; only index 98 is
                   ' 33, so EchoVolTrabar reading 33 shows the recall put that byte in place.
                   Dim lines(773) As String
                   For i = 0 To 773
                       lines(i) = If(i = 98, "33", "0")
                   Next
                   ' Written into DefaultPath so that ListViewShow, called below, finds it among
                   ' the presets.
                   IO.File.WriteAllLines(IO.Path.Combine(f.DefaultPath, "c6test.lc"), lines)
                   ' Page 7 holds the preset lists; DoEvents lets the page switch finish before
                   ' the list is rebuilt and a row is picked.
                   f.tabcontol.SelectedIndex = 7
                   Application.DoEvents()
                   f.ListViewShow()
                   ' SubItems(2) holds the file's full path, which the test later deletes through;
                   ' First throws when no row matches, failing the test.
                   Dim row = f.ListView1.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(2).Text.EndsWith("c6test.lc"))
                   row.Selected = True
                   f.RecallPcPreset.PerformClick()
                   Assert.Equal(33, f.EchoVolTrabar.Value)
                   IO.File.Delete(row.SubItems(2).Text)
                   f.Close()
               End Sub)
    End Sub

    '''<summary>A wrong password leaves the access mode as it was; the right one switches it.</summary>
    <Fact>
    Public Sub AccessModeNeedsItsPassword()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   ' A known user key and cleared locks fix the expected password; checking
                   ' AdminMode first means the UserMode click has to pass the password dialog to
                   ' change anything.
                   Module1.UserKey = "1234" : Module1.UserLock = 0 : Module1.AdminLock = 0
                   f.AdminMode.Checked = True
                   f.tabcontol.SelectedIndex = 7
                   Application.DoEvents()
                   For Each typed In {"9999", "1234"}
                       Ui.Answer(Sub(d)
                                     CType(d, KeySureDialog).PasswordTextBox.Text = typed
                                     CType(d, KeySureDialog).OK.PerformClick()
                                 End Sub)
                       f.UserMode.PerformClick()
                       ' A wrong key leaves AdminMode checked and UserMode clear, the right one
                       ' swaps them; the dialog closes with OK both times, so only its KeyDlgOK
                       ' separates the two cases.
                       Assert.Equal(typed = "1234", f.UserMode.Checked)
                       Assert.Equal(typed <> "1234", f.AdminMode.Checked)
                   Next
                   ' UserLock, cleared above, is expected at 1 once user mode has been entered.
                   Assert.Equal(1, CInt(Module1.UserLock))
                   ' The new user key goes out one digit a nibble, first digit lowest.
                   f.OldKey.Text = "1234" : f.NewKey.Text = "4321" : f.NewKeySure.Text = "4321"
                   f.ModifyKeySure.PerformClick()
                   ' Worked: NewKey 4321 gives digits 4, 3, 2, 1 from the lowest nibble up, so 4 +
                   ' 3*16 + 2*256 + 1*4096 = 0x1234, sent as 12 34 under command D7; UserKey then
                   ' holds the new key.
                   Assert.Equal("FC-FD-08-D7-12-34-FE-FF", C6FormUnitTests.Frame(f))
                   Assert.Equal("4321", Module1.UserKey)
                   f.Close()
               End Sub)
    End Sub

    '''<summary>The current image is saved through the dialog as a .lc file of RxBuf(0..773) and listed.</summary>
    <Fact>
    Public Sub ParametersAreSavedToThePc()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   f.tabcontol.SelectedIndex = 7
                   Application.DoEvents()
                   ' With the dialog opened in the presets folder, the saved file is expected in
                   ' DefaultPath and in the list.
                   f.SaveFileDialog1.InitialDirectory = f.DefaultPath
                   AnswerFile(f.SaveFileDialog1, "c6save.lc")
                   f.SaveParaToPC.PerformClick()
                   Dim file = IO.Path.Combine(f.DefaultPath, "c6save.lc")
                   ' 774 lines, one decimal byte per line for RxBuf(0..773), the same layout the
                   ' recall test writes.
                   Assert.Equal(774, IO.File.ReadAllLines(file).Length)
                   Assert.Contains(f.ListView1.Items.Cast(Of ListViewItem)(), Function(r) r.SubItems(2).Text = file)
                   IO.File.Delete(file)
                   f.Close()
               End Sub)
    End Sub

    '''<summary>Deleting a listed PC preset (.lc) or all-presets file (.lcAll), once confirmed, removes it and its row.</summary>
    <Fact>
    Public Sub PcPresetIsDeleted()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   Dim file = IO.Path.Combine(f.DefaultPath, "c6del.lc")
                   ' One line is enough: deleting only needs the file to exist and be listed.
                   IO.File.WriteAllLines(file, {"0"})
                   f.tabcontol.SelectedIndex = 7
                   Application.DoEvents()
                   f.ListViewShow()
                   f.ListView1.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(2).Text = file).Selected = True
                   f.DeletePreset.PerformClick()
                   ' Both the file and its row must go; the list is not rebuilt from disk after
                   ' the delete, so the row check covers the form's own removal.
                   Assert.False(IO.File.Exists(file))
                   Assert.DoesNotContain(f.ListView1.Items.Cast(Of ListViewItem)(), Function(r) r.SubItems(2).Text = file)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' As PcPresetIsDeleted, for an .lcAll file, listed in ListView3 and removed by
    ''' DeleteAllPreset.
    ''' </summary>
    <Fact>
    Public Sub AllPresetsFileIsDeleted()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   Dim file = IO.Path.Combine(f.DefaultPath, "c6del.lcAll")
                   IO.File.WriteAllLines(file, {"0"})
                   f.tabcontol.SelectedIndex = 7
                   Application.DoEvents()
                   f.ListViewShow()
                   f.ListView3.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(2).Text = file).Selected = True
                   f.DeleteAllPreset.PerformClick()
                   Assert.False(IO.File.Exists(file))
                   Assert.DoesNotContain(f.ListView3.Items.Cast(Of ListViewItem)(), Function(r) r.SubItems(2).Text = file)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub MenusSwitchHelpShowAboutAndLanguage()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   f.关闭帮助ToolStripMenuItem.PerformClick()
                   Assert.False(f.HelpTool.Active)
                   f.开启帮助ToolStripMenuItem.PerformClick()
                   Assert.True(f.HelpTool.Active)
                   Dim shown As Boolean = False
                   Ui.Answer(Sub(d)
                                 shown = TypeOf d Is AboutBox1
                                 d.Close()
                             End Sub)
                   f.关于ToolStripMenuItem.PerformClick()
                   Assert.True(shown)
                   f.中文ToolStripMenuItem.PerformClick()
                   Assert.Equal("联机", f.联机ToolStripMenuItem.Text)
                   f.英文ToolStripMenuItem.PerformClick()
                   Assert.Equal("Connect", f.联机ToolStripMenuItem.Text)
                   ' The English work modes keep C6's order (0 Auto, 1 Sing, 2 Disco) and the mode shown.
                   Assert.Equal("Auto", f.MusicWorkMode.Text)
                   f.MainWorkMode.SelectedItem = "Disco"
                   ' Choosing by text makes the frame show Disco sits at index 2 of the English
                   ' list: command D6 with value 02.
                   Assert.Equal("FC-FD-08-D6-00-02-FE-FF", C6FormUnitTests.Frame(f))
                   Assert.StartsWith("C6 Karaoke", Title())
                   f.Close()
               End Sub)
    End Sub

    '''<summary>C6Form holds F1 to F7 (no modifier) while it is open: no other window gets them.</summary>
    <Fact>
    Public Sub HotKeysAreF1ToF7()
        Ui.Run(Sub()
                   Dim f = OpenC6()
                   Dim other = WindowsApplication1.My.MyProject.Forms.MainForm.Handle
                   ' RegisterHotKey fails for a key another window already holds, so False for F1
                   ' and F7 under MainForm's handle, with no modifier, shows C6Form holds them.
                   Assert.False(RegisterHotKey(other, 100, 0, Keys.F1))
                   Assert.False(RegisterHotKey(other, 100, 0, Keys.F7))
                   f.Close()
                   ' Once C6Form is closed F7 is free again; it is unregistered at once so later
                   ' tests can open C6Form and take it.
                   Assert.True(RegisterHotKey(other, 100, 0, Keys.F7))
                   UnRegisterHotKey(other, 100)
               End Sub)
    End Sub

End Class

''' <summary>
''' Tests that link to a unit over WIFI or the serial line and check the frames the form builds;
''' linking waits up to 8 seconds for MainForm's title to report the link.
''' </summary>
<Trait("Model", "C6")>
Public Class C6FormUnitTests

    Private Shared Sub Invoke(ByVal f As C6Form, ByVal handler As String, ByVal sender As Object, ByVal e As EventArgs)
        ' Calls a private handler by name with the given sender and args; a misspelt name makes
        ' GetMethod give Nothing and the call throw NullReferenceException.
        GetType(C6Form).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {sender, e})
    End Sub

    Friend Shared Function Frame(ByVal f As C6Form) As String
        ' Reads the private SendBuf, taken as the last frame the form built, as BitConverter hex
        ' pairs such as FC-FD-08-D6-00-02-FE-FF.
        Return BitConverter.ToString(CType(GetType(C6Form).GetField("SendBuf", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Byte()))
    End Function

    '''<summary>Clicks a button as the user does: its page shown first.</summary>
    Friend Shared Sub Click(ByVal f As C6Form, ByVal page As Integer, ByVal b As Button)
        ' Button.PerformClick raises Click only when the button can be selected, visible and
        ' enabled along with its parents, so its tab must be selected and shown first.
        f.tabcontol.SelectedIndex = page
        Application.DoEvents()
        b.PerformClick()
    End Sub

    Friend Shared Function ConnectWifi() As C6Form
        Dim f = C6FormTests.OpenC6()
        f.WIFI联机ToolStripMenuItem.PerformClick()
        ' The title change marks the link as up; on timeout the assert message is the title last
        ' seen, which shows how far the form got.
        Assert.True(Ui.WaitFor(Function() WindowsApplication1.My.MyProject.Forms.MainForm.Text.Contains("WIFI Connect"), 8000), WindowsApplication1.My.MyProject.Forms.MainForm.Text)
        Return f
    End Function

    <Fact>
    Public Sub WifiLinkDownloadsTheImageAndOfflineDropsIt()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   Assert.True(f.AdminMode.Checked)
                   ReloadKeepsOneHeartbeat(f.MainWorkMode, Function() f.WiFiHeartBeatTimer)
                   ' The offline item is expected to drop the link, which MainForm's title then
                   ' reports.
                   f.离线操作ToolStripMenuItem.PerformClick()
                   Assert.Contains("Offline operation", WindowsApplication1.My.MyProject.Forms.MainForm.Text)
                   f.Close()
               End Sub)
    End Sub

    '''<summary>Each job of the channel pages, done on the real control, builds its frame in C6's command numbers.</summary>
    <Fact>
    Public Sub ChannelSettingsSendTheirFrames()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   ' Each job pairs an action on a real control with the four middle bytes
                   ' expected of its frame: F and Fn, then the value high byte first, as the Unit
                   ' program reads them. The jobs run in order, and some switch tabs that later
                   ' jobs rely on.
                   Dim jobs As New List(Of Tuple(Of Action, String)) From {
                       Tuple.Create(Of Action, String)(Sub() f.MainWorkMode.SelectedIndex = 1, "08-D6-00-01"),
                       Tuple.Create(Of Action, String)(Sub() f.MainMicVolTrabar.Value = 50, "07-E3-00-32"),
                       Tuple.Create(Of Action, String)(Sub()
                                                           f.MainMicVolLable.Text = "150%"
                                                           ' Typing 150% and Enter into the label is expected
                                                           ' to send 150 itself, 0x96, under the same command
                                                           ' E3 that a trackbar value of 50 sends as 0x32.
                                                           Invoke(f, "AmpLable_KeyPress", f.MainMicVolLable, New KeyPressEventArgs(ChrW(13)))
                                                       End Sub, "07-E3-00-96"),
                       Tuple.Create(Of Action, String)(Sub()
                                                           f.tabcontol.SelectedIndex = 1
                                                           Application.DoEvents()
                                                           f.FeedBack.SelectedIndex = 1
                                                           f.FeedBack.Focus()
                                                           ' With FeedBack focused, the add button's mouse-down
                                                           ' then mouse-up is expected to raise it from index 1
                                                           ' to 2, sent as 02 under 9D.
                                                           Invoke(f, "ButtonAddMus_Click", f.ButtonAdd, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                                           Invoke(f, "ButtonAddMus_Up", f.ButtonAdd, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                                       End Sub, "07-9D-00-02"),
                       Tuple.Create(Of Action, String)(Sub() f.EchoVolTrabar.Value = 40, "07-AD-00-28"),
                       Tuple.Create(Of Action, String)(Sub() f.RevDirectVolTrabar.Value = 30, "08-E7-00-1E"),
                       Tuple.Create(Of Action, String)(Sub() Click(f, 4, f.CenEchoVolPhase), "08-32-00-01"),
                       Tuple.Create(Of Action, String)(Sub() Click(f, 5, f.SubMute), "08-7A-00-01"),
                       Tuple.Create(Of Action, String)(Sub() Click(f, 0, f.MicVolLbMute), "08-E4-00-01"),
                       Tuple.Create(Of Action, String)(Sub() f.MusicInputGain.SelectedIndex = 2, "07-47-00-02"),
                       Tuple.Create(Of Action, String)(Sub() f.FeedBack.SelectedIndex = 3, "07-9D-00-03"),
                       Tuple.Create(Of Action, String)(Sub() f.SubLpfSlope.SelectedIndex = 3, "08-77-00-03"),
                       Tuple.Create(Of Action, String)(Sub()
                                                           f.MicBassLable.Text = "5"
                                                           Invoke(f, "MicBassLable_KeyPress", f.MicBassLable, New KeyPressEventArgs(ChrW(13)))
                                                       End Sub, "08-F4-00-05"),
                       Tuple.Create(Of Action, String)(Sub()
                                                           f.tabcontol.SelectedIndex = 3
                                                           ' Here the sent value is not the index: gain index
                                                           ' 50 goes out as 0x82, that is 130.
                                                           f.MainGainEQ2.SelectedIndex = 50
                                                       End Sub, "07-C0-00-82"),
                       Tuple.Create(Of Action, String)(Sub() f.MainBypassEQ3.Checked = True, "07-DD-00-01"),
                       Tuple.Create(Of Action, String)(Sub() f.MainDelayL.SelectedIndex = 990, "07-F2-00-0A"),
                       Tuple.Create(Of Action, String)(Sub() f.MainRatio.SelectedIndex = 5, "07-FB-00-23"),
                       Tuple.Create(Of Action, String)(Sub() f.MainWorkMode.SelectedIndex = 2, "08-D6-00-02"),
                       Tuple.Create(Of Action, String)(Sub() f.MainMusicVolTrabar.Value = 20, "07-E6-00-14")}
                   For Each job In jobs
                       job.Item1.Invoke()
                       ' Each expected string is wrapped in the FC FD head and FE FF tail of the
                       ' eight-byte frame the Unit program reads.
                       Assert.Equal("FC-FD-" & job.Item2 & "-FE-FF", Frame(f))
                   Next
                   ' Surround phase bytes read the other way round: "+" is sent as 1 (bank 2 by now).
                   Click(f, 6, f.SurMusicVolPhase)
                   Assert.Equal("FC-FD-08-B6-00-0" & If(f.SurMusicVolPhase.Text = "+", 1, 0) & "-FE-FF", Frame(f))
                   ' The L/R lock mirrors the L phase to R (the code tested a caption it never sets).
                   Click(f, 2, f.EchoLRLock)
                   Click(f, 2, f.EchoPhaseL)
                   Assert.Equal(f.EchoPhaseL.Text, f.EchoPhaseR.Text)
                   Assert.Equal("FC-FD-08-E2-00-01-FE-FF", Frame(f))
                   ' Locking again with the phases apart sends the phase R takes from L.
                   Click(f, 2, f.EchoLRLock)
                   Click(f, 2, f.EchoPhaseR)
                   Click(f, 2, f.EchoLRLock)
                   Assert.Equal("-", f.EchoPhaseR.Text)
                   Assert.Equal("FC-FD-08-E2-00-01-FE-FF", Frame(f))
                   f.Close()
               End Sub)
    End Sub

    '''<summary>An EQ band and a limiter threshold are dragged on their graphs; a typed Q sends its own value only.</summary>
    <Fact>
    Public Sub EqAndLimiterAreDraggedAndQIsTyped()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                   f.tabcontol.SelectedIndex = 0
                   Application.DoEvents()
                   ' Band 2 (bands spread by Reset EQ) dragged right and 40 pixels up: its frequency rises, its gain 20 steps.
                   f.MusicResetEQ.PerformClick()
                   Dim freq = f.MusicFreqEQ2.SelectedIndex, gain = f.MusicGainEQ2.SelectedIndex
                   ' Rect holds the band handles' rectangles; index 1 is band 2, and the 5-pixel
                   ' offset puts the press inside its handle rather than on its corner.
                   Dim p = CType(GetType(C6Form).GetField("Rect", flags).GetValue(f), Drawing.Rectangle())(1).Location + New Drawing.Size(5, 5)
                   Raise(f.MusicPic, "OnMouseDown", Mouse(p))
                   Raise(f.MusicPic, "OnMouseMove", Mouse(p + New Drawing.Size(30, -40)))
                   Raise(f.MusicPic, "OnMouseUp", Mouse(p + New Drawing.Size(30, -40)))
                   Assert.True(f.MusicFreqEQ2.SelectedIndex < freq)
                   ' 40 pixels up for 20 gain steps is 2 pixels a step; moving up lowers the
                   ' index, and the last frame sent is expected to be 07 01 00 8C (140).
                   Assert.Equal(gain - 20, f.MusicGainEQ2.SelectedIndex)
                   Assert.Equal("FC-FD-07-01-00-8C-FE-FF", Frame(f))
                   ' The Mic limiter's threshold handle dragged up raises the threshold.
                   f.tabcontol.SelectedIndex = 1
                   Application.DoEvents()
                   Dim t = f.MicThreshold.SelectedIndex
                   ' LimRect(0) is taken as the threshold handle, pressed 5 pixels inside; a
                   ' 22-pixel rise must lower the threshold index and send 0x0A under command 97.
                   Dim q = CType(GetType(C6Form).GetField("LimRect", flags).GetValue(f), Drawing.Rectangle())(0).Location + New Drawing.Size(5, 5)
                   Raise(f.MicLimiterPic, "OnMouseDown", Mouse(q))
                   Raise(f.MicLimiterPic, "OnMouseMove", Mouse(q + New Drawing.Size(0, -22)))
                   Raise(f.MicLimiterPic, "OnMouseUp", Mouse(q + New Drawing.Size(0, -22)))
                   Assert.True(f.MicThreshold.SelectedIndex < t)
                   Assert.Equal("FC-FD-07-97-00-0A-FE-FF", Frame(f))
                   f.tabcontol.SelectedIndex = 0
                   TypeQ(f.MusicQEQ2)
                   ' After TypeQ the last message shown is expected to mention Q.
                   Assert.Contains("Q", Ui.Messages.Last())
                   TypeBadFreq(f.MusicFreqEQ2)
                   f.Close()
               End Sub)
    End Sub

    '''<summary>Saving names a slot on the unit and makes it the boot preset; boot preset moves the mark; recall reloads from the unit.</summary>
    <Fact>
    Public Sub UnitPresetsSaveAndBoot()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   f.tabcontol.SelectedIndex = 7
                   ' Row 2 is slot 3; storing goes out zero-based as 08 DC 00 02, which the Unit
                   ' program answers by copying its image into that slot.
                   f.ListView2.Items(2).Selected = True
                   f.PresetTextBox.Text = "Party"
                   f.PresetNoTextBox.Text = "3"
                   f.SavePreset.PerformClick()
                   Assert.Equal("FC-FD-08-DC-00-02-FE-FF", Frame(f))
                   Assert.Equal("Party", f.ListView2.Items(2).SubItems(1).Text)
                   Assert.Equal("Boot call", f.ListView2.Items(2).SubItems(2).Text)
                   f.ListView2.Items(2).Selected = False
                   f.ListView2.Items(4).Selected = True
                   f.PresetTextBox.Text = "Disco"
                   f.StartAtPreset.PerformClick()
                   Assert.Equal("FC-FD-08-E9-00-04-FE-FF", Frame(f))
                   ' Boot preset for row 4 goes out as E9 with data 4 and moves the Boot call mark
                   ' off row 2.
                   Assert.Equal("", f.ListView2.Items(2).SubItems(2).Text)
                   ' Recall loads the slot on the unit and downloads again: the names come back from it.
                   f.ListView2.Items(4).Selected = False
                   f.ListView2.Items(2).Selected = True
                   f.PresetTextBox.Text = "Party"
                   ' The list name is blanked so only a fresh download can bring it back: the Unit
                   ' program keeps names in its image's name area, and loading a slot keeps them.
                   f.ListView2.Items(2).SubItems(1).Text = ""
                   f.RecallPreset.PerformClick()
                   ' The name returns only once the download is done, so it is waited for up to 8
                   ' seconds.
                   Assert.True(Ui.WaitFor(Function() f.ListView2.Items(2).SubItems(1).Text = "Party", 8000))
                   f.Close()
               End Sub)
    End Sub

    '''<summary>An all-presets file is loaded slot by slot into the unit: the slot is named and stored.</summary>
    <Fact>
    Public Sub AllPresetsFileIsRecalledIntoTheUnit()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   ' An .lcAll record is a slot-number line, here 2 (the third row), then 774
                   ' image lines. Image bytes 606 and 607 are 582 + 2*12 and the next byte, the
                   ' start of slot 2's name, so 65 and 66 make the name AB.
                   Dim lines As New List(Of String) From {"2"}
                   For i = 0 To 773
                       lines.Add(If(i = 582 + 24, "65", If(i = 582 + 25, "66", "0")))
                   Next
                   Dim file = IO.Path.Combine(f.DefaultPath, "c6test.lcAll")
                   IO.File.WriteAllLines(file, lines)
                   f.tabcontol.SelectedIndex = 7
                   Application.DoEvents()
                   f.ListViewShow()
                   f.ListView3.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(2).Text = file).Selected = True
                   f.RecallAllPreset.PerformClick()
                   Assert.Equal("AB", f.ListView2.Items(2).SubItems(1).Text)
                   ' Recalling is expected to end with the store command for that slot, 08 DC 00
                   ' 02.
                   Assert.Equal("FC-FD-08-DC-00-02-FE-FF", Frame(f))
                   IO.File.Delete(file)
                   f.Close()
               End Sub)
    End Sub

    '''<summary>Deleting a unit preset, once confirmed, blanks its name on the unit and in the list.</summary>
    <Fact>
    Public Sub UnitPresetIsDeleted()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   f.tabcontol.SelectedIndex = 7
                   f.ListView2.Items(5).Selected = True
                   ' 17 characters, more than the 12 name bytes per slot in the Unit program's
                   ' image; saving and deleting are expected to work all the same.
                   f.PresetTextBox.Text = "A long party name"
                   f.PresetNoTextBox.Text = "6"
                   f.SavePreset.PerformClick()
                   f.Delete_Preset.PerformClick()
                   ' Saving made it the boot preset, so booting moves to slot 15.
                   Assert.Equal("FC-FD-08-E9-00-0E-FE-FF", Frame(f))
                   Assert.Equal("", f.ListView2.Items(5).SubItems(1).Text)
                   Assert.Equal("Boot call", f.ListView2.Items(14).SubItems(2).Text)
                   f.Close()
               End Sub)
    End Sub

    '''<summary>Save all: each named slot is loaded on the unit, downloaded and written as its number and image.</summary>
    <Fact>
    Public Sub AllPresetsAreSavedToThePc()
        Ui.Run(Sub()
                   Dim f = ConnectWifi()
                   f.tabcontol.SelectedIndex = 7
                   f.ListView2.Items(6).Selected = True
                   f.PresetTextBox.Text = "Seven"
                   f.PresetNoTextBox.Text = "7"
                   f.SavePreset.PerformClick()
                   f.SaveFileDialog_all.InitialDirectory = f.DefaultPath
                   AnswerFile(f.SaveFileDialog_all, "c6save.lcAll")
                   f.SaveAllPresetToPc.PerformClick()
                   Dim file = IO.Path.Combine(f.DefaultPath, "c6save.lcAll")
                   Dim lines = IO.File.ReadAllLines(file)
                   ' Each record is 775 lines, a slot number plus 774 image bytes, so the total
                   ' must divide evenly.
                   Assert.Equal(0, lines.Length Mod 775)
                   ' Records start at multiples of 775; the one whose first line is 6 is slot 7,
                   ' saved above.
                   Dim at = Enumerable.Range(0, lines.Length \ 775).Select(Function(k) k * 775).First(Function(k) lines(k) = "6")
                   ' Its name starts at image byte 582 + 6*12 = 654, line at + 655 counting the
                   ' number line, and must hold 83, the code of S in Seven.
                   Assert.Equal(CInt(AscW("S"c)), CInt(lines(at + 1 + 582 + 6 * 12)))
                   Assert.Contains(f.ListView3.Items.Cast(Of ListViewItem)(), Function(r) r.SubItems(2).Text = file)
                   IO.File.Delete(file)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SerialLinkDownloadsTheImage()
        Ui.Run(Sub()
                   Dim f = C6FormTests.OpenC6()
                   f.串口联机ToolStripMenuItem.PerformClick()
                   ' Passes only when a unit answers on the serial port the form opens, such as
                   ' the Unit program's socat pty.
                   Assert.True(Ui.WaitFor(Function() WindowsApplication1.My.MyProject.Forms.MainForm.Text.Contains("Uart Connect"), 8000), WindowsApplication1.My.MyProject.Forms.MainForm.Text)
                   f.Close()
               End Sub)
    End Sub

End Class
