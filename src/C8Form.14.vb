Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the limiter, output volume and phase, delay, filter and music-bass controls of the
    ''' main, center, sub and surround outputs all at once. It is called with False when the work
    ''' mode is 2 (auto) and with True for modes 0 and 1, so the auto mode leaves these parameters
    ''' read-only.
    ''' </summary>
    Public Sub EnableDiscoControl(ByVal en As Boolean)
        GroupBox6.Enabled = en
        GroupBox7.Enabled = en

        ' The four limiter arrays are walked from index 1 to 4, so any element at index 0 is never
        ' touched here.
        For n As Integer = 1 To 4
            LimiterAttTimeArray(n).Enabled = en
            LimiterDecTimeArray(n).Enabled = en
            LimiterKneeTimeArray(n).Enabled = en
            LimiterThredholdArray(n).Enabled = en
            LimiterRatioTimeArray(n).Enabled = en
        Next
        MainMusicVolTrabar.Enabled = en
        MainMusicVolPhase.Enabled = en
        MainMicVolTrabar.Enabled = en
        MainMicVolPhase.Enabled = en
        MainEchoVolTrabar.Enabled = en
        MainEchoVolPhase.Enabled = en
        MainRevVolTrabar.Enabled = en
        MainRevVolPhase.Enabled = en

        ' DelayArray is walked over six entries, indexes 0 to 5.
        For n As Integer = 0 To 5
            DelayArray(n).Enabled = en
        Next
        MainHpf.Enabled = en
        MainHpfSlope.Enabled = en
        MusicHpf.Enabled = en
        MusicHpfSlope.Enabled = en
        MusicPic.Enabled = en
        MusicBassTrabar.Enabled = en

        CenMusicVolTrabar.Enabled = en
        CenMusicVolPhase.Enabled = en
        CenMicVolTrabar.Enabled = en
        CenMicVolPhase.Enabled = en
        CenEchoVolTrabar.Enabled = en
        CenEchoVolPhase.Enabled = en
        CenRevVolTrabar.Enabled = en
        CenRevVolPhase.Enabled = en
        CenHpf.Enabled = en
        CenHpfSlope.Enabled = en

        SubMusicVolTrabar.Enabled = en
        SubMusicVolPhase.Enabled = en
        SubMicVolTrabar.Enabled = en
        SubMicVolPhase.Enabled = en
        SubLpf.Enabled = en
        SubLpfSlope.Enabled = en
        SubHpf.Enabled = en
        SubHpfSlope.Enabled = en

        SurMusicVolTrabar.Enabled = en
        SurMusicVolPhase.Enabled = en
        SurMicVolTrabar.Enabled = en
        SurMicVolPhase.Enabled = en
        SurEchoVolTrabar.Enabled = en
        SurEchoVolPhase.Enabled = en
        SurRevVolTrabar.Enabled = en
        SurRevVolPhase.Enabled = en
        SurHpf.Enabled = en
        SurHpfSlope.Enabled = en
    End Sub

    ''' <summary>
    ''' Shared handler for the five work-mode combos; sender.tag is the index of the sending combo
    ''' in WorkModeArray. The Static counter keeps its value between calls, so the mode is applied
    ''' only once the handler has run five times since the last reset, and never while InitControl
    ''' is True.
    ''' </summary>
    Private Sub WorkMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Static Dim WorkMode_SelectedIndexChanged_cnt As Object = 0
        Dim ModeCombo As ComboBox

        For i = 0 To 4
            ModeCombo = WorkModeArray(i)
            ' Copies the sending combo's selection into all five combos, the sender included, so
            ' every tab shows the same work mode.
            ModeCombo.SelectedIndex = WorkModeArray(sender.tag).SelectedIndex
        Next
        TrackBarAddMus.Value = Combo.SelectedIndex
        WorkMode_SelectedIndexChanged_cnt = WorkMode_SelectedIndexChanged_cnt + 1
        ' The counter is reset only inside this branch, so while InitControl is True it keeps
        ' counting past 5 until the first call made outside initialization.
        If WorkMode_SelectedIndexChanged_cnt >= 5 And InitControl = False Then
            WorkMode_SelectedIndexChanged_cnt = 0
            WorkMode = MainWorkMode.SelectedIndex
            ' The new mode is written into the device image at SysOffset before InitControlData
            ' runs, so the refresh reads the mode that was just chosen.
            RxBuf(SysOffset) = WorkMode
            ' SendEnable is cleared while InitControlData refreshes the controls and restored
            ' afterward; the mode change itself is then sent once, explicitly, by the CommandSend
            ' below.
            SendEnable = False
            InitControlData(False, False)
            MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
            SendEnable = True

            ' Command 8/214 carries the work-mode index; the preset recall sends the same command
            ' with the mode stored in the file.
            CommandSend(8, 214, MainWorkMode.SelectedIndex)

            ' Mode 2 (auto) locks the per-output controls, while modes 0 and 1 unlock them; any
            ' other index leaves the tooltip and the enabled state as they were.
            If WorkMode = 2 Then
                HelpTool.SetToolTip(MusicWorkMode, "自动模式：当话筒有信号输入时，效果器自动切到‘唱歌模式’，无信号时则切到‘的士高模式’")
                EnableDiscoControl(False)
            ElseIf WorkMode = 0 Then
                HelpTool.SetToolTip(MusicWorkMode, "唱歌模式：此套参数适合唱歌用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            ElseIf WorkMode = 1 Then
                HelpTool.SetToolTip(MusicWorkMode, "的士高模式：此套参数适合的士高或热舞用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both preset lists from the files directly in DefaultPath. ListView1 gets files
    ''' ending in "lc" or "1" and ListView3 gets files ending in "lcAll". Each row holds a 1-based
    ''' number, the file name in SubItems(1) and the full path in SubItems(2); delete and recall
    ''' read that path back.
    ''' </summary>
    Public Sub ListViewShow()
        Dim ListCnt As Integer = 0
        Dim Files() As String
        Dim FileStr As String
        Dim FileType As String

        Dim FileStr1 As String
        Dim FileType1 As String
        Dim File As String
        ListView1.Items.Clear()
        ListView3.Items.Clear()
        Files = My.Computer.FileSystem.GetFiles(DefaultPath).ToArray()

        For I = 0 To Files.Length - 1
            File = Files(I)

            ' The name is cut after the last backslash and the type after the last dot, e.g.
            ' "C:\p\a.lc" gives "a.lc" and then "lc". A name with no dot makes InStrRev return 0,
            ' so the whole name becomes the type.
            FileStr = Mid(File, InStrRev(File, "\") + 1)
            FileType = Mid(FileStr, InStrRev(FileStr, ".") + 1)
            If (FileType = "lc") Or (FileType = "1") Then
                ListView1.Items.Add(ListCnt + 1)
                ListView1.Items(ListCnt).SubItems.Add(FileStr)
                ListView1.Items(ListCnt).SubItems.Add(File)
                ListCnt = ListCnt + 1
            End If
        Next
        ' The row counter restarts because ListView3 numbers its rows independently of ListView1.
        ListCnt = 0
        For J = 0 To Files.Length - 1
            File = Files(J)
            FileStr1 = Mid(File, InStrRev(File, "\") + 1)
            FileType1 = Mid(FileStr1, InStrRev(FileStr1, ".") + 1)
            If (FileType1 = "lcAll") Then
                ListView3.Items.Add(ListCnt + 1)
                ListView3.Items(ListCnt).SubItems.Add(FileStr1)
                ListView3.Items(ListCnt).SubItems.Add(File)
                ListCnt = ListCnt + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only Yes deletes; No and Cancel both leave the file. Only the first selected row is used,
    ''' and the lists are rebuilt afterward so the deleted file disappears.
    ''' </summary>
    Private Sub DeletePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePreset.Click
        If (ListView1.SelectedItems.Count > 0) Then
            If MsgBox("Whether you want to delete the default file on the computer", vbYesNoCancel) = vbYes Then
                Dim path As String = ListView1.Items(ListView1.SelectedItems(0).Index).SubItems(2).Text
                System.IO.File.Delete(path)
                ListViewShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs for both the recall button and a double-click on ListView1. The preset file must hold
    ''' one decimal byte value per line, with RxLen + 1 lines for indexes 0 through RxLen.
    ''' </summary>
    Private Sub RecallPresetFromPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.MouseDoubleClick, RecallPresetFromPc.Click
        If (ListView1.SelectedItems.Count = 0) Then
            MsgBox("Please select a preset storage device", vbOKOnly)
            Exit Sub
        End If

        Dim path As String = ListView1.Items(ListView1.SelectedItems(0).Index).SubItems(2).Text
        ' The reader is opened before the Try, so a failure to open the file skips the Finally and
        ' leaves Recall and SendDelay unchanged.
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(path)

        Try
            MainForm.Text = SysName & "The default is calling " & path & " ，Please wait a moment..."
            For i = 0 To RxLen
                ' CByte throws on a line that is not a number from 0 to 255. The exception then
                ' leaves the method after the Finally has closed the reader and cleared the flags,
                ' so the title is not restored.
                RxBuf(i) = CByte(sr.ReadLine())
            Next

            Dim Sys2 As Byte
            Recall = True
            SendDelay = True '延时来一次全体数据发送
            ' InitControlData first runs with the mode byte temporarily set to a different mode (a
            ' stored 1 becomes 0, anything else becomes 1). It then runs again with the stored
            ' mode restored and InitSecond set, e.g. a file storing 2 is loaded as mode 1 and then
            ' as mode 2.
            Sys2 = RxBuf(SysOffset)
            If (RxBuf(SysOffset) = 1) Then
                RxBuf(SysOffset) = 0
                InitControlData(True, False) '两表都清除
                RxBuf(SysOffset) = Sys2
            Else
                RxBuf(SysOffset) = 1
                InitControlData(True, False) '两表都清除
                RxBuf(SysOffset) = Sys2
            End If
            InitSecond = True
            InitControlData(True, False) '两表都清除
            InitSecond = False

            ' Tells the device which work mode the loaded preset uses, the same command the
            ' work-mode combo sends.
            CommandSend(8, 214, RxBuf(SysOffset))
        Finally
            sr.Close()
            SendDelay = False
            Recall = False
        End Try

        MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
    End Sub

    ''' <summary>
    ''' Tag 0 selects user mode, 1 admin and 2 guest. Any non-zero tag, guest included, takes the
    ''' admin key, super key and label text. Key length limits are 4 digits for user and 6 for
    ''' admin, and guest leaves them as they were.
    ''' </summary>
    Private Sub Mode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdminMode.Click, UserMode.Click, CustomerMode.Click
        UserAdminMode = sender.tag
        KeyStr = If(UserAdminMode <> 0, " Admin ", " User ")
        key = If(UserAdminMode <> 0, AdminKey, UserKey)
        SuperKey = If(UserAdminMode <> 0, My.Settings.AdminSuperKey, My.Settings.UserSuperKey)

        If (UserAdminMode = 0) Then
            OldKeyLb.Text = "Old user key"
            NewKeyLb.Text = "New user key"
            NewKeySureLb.Text = "key confirmation"
            KeySureDialog.PasswordTextBox.MaxLength = 4
            OldKey.MaxLength = 4
            NewKey.MaxLength = 4
            NewKeySure.MaxLength = 4
        ElseIf (UserAdminMode = 1) Then
            OldKeyLb.Text = "The admin key"
            NewKeyLb.Text = "The new admin key"
            NewKeySureLb.Text = "key confirmation"
            KeySureDialog.PasswordTextBox.MaxLength = 6
            OldKey.MaxLength = 6
            NewKey.MaxLength = 6
            NewKeySure.MaxLength = 6
        End If

        ' Guest mode needs no password; it disables every control group and sends 218 and 219 both
        ' set to 1, with a 100 ms pause between the two commands.
        If (UserAdminMode = 2) Then
            EnableAllControl(False)
            CommandSend(8, 218, 1) '锁定用户模式
            System.Threading.Thread.Sleep(100)
            CommandSend(8, 219, 1)
            MsgBox("Switch the guest mode successfully！", vbOKOnly)

            adminUserStr = "Guest mode, can control three main volume!"
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black

            AdminLock = 1
            UserLock = 1
        Else
            ' User and admin mode change only if the password dialog reports success; otherwise
            ' just the title is refreshed and the key fields are cleared.
            KeySureDialog.PasswordLabel.Text = "Please input" & KeyStr & "password"
            KeySureDialog.ShowDialog()
            If (KeySureDialog.KeyDlgOK = True) Then
                EnableAllControl(True)
                ' The Integer 0 or 1 becomes Boolean False or True. In user mode the limiter,
                ' delay, preset and work-mode controls that EnableAllControl just enabled are
                ' disabled again, so the order of these two calls matters.
                UserAdminUnlockEnable(If(UserAdminMode = 0, 0, 1)) '用户模式时锁定
                If (UserAdminMode <> 0) Then
                    ' The 218/219 pair encodes the mode sent to the device: guest (1,1), user
                    ' (1,0) and admin (0,0).
                    CommandSend(8, 218, 0) '解锁用户模式
                    System.Threading.Thread.Sleep(100)
                    CommandSend(8, 219, 0)
                    adminUserStr = "The administrator mode, can control all parameters!"
                    UserMode.ForeColor = Color.Gray
                    AdminMode.ForeColor = Color.Black
                    CustomerMode.ForeColor = Color.Gray
                    AdminLock = 0
                    UserLock = 0 '解锁
                Else
                    CommandSend(8, 218, 1) '锁定用户模式
                    System.Threading.Thread.Sleep(100)
                    CommandSend(8, 219, 0)
                    adminUserStr = "User mode, pressure limit, delay, delete and save function can not be used!"
                    UserMode.ForeColor = Color.Black
                    AdminMode.ForeColor = Color.Gray
                    CustomerMode.ForeColor = Color.Gray

                    AdminLock = 0
                    UserLock = 1 '用户模式时锁定
                End If
            End If
        End If
        ' With no USB, WiFi or UART link, the mode description is dropped from the title.
        If ((USB_OK = 0) And (WIFI_OK = 0) And (Uart_OK = 0)) Then adminUserStr = ""
        MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
        ' The password and key fields are cleared on every path, so no key text is left behind
        ' after a mode change.
        KeySureDialog.PasswordTextBox.Text = ""
        OldKey.Text = ""
        NewKey.Text = ""
        NewKeySure.Text = ""
    End Sub

    ''' <summary>
    ''' The old key may be either the current key or the super key. The new key must match its
    ''' confirmation and must fill MaxLength exactly, 4 digits for user and 6 for admin.
    ''' </summary>
    Private Sub ModifyKeySure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyKeySure.Click
        If ((OldKey.Text = key) Or (OldKey.Text = SuperKey)) Then
            If (NewKey.Text = NewKeySure.Text) Then
                If (NewKey.Text.Length = NewKey.MaxLength) Then
                    If (UserAdminMode = 0) Then
                        Dim k4k0 As Integer
                        ' Each digit is packed into a 4-bit nibble with digit 0 in the lowest
                        ' nibble, e.g. "1234" gives 4<<12 | 3<<8 | 2<<4 | 1 = &H4321 = 17185. Val
                        ' of a non-digit character yields 0.
                        k4k0 = Val(NewKey.Text(3)) << 12 Or Val(NewKey.Text(2)) << 8 Or Val(NewKey.Text(1)) << 4 Or Val(NewKey.Text(0))
                        CommandSend(8, 215, k4k0)
                        UserKey = NewKey.Text
                    Else
                        Dim k4k0 As Integer
                        Dim k5k4 As Integer
                        k4k0 = Val(NewKey.Text(3)) << 12 Or Val(NewKey.Text(2)) << 8 Or Val(NewKey.Text(1)) << 4 Or Val(NewKey.Text(0))
                        ' The admin key sends its first four digits with 216 and digits 4 and 5
                        ' with 217, e.g. "123456" gives &H4321 and 6<<4 | 5 = &H65 = 101.
                        k5k4 = Val(NewKey.Text(5)) << 4 Or Val(NewKey.Text(4))
                        CommandSend(8, 216, k4k0)
                        CommandSend(8, 217, k5k4)
                        AdminKey = NewKey.Text
                    End If
                    MsgBox("congratulations，" & KeyStr & "Modify the password successfully", vbOKOnly)
                Else
                    ' A key that is too short keeps the typed fields so input can continue, while
                    ' a mismatch or a wrong old key clears both new-key fields.
                    MsgBox("You enter" & KeyStr & "The new password number is not enough, please continue to input", vbOKOnly)
                End If
            Else
                MsgBox("You enter" & KeyStr & "The new password is not consistent, please input again", vbOKOnly)
                NewKey.Text = ""
                NewKeySure.Text = ""
            End If
        Else
            MsgBox("You enter" & KeyStr & "The old password is wrong, please input again", vbOKOnly)
            NewKey.Text = ""
            NewKeySure.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns the Hamming window weight 0.54 - 0.46·cos(2πi/(n-1)). For example, with n = 5 the
    ''' weight is 0.08 at i = 0 and 1.0 at i = 2.
    ''' </summary>
    Public Function window(ByVal n As Integer, ByVal i As Integer)
        window = 0.54 - 0.46 * Math.Cos(2 * i * PI / (n - 1)) 'hamming band 矩形窗频域幅度是以固定频率添加和减去两边的副瓣幅度，减少旁瓣泄漏谱。
    End Function

    ''' <summary>
    ''' Windowed-sinc FIR design: band 1 is lowpass, 2 highpass and 3 bandpass, with cutoffs given
    ''' as fractions of the sample rate because w = 2π·f. The array h must hold indexes 0 through n,
    ''' and n is expected to be even; any other band value leaves h untouched.
    ''' </summary>
    Public Sub Fir_Win(ByRef band As Integer, ByVal fln As Double, ByVal fhn As Double, ByRef h() As Double, ByVal n As Integer)
        Dim i As Integer
        Dim mid As Double
        Dim temp As Double
        Dim wcl As Double
        Dim wch As Double
        Dim N2 As Integer
        N2 = n / 2 - 1

        mid = n / 2
        wcl = 2.0 * PI * fln
        If band >= 3 Then wch = 2.0 * PI * fhn
        Select Case band
            Case 1
                ' Only the first half is computed and then mirrored with h(n - i) = h(i), so the
                ' taps are symmetric. For example, n = 8 fills h(0..3), copies them into h(8..5)
                ' and leaves h(4) for the centre line.
                For i = 0 To N2
                    temp = i - mid
                    h(i) = Math.Sin(wcl * temp) / (PI * temp)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next i
                ' The centre tap is set separately because temp = 0 there would divide zero by
                ' zero. Its value is the limit wcl/π, e.g. 0.5 for fln = 0.25.
                h(n / 2) = wcl / PI
            Case 2
                For i = 0 To N2
                    temp = i - mid
                    ' For whole-number temp, sin(π·temp) is zero, so the highpass taps are the
                    ' lowpass taps negated, and the centre tap becomes 1 - wcl/π. This is the
                    ' spectral inversion of the lowpass.
                    h(i) = (Math.Sin(PI * temp) - Math.Sin(wcl * temp)) / (PI * temp)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next i
                h(n / 2) = 1.0 - (wcl / PI)
            Case 3
                For i = 0 To N2
                    temp = i - mid
                    ' The bandpass is the difference of two lowpass filters, wch minus wcl, and
                    ' its centre tap is (wch - wcl)/π.
                    h(i) = (Math.Sin(wch * temp) - Math.Sin(wcl * temp)) / (PI * temp)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next i
                h(n / 2) = (wch - wcl) / PI
        End Select
    End Sub
    'FIR 均衡
    Public Sub FIREQ_GainGet(ByVal gainL As Double, ByVal gainB As Double, ByVal gainH As Double, ByVal n As Integer, ByVal hlpf As Integer)
        Dim i As Integer
        ' The middle and high gains are converted from dB to linear amplitude, e.g. 6 dB gives
        ' about 1.995 and -20 dB gives 0.1. gainL is used as given. When hlpf is 1 the bandpass
        ' part is dropped, and b_all(0..n) is filled as the weighted sum of the three filter tap
        ' sets.
        gainB = 10 ^ (gainB / 20)
        gainH = 10 ^ (gainH / 20)
        If hlpf = 1 Then
            gainB = 0
        End If
        For i = 0 To n
            b_all(i) = gainL * b_lpf(i) + gainB * b_bpf(i) + gainH * b_hpf(i)
        Next
    End Sub

    ''' <summary>
    ''' Turns the mode-selection and key-change groups on or off together.
    ''' </summary>
    Sub EnableKeyControl(ByVal en As Boolean)
        SelectUserAdminModeGroup.Enabled = en
        KeyChangeGrp.Enabled = en
    End Sub

    ''' <summary>
    ''' Locks or unlocks the limiter groups, the six delay controls, both preset groups and the five
    ''' work-mode combos. It is called with False for user mode.
    ''' </summary>
    Sub UserAdminUnlockEnable(ByVal en As Boolean)
        MicLimGrp.Enabled = en
        Mic2LimGrp.Enabled = en
        MainLimGrp.Enabled = en
        CenLimGrp.Enabled = en
        SubLimGrp.Enabled = en
        SurLimGrp.Enabled = en

        MainDelayL.Enabled = en
        MainDelayR.Enabled = en
        CenDelay.Enabled = en
        SubDelay.Enabled = en
        SurDelayL.Enabled = en
        SurDelayR.Enabled = en

        PcPresetGrp.Enabled = en

        ChangeL6PresetGrp.Enabled = en

        For i = 0 To 4
            Dim cb As ComboBox = WorkModeArray(i)
            cb.Enabled = en
        Next

    End Sub

    ''' <summary>
    ''' Switches the top-level parameter groups. PcPresetGrp and ChangeL6PresetGrp are also set by
    ''' UserAdminUnlockEnable, so whichever of the two runs last decides their state.
    ''' </summary>
    Sub EnableAllControl(ByVal en As Boolean)
        MusicGrp.Enabled = en
        MicGrp.Enabled = en
        Mic2Grp.Enabled = en
        EffectGrp.Enabled = en
        RevGrp.Enabled = en
        MainGrp.Enabled = en
        SubGrp.Enabled = en
        CenGrp.Enabled = en
        SurGrp.Enabled = en

        VolSetGrp.Enabled = en
        PcPresetGrp.Enabled = en
        ChangeL6PresetGrp.Enabled = en

        KeyChangeGrp.Enabled = en
    End Sub

    Private Sub WiFiHeartBeatTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'WiFiHeartBeatTimer
        WiFiHeartBeatTimer_Cnt = WiFiHeartBeatTimer_Cnt + 1
        ' The heartbeat goes out only on every fourth tick, when the counter exceeds 3 and is
        ' reset.
        If WiFiHeartBeatTimer_Cnt > 3 Then
            WiFiHeartBeatTimer_Cnt = 0
            CommandBytes(0, 0, 0)

            If (USB_OK) Then
                ' DisCnt counts consecutive failed 8-byte USB writes and is reset by any success.
                ' On the fourth failure in a row USB_OK is cleared, the title shows offline and a
                ' message appears.
                Dim res As Integer = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
                If (res = 8) Then DisCnt = 0 Else DisCnt += 1
                If (DisCnt > 3) Then
                    USB_OK = False
                    Dim TextCallback As New SetTextCallback(AddressOf setText)
                    Dim strText As String
                    strText = "Current status: offline operation"
                    Me.Invoke(TextCallback, New Object() {strText})
                    MsgBox("Send data error! Please check the USB line is pulled out！")
                Else
                    USB_OK = True
                End If
                Dim dataread(8) As Byte
                ' The 8-byte reply is read into a local buffer and not used.
                USBDriver.zyUSBAdv_ReadData(0, dataread, 8, 1000)
            End If
            If (WIFI_OK) Then
                If s.Connected Then
                    Try
                        ' Send errors on the socket are swallowed, so a WiFi heartbeat failure
                        ' changes no state here.
                        s.Send(SendBuf)
                    Catch

                    End Try
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Elapsed of a System.Timers.Timer runs off the UI thread, so the title goes through
    ''' Me.Invoke. The method first checks that the form still exists and has a handle, then
    ''' restores the status text once and stops its timer.
    ''' </summary>
    Private Sub WiFiTimer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TextCallback As New SetTextCallback(AddressOf setText)
        Dim strText As String
        If Me.IsDisposed Then
            Exit Sub
        ElseIf Me.IsHandleCreated = False Then
            Exit Sub
        End If
        strText = "Current State：" & uartWifiStr & adminUserStr
        Me.Invoke(TextCallback, New Object() {strText})
        WiFiTimer1.Stop()
    End Sub

    ''' <summary>
    ''' Connects to the unit on TCP port 25000 at the address kept in settings. Each status message
    ''' goes through Me.Invoke so the method can run on a worker thread. The steps are: ping,
    ''' connect, send the online command, check the reply, request a full download, then poll with
    ''' WiFiTimer.
    ''' </summary>
    Public Sub WifiConnectFun()
        Dim IpEP As New System.Net.IPEndPoint(Net.IPAddress.Parse(My.Settings.UnitAddress), 25000)
        Dim TextCallback As New SetTextCallback(AddressOf setText)
        Dim InitDataCallback As InitData
        Dim canReach As Boolean

        InitDataCallback = New InitData(AddressOf InitControlData)

        EnReceive = False
        Dim strText As String
        strText = "WIFI try online..."
        Me.Invoke(TextCallback, New Object() {strText})

        ' canReach stays False when no network is available, so the ping is skipped and the
        ' failure branch runs.
        If My.Computer.Network.IsAvailable Then
            canReach = My.Computer.Network.Ping(My.Settings.UnitAddress)
        End If
        If (canReach) Then
            Try
                If s IsNot Nothing Then s.Close()
                s = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
                s.Connect(IpEP)
            Catch
                strText = "WIFI online failed, please check whether the 'LanriRel' network "
                Me.Invoke(TextCallback, New Object() {strText})
                s.Close()
                Exit Sub
            End Try
        Else
            strText = "WIFI online failed, please check whether the 'LanriRel' network "
            Me.Invoke(TextCallback, New Object() {strText})

            ' A new 6-second timer is created on each failed ping; its tick restores the normal
            ' status text.
            WiFiTimer1 = New System.Timers.Timer(6000)
            AddHandler WiFiTimer1.Elapsed, AddressOf WiFiTimer1_Tick
            If (Not WiFiTimer1.Enabled) Then
                WiFiTimer1.Start()
            End If
            Exit Sub
        End If

        Dim res As Boolean = True
        SendEnable = True

        CommandBytes(6, 187, 0) '上线
        Try
            s.Send(SendBuf)
            s.Receive(RxBuf)
        Catch
            strText = "WIFI online failure, please online again"
            Me.Invoke(TextCallback, New Object() {strText})
            s.Close()
            Exit Sub
        End Try

        ' This packet is never sent. It is built only so the first eight bytes of the device's
        ' reply can be compared with it, and any differing byte fails the handshake.
        CommandBytes(204, 221, 61183) '厂家模式
        For i = 0 To 7
            If RxBuf(i) <> SendBuf(i) Then res = False
        Next

        If res Then
            strText = "WIFI online, downloading data..."
            Me.Invoke(TextCallback, New Object() {strText})
            ' A successful WiFi handshake clears USB_OK, so only one link counts as active.
            WIFI_OK = True
            USB_OK = False
        Else
            strText = "WIFI online failure, please online again"
            Me.Invoke(TextCallback, New Object() {strText})
            WIFI_OK = False
            s.Close()
            Exit Sub
        End If

        CommandBytes(5, 187, 0) '全数下载
        s.Send(SendBuf)
        ' After the full-download request, WiFiTimer_Tick is attached to a 10 ms timer and
        ' Wifi_Cnt is reset when the timer starts.
        WiFiTimer = New System.Timers.Timer(10)
        AddHandler WiFiTimer.Elapsed, AddressOf WiFiTimer_Tick
        If Not WiFiTimer.Enabled Then
            WiFiTimer.Start()
            Wifi_Cnt = 0
        End If

        SendEnable = False
    End Sub

    Private Sub MusicVolLb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicVolLbMute.Click
        ' The byte at MusicOffset holds the music mute state, non-zero meaning muted. Each click
        ' flips it, sends command 227 with the new state and swaps the icon and tooltip.
        If (RxBuf(MusicOffset) <> 0) Then
            MusicVolLbMute.Image = My.Resources.unmute
            CommandSend(8, 227, 0)
            HelpTool.SetToolTip(MusicVolLbMute, "现在是取消静音状态")
            RxBuf(MusicOffset) = 0
        Else
            MusicVolLbMute.Image = My.Resources.mute
            CommandSend(8, 227, 1)
            HelpTool.SetToolTip(MusicVolLbMute, "现在是静音状态")
            RxBuf(MusicOffset) = 1
        End If
    End Sub

    Private Sub MicVolLb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicVolLbMute.Click
        ' The microphone mute state is kept in RxBuf(0) and sent with command 228.
        If (RxBuf(0) <> 0) Then
            MicVolLbMute.Image = My.Resources.unmute
            CommandSend(8, 228, 0)
            HelpTool.SetToolTip(MicVolLbMute, "现在是取消静音状态")
            RxBuf(0) = 0
        Else
            MicVolLbMute.Image = My.Resources.mute
            CommandSend(8, 228, 1)
            HelpTool.SetToolTip(MicVolLbMute, "现在是静音状态")
            RxBuf(0) = 1
        End If
    End Sub

    Private Sub EffectVolLb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EffectVolLbMute.Click
        ' The effect mute uses EchoOffset and command 7/254, and it also disables the effect
        ' volume slider while muted.
        If (RxBuf(EchoOffset) <> 0) Then
            EffectVolLbMute.Image = My.Resources.unmute
            CommandSend(7, 254, 0)
            HelpTool.SetToolTip(EffectVolLbMute, "现在是取消静音状态")
            EffectVolTrack.Enabled = True
            RxBuf(EchoOffset) = 0
        Else
            EffectVolLbMute.Image = My.Resources.mute
            CommandSend(7, 254, 1)
            HelpTool.SetToolTip(EffectVolLbMute, "现在是静音状态")
            EffectVolTrack.Enabled = False
            RxBuf(EchoOffset) = 1
        End If

    End Sub

#Region "帮助  "

    Private Sub 开启帮助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 开启帮助ToolStripMenuItem.Click
        ' Activating HelpTool shows every tooltip attached through it; deactivating hides them all
        ' without removing the texts.
        HelpTool.Active = True
    End Sub

    Private Sub 关闭帮助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭帮助ToolStripMenuItem.Click
        HelpTool.Active = False
    End Sub

#End Region

End Class
