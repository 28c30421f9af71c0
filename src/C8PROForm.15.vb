' Form handlers for a device controller: they save and recall presets, set which preset loads at
' boot, switch between user, admin and guest access, change access keys, and build FIR filter
' coefficients. Preset names and settings are written into the shared RxBuf array and sent to the
' host with CommandSend and CommandSend_ModifyModeName. Recalling from PC files loads every line
' of a file into RxBuf, then refreshes the controls through two InitControlData passes. The Mode
' handler sets the key, SuperKey and MaxLength values that ModifyKeySure_Click later checks, so a
' mode must be chosen before a key can be changed.
Imports System.IO
Imports System.Threading
Imports System.Math


Partial Public Class C8PROForm
    Inherits Form

    ''' <summary>
    ''' Saves the typed name to the host as the name of the preset in PresetNoTextBox, and makes
    ''' that preset the boot preset. The name is split into three 4-byte parts, each sent under its
    ''' own address. The ListView2 row that gets the new name is the selected row, while the address
    ''' comes from the text box, so both must refer to the same preset.
    ''' </summary>
    Private Sub SavePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePreset.Click
        Dim OffsetPreset As Integer
        Dim PresetNo As String
        Dim bb(12) As Byte
        Dim PresetStr As Byte()
        Dim FactoryPreset As Integer
        Dim StrNameSend, StrNameL5Send, StrNameL6Send As Byte()
        PresetStr = New Byte(12) {}
        StrNameSend = New Byte(4) {}
        StrNameL5Send = New Byte(4) {}
        StrNameL6Send = New Byte(4) {}

        '检查各种不能存储修改的条件
        '如果不满足所有条件，则返回函数，不执行后面的存储预制动作
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If
        ' Presets 14 and 15 are refused here, before the confirmation prompt, so they never reach
        ' the sending code below.
        If CDbl(PresetNoTextBox.Text) = 14 Then
            MsgBox("The 14 is the default factory data sets cannot be saved！")
            Return
        End If
        If CDbl(PresetNoTextBox.Text) = 15 Then
            MsgBox("The 15 is the current default data sets cannot be saved！")
            Return
        End If
        If Trim(PresetTextBox.Text) = "" Then
            MsgBox("Please enter the default name, and then save！")
            Return
        End If
        '弹出确认框，点击“取消”则取消本次存储预制动作，点击“Ok”则继续执行后面的动作
        If MsgBox("Make sure to save the current parameter to the preset effect？", vbOKCancel) = vbOK Then
            For OffsetPreset = 0 To PresetTextBox.Text.Length - 1
                ' Rejects the name if any character has a negative Asc code, so those characters
                ' never reach the ASCII encoder.
                If Asc(PresetTextBox.Text(OffsetPreset)) < 0 Then
                    MsgBox("Please do not enter Chinese characters！")
                    Return
                End If
            Next
            If ListView2.SelectedItems.Count = 0 Then
                MsgBox("Please select a preset storage device!")
                Return
            End If
            PresetNo = PresetNoTextBox.Text
            '第一步：更新该预制对应的byte数组中的数据
            '第二步：取每个字符的ASCII码存储到另一个byte数组中
            '第三步：将数组中非空的部分发送到中控主机存储
            '第七步：将中控板上的FF00H对应的值更新为指定预制
            '第一步:
            '更新该预制对应的byte数组中的数据
            PresetStr = System.Text.Encoding.ASCII.GetBytes(PresetTextBox.Text)
            '第二步:
            '取每个字符的ASCII码存储到另一个byte数组中
            For OffsetPreset = 0 To Math.Min(PresetStr.Length, bb.Length) - 1
                bb(OffsetPreset) = PresetStr(OffsetPreset)
            Next
            ' bb starts at zero, so every position past the end of the name becomes a space (32).
            ' For example, "Rock" becomes "Rock" followed by nine spaces across bb(0) to bb(12).
            For OffsetPreset = 0 To 12
                If bb(OffsetPreset) = 0 Then
                    bb(OffsetPreset) = 32
                End If
            Next
            StrNameSend(0) = bb(0)
            StrNameSend(1) = bb(1)
            StrNameSend(2) = bb(2)
            StrNameSend(3) = bb(3)

            StrNameL5Send(0) = bb(4)
            StrNameL5Send(1) = bb(5)
            StrNameL5Send(2) = bb(6)
            StrNameL5Send(3) = bb(7)

            StrNameL6Send(0) = bb(8)
            StrNameL6Send(1) = bb(9)
            StrNameL6Send(2) = bb(10)
            StrNameL6Send(3) = bb(11)
            ' The high nibble picks the part of the name (&H10, &H20, &H30) and the low nibble is
            ' the zero-based preset. For preset 3 the addresses are &H12, &H22 and &H32.
            CommandSend_ModifyModeName(&H10 Or (PresetNo - 1), StrNameSend)
            CommandSend_ModifyModeName(&H20 Or (PresetNo - 1), StrNameL5Send)
            CommandSend_ModifyModeName(&H30 Or (PresetNo - 1), StrNameL6Send)
            ListView2.Items.Item(ListView2.SelectedItems(0).Index).SubItems(1).Text = PresetTextBox.Text
            '第七步：将中控板上的FF00H对应的值更新为指定预制
            StartPreset = PresetNo - 1
            ' StartPreset holds the zero-based boot preset, and the same index goes to the host
            ' with command &HE9.
            CommandSend(&H8, &HE9, PresetNo - 1)

            '更新预制的是否为默认预制，规则是选择的预制的值赋值给默认预制“Bool call”，其余8个预制赋值为“”
            '第一步：清空所有的默认预制Bool call
            For FactoryPreset = 0 To 14
                ListView2.Items(FactoryPreset).SubItems(2).Text = ""
            Next
            ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"
            MsgBox("The effect was to save the current parameter to the default, the default boot call this default！")
            Thread.Sleep(500)
            ' Each preset owns 12 bytes in RxBuf, starting at 718. Preset 3 fills 742 to 745, 746
            ' to 749 and 750 to 753, using the same three parts that were sent above.
            For OffsetPreset = 0 To 3
                RxBuf(718 + OffsetPreset + (PresetNo - 1) * &HC) = StrNameSend(OffsetPreset)
            Next
            For OffsetPreset = 0 To 3
                RxBuf(718 + OffsetPreset + (PresetNo - 1) * &HC + 4) = StrNameL5Send(OffsetPreset)
            Next
            For OffsetPreset = 0 To 3
                RxBuf(718 + OffsetPreset + (PresetNo - 1) * &HC + 8) = StrNameL6Send(OffsetPreset)
            Next
            CommandSend(&H8, &HDC, PresetNo - 1)
        End If

    End Sub

    ''' <summary>
    ''' Makes the selected ListView2 preset the one loaded at boot, without saving any parameters.
    ''' The preset number is read from column 0 of the selected row.
    ''' </summary>
    Private Sub StartAtPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartAtPreset.Click
        Dim FactoryPreset As Integer
        Dim PresetNoStr As String

        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If
        If Trim(PresetTextBox.Text).Length = 0 Then
            MsgBox("To save the parameter to the default, you can call！")
            Return
        End If
        '更新预制号的地址为0或者1，将地址传送给中控主机，在中控主机存储
        PresetNoStr = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
        ' The column text is converted to a number implicitly, so "4" gives the index 3 for both
        ' StartPreset and the &HE9 command.
        StartPreset = PresetNoStr - 1
        CommandSend(&H8, &HE9, PresetNoStr - 1)
        ' 更新预制的是否为默认预制，规则是选择的预制的值赋值给默认预制“Bool call”，其余8个预制赋值为“”
        '第一步：清空所有的默认预制Bool call
        For FactoryPreset = 0 To 14
            ListView2.Items(FactoryPreset).SubItems(2).Text = ""
        Next
        '第二步：将选择的预制的字符串赋值给预制“Bool call”
        ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"
        MsgBox("The effect is when the next boot will default to load the default parameters")
    End Sub

    ''' <summary>
    ''' Turns on or off, as a group, the controls listed here: two group boxes, the limiter arrays
    ''' at indexes 1 to 4, the delay array at 0 to 5, and the volume, phase and filter controls of
    ''' each output. The WorkMode handler passes False for automatic mode and True otherwise.
    ''' </summary>
    Public Sub EnableDiscoControl(ByVal en As Boolean)
        Dim DelayIndex As Integer
        Dim LimiterIndex As Integer
        GroupBox6.Enabled = en
        GroupBox7.Enabled = en
        For LimiterIndex = 1 To 4
            LimiterAttTimeArray(LimiterIndex).Enabled = en
            LimiterDecTimeArray(LimiterIndex).Enabled = en
            LimiterKneeTimeArray(LimiterIndex).Enabled = en
            LimiterThredholdArray(LimiterIndex).Enabled = en
            LimiterRatioTimeArray(LimiterIndex).Enabled = en
        Next
        MainMusicVolTrabar.Enabled = en
        MainMusicVolPhase.Enabled = en
        MainMicVolTrabar.Enabled = en
        MainMicVolPhase.Enabled = en
        MainEchoVolTrabar.Enabled = en
        MainEchoVolPhase.Enabled = en
        MainRevVolTrabar.Enabled = en
        MainRevVolPhase.Enabled = en
        For DelayIndex = 0 To 5
            DelayArray(DelayIndex).Enabled = en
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
    ''' Copies the index of the combo box named by sender.tag to all five WorkModeArray combo boxes.
    ''' A static counter lets the rest of the code run only on every fifth call, and only when
    ''' InitControl is 0.
    ''' </summary>
    Private Sub WorkMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ComboBoxWorkMode As ComboBox
        Dim i As Integer
        '对变量赋初值，保证只有第一次运行
        Static WorkModeStatic As Object = 0
        '将五个下拉框修改的五个工作模式值赋值到五个工作模式上面

        For i = 0 To 4
            ComboBoxWorkMode = WorkModeArray.Item(i)
            ' sender.tag must be an index from 0 to 4 into WorkModeArray. The source combo is read
            ' again on each pass, so writing it back to itself leaves its value unchanged.
            ComboBoxWorkMode.SelectedIndex = WorkModeArray.Item(sender.tag).SelectedIndex
        Next
        '将修改的值赋值到效果模式上，方便显示，同时将其显示到文字lab上
        TrackBarAddMus.value = Combo.SelectedIndex
        '用一个静态全局变量，每执行5次下拉接受位一次，才进入粗发额后续代码，保证只能出发一次
        WorkModeStatic = WorkModeStatic + 1
        ' WorkModeStatic keeps its value between calls because it is Static. After five calls it
        ' reaches 5, and it is reset only when InitControl is 0.
        If WorkModeStatic >= 5 And InitControl = 0 Then
            '清零工作模式动作计数器
            WorkModeStatic = 0
            '将控件的工作模式的值赋值到全局变量
            WorkMode = MainWorkMode.SelectedIndex
            '将最新的工作模式发送到LCD和中控主机
            RxBuf(SysOffset) = WorkMode
            ' SendEnable stays at 0 while InitControlData rebuilds the controls from RxBuf. It
            ' goes back to 1 before the &HD6 command sends the mode to the host.
            SendEnable = 0
            InitControlData(False, False)
            MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
            SendEnable = 1
            CommandSend(&H8, &HD6, MainWorkMode.SelectedIndex)

            ' 自动工作模式不允许用户调节的士高模式下的所有参数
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
    ''' Rebuilds ListView1 and ListView3 from the files in DefaultPath. ListView1 gets files with
    ''' the extension "lc" or "1", and ListView3 gets "lcAll". Each row holds a running number, the
    ''' file name and the full path. The delete and recall handlers read the path from SubItems(2).
    ''' </summary>
    Public Sub ListViewShow()
        Dim i As Integer = 0
        Dim letter As String
        Dim strFileName As String
        '清空控件界面的显示内容
        ListView1.Items.Clear()
        ListView3.Items.Clear()
        Dim FINFO() As String
        FINFO = Directory.GetFiles(DefaultPath)
        For Each f As String In FINFO
            strFileName = f
            ' The file name is the text after the last backslash, and the extension is the text
            ' after the last dot. With no dot, InStrRev returns 0 and the whole name is used. For
            ' example, "C:\p\a.lc" gives "a.lc" and "lc".
            letter = Strings.Mid(strFileName, InStrRev(strFileName, "\") + 1)
            Dim ext As String
            ext = Strings.Mid(letter, InStrRev(letter, ".") + 1)
            If ext = "lc" Or ext = "1" Then
                ListView1.Items.Add(i + 1)
                ListView1.Items(i).SubItems.Add(letter)
                ListView1.Items(i).SubItems.Add(strFileName)
                i = i + 1
            End If
        Next
        ' i restarts at zero because each list numbers its rows separately from 1.
        i = 0
        For Each f As String In FINFO
            strFileName = f
            letter = Strings.Mid(strFileName, InStrRev(strFileName, "\") + 1)
            Dim ext As String
            ext = Strings.Mid(letter, InStrRev(letter, ".") + 1)
            If ext = "lcAll" Then
                ListView3.Items.Add(i + 1)
                ListView3.Items(i).SubItems.Add(letter)
                ListView3.Items(i).SubItems.Add(strFileName)
                i = i + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Deletes the file on disk for the selected ListView1 row and then rescans the folder. The No
    ''' and Cancel answers do nothing.
    ''' </summary>
    Private Sub DeletePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePreset.Click
        Dim PresetFile As String
        Dim uu As MsgBoxResult
        If ListView1.SelectedItems.Count <= 0 Then
            Return
        End If

        uu = MsgBox("Whether you want to delete the default file on the computer", vbYesNoCancel)
        If uu = vbYes Then
            PresetFile = ListView1.Items(ListView1.SelectedItems(0).Index).SubItems(2).Text
            IO.File.Delete(PresetFile)
            ListViewShow()
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected preset file one line per RxBuf element, from index 0 to RxLen, then
    ''' refreshes the controls and sends the file's work mode to the host. The Finally block clears
    ''' SendDelay and Recall even when reading or converting a line fails.
    ''' </summary>
    Private Sub RecallPresetFromPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallPresetFromPc.Click, ListView1.MouseDoubleClick
        Dim read As StreamReader
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If
        Dim PresetFile As String = ListView1.Items(ListView1.SelectedItems(0).Index).SubItems(2).Text
        Dim OffsetTemp As Byte
        read = New StreamReader(PresetFile)
        Try
            MainForm.Text = SysName + "The default is calling " & PresetFile & " ，Please wait a moment..."


            For page As Integer = 0 To RxLen
                ' Each line is converted implicitly to the element type of RxBuf, so the file must
                ' hold at least RxLen + 1 lines that convert.
                RxBuf(page) = read.ReadLine
            Next
            Recall = 1
            ' 调用缓冲标志位，实时发送LCD显示和中控主机存储
            SendDelay = 1


            '将工作模式的动作导入到LCD显示，然后再导入到控件上
            OffsetTemp = RxBuf(SysOffset)
            '为了增加动作缓冲，所以导入到LCD完成后再导入到中控主机
            If RxBuf(SysOffset) = 1 Then
                RxBuf(SysOffset) = 0
                InitControlData(1, 0)
                RxBuf(SysOffset) = OffsetTemp

            Else
                RxBuf(SysOffset) = 1
                InitControlData(1, 0)
                RxBuf(SysOffset) = OffsetTemp
            End If
            '将所有的LCD显示数据全部更新到控件显示上
            InitSecond = 1
            InitControlData(True, False)
            InitSecond = 0
            '运行中控主机最新的工作模式
            CommandSend(&H8, &HD6, RxBuf(SysOffset))
        Finally
            read.Close()
            SendDelay = 0
            Recall = 0
        End Try
        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
    End Sub

    ''' <summary>
    ''' Handles the three mode buttons. Their tag is 0 for user, 1 for admin and 2 for guest. A
    ''' nonzero tag converts to True, so guest mode also selects the admin key strings. Guest mode
    ''' locks the controls with no password. The other two modes unlock them only after the password
    ''' dialog reports KeyDlgOK.
    ''' </summary>
    Private Sub Mode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdminMode.Click, CustomerMode.Click, UserMode.Click
        UserAdminMode = sender.tag

        KeyStr = If(UserAdminMode, " Admin ", " User ")
        key = If(UserAdminMode, AdminKey, UserKey)
        ' SuperKey, from the settings, is accepted in place of the current key when changing a key.
        SuperKey = If(UserAdminMode, My.Settings.AdminSuperKey, My.Settings.UserSuperKey)

        If UserAdminMode = 0 Then
            OldKeyLb.Text = "Old user key"
            NewKeyLb.Text = "New user key"
            NewKeySureLb.Text = "key confirmation"

            ' User keys have 4 digits and admin keys 6. ModifyKeySure_Click accepts a new key only
            ' when its length equals this MaxLength.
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
            '客户模式时，所有参数都不可调节，关机默认状态（即不去初始化）和按静音键，客户模式时都要设置为客管模式
            ''禁用所有控件
            EnableAllControl(0)

            CommandSend(&H8, &HDA, &H1)
            Thread.Sleep(100)
            '将octive和music connect tap全部设置为不可用
            CommandSend(&H8, &HDB, &H1)
            MsgBox("Switch the guest mode successfully！")
            adminUserStr = "Guest mode, can control three main volume!"
            UserMode.ForeColor = Drawing.Color.Gray
            AdminMode.ForeColor = Drawing.Color.Gray
            CustomerMode.ForeColor = Drawing.Color.Black

            AdminLock = 1
            UserLock = 1
        Else
            '用户模式和客户模式要输入密码才能继续
            KeySureDialog.PasswordLabel.Text = "Please input" + KeyStr + "password"
            KeySureDialog.ShowDialog()
            '如果密码对确定
            If KeySureDialog.KeyDlgOK Then
                ' The order matters: everything is enabled first, then user mode passes 0 to
                ' UserAdminUnlockEnable. This turns PcPresetGrp and ChangeL6PresetGrp back off,
                ' along with the limiter, delay and work-mode controls.
                EnableAllControl(1)
                UserAdminUnlockEnable(If(UserAdminMode = 0, 0, 1))

                If UserAdminMode = 0 Then
                    CommandSend(&H8, &HDA, &H1)
                    Thread.Sleep(100)
                    CommandSend(&H8, &HDB, 0)
                    adminUserStr = "User mode, pressure limit, delay, delete and save function can not be used!"
                    UserMode.ForeColor = Drawing.Color.Black
                    AdminMode.ForeColor = Drawing.Color.Gray
                    CustomerMode.ForeColor = Drawing.Color.Gray

                    AdminLock = 0
                    UserLock = 1
                Else
                    CommandSend(&H8, &HDA, 0)
                    Thread.Sleep(100)
                    CommandSend(&H8, &HDB, 0)
                    adminUserStr = "The administrator mode, can control all parameters!"
                    UserMode.ForeColor = Drawing.Color.Gray
                    AdminMode.ForeColor = Drawing.Color.Black
                    CustomerMode.ForeColor = Drawing.Color.Gray

                    AdminLock = 0
                    UserLock = 0
                End If
            End If
        End If
        ' With neither USB nor Wi-Fi connected, the title bar shows no mode text.
        If USB_OK = 0 And WIFI_OK = 0 Then
            adminUserStr = ""
        End If
        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        KeySureDialog.PasswordTextBox.Text = ""
        OldKey.Text = ""
        NewKey.Text = ""
        NewKeySure.Text = ""

    End Sub

    ''' <summary>
    ''' Changes the current mode's key. The old key must match key or SuperKey, both new entries
    ''' must match, and the length must equal MaxLength. The digits are packed four bits each, with
    ''' the first digit in the lowest nibble.
    ''' </summary>
    Private Sub ModifyKeySure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyKeySure.Click
        Dim OldKeyData As Integer
        Dim NewKeyData1 As Integer
        '输入的秘密等于原密码或者超级密码
        If OldKey.Text = key Or OldKey.Text = SuperKey Then
            '输入的两个新密码相等才更新
            If NewKey.Text = NewKeySure.Text Then
                '输入的新密码跟最大允许的密码长度相等才更新
                If NewKey.Text.Length = NewKey.MaxLength Then
                    If UserAdminMode = 0 Then
                        '密码每个数字用4二进制数据表示，并拼接起来
                        OldKeyData = Val(NewKey.Text(3)) << 12 Or Val(NewKey.Text(2)) << 8 Or Val(NewKey.Text(1)) << 4 Or Val(NewKey.Text(0))

                        CommandSend(&H8, &HD7, OldKeyData)
                        UserKey = NewKey.Text
                    Else
                        '道理同上
                        OldKeyData = Val(NewKey.Text(3)) << 12 Or Val(NewKey.Text(2)) << 8 Or Val(NewKey.Text(1)) << 4 Or Val(NewKey.Text(0))
                        ' Admin keys send their fifth and sixth digits separately. For "123456",
                        ' &H4321 goes with &HD8 and &H65 goes with &HD9.
                        NewKeyData1 = Val(NewKey.Text(5)) << 4 Or Val(NewKey.Text(4))
                        CommandSend(&H8, &HD8, OldKeyData)
                        CommandSend(&H8, &HD9, NewKeyData1)
                        AdminKey = NewKey.Text

                    End If
                    MsgBox("congratulations，" + KeyStr + "Modify the password successfully")
                Else
                    ' A key of the wrong length leaves the typed entries in place, while a
                    ' mismatch or a wrong old key clears both new-key boxes.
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
    ''' Hamming window weight for tap i of an n-point window. It gives 0.08 at i = 0 and 1.0 when i
    ''' = (n - 1) / 2. It is declared without a type, so it returns Object.
    ''' </summary>
    Function window(ByVal n As Integer, ByVal i As Integer)
        window = 0.54 - 0.46 * Math.Cos(2 * i * PI / (n - 1))
    End Function

    ''' <summary>
    ''' Builds a windowed-sinc FIR filter in h: band 1 is low-pass, 2 is high-pass and 3 is
    ''' band-pass. Edge frequencies are in cycles per sample and are turned into radians here. Only
    ''' the taps before the centre are computed and then mirrored, so h must have at least n + 1
    ''' elements.
    ''' </summary>
    Sub Fir_Win(ByRef band As Integer, ByVal fln As Double, ByVal fhn As Double, ByRef h() As Double, ByVal n As Integer)
        Dim m As Integer
        Dim fc As Double
        Dim ft As Double
        Dim i As Integer
        ' For n = 64, m is 31 and fc is 32. Taps 0 to 31 are computed, mirrored into 64 down to
        ' 33, and h(32) is set on its own. ft never reaches zero inside the loop, so the division
        ' is defined.
        m = n / 2 - 1
        fc = n / 2
        fln = 2 * PI * fln
        If band >= 3 Then
            fhn = 2 * PI * fhn

        End If

        Select Case band
            Case 1
                For i = 0 To m
                    ft = i - fc
                    h(i) = Math.Sin(fln * ft) / (PI * ft)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next
                ' The centre tap is the limit of the sinc at zero, which is 2 * fln in cycles per
                ' sample. For example, fln = 0.1 gives 0.2.
                h(n / 2) = fln / PI
            Case 2
                For i = 0 To m
                    ft = i - fc
                    h(i) = (Math.Sin(PI * ft) - Math.Sin(fln * ft)) / (PI * ft)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next
                h(n / 2) = 1 - fln / PI
            Case 3
                For i = 0 To m
                    ft = i - fc
                    h(i) = (Math.Sin(fhn * ft) - Math.Sin(fln * ft)) / (PI * ft)
                    h(i) = h(i) * window(n, i)
                    h(n - i) = h(i)
                Next
                h(n / 2) = (fhn - fln) / PI
        End Select
    End Sub
    ''' <summary>
    ''' Combines the low, band and high coefficient sets into b_all, element by element from 0 to n.
    ''' The band and high gains arrive in dB and are converted to linear; the low gain is used as
    ''' given.
    ''' </summary>
    Sub FIREQ_GainGet(ByVal gainL As Double, ByVal gainB As Double, ByVal gainH As Double, ByVal n As Integer, ByVal hlpf As Integer)
        Dim i As Integer
        '对三个数组进行数组之间的对应元素相加，得到一组总的输出，最好跟软件图形的一致，但图面不保证完全单处，要筛选出最大的几个点
        '理论计算是3个参数是一个增益值，这也是匹配效果器和软件的关键所在
        gainB = 10 ^ (gainB / 20)
        gainH = 10 ^ (gainH / 20)
        ' When hlpf is 1 the band set is left out entirely. For example, gainB = 6 dB would
        ' otherwise scale it by about 2.
        If hlpf = 1 Then
            gainB = 0
        End If
        For i = 0 To n
            b_all(i) = gainL * b_lpf(i) + gainB * b_bpf(i) + gainH * b_hpf(i)
        Next


    End Sub
    ''' <summary>
    ''' Turns on or off only the mode selection and key change groups.
    ''' </summary>
    Public Sub EnableKeyControl(ByVal en As Boolean)
        SelectUserAdminModeGroup.Enabled = en
        KeyChangeGrp.Enabled = en
    End Sub
    ''' <summary>
    ''' Turns on or off the controls that user mode withholds: the limiter groups, the six delay
    ''' controls, both preset groups and all five WorkModeArray combo boxes.
    ''' </summary>
    Public Sub UserAdminUnlockEnable(ByVal en As Boolean)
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

        Dim WorkModeSet As Integer
        For WorkModeSet = 0 To 4
            Dim workcomboboxEn As ComboBox
            workcomboboxEn = WorkModeArray.Item(WorkModeSet)
            workcomboboxEn.Enabled = en
        Next
    End Sub
    ''' <summary>
    ''' Turns on or off the main groups of the form. Guest mode passes 0, and both password modes
    ''' pass 1 before any restriction from UserAdminUnlockEnable is applied.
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
