' Handles three jobs for the C8PRO form: deleting presets on the device or the PC, finding the
' device on a serial port, and switching the interface captions to English. The device is found by
' trying each serial port with a handshake: send CommandSend(6, &HBB, 0), wait, then check RxBuf.
' The handshake and the later commands share form-level state, chiefly Uart_OK, SendEnable,
' ReceiveDis, InitControl, RxBuf and RxCnt. Deleting a device preset overwrites its name with
' spaces through CommandSend_ModifyModeName. If that preset was the boot preset, boot is moved to
' index 14. LangeugeChange also resets SysName, which UartConnectFun puts in front of every title
' bar message it writes.
Imports System
Imports System.IO
Imports System.Threading
Imports System.Math

Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form


''' <summary>
''' Holds a value as two Double parts, real and imag, both zero for a default instance.
''' </summary>
Public Structure complex
        Dim real As Double
        Dim imag As Double
    End Structure

    ''' <summary>
    ''' Callback signatures declared at class level, so Subs with a matching parameter list can be
    ''' passed as delegates.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal text As String)
    Public Delegate Sub AddMusTimerCall(ByVal AddOrMus As Byte)
    Public Delegate Sub InitData(ByVal ReadWorkMode As Boolean, ByVal ModifyKey As Boolean)

    ''' <summary>
    ''' Deleting a device preset writes 12 spaces over its name, in three 4-byte commands, and
    ''' clears its Name cell. It needs a selected ListView2 row and takes the preset number from
    ''' PresetNoTextBox. Preset numbers are 1-based here, while StartPreset and the command index
    ''' are 0-based.
    ''' </summary>
    Private Sub DeleteDevicePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteDevicePreset.Click
        Dim i As Integer
        Dim PresetNoselect As String
        Dim PresetCharName(12) As Byte
        Dim tmpcmd(12) As Byte
        Dim tmpcmd1(4) As Byte
        Dim tmpcmd2(4) As Byte
        Dim tmpcmd3(4) As Byte
        If ListView2.SelectedItems.Count > 0 Then
            ' PresetNoTextBox.Text is compared with an Integer through implicit conversion, so
            ' text that is not a number throws InvalidCastException here, before any confirmation.
            If PresetNoTextBox.Text = 14 Then
                MsgBox("14 is the default factory data group cannot be deleted！")
                Exit Sub
            End If
            If PresetNoTextBox.Text = 15 Then
                MsgBox("The 15 is the current default data set cannot be deleted！")
                Exit Sub
            End If
            ' Only Yes goes on; No and Cancel both leave the device and the list unchanged.
            If MsgBox(("Whether you want to delete the default file on the device"), MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                PresetNoselect = PresetNoTextBox.Text
                ' Fills all 13 slots with code 32 (space); index 12 is filled but never copied
                ' into a command.
                For i = 0 To 12
                    PresetCharName(i) = Asc(" ")
                Next
                ' The 12-character name is split into three 4-byte groups; element 4 of each
                ' tmpcmd array is declared but stays 0.
                tmpcmd1(0) = PresetCharName(0)
                tmpcmd1(1) = PresetCharName(1)
                tmpcmd1(2) = PresetCharName(2)
                tmpcmd1(3) = PresetCharName(3)
                tmpcmd2(0) = PresetCharName(4)
                tmpcmd2(1) = PresetCharName(5)
                tmpcmd2(2) = PresetCharName(6)
                tmpcmd2(3) = PresetCharName(7)
                tmpcmd3(0) = PresetCharName(8)
                tmpcmd3(1) = PresetCharName(9)
                tmpcmd3(2) = PresetCharName(10)
                tmpcmd3(3) = PresetCharName(11)
                ' The high nibble (&H10, &H20, &H30) picks which 4-character group is written, and
                ' the low bits hold the 0-based preset index. For example, preset "3" gives 3 - 1
                ' = 2, so the codes are &H12, &H22 and &H32.
                CommandSend_ModifyModeName(&H10 Or (PresetNoselect - 1), tmpcmd1)
                CommandSend_ModifyModeName(&H20 Or (PresetNoselect - 1), tmpcmd2)
                CommandSend_ModifyModeName(&H30 Or (PresetNoselect - 1), tmpcmd3)
                ' Only the Name column of the selected row is cleared; the Remark column is
                ' changed below, and only for the boot preset.
                ListView2.Items(ListView2.SelectedItems.Item(0).Index).SubItems(1).Text = ""
                ' StartPreset is 0-based, so deleting preset 3 matches StartPreset = 2.
                If StartPreset = PresetNoselect - 1 Then
                    ' Boot falls back to index 14, the row that holds preset number 15.
                    StartPreset = 14
                    ' Clears the Remark column of rows 0 to 14, so ListView2 must hold at least 15
                    ' rows or this throws ArgumentOutOfRangeException.
                    For i = 0 To 14
                        ListView2.Items(i).SubItems(2).Text = ""
                    Next
                    ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"
                    PresetTextBox.Text = ""
                    ' Sends the new boot index (14) with command byte &HE9.
                    CommandSend(8, &HE9, StartPreset)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletes only the single file whose path is in column 2 of the selected ListView3 row, after
    ''' a Yes answer, then calls ListViewShow.
    ''' </summary>
    Private Sub DeleteAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllPreset.Click

        Dim FilePath As String
        If ListView3.SelectedItems.Count > 0 Then
            If MsgBox(("Whether you want to delete the default file on the computer"), MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                FilePath = ListView3.Items(ListView3.SelectedItems.Item(0).Index).SubItems(2).Text
                ' File.Delete does nothing if the file is already gone, but throws on a bad path
                ' or when access is denied; nothing here catches that.
                IO.File.Delete(FilePath)
                ListViewShow()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Tries each serial port in turn and stops at the first one that answers the handshake. It
    ''' returns early with Uart_OK still False if no port exists, or if the last port fails to open
    ''' or to answer. The code after the loop runs only after a successful Exit For.
    ''' </summary>
    Public Sub UartConnectFun()
        Dim PortName() As String
        Dim i As Integer

        ' Both flags are set before any port is tried, so every early exit leaves Uart_OK False
        ' and InitControl True.
        Uart_OK = False
        InitControl = True

        ' Closes a port left open by an earlier call, so the loop can reassign PortName, which
        ' cannot be changed while the port is open.
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
        ' This Static value lives across calls, so DataReceived gets the handler only once. Adding
        ' it on every call would run the handler several times for each received chunk.
        Static IsSetEvent As Object = False
        PortName = IO.Ports.SerialPort.GetPortNames()
        If IsSetEvent = False Then
            IsSetEvent = True
            AddHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        End If
        ' With no ports at all, only the title shows the error; Uart_OK stays False.
        If PortName.Length = 0 Then
            MainForm.Text = SysName & "No serial, please check whether the insertion of USB serial line"
            Exit Sub
        End If

        EnReceive = True

        ' Each pass closes the previous port first, because PortName cannot be changed on an open
        ' port.
        For i = 0 To PortName.Length - 1

            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If

            SerialPort1.PortName = PortName(i)
            Try
                SerialPort1.Open()
            Catch ex As Exception
                MainForm.Text = SysName & PortName(i) & " Failed to open，Please check whether the serial port is occupied"
                ' A port that fails to open is skipped, unless it is the last one, in which case
                ' the search ends with no connection.
                If i = PortName.Length - 1 Then
                    Exit Sub
                End If
                Continue For
            End Try

            SendEnable = True
            ' Resetting RxCnt and zeroing RxBuf(0) means a reply left over from an earlier port
            ' cannot pass the 252 check below, unless new bytes arrive.
            RxCnt = 0
            RxBuf(0) = 0
            CommandSend(6, &HBB, 0)
            ' Blocks the calling thread for 100 ms; the reply has to be in RxBuf by then, or this
            ' port counts as failed.
            Thread.Sleep(100)
            ' The handshake passes only if the first three received bytes are 252, 253 and 204, in
            ' that order.
            If RxBuf(0) = 252 And RxBuf(1) = 253 And RxBuf(2) = 204 Then
                MainForm.Text = SysName & PortName(i) & " Successful online"
                Uart_OK = True
                WIFI_OK = False
                Exit For
            Else
                MainForm.Text = SysName & PortName(i) & " connection failed，Please check " & PortName(i) & " Whether online"
                ' A port that does not answer is closed before the next one is tried; if it was
                ' the last port, the method returns.
                SerialPort1.Close()
                If i = PortName.Length - 1 Then
                    Exit Sub
                End If
            End If

        Next

        ' Reached only after a successful handshake; the title now shows the connection state
        ' strings in place of the port message.
        MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
        ' SendEnable is turned on for just this one CommandSend(5, &HBB, 0) and turned off after
        ' it, with ReceiveDis already set to True.
        SendEnable = True
        ReceiveDis = True
        CommandSend(5, &HBB, 0)
        SendEnable = False
        InitControl = True
    End Sub

    ''' <summary>
    ''' Menu handler; all connection logic is in UartConnectFun, so it can also be called from other
    ''' code.
    ''' </summary>
    Private Sub 串口联机_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 串口联机.Click

        UartConnectFun()

    End Sub
    ''' <summary>
    ''' A tag of 0 changes nothing. Any other value overwrites the captions of menus, labels, tabs,
    ''' list columns and combo boxes with English text, and resets SysName.
    ''' </summary>
    Public Sub LangeugeChange(ByVal tag As Byte)
        Dim ctrl As CheckBox
        Dim comboBoxs As ComboBox
        Dim i As Integer
        If tag = 0 Then
        Else
            ' These menu items belong to MainForm, not to this form, so the captions of both forms
            ' change.
            MainForm.机型选择ToolStripMenuItem.Text = "Selection"
            MainForm.C6效果器.Text = "C6 Karaoke"
            MainForm.C8效果器.Text = "C8 Karaoke"
            联机ToolStripMenuItem.Text = "Connect"
            USB联机.Text = "Usb Connect"
            串口联机.Text = "Uart Connect"
            WIFI联机.Text = "WIFI Connect"
            离线操作ToolStripMenuItem.Text = "DisConnect"
            帮助ToolStripMenuItem.Text = "Help"
            开启帮助ToolStripMenuItem.Text = "Open help"
            关闭帮助ToolStripMenuItem.Text = "Close help"
            关于ToolStripMenuItem.Text = "About"


            '通道选择
            Label13.Text = "Music(F1)："
            Label154.Text = "Mic(F2)："
            Label156.Text = "Eff(F3)："

            ' The captions from here on follow the signal-chain groups on the flow tab: music, mic
            ' 1, mic 2, effects, then each output.
            Label215.Text = "Music signal"
            MusicLb2.Text = "Music vol"
            MusicLb3.Text = "EQ"
            Label236.Text = "Bass incentive"
            MusicLb1.Text = "Hpf"

            Label263.Text = "Mic1 signal"
            MicLb2.Text = "FBE"
            MicLb3.Text = "Mic vol"
            MicLb4.Text = "Limiter"
            MicLb5.Text = "HPF"
            MicLb6.Text = "EQ"
            MicLb7.Text = "Bass boost"

            Label235.Text = "Mic2 signal"
            Label217.Text = "FBE"
            Label229.Text = "Mic vol"
            Label218.Text = "Limiter"
            Label216.Text = "HPF"
            Label219.Text = "EQ"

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


            MainLb2.Text = "HPF"
            MainLb1.Text = "MainMixer"
            MainLb3.Text = "EQ"
            MainLb4.Text = "Limiter"
            MainLb5.Text = "Delay"
            Label238.Text = "MainOut"

            SubLb1.Text = "SubMixer"
            SubLb2.Text = "HLPF"
            SubLb3.Text = "EQ"
            SubLb4.Text = "Limiter"
            SubLb5.Text = "Delay"
            低音输出.Text = "SubOut"

            CenLb1.Text = "CenMixer"
            CenLb2.Text = "HLPF"
            CenLb3.Text = "EQ"
            CenLb4.Text = "Limiter"
            CenLb5.Text = "Delay"
            Label246.Text = "CenOut"

            SurLb2.Text = "HPF"
            SurLb1.Text = "SurMixer"
            SurLb3.Text = "EQ"
            SurLb4.Text = "Limiter"
            SurLb5.Text = "Delay"
            Label250.Text = "SurOut"

            Label27.Text = "RecMixer"
            Label47.Text = "EQ"
            Label46.Text = "RecOut"

            ' Each BypassArray entry is converted to CheckBox on assignment; an entry of any other
            ' control type throws InvalidCastException here.
            For i = 0 To BypassArray.Count - 1
                ctrl = BypassArray(i)
                ctrl.Text = "Bypass"
            Next


            MusicEQ.Text = "EQ"
            MusicFreq.Text = "Freq"
            MusicGain.Text = "Gain"
            MusicQ.Text = "Q"
            MusicType.Text = "Type"
            MusicResetEQ.Text = "Reset music EQ"
            MusicBypassEQ.Text = "Bypass music EQ"

            ' From here the captions follow the detail tabs in the same order as the tab pages set
            ' further down.
            Label239.Text = "HPF Freq"
            Label237.Text = "HPF Slope"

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

            Label209.Text = "EQ"
            Label213.Text = "Freq"
            Label212.Text = "Gain"
            Label211.Text = "Q"
            Label210.Text = "Type"
            Mic2ResetEQ.Text = "Reset Mic EQ"
            Mic2BypassEQ.Text = "Bypass Mic EQ"
            Label183.Text = "Limiter"
            Label169.Text = "Threshold"
            Label179.Text = "Attack"
            Label164.Text = "Release"
            Label146.Text = "Ratio"
            Label145.Text = "KneeGain"
            Label117.Text = "Others"
            Label41.Text = "Mic2 BassBoost"
            Label30.Text = "Mic HPF"

            Label67.Text = "FBE Mode"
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
            Label262.Text = "EQ"
            Label267.Text = "Freq"
            Label266.Text = "Gain"
            Label265.Text = "Q"
            Label264.Text = "Type"
            RevEQReset.Text = "Reset Rev EQ"
            RevEQBypass.Text = "Bypass Rev EQ"
            Label253.Text = "Rev HPF"
            Label252.Text = "Rev LPF"
            Label254.Text = "Rev"
            Label249.Text = "Vol(F4)"
            Label248.Text = "Direct(F5)"
            Label251.Text = "Predelay"
            Label247.Text = "RevTime"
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


            Label291.Text = "EQ"
            Label295.Text = "Freq"
            Label294.Text = "Gain"
            Label293.Text = "Q"
            Label292.Text = "Type"
            RecResetEQ.Text = "Reset Sur EQ"
            RecBypassEQ.Text = "Bypass Sur EQ"
            Label304.Text = "HpfFreq"
            Label298.Text = "HpfSlope"
            Label297.Text = "Rec Vol"
            Label303.Text = "Volume Mixer"
            Label300.Text = "MusicVol"
            Label299.Text = "MicVol"
            Label309.Text = "EchoVol"
            Label310.Text = "RevVol"
            ' Captions for the boot and maximum volume settings and their ON switches.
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
            ' Captions for the access level choice and for the password change group.
            SelectUserAdminModeGroup.Text = "Access Selection"
            CustomerMode.Text = "Guest"
            UserMode.Text = "User"
            AdminMode.Text = "Admin"
            KeyChangeGrp.Text = "Password to Modify"
            ' Captions for the device and PC preset groups and the buttons that call the delete
            ' handlers above.
            ChangeL6PresetGrp.Text = "Eff Storing Preset"
            GroupBox14.Text = "Music Storing Preset"
            PcPresetGrp.Text = "PC Storing Preset"
            RecallPreset.Text = "Recall Preset"
            SavePreset.Text = "Save Preset"
            StartAtPreset.Text = "Boot Using the Preset"
            DeleteDevicePreset.Text = "Delete Preset"
            SaveParaToPC.Text = "Save Preset"
            RecallPresetFromPc.Text = "Recall Preset"
            DeletePreset.Text = "Delete Preset"
            SaveAllPresetToPc.Text = "Store All Presets to PC"
            RecallAllPreset.Text = "Recall All Presets from PC"
            DeleteAllPreset.Text = "Delete Preset"

            ' Sets tabs by index 0 to 11, so Table must hold at least 12 pages in this order.
            Table.TabPages(0).Text = "Flow"
            Table.TabPages(1).Text = "Music"
            Table.TabPages(2).Text = "Mic1"
            Table.TabPages(3).Text = "Mic2"
            Table.TabPages(4).Text = "Echo"
            Table.TabPages(5).Text = "Rev"
            Table.TabPages(6).Text = "Main"
            Table.TabPages(7).Text = "Cen"
            Table.TabPages(8).Text = "Sub"
            Table.TabPages(9).Text = "Sur"
            Table.TabPages(10).Text = "Rec"
            Table.TabPages(11).Text = "System"

            MainMuteL.Text = "Mute"
            MainMuteR.Text = "Mute"
            CenMute.Text = "Mute"
            SubMute.Text = "Mute"
            SurMuteL.Text = "Mute"
            SurMuteR.Text = "Mute"

            ' Column indexes 0 to 2 must exist in all three list views; ListView2 column 1 and 2
            ' are the Name and Remark cells that DeleteDevicePreset_Click writes.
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

            ' UartConnectFun puts SysName in front of every title bar message it writes, so this
            ' prefix shows from the next connection attempt on.
            SysName = "C8PRO Karaoke V0.3---"
            OldKeyLb.Text = "Admin Old Key"
            NewKeyLb.Text = "Admin New Key"
            NewKeySureLb.Text = "Admin New Key Sure"

            '通道工作模式设定
            MusicWkMd.Text = "Work Mode"
            Label84.Text = "Work Mode"
            Label86.Text = "Work Mode"
            Label97.Text = "Work Mode"
            Label128.Text = "Work Mode"

            ' The caption depends on the current Tag: a Tag of 0 gives "LR Lock", and any other
            ' value gives "LR Unlock".
            EchoLRLock.Text = If(EchoLRLock.Tag = 0, "LR Lock", "LR Unlock")

            ' Rebuilds the first five WorkModeArray combo boxes. Clearing their items also clears
            ' any selection, and the new order makes Sing index 0, Disco index 1 and Auto index 2.
            For i = 0 To 4
                comboBoxs = WorkModeArray(i)
                comboBoxs.Items.Clear()
                comboBoxs.Items.Add("Sing")
                comboBoxs.Items.Add("Disco")
                comboBoxs.Items.Add("Auto")
            Next i


        End If
    End Sub

End Class

