' Handles the preset, work-mode, access-mode and password actions of this form, and builds
' windowed FIR filter taps. Each click handler checks the form inputs, sends device commands
' through CommandSend and mirrors the change in RxBuf and the list views. Every CommandSend call
' here passes 8 as its first argument, followed by a sub-command such as &HE9, &HD6 or &HDA.
' Presets stored on the device carry a 12-character name sent in three 4-byte pieces. Presets on
' the PC are text files with one RxBuf value per line; ListViewShow lists them and
' RecallPresetFromPc reloads them. The access mode decides which control groups stay enabled
' through EnableAllControl, UserAdminUnlockEnable and EnableDiscoControl.
Imports System.IO
Imports System.IO.File

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the name of a device preset slot and makes that slot the boot preset. The slot number
    ''' comes from PresetNoTextBox and is 1-based; every command receives it as SaveIndex - 1. Slots
    ''' 14 and 15 are refused.
    ''' </summary>
    Private Sub SavePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePreset.Click
        Dim NameTemp As Byte()
        Dim MusicLimit As Byte()
        Dim MicLimit As Byte()
        Dim ReverbLimit As Byte()
        ' Holds the name bytes. New Byte(12) gives 13 elements, but only indices 0 to 11 are
        ' copied into the three 4-byte pieces.
        Dim NameTemp16 As Byte() = New Byte(12) {}
        NameTemp = New Byte(12) {}
        ' Each of these arrays has 5 elements; only indices 0 to 3 are filled and sent.
        MusicLimit = New Byte(4) {}
        MicLimit = New Byte(4) {}
        ReverbLimit = New Byte(4) {}
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If

        ' CDbl throws if the text is not numeric, so a number is expected before any of the later
        ' conversions.
        If CDbl(PresetNoTextBox.Text) = 14 Then
            MsgBox("The 14 is the default factory data sets cannot be saved！")
            Return
        End If

        If CDbl(PresetNoTextBox.Text) = 15 Then
            MsgBox("The 15 is the current default data sets cannot be saved！")
            Return
        End If

        If Trim$(PresetTextBox.Text) = "" Then
            MsgBox("Please enter the default name, and then save！")
            Return
        End If

        If (MsgBox("Make sure to save the current parameter to the preset effect？", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
            Dim i As Integer
            Dim SaveIndex As String
            Dim index As Integer
            ' Rejects any character for which Asc returns a negative value. This runs before ASCII
            ' encoding, which would otherwise turn such characters into '?'.
            For i = 0 To PresetTextBox.Text.Length - 1
                If Asc(PresetTextBox.Text(i)) < 0 Then
                    MsgBox("Please do not enter Chinese characters！")
                    Return
                End If
            Next
            If ListView2.SelectedItems.Count = 0 Then
                MsgBox("Please select a preset storage device!")
                Return
            Else
                Dim addr As UShort
                SaveIndex = PresetNoTextBox.Text '序号
                ' Longer names are cut to the array length. Unused slots stay 0 and are then
                ' replaced by spaces (32), so the device always receives 12 printable bytes.
                NameTemp = System.Text.Encoding.ASCII.GetBytes(PresetTextBox.Text)
                For index = 0 To Math.Min(NameTemp.Length, NameTemp16.Length) - 1
                    NameTemp16(index) = NameTemp(index)
                Next
                For index = 0 To 12 '未命名默认为空格
                    If NameTemp16(index) = 0 Then
                        NameTemp16(index) = 32
                    End If
                Next
                ' Worked example: "Party" gives 'P','a','r','t' in the first piece, 'y' and three
                ' spaces in the second, and four spaces in the third.
                MusicLimit(0) = NameTemp16(0)
                MusicLimit(1) = NameTemp16(1)
                MusicLimit(2) = NameTemp16(2)
                MusicLimit(3) = NameTemp16(3)

                MicLimit(0) = NameTemp16(4)
                MicLimit(1) = NameTemp16(5)
                MicLimit(2) = NameTemp16(6)
                MicLimit(3) = NameTemp16(7)

                ReverbLimit(0) = NameTemp16(8)
                ReverbLimit(1) = NameTemp16(9)
                ReverbLimit(2) = NameTemp16(10)
                ReverbLimit(3) = NameTemp16(11)

                ' The high nibble selects which piece of the name is sent (&H10, &H20 or &H30),
                ' and the low nibble is the zero-based slot. For slot 3 this sends &H12, &H22 and
                ' &H32.
                CommandSend_ModifyModeName(&H10 Or (SaveIndex - 1), MusicLimit)
                CommandSend_ModifyModeName(&H20 Or (SaveIndex - 1), MicLimit)
                CommandSend_ModifyModeName(&H30 Or (SaveIndex - 1), ReverbLimit)

                ListView2.Items.Item(ListView2.SelectedItems(0).Index).SubItems(1).Text = PresetTextBox.Text

                StartPreset = SaveIndex - 1
                ' Sub-command &HE9 marks the saved slot as the boot preset. The loop below assumes
                ' ListView2 has at least 15 rows and clears the marker column before setting it on
                ' the new boot row.
                CommandSend(8, &HE9, SaveIndex - 1)

                For index = 0 To 14
                    ListView2.Items.Item(index).SubItems(2).Text = ""
                Next
                ListView2.Items.Item(StartPreset).SubItems(2).Text = "Boot call"


                MsgBox("The effect was to save the current parameter to the default, the default boot call this default！")
                System.Threading.Thread.Sleep(500)
                ' The names of all slots are kept in RxBuf from offset &H2CE (718), 12 bytes per
                ' slot. Slot 2 starts at 718 + 12 = 730; its music, mic and reverb pieces sit at
                ' +0, +4 and +8.
                addr = &H2CE

                For index = 0 To 3
                    RxBuf(addr + index + (SaveIndex - 1) * 12) = MusicLimit(index)
                Next

                For index = 0 To 3
                    RxBuf(addr + index + (SaveIndex - 1) * 12 + 4) = MicLimit(index)
                Next

                For index = 0 To 3
                    RxBuf(addr + index + (SaveIndex - 1) * 12 + 8) = ReverbLimit(index)
                Next

                ' Sent after the local RxBuf copy has been updated and after the 500 ms pause.
                CommandSend(8, &HDC, SaveIndex - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes the selected ListView2 row the boot preset without renaming it. The slot number is
    ''' read from the row's first column, and PresetTextBox must not be blank.
    ''' </summary>
    Private Sub StartAtPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartAtPreset.Click

        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If

        If Trim$(PresetTextBox.Text).Length = 0 Then
            MsgBox("To save the parameter to the default, you can call！")
            Return
        End If

        Dim AtPreset As String

        AtPreset = ListView2.Items.Item(ListView2.SelectedItems(0).Index).SubItems(0).Text

        ' AtPreset is a String, so the subtraction relies on implicit numeric conversion. For row
        ' "3", StartPreset becomes 2 and &HE9 is sent with 2.
        StartPreset = AtPreset - 1

        CommandSend(8, &HE9, AtPreset - 1)


        Dim index As Integer
        For index = 0 To 14
            ListView2.Items.Item(index).SubItems(2).Text = ""
        Next
        ListView2.Items.Item(StartPreset).SubItems(2).Text = "Boot call"

        MsgBox("The effect is when the next boot will default to load the default parameters")


    End Sub
    ''' <summary>
    ''' Enables or disables the output-channel controls as one set. The limiter arrays are used at
    ''' indices 1 to 4 and DelayArray at indices 0 to 5. WorkMode_SelectedIndexChanged passes 0 for
    ''' mode 2 and 1 for modes 0 and 1.
    ''' </summary>
    Public Sub EnableDiscoControl(ByVal en As Boolean)
        Dim index As Integer

        GroupBox6.Enabled = en
        GroupBox7.Enabled = en

        For index = 1 To 4
            LimiterAttTimeArray(index).Enabled = en
            LimiterDecTimeArray(index).Enabled = en
            LimiterKneeTimeArray(index).Enabled = en
            LimiterThredholdArray(index).Enabled = en
            LimiterRatioTimeArray(index).Enabled = en

        Next
        MainMusicVolTrabar.Enabled = en
        MainMusicVolPhase.Enabled = en
        MainMicVolTrabar.Enabled = en
        MainMicVolPhase.Enabled = en
        MainEchoVolTrabar.Enabled = en
        MainEchoVolPhase.Enabled = en
        MainRevVolTrabar.Enabled = en
        MainRevVolPhase.Enabled = en

        For index = 0 To 5
            DelayArray(index).Enabled = en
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
    ''' Keeps the five work-mode combo boxes in step with the one that changed. sender.tag is the
    ''' index of that combo in WorkModeArray.
    ''' </summary>
    Private Sub WorkMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Static, so the count persists across calls. The mode is applied only when the count
        ' reaches 5 while InitControl is False, and only then is it reset to 0. Calls during
        ' initialisation keep raising the count, so the first call afterwards applies the mode.
        Static x As Object = 0
        Dim WorkModeCombo As ComboBox
        Dim index As Integer

        For index = 0 To 4
            WorkModeCombo = WorkModeArray(index)
            WorkModeCombo.SelectedIndex = WorkModeArray(sender.tag).SelectedIndex
        Next
        TrackBarAddMus.Value = Combo.SelectedIndex

        x += 1
        If (x >= 5 And Not InitControl) Then
            x = 0
            WorkMode = MainWorkMode.SelectedIndex
            ' The new mode is stored at SysOffset before InitControlData runs. SendEnable is 0 for
            ' the duration of that call and is set back to 1 before &HD6 sends the mode to the
            ' device.
            RxBuf(SysOffset) = WorkMode
            SendEnable = 0
            InitControlData(0, 0)
            MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
            SendEnable = 1
            CommandSend(8, &HD6, MainWorkMode.SelectedIndex)

            ' Mode 2 disables the controls handled by EnableDiscoControl, while modes 0 and 1
            ' enable them again. Other values leave the tooltip and controls unchanged.
            If WorkMode = 2 Then
                HelpTool.SetToolTip(MusicWorkMode, "自动模式：当话筒有信号输入时，效果器自动切到‘唱歌模式’，无信号时则切到‘的士高模式’")
                EnableDiscoControl(0)
            ElseIf WorkMode = 0 Then
                HelpTool.SetToolTip(MusicWorkMode, "唱歌模式：此套参数适合唱歌用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(1)
            ElseIf WorkMode = 1 Then
                HelpTool.SetToolTip(MusicWorkMode, "的士高模式：此套参数适合的士高或热舞用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 and ListView3 from the files in DefaultPath. Each row holds a 1-based
    ''' number, the file name and the full path, and the other handlers read the path from column 2.
    ''' </summary>
    Public Sub ListViewShow()
        Dim Lcfile As String
        Dim Lastname As String
        Dim Ext As String
        Dim FileName As String
        Dim Index As Integer

        ListView1.Items.Clear()
        ListView3.Items.Clear()
        Dim Filename1() As String

        Index = 0
        Filename1 = IO.Directory.GetFiles(DefaultPath)
        Dim File As String

        For Each File In Filename1
            Lcfile = Mid(File, InStrRev(File, "\") + 1)
            ' The extension is the text after the last '.'. For "rock.lc" it is "lc". With no dot,
            ' InStrRev returns 0 and the whole name is used as the extension.
            Ext = Mid(Lcfile, InStrRev(Lcfile, ".") + 1)

            ' ListView1 lists files ending in "lc" or "1". The second pass below puts files ending
            ' in "lcAll" into ListView3 with its own numbering.
            If Ext = "lc" Or Ext = "1" Then
                ListView1.Items.Add(Index + 1)
                ListView1.Items(Index).SubItems.Add(Lcfile)
                ListView1.Items(Index).SubItems.Add(File)
                Index += 1
            End If
        Next

        Index = 0
        For Each File In Filename1
            Lastname = Mid(File, InStrRev(File, "\") + 1)
            FileName = Mid(Lastname, InStrRev(Lastname, ".") + 1)
            If FileName = "lcAll" Then
                ListView3.Items.Add(Index + 1)
                ListView3.Items(Index).SubItems.Add(Lastname)
                ListView3.Items(Index).SubItems.Add(File)
                Index += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the selected PC preset file, using the path in column 2. The list is then rebuilt so
    ''' the row numbers stay consecutive.
    ''' </summary>
    Private Sub DeletePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePreset.Click
        Dim DeleteFileName As String
        If ListView1.SelectedItems.Count <= 0 Then
            Return
        End If
        If (MsgBox("Whether you want to delete the default file on the computer", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes) Then
            DeleteFileName = ListView1.Items.Item(ListView1.SelectedItems(0).Index).SubItems(2).Text
            File.Delete(DeleteFileName)
            ListViewShow()
        End If
    End Sub


    ''' <summary>
    ''' Loads a PC preset file into RxBuf and pushes it to the controls and the device. It runs on a
    ''' button click or on a double-click in ListView1.
    ''' </summary>
    Private Sub RecallPresetFromPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.MouseDoubleClick, RecallPresetFromPc.Click
        Dim f As String
        Dim temp As Byte
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If

        f = ListView1.Items.Item(ListView1.SelectedItems(0).Index).SubItems(2).Text

        ' The reader is opened before Try, so if the file cannot be opened the Finally block does
        ' not run and Recall and SendDelay are never set.
        Dim sr As New StreamReader(f)
        Try

            MainForm.Text = SysName & "The default is calling " + f + " ，Please wait a moment..."

            ' Reads RxLen + 1 lines; each line is converted implicitly to the RxBuf element type.
            ' The file must therefore hold at least that many numeric lines.
            For index As Integer = 0 To RxLen
                RxBuf(index) = sr.ReadLine()
            Next

            Recall = True
            SendDelay = True

            ' The saved work mode is kept in temp. The first InitControlData pass runs with
            ' SysOffset set to the other mode (1 becomes 0, anything else becomes 1), and the
            ' value is restored right after. The second pass, with InitSecond True, then runs
            ' under the file's own mode.
            temp = RxBuf(SysOffset)

            If (RxBuf(SysOffset) = 1) Then
                RxBuf(SysOffset) = 0
                InitControlData(1, 0)
                RxBuf(SysOffset) = temp
            Else
                RxBuf(SysOffset) = 1
                InitControlData(1, 0)
                RxBuf(SysOffset) = temp
            End If

            InitSecond = True
            InitControlData(1, 0)
            InitSecond = False

            ' Sends the file's work mode with &HD6 while Recall and SendDelay are still True. The
            ' Finally block clears both flags even if a step throws.
            CommandSend(8, &HD6, RxBuf(SysOffset))

        Finally
            sr.Close()
            SendDelay = False
            Recall = False
        End Try

        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
    End Sub

    ''' <summary>
    ''' Switches the access mode from the clicked item's tag: 0 for user, 1 for admin, 2 for guest.
    ''' Any nonzero tag selects the admin key, label text and SuperKey.
    ''' </summary>
    Private Sub Mode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdminMode.Click, UserMode.Click, CustomerMode.Click
        UserAdminMode = sender.tag
        KeyStr = If(UserAdminMode <> 0, " Admin ", " User ")
        key = If(UserAdminMode <> 0, AdminKey, UserKey)
        SuperKey = If(UserAdminMode <> 0, My.Settings.AdminSuperKey, My.Settings.UserSuperKey)

        If UserAdminMode = 0 Then
            OldKeyLb.Text = "Old user key"
            NewKeyLb.Text = "New user key"
            NewKeySureLb.Text = "key confirmation"
            ' User keys are 4 digits and admin keys 6. ModifyKeySure_Click uses MaxLength as the
            ' exact length a new key must have.
            KeySureDialog.PasswordTextBox.MaxLength = 4
            OldKey.MaxLength = 4
            NewKey.MaxLength = 4
            NewKeySure.MaxLength = 4
        ElseIf UserAdminMode = 1 Then
            OldKeyLb.Text = "The admin key"
            NewKeyLb.Text = "The new admin key"
            NewKeySureLb.Text = "key confirmation"
            KeySureDialog.PasswordTextBox.MaxLength = 6
            OldKey.MaxLength = 6
            NewKey.MaxLength = 6
            NewKeySure.MaxLength = 6
        End If
        If UserAdminMode = 2 Then
            ' Guest mode needs no password. It disables every group and sends 1 with both &HDA and
            ' &HDB, 100 ms apart.
            EnableAllControl(0)
            CommandSend(8, &HDA, 1) '老客人模式
            Threading.Thread.Sleep(100)
            CommandSend(8, &HDB, 1) '新客人模式
            MsgBox("Switch the guest mode successfully！")
            adminUserStr = "Guest mode, can control three main volume!"
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black
            AdminLock = 1
            UserLock = 1
        Else
            KeySureDialog.PasswordLabel.Text = "Please input" + KeyStr + "password"
            KeySureDialog.ShowDialog()
            ' Controls stay as they were unless the password dialog reports success through
            ' KeyDlgOK.
            If KeySureDialog.KeyDlgOK Then
                EnableAllControl(1)
                UserAdminUnlockEnable(If(UserAdminMode = 0, 0, 1))
                ' Admin sends 0 with both &HDA and &HDB and clears both locks. User sends 1 with
                ' &HDA and 0 with &HDB, and sets UserLock to 1.
                If (UserAdminMode <> 0) Then '切换到Admin
                    CommandSend(8, &HDA, 0) '老客人模式
                    Threading.Thread.Sleep(100)
                    CommandSend(8, &HDB, 0) '新客人模式
                    adminUserStr = "The administrator mode, can control all parameters!"
                    UserMode.ForeColor = Color.Gray
                    AdminMode.ForeColor = Color.Black
                    CustomerMode.ForeColor = Color.Gray
                    AdminLock = 0
                    UserLock = 0
                Else '切换到用户模式

                    CommandSend(8, &HDA, 1) '老客人模式
                    Threading.Thread.Sleep(100)
                    CommandSend(8, &HDB, 0) '新客人模式

                    adminUserStr = "User mode, pressure limit, delay, delete and save function can not be used!"
                    UserMode.ForeColor = Color.Black
                    AdminMode.ForeColor = Color.Gray
                    CustomerMode.ForeColor = Color.Gray
                    AdminLock = 0
                    UserLock = 1
                End If
            End If
        End If
        ' With neither the USB nor the WIFI link up, no mode text is shown in the title.
        If (USB_OK = False And WIFI_OK = False) Then
            adminUserStr = ""
        End If
        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        KeySureDialog.PasswordTextBox.Text = ""
        OldKey.Text = ""
        NewKey.Text = ""
        NewKeySure.Text = ""
    End Sub

    ''' <summary>
    ''' Changes the user or admin key. The old key must match the current key or the super key, the
    ''' new key must equal its confirmation, and its length must equal MaxLength.
    ''' </summary>
    Private Sub ModifyKeySure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyKeySure.Click
        Dim temp As Integer
        If (OldKey.Text = key Or OldKey.Text = SuperKey) Then
            If (NewKey.Text = NewKeySure.Text) Then
                If (NewKey.Text.Length = NewKey.MaxLength) Then
                    If (UserAdminMode = 0) Then
                        ' Packs the four digits into nibbles, first digit lowest. "1234" gives
                        ' 4<<12 | 3<<8 | 2<<4 | 1 = &H4321, which is sent with &HD7.
                        temp = (Val(NewKey.Text(3)) << 12) Or (Val(NewKey.Text(2)) << 8) Or (Val(NewKey.Text(1)) << 4) Or Val(NewKey.Text(0))
                        CommandSend(8, &HD7, temp)
                        UserKey = NewKey.Text
                    Else
                        Dim temp1 As Integer
                        Dim temp2 As Integer
                        temp1 = (Val(NewKey.Text(3)) << 12) Or (Val(NewKey.Text(2)) << 8) Or (Val(NewKey.Text(1)) << 4) Or Val(NewKey.Text(0))
                        ' Admin keys add two more digits in a second value. For "123456", temp1 is
                        ' &H4321 and goes with &HD8, and temp2 is 6<<4 | 5 = &H65 and goes with
                        ' &HD9.
                        temp2 = (Val(NewKey.Text(5)) << 4) Or Val(NewKey.Text(4))
                        CommandSend(8, &HD8, temp1)
                        CommandSend(8, &HD9, temp2)
                        AdminKey = NewKey.Text
                    End If
                    MsgBox("congratulations，" + KeyStr & "Modify the password successfully")
                Else
                    MsgBox("You enter" + KeyStr + "The new password number is not enough, please continue to input")
                End If
            Else
                MsgBox("You enter" + KeyStr + "The new password is not consistent, please input again")
                NewKey.Text = ""
                NewKeySure.Text = ""
            End If
        Else
            MsgBox("You enter" + KeyStr + "The old password is wrong, please input again")
            NewKey.Text = ""
            NewKeySure.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Hamming window weight 0.54 - 0.46·cos(2πi/(n-1)). For n = 4 and i = 0 it gives 0.54 - 0.46 =
    ''' 0.08.
    ''' </summary>
    Function window(ByVal n As Integer, ByVal i As Integer)
        Dim a As Double
        a = 0.54 - 0.46 * Math.Cos(2 * i * Math.PI / (n - 1))
        Return a
    End Function

    ''' <summary>
    ''' Fills h with symmetric windowed-sinc taps, indices 0 to n, so h needs n + 1 elements. fln
    ''' and fhn are fractions of the sample rate, since they are multiplied by 2π. Band 1 gives a
    ''' low-pass, 2 a high-pass and 3 a band-pass; other values leave h unchanged.
    ''' </summary>
    Sub Fir_Win(ByRef band As Integer, ByVal fln As Double, ByVal fhn As Double, ByRef h() As Double, ByVal n As Integer)
        Dim a As Double
        Dim j As Integer
        ' j is the last tap before the centre, and a is the centre. Each computed tap h(i) is
        ' mirrored into h(n - i).
        j = (n / 2) - 1
        a = n / 2
        Dim x, wfln, wfhn As Double
        wfln = 2 * Math.PI * fln
        If (band >= 3) Then
            wfhn = 2 * Math.PI * fhn
        End If
        Select Case band
            Case 1   'lpf
                For i As Integer = 0 To j
                    x = i - a
                    ' The x = 0 term would divide by zero, so the centre tap is set after the loop
                    ' to the limit of the formula. For fln = 0.25 that limit is wfln/π = 0.5.
                    h(i) = Math.Sin(wfln * x) / (Math.PI * x)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next
                h(n / 2) = wfln / Math.PI
            Case 2  'hpf
                For i As Integer = 0 To j
                    x = i - a
                    ' Uses spectral inversion: an all-pass sinc minus the low-pass. The centre tap
                    ' is therefore 1 - wfln/π.
                    h(i) = (Math.Sin(Math.PI * x) - Math.Sin(wfln * x)) / (Math.PI * x)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next
                h(n / 2) = 1 - wfln / Math.PI
            Case 3  'bpf'
                For i As Integer = 0 To j
                    x = i - a
                    ' The difference of two low-pass responses passes only the band between fln
                    ' and fhn.
                    h(i) = (Math.Sin(wfhn * x) - Math.Sin(wfln * x)) / (Math.PI * x)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next
                h(n / 2) = (wfhn - wfln) / Math.PI
        End Select
    End Sub
    ''' <summary>
    ''' Mixes the three tap sets into b_all for indices 0 to n, so b_lpf, b_bpf and b_hpf must each
    ''' hold at least n + 1 taps. gainB and gainH are in dB and become linear (6 dB ≈ 1.995), while
    ''' gainL is used as given. hlpf = 1 removes the band-pass part.
    ''' </summary>
    Sub FIREQ_GainGet(ByVal gainL As Double, ByVal gainB As Double, ByVal gainH As Double, ByVal n As Integer, ByVal hlpf As Integer)
        Dim j As Integer
        gainB = Math.Pow(10, gainB / 20)
        gainH = Math.Pow(10, gainH / 20)
        If hlpf = 1 Then
            gainB = 0
        End If
        For j = 0 To n Step 1
            b_all(j) = gainL * b_lpf(j) + gainB * b_bpf(j) + gainH * b_hpf(j)
        Next
    End Sub
    ''' <summary>
    ''' Enables or disables the mode-selection and key-change groups together.
    ''' </summary>
    Public Sub EnableKeyControl(ByVal en As Boolean)
        SelectUserAdminModeGroup.Enabled = en
        KeyChangeGrp.Enabled = en
    End Sub
    ''' <summary>
    ''' Toggles the groups that only admin mode unlocks: the limiters, the six delays, PC and device
    ''' preset handling, and all five work-mode combos.
    ''' </summary>
    Public Sub UserAdminUnlockEnable(ByVal en As Boolean)
        Dim temp As ComboBox
        Dim Index As Integer
        '去除管理员锁定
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
        PcPresetGrp.Enabled = en '保存和再现文件
        ChangeL6PresetGrp.Enabled = en '效果器再现
        For Index = 0 To 4
            temp = WorkModeArray(Index)
            temp.Enabled = en
        Next
    End Sub
    ''' <summary>
    ''' Toggles every main parameter group. Guest mode calls it with 0, and a successful password
    ''' entry calls it with 1.
    ''' </summary>
    Public Sub EnableAllControl(ByVal en As Boolean)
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

End Class
