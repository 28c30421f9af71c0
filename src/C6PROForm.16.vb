' Handles deleting presets on the device and on the PC, finding the serial port the device is on,
' and switching the form's captions to English. A device preset is erased by overwriting its
' 12-byte name with spaces in three 4-byte name commands. If the erased preset was the boot
' preset, the boot preset moves to index 14. UartConnectFun tries each serial port in turn and
' accepts the first one whose reply in RxBuf begins FC FD CC, then sends one more command. The
' connection flags it sets (Uart_OK, WIFI_OK, SendEnable, ReceiveDis, InitControl) and SysName,
' which LangeugeChange rewrites, are shared with other parts of the form.
Imports System.Threading
Imports System.IO.Ports
Imports System.IO
Imports System.Math

Partial Public Class C6PROForm
    Inherits Form

    Public Delegate Sub SetTextCallback(ByVal [text] As String)
    Public Delegate Sub AddMusTimerCall(ByVal AddOrMus As Byte)
    Public Delegate Sub InitData(ByVal ReadWorkMode As Boolean, ByVal ModifyKey As Boolean)
    ''' <summary>
    ''' Holds the real and imaginary parts of a complex number as two Doubles.
    ''' </summary>
    Public Structure complex
        Public real, imag As Double
    End Structure
#Region"Define in this part of the function area"
#Region "PresetFunction"
    '------------------------------------ Preset group deleted -------------------------------------------------------
    Private Sub DeleteDevicePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteDevicePreset.Click
        ' PresetNo keeps the text of PresetNoTextBox and is turned into a number wherever it is
        ' used in arithmetic below.
        Dim PresetNo As String
        ' An upper bound of 12 gives 13 bytes. Only indices 0 to 11 are copied into the three
        ' chunks below.
        Dim PresetName(12) As Byte
        ' Each chunk array has upper bound 4, so it holds five bytes. Only the first four are
        ' filled, so the fifth stays zero.
        Dim PresetName1(4) As Byte
        Dim PresetName2(4) As Byte
        Dim PresetName3(4) As Byte
        ' With no row selected in the device preset list, nothing happens.
        If ListView2.SelectedItems.Count > 0 Then
            ' The text is compared to a number, so VB converts it to a number first. Text that is
            ' not numeric throws InvalidCastException here.
            If PresetNoTextBox.Text = 14 Then
                MsgBox("14 is the default factory data group cannot be deleted！")
                Exit Sub
            ElseIf PresetNoTextBox.Text = 15 Then
                MsgBox("The 15 is the current default data set cannot be deleted！")
                Exit Sub
            Else
                ' Only a Yes answer goes on with the deletion. No and Cancel both leave the device
                ' and the list unchanged.
                If MsgBox("Whether you want to delete the default file on the device", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    PresetNo = PresetNoTextBox.Text
                    Dim n As Integer
                    ' &H20 is the ASCII space, so the name becomes twelve blanks.
                    For n = 0 To 12
                        PresetName(n) = &H20        '设置为无效
                    Next
                    ' The 12 name bytes are split in order into three chunks of four, because each
                    ' name command carries four bytes.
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

                    ' The high nibble picks the chunk (1, 2 or 3) and the low nibble is the
                    ' zero-based preset index. For example, preset 5 gives &H14, &H24 and &H34.
                    CommandSend_ModifyModeName(CByte(&H10 Or (PresetNo - 1)), PresetName1)
                    CommandSend_ModifyModeName(CByte(&H20 Or (PresetNo - 1)), PresetName2)
                    CommandSend_ModifyModeName(CByte(&H30 Or (PresetNo - 1)), PresetName3)

                    ' Only the Name column of the selected row is cleared. The row itself stays in
                    ' the list.
                    ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text = ""
                    ' StartPreset is zero-based, so deleting preset 3 matches StartPreset = 2.
                    ' Only in that case does the boot preset move to index 14.
                    If StartPreset = (PresetNo - 1) Then
                        StartPreset = 14
                        ' Clears the Remark column on rows 0 to 14, so ListView2 must have at
                        ' least 15 rows. Then only the new boot row is marked.
                        For n = 0 To 14
                            ListView2.Items(n).SubItems(2).Text = ""
                        Next
                        ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"
                        PresetTextBox.Text = ""
                        ' Sends the new boot index (14) to the device, so the device and the list
                        ' agree on which preset loads at start.
                        CommandSend(8, 233, CByte(StartPreset))
                    End If
                End If
            End If
        End If
    End Sub

    '------------------- Pc delete the default Preset group -----------------------
    Private Sub DeleteAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllPreset.Click
        Dim PresetFileName As String
        Dim PresetFileNo As Integer
        '判断所选列表是否大于0 
        If ListView3.SelectedItems.Count > 0 Then
            If MsgBox("Whether you want to delete the default file on the computer", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                PresetFileNo = CInt(ListView3.SelectedItems(0).Index)
                ' Column 2 of ListView3 holds the full file path, the column captioned "Path" in
                ' LangeugeChange.
                PresetFileName = ListView3.Items(PresetFileNo).SubItems(2).Text
                ' File.Delete does not throw if the file is already gone. It does throw for a bad
                ' path or a file that is locked.
                File.Delete(PresetFileName)
                ' Rebuilds the PC preset list so the deleted file's row disappears.
                ListViewShow()
            End If
        End If
    End Sub

#End Region

    Public Sub UartConnectFun()
        ' Uart_OK is cleared first, so it ends up True only if a port answers during this call.
        Uart_OK = False
        InitControl = True
        ' The port is closed before the loop changes PortName, because setting PortName on an open
        ' SerialPort throws.
        If (SerialPort1.IsOpen = True) Then ' 串口已打开，还尝试往里写数据，就异常了
            SerialPort1.Close()
        End If
        Dim PortList() As String
        ' This Static flag keeps its value between calls, so the DataReceived handler is attached
        ' only once. Without it, each reconnect would add another handler and each incoming chunk
        ' would be handled several times.
        Static DataRecEn As Boolean = False
        PortList = SerialPort.GetPortNames()
        If (DataRecEn = False) Then
            DataRecEn = True
            AddHandler SerialPort1.DataReceived, New SerialDataReceivedEventHandler(AddressOf SerialPort1_DataReceived)
        End If
        ' With no ports at all, only the title changes. Uart_OK stays False and EnReceive is not
        ' set.
        If PortList.Length = 0 Then
            MainForm.Text = SysName + "No serial, please check whether the insertion of USB serial line"
            Exit Sub
        End If
        EnReceive = True
        ' Ports are tried in the order GetPortNames returns them, and the first one that answers
        ' correctly is kept.
        For i As Integer = 0 To PortList.Length - 1
            If (SerialPort1.IsOpen = True) Then ' 串口已打开，还尝试往里写数据，就异常了
                SerialPort1.Close()
            End If
            SerialPort1.PortName = PortList(i)
            Try
                ' A port that cannot be opened, for example one held by another program, is
                ' reported in the title and skipped.
                SerialPort1.Open()
            Catch ex As Exception
                MainForm.Text = (SysName + PortList(i) + " Failed to open，Please check whether the serial port is occupied")
                Continue For
            End Try
            SendEnable = True
            ' Resets the receive count and clears the first buffer byte, so an old reply cannot
            ' pass the check below.
            RxCnt = 0
            RxBuf(0) = &H0
            ' Sends the probe command on the port that was just opened.
            CommandSend(6, 187, &H0)
            ' A fixed 100 ms wait that blocks the calling thread. A reply arriving later than this
            ' counts as a failure.
            Thread.Sleep(100)
            ' The port is accepted only if the reply starts with the bytes FC FD CC. Any other
            ' first three bytes close the port and move on.
            If (RxBuf(0) = &HFC) And (RxBuf(1) = &HFD) And (RxBuf(2) = &HCC) Then
                MainForm.Text = (SysName + PortList(i) + " Successful online")
                Uart_OK = True
                ' A successful serial link clears the WIFI flag, so only one link is active at a
                ' time.
                WIFI_OK = False
                Exit For
            Else
                MainForm.Text = SysName + PortList(i) + " connection failed，Please check " + PortList(i) + " Whether online"
                SerialPort1.Close()
            End If
            ' If the last port in the list also fails, the method leaves here and none of the
            ' follow-up steps run.
            If i = PortList.Length - 1 Then
                Exit Sub
            End If
        Next
        ' This guard stops the follow-up steps when no port was accepted.
        If Uart_OK = False Then
            Exit Sub
        End If
        ' The title is rebuilt from SysName, so it shows English text if LangeugeChange has
        ' already run.
        MainForm.Text = (SysName + "Current State：" + uartWifiStr + adminUserStr)
        ' SendEnable is raised only around this one command and lowered right after it.
        SendEnable = True
        ReceiveDis = True
        ' The follow-up command sent once the link is confirmed. ReceiveDis is set just before it.
        CommandSend(5, 187, &H0)
        SendEnable = False
        InitControl = True
    End Sub
    Private Sub 串口联机_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 串口联机.Click
        ' The menu item only starts the port scan, and all connection state is set inside
        ' UartConnectFun.
        UartConnectFun()
    End Sub
    '----------------------------------- LangeugeChange -------------------------------------------------------
    Public Sub LangeugeChange(ByVal tag As Byte)
        Dim i As Integer
        ' A tag of 0 leaves every caption as it is. Any other value switches the captions below to
        ' English.
        If tag = 0 Then
        Else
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

            Label13.Text = "Music(F1)："
            Label154.Text = "Mic(F2)："
            Label156.Text = "Eff(F3)："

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

            ' Each entry in BypassArray is cast to CheckBox. An entry of any other type would
            ' throw InvalidCastException.
            For i = 0 To BypassArray.Count - 1
                Dim CheckBoxTemp As CheckBox = CType(BypassArray(i), CheckBox)
                CheckBoxTemp.Text = "Bypass"
            Next
            MusicEQ.Text = "EQ"
            MusicFreq.Text = "Freq"
            MusicGain.Text = "Gain"
            MusicQ.Text = "Q"
            MusicType.Text = "Type"
            MusicResetEQ.Text = "Reset music EQ"
            MusicBypassEQ.Text = "Bypass music EQ"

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
            DeleteDevicePreset.Text = "Delete Preset"
            SaveParaToPC.Text = "Save Preset"
            RecallPresetFromPc.Text = "Recall Preset"
            DeletePreset.Text = "Delete Preset"
            SaveAllPresetToPc.Text = "Store All Presets to PC"
            RecallAllPreset.Text = "Recall All Presets from PC"
            DeleteAllPreset.Text = "Delete Preset"
            ' Tab indexes 0 to 11 are set, so the Table control must have at least twelve pages in
            ' this order.
            Table.TabPages.Item(0).Text = "Flow"
            Table.TabPages.Item(1).Text = "Music"
            Table.TabPages.Item(2).Text = "Mic1"
            Table.TabPages.Item(3).Text = "Mic2"
            Table.TabPages.Item(4).Text = "Echo"
            Table.TabPages.Item(5).Text = "Rev"
            Table.TabPages.Item(6).Text = "Main"
            Table.TabPages.Item(7).Text = "Cen"
            Table.TabPages.Item(8).Text = "Sub"
            Table.TabPages.Item(9).Text = "Sur"
            Table.TabPages.Item(10).Text = "Rec"
            Table.TabPages.Item(11).Text = "System"

            MainMuteL.Text = "Mute"
            MainMuteR.Text = "Mute"
            CenMute.Text = "Mute"
            SubMute.Text = "Mute"
            SurMuteL.Text = "Mute"
            SurMuteR.Text = "Mute"
            ' Column 2 is captioned "Remark" here, which is where DeleteDevicePreset_Click writes
            ' and clears "Boot call".
            ListView2.Columns.Item(0).Text = "No."
            ListView2.Columns.Item(1).Text = "Name"
            ListView2.Columns.Item(2).Text = "Remark"
            ListView1.Columns.Item(0).Text = "No."
            ListView1.Columns.Item(1).Text = "Name"
            ' Column 2 is captioned "Path" on both PC lists, matching the path
            ' DeleteAllPreset_Click reads from ListView3.
            ListView1.Columns.Item(2).Text = "Path"
            ListView3.Columns.Item(0).Text = "No."
            ListView3.Columns.Item(1).Text = "Name"
            ListView3.Columns.Item(2).Text = "Path"

            ModifyKeySure.Text = "Sure"
            ' SysName is the prefix of every title that UartConnectFun writes, so connection
            ' messages pick up this English name after the switch.
            SysName = "C6PRO Karaoke V0.2---"
            OldKeyLb.Text = "Admin Old Key"
            NewKeyLb.Text = "Admin New Key"
            NewKeySureLb.Text = "Admin New Key Sure"
            MusicWkMd.Text = "Work Mode"
            Label84.Text = "Work Mode"
            Label86.Text = "Work Mode"
            Label97.Text = "Work Mode"
            Label128.Text = "Work Mode"
            ' The button's text follows its Tag: a Tag of 0 shows "LR Lock", and any other Tag
            ' shows "LR Unlock".
            EchoLRLock.Text = CStr(If(EchoLRLock.Tag = 0, "LR Lock", "LR Unlock"))
            ' Only the first five entries of WorkModeArray are refilled, and each one must be a
            ' ComboBox.
            For i = 0 To 4
                Dim ComboBoxTemp As ComboBox = CType(WorkModeArray(i), ComboBox)
                ' Clearing the items also clears the current selection, so the work mode shown is
                ' lost until something selects it again.
                ComboBoxTemp.Items.Clear()
                ' The items are added in the order Sing, Disco, Auto, so their indexes are 0, 1
                ' and 2.
                ComboBoxTemp.Items.Add("Sing")
                ComboBoxTemp.Items.Add("Disco")
                ComboBoxTemp.Items.Add("Auto")
            Next
        End If
    End Sub
#End Region

End Class
