' Sets the English captions, drives the unit's sixteen preset slots and manages preset files on
' the PC, plus the access modes and their passwords. Device preset commands go through
' CommandSend, keyed by the zero-based slot index taken from ListView2's first column. A slot name
' travels as three 4-byte parts tagged &H10, &H20 and &H30. PC files hold RxBuf(0) to
' RxBuf(RxLen), one value per line; loading them sets Recall, SendDelay, InitSecond or RecallAll
' around InitControlData and clears them afterwards. Mode changes set UserAdminMode, AdminLock,
' UserLock, key and SuperKey, which the password change then relies on.
Imports System.IO
Imports System.Threading

Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tag 0 leaves every caption unchanged; any other value applies the English texts below. Tab
    ''' pages and list columns are renamed by position, so their order must match the captions given
    ''' here.
    ''' </summary>
    Public Sub LangeugeChange(ByVal tag As Byte)
        If tag = 0 Then

        Else
            MainForm.机型选择ToolStripMenuItem.Text = "Selection"
            MainForm.C6效果器.Text = "C6 Karaoke"
            MainForm.C8效果器.Text = "C8 Karaoke"
            联机ToolStripMenuItem.Text = "Connect"
            串口联机ToolStripMenuItem.Text = "Uart Connect"
            WIFI联机ToolStripMenuItem.Text = "WIFI Connect"
            离线操作ToolStripMenuItem.Text = "DisConnect"
            帮助ToolStripMenuItem.Text = "Help"
            开启帮助ToolStripMenuItem.Text = "Open help"
            关闭帮助ToolStripMenuItem.Text = "Close help"
            关于ToolStripMenuItem.Text = "About"
            Label13.Text = "Music(F1)："
            Label154.Text = "Mic(F2)："
            Label156.Text = "Eff(F3)："
            MicLb2.Text = "FBE"
            MicLb3.Text = "Mic vol"
            MicLb4.Text = "Limiter"
            MicLb5.Text = "HPF"
            MicLb6.Text = "EQ"
            MicLb7.Text = "Bass boost"
            EffectLb1.Text = "Eff vol"
            EffectLb2.Text = "Echo vol"
            EffectLb3.Text = "Echo HLPF"
            EffectLb4.Text = "Echo EQ"
            EffectLb5.Text = "Echo L"
            EffectLb6.Text = "Echo R"
            EffectLb7.Text = "Rev vol"
            EffectLb8.Text = "Rev HLPF"
            EffectLb9.Text = "RevPredelay"
            EffectLb10.Text = "Rev Engine"
            MainLb1.Text = "MainMixer"
            SubLb1.Text = "SubMixer"
            SubLb3.Text = "EQ"
            SubLb4.Text = "Limiter"
            SubLb5.Text = "Delay"
            CenLb1.Text = "CenMixer"
            SurLb2.Text = "HPF"
            SurLb1.Text = "SurMixer"
            Dim MyCheckBox As CheckBox
            ' Every check box in BypassArray gets the same caption.
            For i As Integer = 0 To BypassArray.Count - 1
                MyCheckBox = BypassArray.Item(i)
                MyCheckBox.Text = "Bypass"

            Next
            MusicEQ.Text = "EQ"
            MusicFreq.Text = "Freq"
            MusicGain.Text = "Gain"
            MusicQ.Text = "Q"
            MusicType.Text = "Type"
            MusicResetEQ.Text = "Reset music EQ"
            MusicBypassEQ.Text = "Bypass music EQ"
            MusicInSel.Text = "Input Sel"
            Label22.Text = "Others"
            MusicInGain.Text = "InputGain"
            Label3.Text = "Bass incentive"
            Label1.Text = "Music tone"
            MicEQ.Text = "EQ"
            Label233.Text = "Freq"
            Label232.Text = "Gain"
            Label231.Text = "Q"
            Label230.Text = "Type"
            MicResetEQ.Text = "Reset Mic EQ"
            MicBypassEQ.Text = "Bypass Mic EQ"
            Label221.Text = "Limiter"
            Label23.Text = "Threshold"
            Label15.Text = "Attack"
            Label16.Text = "Release"
            Label17.Text = "Ratio"
            Label18.Text = "KneeGain"
            Label21.Text = "Others"
            Label19.Text = "Mic BassBoost"
            Label20.Text = "Mic HPF"
            Label220.Text = "FBE Mode"
            Label25.Text = "Mic1 Eff vol"
            Label26.Text = "Mic2 Eff vol"
            EffectEQ.Text = "EQ"
            Label134.Text = "Freq"
            Label44.Text = "Gain"
            Label43.Text = "Q"
            Label42.Text = "Type"
            EffectResetEQ.Text = "Reset Echo EQ"
            EffectBypassEQ.Text = "Bypass Echo EQ"
            Label35.Text = "Echo HPF"
            Label34.Text = "Echo LPF"
            Label33.Text = "Echo"
            Label24.Text = "Vol(F4)"
            Label2.Text = "Direct(F5)"
            Label37.Text = "EchoL"
            Label45.Text = "EchoR"
            Label31.Text = "Phase"
            Label32.Text = "Repeat"
            Label28.Text = "Predelay"
            Label29.Text = "Delay"
            MainEQ.Text = "EQ"
            Label71.Text = "Freq"
            Label70.Text = "Gain"
            Label69.Text = "Q"
            Label68.Text = "Type"
            MainResetEQ.Text = "Reset Main EQ"
            MainBypassEQ.Text = "Bypass Main EQ"
            Label59.Text = "Limiter"
            Label57.Text = "Threshold"
            Label58.Text = "Attack"
            Label56.Text = "Release"
            Label55.Text = "Ratio"
            Label54.Text = "KneeGain"
            Label79.Text = "DelayL"
            Label81.Text = "DelayR"
            Label78.Text = "HpfFreq"
            Label80.Text = "HpfSlope"
            Label82.Text = "Left"
            Label83.Text = "Right"
            Label53.Text = "Volume Mixer"
            Label50.Text = "MusicVol"
            Label73.Text = "MicVol"
            Label75.Text = "EchoVol"
            Label77.Text = "RevVol"
            CenEQ.Text = "EQ"
            Label167.Text = "Freq"
            Label166.Text = "Gain"
            Label165.Text = "Q"
            Label118.Text = "Type"
            CenResetEQ.Text = "Reset Cen EQ"
            CenBypassEQ.Text = "Bypass Cen EQ"
            Label107.Text = "Limiter"
            Label105.Text = "Threshold"
            Label106.Text = "Attack"
            Label104.Text = "Release"
            Label103.Text = "Ratio"
            Label102.Text = "KneeGain"
            Label101.Text = "HpfFreq"
            Label85.Text = "HpfSlope"
            Label100.Text = "Delay"
            Label99.Text = "Mute"
            Label95.Text = "Vol Mixer"
            Label90.Text = "MusicVol"
            Label89.Text = "MicVol"
            Label88.Text = "EchoVol"
            Label87.Text = "RevVol"
            SubEQ.Text = "EQ"
            Label188.Text = "Freq"
            Label182.Text = "Gain"
            Label181.Text = "Q"
            Label180.Text = "Type"
            SubResetEQ1.Text = "Reset Sub EQ"
            SubBypassEQ.Text = "Bypass Sub EQ"
            Label163.Text = "Limiter"
            Label139.Text = "Threshold"
            Label140.Text = "Attack"
            Label138.Text = "Release"
            Label137.Text = "Ratio"
            Label136.Text = "KneeGain"
            Label96.Text = "Freq"
            Label98.Text = "Type"
            Label110.Text = "Q"
            Label135.Text = "HPF"
            Label12.Text = "LPF"
            Label125.Text = "Vol Mixer"
            Label120.Text = "MusicVol"
            Label119.Text = "MicVol"
            Label133.Text = "Delay"
            Label131.Text = "Mute"
            SurEQ.Text = "EQ"
            Label195.Text = "Freq"
            Label194.Text = "Gain"
            Label193.Text = "Q"
            Label192.Text = "Type"
            SurResetEQ.Text = "Reset Sur EQ"
            SurBypassEQ.Text = "Bypass Sur EQ"
            Label160.Text = "Limiter"
            Label158.Text = "Threshold"
            Label159.Text = "Attack"
            Label157.Text = "Release"
            Label155.Text = "Ratio"
            Label153.Text = "KneeGain"
            Label151.Text = "DelayL"
            Label149.Text = "DelayR"
            Label152.Text = "HpfFreq"
            Label126.Text = "HpfSlope"
            Label150.Text = "Left"
            Label148.Text = "Right"
            Label147.Text = "Volume Mixer"
            Label142.Text = "MusicVol"
            Label141.Text = "MicVol"
            Label132.Text = "EchoVol"
            Label130.Text = "RevVol"
            VolSetGrp.Text = "Volume Set"
            Label93.Text = "MusicBootVol"
            Label124.Text = "MusicMaxVol"
            Label121.Text = "MicBootVol"
            Label122.Text = "MicMaxVol"
            Label129.Text = "EffectBootVol"
            Label144.Text = "EffectMaxVol"
            MusicStVolOn.Text = "ON"
            MicStVolOn.Text = "ON"
            EffectStVolOn.Text = "ON"
            SelectUserAdminModeGroup.Text = "Access Selection"
            CustomerMode.Text = "Guest"
            UserMode.Text = "User"
            AdminMode.Text = "Admin"
            KeyChangeGrp.Text = "Password to Modify"
            ChangeL6PresetGrp.Text = "Eff Storing Preset"
            GroupBox14.Text = "Music Storing Preset"
            PcPresetGrp.Text = "PC Storing Preset"
            RecallPreset.Text = "Recall Preset"
            SavePreset.Text = "Save Preset"
            StartAtPreset.Text = "Boot Using the Preset"
            Delete_Preset.Text = "Delete Preset"
            SaveParaToPC.Text = "Save Preset"
            RecallPcPreset.Text = "Recall Preset"
            DeletePreset.Text = "Delete Preset"
            SaveAllPresetToPc.Text = "Store All Presets to PC"
            RecallAllPreset.Text = "Recall All Presets from PC"
            DeleteAllPreset.Text = "Delete Preset"

            tabcontol.TabPages.Item(0).Text = "Music"
            tabcontol.TabPages.Item(1).Text = "Mic"
            tabcontol.TabPages.Item(2).Text = "Effect"
            tabcontol.TabPages.Item(3).Text = "Main"
            tabcontol.TabPages.Item(4).Text = "Cen"
            tabcontol.TabPages.Item(5).Text = "Sub"
            tabcontol.TabPages.Item(6).Text = "Sur"
            tabcontol.TabPages.Item(7).Text = "System"
            tabcontol.TabPages.Item(8).Text = "Flow"
            MainMuteL.Text = "Mute"
            MainMuteR.Text = "Mute"
            CenMute.Text = "Mute"
            SubMute.Text = "Mute"
            SurMuteL.Text = "Mute"
            SurMuteR.Text = "Mute"
            ListView2.Columns(0).Text = "No."
            ListView2.Columns(1).Text = "Name"
            ListView2.Columns(2).Text = "Remark"
            ListView1.Columns(0).Text = "No."
            ListView1.Columns(1).Text = "Name"
            ListView1.Columns(2).Text = "Path"
            ListView3.Columns(0).Text = "No."
            ListView3.Columns(1).Text = "Name"
            ListView3.Columns(2).Text = "Path"

            ModifyKeySure.Text = "Sure"
            ' SysName starts the main window title that the preset and mode handlers below
            ' rebuild.
            SysName = "C6 Karaoke---"
            OldKeyLb.Text = "Admin Old Key"
            NewKeyLb.Text = "Admin New Key"
            NewKeySureLb.Text = "Admin New Key Sure"

            MusicWkMd.Text = "Work Mode"
            Label84.Text = "Work Mode"
            Label86.Text = "Work Mode"
            Label97.Text = "Work Mode"
            Label128.Text = "Work Mode"
            ' A Tag of 0 shows "LR Lock"; any other value shows "LR Unlock".
            EchoLRLock.Text = If(EchoLRLock.Tag = 0, "LR Lock", "LR Unlock")
            Dim mWorkMode As ComboBox

            ' WorkModeArray is walked by index 0 to 4, so it must hold at least five combo boxes.
            For i As Integer = 0 To 4
                mWorkMode = WorkModeArray.Item(i)
                ' Clearing the items also clears each combo's current selection, so WorkMode is
                ' selected again below, without sending it.
                mWorkMode.Items.Clear()
                ' The add order fixes the indices, as in C6's own lists and byte 562: Auto is 0,
                ' Sing is 1 and Disco is 2.
                mWorkMode.Items.Add("Auto")
                mWorkMode.Items.Add("Sing")
                mWorkMode.Items.Add("Disco")
            Next
            ' InitControl is restored to its earlier value rather than cleared, so a call made
            ' while it is already True leaves it True.
            Dim InitWas As Boolean = InitControl
            InitControl = True
            MainWorkMode.SelectedIndex = WorkMode
            InitControl = InitWas

        End If


    End Sub

    Private Sub SavePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePreset.Click
        Dim NameTemp As Byte()
        Dim MusicLimit As Byte()
        Dim MicLimit As Byte()
        Dim ReverbLimit As Byte()
        ' An upper bound of 12 gives 13 bytes, one more than the 12 sent. Each part array gets 5
        ' bytes, of which only 0 to 3 are filled; the last stays 0.
        Dim NameTemp16 As Byte() = New Byte(12) {}
        NameTemp = New Byte(12) {}
        MusicLimit = New Byte(4) {}
        MicLimit = New Byte(4) {}
        ReverbLimit = New Byte(4) {}
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If

        ' Slots 14 and 15 are refused here, as in the delete handler.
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
            For i = 0 To PresetTextBox.Text.Length - 1
                ' Asc returns a negative code for a double-byte character on a double-byte system
                ' code page. The ASCII encoding below would otherwise turn such characters into
                ' "?".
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
                ' The copy below cuts names longer than 13 bytes; shorter names leave zero bytes,
                ' which the next loop turns into spaces. Example: "AB" gives its two ASCII codes
                ' followed by eleven spaces.
                NameTemp = System.Text.Encoding.ASCII.GetBytes(PresetTextBox.Text)
                For index = 0 To Math.Min(NameTemp.Length, NameTemp16.Length) - 1
                    NameTemp16(index) = NameTemp(index)
                Next
                For index = 0 To 12 '未命名默认为空格
                    If NameTemp16(index) = 0 Then
                        NameTemp16(index) = 32
                    End If
                Next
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

                ' The high nibble picks the part and the low nibble the slot: slot 3 (index 2)
                ' sends &H12, &H22 and &H32.
                CommandSend_ModifyModeName(&H10 Or (SaveIndex - 1), MusicLimit)
                CommandSend_ModifyModeName(&H20 Or (SaveIndex - 1), MicLimit)
                CommandSend_ModifyModeName(&H30 Or (SaveIndex - 1), ReverbLimit)

                ListView2.Items.Item(ListView2.SelectedItems(0).Index).SubItems(1).Text = PresetTextBox.Text

                ' Saving also makes this slot the power-up preset. Only one of the 16 rows is
                ' marked.
                StartPreset = SaveIndex - 1
                ' &HE9 with the slot index is the same command StartAtPreset_Click sends to choose
                ' the power-up preset.
                CommandSend(8, &HE9, SaveIndex - 1)

                For index = 0 To 15
                    ListView2.Items.Item(index).SubItems(2).Text = ""
                Next
                ListView2.Items.Item(StartPreset).SubItems(2).Text = "Boot call"


                MsgBox("The effect was to save the current parameter to the default, the default boot call this default！")
                ' The half-second pause runs on the UI thread after the message box is closed.
                System.Threading.Thread.Sleep(500)
                ' The local copy keeps 12 name bytes per slot from 582, in parts at +0, +4 and +8.
                addr = 582

                ' Example: slot 3 (index 2) fills RxBuf(606) to (609), then (610) to (613) and
                ' (614) to (617).
                For index = 0 To 3
                    RxBuf(addr + index + (SaveIndex - 1) * 12) = MusicLimit(index)
                Next

                For index = 0 To 3
                    RxBuf(addr + index + (SaveIndex - 1) * 12 + 4) = MicLimit(index)
                Next

                For index = 0 To 3
                    RxBuf(addr + index + (SaveIndex - 1) * 12 + 8) = ReverbLimit(index)
                Next

                CommandSend(8, &HDC, SaveIndex - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes the selected row's slot the power-up preset: a row reading "5" sets StartPreset to 4,
    ''' sends &amp;HE9 with 4 and moves the "Boot call" mark to row index 4. This works only while
    ''' the name box is not blank.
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

        StartPreset = AtPreset - 1

        CommandSend(8, &HE9, AtPreset - 1)


        Dim index As Integer
        For index = 0 To 15
            ListView2.Items.Item(index).SubItems(2).Text = ""
        Next
        ListView2.Items.Item(StartPreset).SubItems(2).Text = "Boot call"

        MsgBox("The effect is when the next boot will default to load the default parameters")


    End Sub

    ''' <summary>
    ''' Asks the unit to load the selected slot with &amp;HDD and the zero-based index, waits five
    ''' seconds, then downloads the unit's parameters again. Row "16" (index 15) is refused.
    ''' </summary>
    Private Sub RecallPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallPreset.Click
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")              '请选择预设存储设备
            Exit Sub
        Else
            If Trim(PresetTextBox.Text).Length = 0 Then
                MsgBox("To save the parameter to the default, you can call！")             '要保存参数时要给预设命名才能调用
                Exit Sub
            End If
        End If

        Dim DsNo As String = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text

        If CDbl(DsNo) = 16 Then
            MsgBox("Cannot call the current data set!")            ' 不能调用当前数据集!
            Exit Sub
        End If

        ' MsgBox returns 1 for OK.
        If MsgBox("Make sure to call this preset effect？", MsgBoxStyle.OkCancel) = 1 Then              ' 确定调用这个预设效果吗?
            If ListView2.SelectedItems.Count = 0 Then
                MsgBox("Please select a preset storage device")     ' 请选择预设存储设备
                Exit Sub
            End If
            Call CommandSend(&H8, &HDD, DsNo - 1)
            MsgBox("The effect is immediately called loading the preset parameters, please wait for a while")          ' 效果即时调用加载预设参数,请稍后片刻
            ' The wait comes before the download starts and blocks the UI thread for its whole
            ' length.
            Thread.Sleep(5000)                     ' 等待5秒
            ' Downloads the recalled parameters again over the link in use.
            If Uart_OK Then
                ' The serial download runs on the UI thread, while the WiFi one runs on a new
                ' thread held in t.
                UartConnectFun()
            Else
                t = New Thread(AddressOf WifiConnectFun)
                t.Start()
            End If

        End If
    End Sub

    '------------------------------------ Preset group deleted -------------------------------------------------------
    Private Sub DeleteDevicePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete_Preset.Click
        ' Clears a slot's name on the unit by sending spaces in the same three 4-byte parts as
        ' SavePreset_Click; slots 14 and 15 are refused.
        Dim PresetNo As String
        Dim PresetName(12) As Byte
        Dim PresetName1(4) As Byte
        Dim PresetName2(4) As Byte
        Dim PresetName3(4) As Byte
        If ListView2.SelectedItems.Count > 0 Then
            If PresetNoTextBox.Text = 14 Then
                MsgBox("14 is the default factory data group cannot be deleted！")
                Exit Sub
            ElseIf PresetNoTextBox.Text = 15 Then
                MsgBox("The 15 is the current default data set cannot be deleted！")
                Exit Sub
            Else
                If MsgBox("Whether you want to delete the default file on the device", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    PresetNo = PresetNoTextBox.Text
                    Dim n As Integer
                    For n = 0 To 12
                        PresetName(n) = &H20        '设置为无效
                    Next
                    PresetName1(0) = PresetName(0)
                    PresetName1(1) = PresetName(1)
                    PresetName1(2) = PresetName(2)
                    PresetName1(3) = PresetName(3)
                    PresetName2(0) = PresetName(4)
                    PresetName2(1) = PresetName(5)
                    PresetName2(2) = PresetName(6)
                    PresetName2(3) = PresetName(7)

                    PresetName3(0) = PresetName(8)
                    PresetName3(1) = PresetName(9)
                    PresetName3(2) = PresetName(10)
                    PresetName3(3) = PresetName(11)

                    ' Slot 3 gives command bytes &H12, &H22 and &H32, as when saving.
                    CommandSend_ModifyModeName(CByte(&H10 Or (PresetNo - 1)), PresetName1)
                    CommandSend_ModifyModeName(CByte(&H20 Or (PresetNo - 1)), PresetName2)
                    CommandSend_ModifyModeName(CByte(&H30 Or (PresetNo - 1)), PresetName3)

                    ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text = ""
                    ' Deleting the power-up slot moves the mark to index 14 (slot 15 in the
                    ' numbering above), clears the name box and sends &HE9 (233) with that index.
                    If StartPreset = (PresetNo - 1) Then
                        StartPreset = 14
                        For n = 0 To 15
                            ListView2.Items(n).SubItems(2).Text = ""
                        Next
                        ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"
                        PresetTextBox.Text = ""
                        CommandSend(8, 233, CByte(StartPreset))
                    End If
                End If
            End If
        End If
    End Sub

    '点击预设列表中的设备时，显示设备名称和设备编号
    Private Sub ListView2_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        ' Static locals keep their values between events. The first event ever fills both boxes;
        ' after that z flips on every event and the boxes are filled only on the 3rd, 5th and
        ' later odd events. A ListView raises this event both when the old item is deselected and
        ' when the new one is selected, so one change of selection counts as two events.
        Static Dim z As Object = False
        Static Dim ab As Object = True
        If ab = True Then
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
            ab = False
            Exit Sub
        End If

        If z = True Then
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
        End If

        z = Not z
    End Sub

    ''' <summary>
    ''' Writes RxBuf(0) to RxBuf(RxLen), RxLen + 1 lines of one value each, in the format
    ''' RecallPresetFromPc_Click reads back.
    ''' </summary>
    Private Sub SaveParaToPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveParaToPC.Click
        Dim i As Integer
        SaveFileDialog1.Title = "The current storage equipment to preset computer"                     '请选择要保存的预设文件
        SaveFileDialog1.Filter = "The current device default file(*.lc)|*.lc;"             ' 预设文件
        SaveFileDialog1.DefaultExt = "lc"
        If SaveFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim FileName = SaveFileDialog1.FileName
        Dim fs As New System.IO.StreamWriter(FileName)
        For i = 0 To RxLen
            Call fs.WriteLine(RxBuf(i))
        Next i
        MainForm.Text = SysName & "The machine parameters are saved to " & FileName                '系统内部的参数保存到
        fs.Close()
        ListViewShow()
    End Sub

    Private Sub DeletePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePreset.Click
        Dim DeleteFileName As String
        If ListView1.SelectedItems.Count <= 0 Then
            Return
        End If
        If (MsgBox("Whether you want to delete the default file on the computer", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes) Then
            ' Column 2 of ListView1 holds the file's full path.
            DeleteFileName = ListView1.Items.Item(ListView1.SelectedItems(0).Index).SubItems(2).Text
            File.Delete(DeleteFileName)
            ListViewShow()
        End If
    End Sub

    ''' <summary>
    ''' Loads a single-preset file into RxBuf and applies it to the controls and the unit;
    ''' double-clicking a row does the same as the button.
    ''' </summary>
    Private Sub RecallPresetFromPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.MouseDoubleClick, RecallPcPreset.Click
        Dim f As String
        Dim temp As Byte
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Return
        End If

        f = ListView1.Items.Item(ListView1.SelectedItems(0).Index).SubItems(2).Text

        Dim sr As New StreamReader(f)
        Try

            MainForm.Text = SysName & "The default is calling " + f + " ，Please wait a moment..."

            ' Each line is converted to a byte, so the file needs at least RxLen + 1 lines, as
            ' SaveParaToPC_Click writes.
            For index As Integer = 0 To RxLen
                RxBuf(index) = sr.ReadLine()
            Next

            Recall = True
            SendDelay = True

            ' InitControlData first runs with byte 562 forced to a different work mode, then runs
            ' again with the file's value restored. A file value of 2 is forced to 0 and any other
            ' value to 2. Example: a file holding 1 runs once as 2, then as 1 with InitSecond set.
            temp = RxBuf(562)

            If (RxBuf(562) = 2) Then
                RxBuf(562) = 0
                InitControlData(1, 0)
                RxBuf(562) = temp
            Else
                RxBuf(562) = 2
                InitControlData(1, 0)
                RxBuf(562) = temp
            End If

            InitSecond = True
            InitControlData(1, 0)
            InitSecond = False

            ' The work mode byte is then sent on its own with &HD6.
            CommandSend(8, &HD6, RxBuf(562))

        Finally
            ' The file is closed and the flags cleared even if a line fails to convert.
            sr.Close()
            SendDelay = False
            Recall = False
        End Try

        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
    End Sub

    '------------------- Pc delete the default Preset group -----------------------
    Private Sub DeleteAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllPreset.Click
        Dim PresetFileName As String
        Dim PresetFileNo As Integer
        '判断所选列表是否大于0 
        If ListView3.SelectedItems.Count > 0 Then
            If MsgBox("Whether you want to delete the default file on the computer", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                PresetFileNo = CInt(ListView3.SelectedItems(0).Index)
                ' ListView3 lists the all-presets files, with column 2 holding the path.
                PresetFileName = ListView3.Items(PresetFileNo).SubItems(2).Text
                File.Delete(PresetFileName)
                ListViewShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tags 0, 1 and 2 select user, admin and guest. Every non-zero mode takes the admin key and
    ''' super key. User keys are 4 digits and admin keys 6, the lengths ModifyKeySure_Click later
    ''' requires.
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
        ' Guest mode needs no password. The pair sent with &HDA and &HDB, 100 ms apart, is (1,1)
        ' for guest, (1,0) for user and (0,0) for admin.
        If UserAdminMode = 2 Then
            EnableAllControl(0)
            CommandSend(8, &HDA, 1) '老客人模式
            Threading.Thread.Sleep(100)
            CommandSend(8, &HDB, 1) '新客人模式
            MsgBox("Switch the guest mode successfully！")
            ' adminUserStr becomes part of the main window title at the end of this handler.
            adminUserStr = "Guest mode, can control three main volume!"
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black
            ' AdminLock and UserLock record the mode now in force, and a failed password uses them
            ' to fall back.
            AdminLock = 1
            UserLock = 1
        Else
            KeySureDialog.PasswordLabel.Text = "Please input" + KeyStr + "password"
            KeySureDialog.ShowDialog()
            If Not KeySureDialog.KeyDlgOK Then
                ' A wrong or cancelled password leaves the mode as it was.
                UserAdminMode = If(AdminLock <> 0 Or UserLock > 1, 2, If(UserLock = 1, 0, 1))
                CustomerMode.Checked = (UserAdminMode = 2)
                UserMode.Checked = (UserAdminMode = 0)
                AdminMode.Checked = (UserAdminMode = 1)
            ElseIf KeySureDialog.KeyDlgOK Then
                EnableAllControl(1)
                UserAdminUnlockEnable(If(UserAdminMode = 0, 0, 1))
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
        ' With neither a serial nor a WiFi link, the title shows no mode text.
        If (Uart_OK = False And WIFI_OK = False) Then
            adminUserStr = ""
        End If
        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        ' All password boxes are emptied whatever the outcome.
        KeySureDialog.PasswordTextBox.Text = ""
        OldKey.Text = ""
        NewKey.Text = ""
        NewKeySure.Text = ""
    End Sub

    ''' <summary>
    ''' Accepts the current key or the super key, then requires both new entries to match and to
    ''' fill MaxLength. Each character's Val becomes a 4-bit nibble, the first character lowest:
    ''' "1234" gives &amp;H4321, sent with &amp;HD7. For admin, "123456" gives &amp;H4321 with
    ''' &amp;HD8 and &amp;H65 with &amp;HD9.
    ''' </summary>
    Private Sub ModifyKeySure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyKeySure.Click
        Dim temp As Integer
        If (OldKey.Text = key Or OldKey.Text = SuperKey) Then
            If (NewKey.Text = NewKeySure.Text) Then
                If (NewKey.Text.Length = NewKey.MaxLength) Then
                    ' Mode 0 takes the four-digit user path; every other mode takes the six-digit
                    ' admin path.
                    If (UserAdminMode = 0) Then
                        temp = (Val(NewKey.Text(3)) << 12) Or (Val(NewKey.Text(2)) << 8) Or (Val(NewKey.Text(1)) << 4) Or Val(NewKey.Text(0))
                        CommandSend(8, &HD7, temp)
                        UserKey = NewKey.Text
                    Else
                        Dim temp1 As Integer
                        Dim temp2 As Integer
                        temp1 = (Val(NewKey.Text(3)) << 12) Or (Val(NewKey.Text(2)) << 8) Or (Val(NewKey.Text(1)) << 4) Or Val(NewKey.Text(0))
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

    Private Sub 开启帮助ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 开启帮助ToolStripMenuItem.Click
        ' 开启功能提示
        HelpTool.Active = True
    End Sub

    Private Sub 关闭帮助ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 关闭帮助ToolStripMenuItem.Click
        ' 关闭功能提示
        HelpTool.Active = False
    End Sub

    Private Sub 关于ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 关于ToolStripMenuItem.Click
        ' 关于系统
        AboutBox1.ShowDialog()
    End Sub

    Private Sub 英文ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 英文ToolStripMenuItem.Click
        LangeugeChange(1)
    End Sub

    Private Sub 中文ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中文ToolStripMenuItem.Click
        ' Passing 0 leaves every caption as it is.
        LangeugeChange(0)
    End Sub

    ''' <summary>
    ''' After the siblings' SaveAllPresetToPc_Click: each named slot is recalled on the unit and
    ''' downloaded again over the link in use (C6 has no USB), then written as the slot number
    ''' followed by RxBuf(0) to RxBuf(RxLen), one value per line.
    ''' </summary>
    Private Sub SaveAllPresetToPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllPresetToPc.Click
        SaveFileDialog_all.Title = "Store all the present to the default computer"
        SaveFileDialog_all.Filter = "All the present documents(*.lcAll)|*.lcAll;"
        SaveFileDialog_all.DefaultExt = "lcAll"
        If SaveFileDialog_all.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim filepath As String = SaveFileDialog_all.FileName
            Dim filewrite As New StreamWriter(filepath)
            Try
                For k As Integer = 0 To 15
                    ' Only slots with a non-blank name cell are saved, each under a header line
                    ' holding its zero-based index k.
                    If Trim(ListView2.Items(k).SubItems(1).Text).Length <> 0 Then
                        setText("Saving device present " & k + 1 & " To the machine, please wait...")
                        CommandSend(8, &HDD, k)
                        ' The four-second pause follows the recall command and comes before the
                        ' download starts.
                        Thread.Sleep(4000)
                        ' Clearing RxFinish first means the wait below ends only on this
                        ' download's completion.
                        RxFinish = False
                        If Uart_OK Then
                            UartConnectFun()
                        Else
                            WifiConnectFun()
                        End If
                        ' The image has been loaded once InitControlData has run for it.
                        Dim until As Date = Now.AddSeconds(10)
                        ' Application.DoEvents keeps the form processing messages during the wait.
                        ' After 10 seconds the loop gives up, and RxBuf is written as it stands.
                        Do While Not RxFinish And Now < until
                            Application.DoEvents()
                            Thread.Sleep(10)
                        Loop
                        ' Example: with only slots 1 and 3 named, the file holds headers 0 and 2,
                        ' each followed by RxLen + 1 values.
                        filewrite.WriteLine(k)
                        For h As Integer = 0 To RxLen
                            filewrite.WriteLine(RxBuf(h))
                        Next
                    End If
                Next
                MainForm.Text = SysName + "All presets have been saved to " + filepath
            Finally
                filewrite.Close()
            End Try
            ListViewShow()
        End If
    End Sub

    ''' <summary>
    ''' After the siblings' RecallAllPreset_Click, through C6's own RecallAll branch of
    ''' InitControlData: each block of the file is loaded and sent (InitSecond), and that branch
    ''' names the slot and stores it on the unit.
    ''' </summary>
    Private Sub RecallAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallAllPreset.Click, ListView3.MouseDoubleClick
        ' Count is used as a Boolean, so any selection passes.
        If ListView3.SelectedItems.Count Then
            Using Streamre As New StreamReader(ListView3.Items(ListView3.SelectedItems(0).Index).SubItems(2).Text)
                Dim h As String = Streamre.ReadLine
                ' Reading stops at the end of the file, or at a line that is not a number up to
                ' 15. A file from SaveAllPresetToPc_Click is therefore read block by block.
                Do While h IsNot Nothing AndAlso IsNumeric(h) AndAlso CInt(h) <= 15
                    For q As Integer = 0 To RxLen
                        RxBuf(q) = Streamre.ReadLine
                    Next
                    RecallAll = True
                    ' RecallPresetNo takes the block's header, which is the zero-based slot
                    ' written when saving.
                    RecallPresetNo = CInt(h)
                    InitSecond = True
                    SendDelay = True
                    InitControlData(True, False)
                    ' The flags are cleared after each block, so the next block starts from the
                    ' same state.
                    SendDelay = False
                    InitSecond = False
                    RecallAll = False
                    h = Streamre.ReadLine
                Loop
            End Using
            MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        Else
            MsgBox("Please select a preset")
        End If
    End Sub

End Class
