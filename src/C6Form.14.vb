' Handles the serial connection, the connect and offline menu items, and most per-control handlers
' of the mixer window. UartConnectFun tries each serial port in turn: it sends a link request,
' waits 100 ms for the DataReceived handler to fill RxBuf, and keeps the first port whose reply
' starts FC FD CC before asking for the parameter download. Button handlers map the clicked
' control to command codes through parallel arrays and send them with CommandSend. TrackBarAddMus
' mirrors whichever listed combo box or track bar last took focus, and the plus and minus buttons
' step it, repeating while held.
Imports System.Threading
Imports System.IO.Ports

Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    Public Sub UartConnectFun()
        Uart_OK = False
        InitControl = True
        If (SerialPort1.IsOpen = True) Then ' 串口已打开，还尝试往里写数据，就异常了
            SerialPort1.Close()
        End If
        Dim PortList() As String
        ' This flag is Static, so the DataReceived handler is attached only on the first call.
        ' Attaching it on every call would run it once per attachment for each received chunk.
        Static DataRecEn As Boolean = False
        PortList = SerialPort.GetPortNames()
        If (DataRecEn = False) Then
            DataRecEn = True
            AddHandler SerialPort1.DataReceived, New SerialDataReceivedEventHandler(AddressOf SerialPort1_DataReceived)
        End If
        If PortList.Length = 0 Then
            MainForm.Text = SysName + "No serial, please check whether the insertion of USB serial line"
            Exit Sub
        End If
        EnReceive = True
        For i As Integer = 0 To PortList.Length - 1
            If (SerialPort1.IsOpen = True) Then ' 串口已打开，还尝试往里写数据，就异常了
                SerialPort1.Close()
            End If
            ' PortName can only be changed while the port is closed, which is why the port is
            ' closed first.
            SerialPort1.PortName = PortList(i)
            Try
                SerialPort1.Open()
            Catch ex As Exception
                MainForm.Text = (SysName + PortList(i) + " Failed to open，Please check whether the serial port is occupied")
                Continue For
            End Try
            SendEnable = True
            ' RxCnt and RxBuf(0) are reset so that a reply left over from an earlier attempt
            ' cannot pass the FC FD CC check below.
            RxCnt = 0
            RxBuf(0) = &H0
            CommandSend(6, 187, &H0)
            Thread.Sleep(100)
            If (RxBuf(0) = &HFC) And (RxBuf(1) = &HFD) And (RxBuf(2) = &HCC) Then
                MainForm.Text = (SysName + PortList(i) + " Successful online")
                Uart_OK = True
                WIFI_OK = False
                Exit For
            Else
                MainForm.Text = SysName + PortList(i) + " connection failed，Please check " + PortList(i) + " Whether online"
                SerialPort1.Close()
            End If
            ' A failed handshake on the last port leaves the method with Uart_OK False. If opening
            ' the last port threw instead, Continue For skips this line, and the check after the
            ' loop exits.
            If i = PortList.Length - 1 Then
                Exit Sub
            End If
        Next
        If Uart_OK = False Then
            Exit Sub
        End If
        MainForm.Text = (SysName + "Current State：" + uartWifiStr + adminUserStr)
        ' SendEnable is set only for the single download request 5/187 and cleared after it.
        ' InitControl stays True on this success path, as on every early exit.
        SendEnable = True
        ReceiveDis = True
        CommandSend(5, 187, &H0)
        SendEnable = False
        InitControl = True
    End Sub

    Private Sub 串口联机ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 串口联机ToolStripMenuItem.Click
        UartConnectFun()
    End Sub

    ''' <summary>
    ''' Any connect attempt still running on t is aborted before WifiConnectFun starts on a new
    ''' thread. A failure to start is ignored.
    ''' </summary>
    Private Sub WIFI联机ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WIFI联机ToolStripMenuItem.Click
        ' WIFI online
        If t.IsAlive Then
            t.Abort()
        End If
        t = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf WifiConnectFun))
        Try
            t.Start()
        Catch
        End Try
    End Sub

    Private Sub 离线操作ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 离线操作ToolStripMenuItem.Click
        CommandSend(2, &HCC, &HDDEE) '禁止音频输出
        If WIFI_OK = True Then
            WIFI_OK = False
            s.Close()
            t.Abort()
        End If
        If SerialPort1.IsOpen Then SerialPort1.Close()
        Uart_OK = False
        uartWifiStr = "Offline operation"
        adminUserStr = ""
        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        SendEnable = False
    End Sub

    ''' <summary>
    ''' sender.tag picks the section: the same index selects the button, its flag and its reset
    ''' button in BypassEQArray, BypassEQFlag and ResetEQArray. The flag is toggled, and the reset
    ''' button stays disabled while bypassed. Then each checkbox in BypassArray from EQoffset to
    ''' EQoffset + EQcnt - 1 is set to the flag; for example, EQoffset 10 and EQcnt 5 touch slots 10
    ''' to 14.
    ''' </summary>
    Private Sub BypassEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicBypassEQ.Click, MicBypassEQ.Click, EffectBypassEQ.Click, MainBypassEQ.Click, CenBypassEQ.Click, SubBypassEQ.Click, SurBypassEQ.Click
        Dim cnt As Integer
        Dim EQ As Button, CheckCon As CheckBox

        EQ = BypassEQArray(sender.tag)
        If BypassEQFlag(sender.tag) = True Then
            BypassEQFlag(sender.tag) = False
            EQ.Text = "Bypass all EQ"
            HelpTool.SetToolTip(EQ, "拉平每段均衡器的频率响应")
            ResetEQArray(sender.tag).enabled = True
        Else
            BypassEQFlag(sender.tag) = True
            EQ.Text = "Open all EQ"
            HelpTool.SetToolTip(EQ, "恢复每段均衡器的频率响应")
            ResetEQArray(sender.tag).enabled = False
        End If
        For cnt = 0 To EQcnt - 1
            CheckCon = BypassArray(cnt + EQoffset)
            System.Threading.Thread.Sleep(N4)
            ' Each checkbox change waits N4 first.
            CheckCon.Checked = BypassEQFlag(sender.tag)
        Next

    End Sub

    ''' <summary>
    ''' Switching inputs raises CheckedChanged on both buttons, each sending its own Tag.
    ''' </summary>
    Private Sub MusicInput1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicInput1.CheckedChanged, MusicInput2.CheckedChanged
        CommandSend(7, 70, sender.tag)
    End Sub

    Private Sub MusicInputGain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicInputGain.SelectedIndexChanged
        CommandSend(7, 71, MusicInputGain.SelectedIndex)
    End Sub

    Private Sub MusicEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicEQ.Click, EffectEQ.Click, MainEQ.Click, CenEQ.Click, SubEQ.Click, SurEQ.Click, MusicEQ.Click
        Form2.Show()
    End Sub

    ''' <summary>
    ''' These three handlers only lock or unlock the matching volume track bar; nothing is sent to
    ''' the unit.
    ''' </summary>
    Private Sub MusicStVolOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicStVolOn.CheckedChanged

        If (MusicStVolOn.Checked) Then
            MusicStVolTb.Enabled = True
        Else
            MusicStVolTb.Enabled = False
        End If

    End Sub

    Private Sub MicStVolOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicStVolOn.CheckedChanged
        If (MicStVolOn.Checked) Then
            MicStVolTb.Enabled = True
        Else
            MicStVolTb.Enabled = False
        End If
    End Sub

    Private Sub EffectStVolOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EffectStVolOn.CheckedChanged
        If (EffectStVolOn.Checked) Then
            EffectStVolTb.Enabled = True
        Else
            EffectStVolTb.Enabled = False
        End If
    End Sub

    '添加和减少滚动条，从而调节增益、延时、门限值等参数
    Private Sub ButtonAddMus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseDown, ButtonMus.MouseDown
        ' Tag 0 steps TrackBarAddMus up by one and tag 1 steps it down (see AddMus). The first
        ' step happens at once on press.
        ButtonAddOrMus = sender.tag   '0:mus	1:add
        AddMus(ButtonAddOrMus)

        ' A new 50 ms timer is made for each press. ButtonDownTimer_Tick only steps once its count
        ' passes 10, so a held button starts repeating at the 11th tick, about 550 ms, then every
        ' 50 ms until MouseUp stops it.
        ButtonDownTimer = New Timers.Timer(50)
        AddHandler ButtonDownTimer.Elapsed, AddressOf ButtonDownTimer_Tick  ' timer's Elapsed Event 's event-handler
        If (ButtonDownTimer.Enabled = False) Then
            ButtonDownTimer.Start()
            ButtonDownTimer_Cnt = 0
        End If

    End Sub

    Private Sub ButtonAddMus_Up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseUp, ButtonMus.MouseUp
        ButtonDownTimer.Stop()
        ButtonDownTimer.Enabled = False
        ButtonDownTimer_Cnt = 0
    End Sub

    Private Sub ButtonDownTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ButtonDownTimer_Cnt = ButtonDownTimer_Cnt + 1
        If (ButtonDownTimer_Cnt > 10) Then
            Dim dAddMusTimerCall As New AddMusTimerCall(AddressOf AddMus)
            '通过threadsafecall方法调用
            Invoke(dAddMusTimerCall, New Object() {ButtonAddOrMus})     '0:mus	1:add
        End If
    End Sub

    ''' <summary>
    ''' Steps by one within Minimum and Maximum; at a limit nothing changes. Setting Value raises
    ''' ValueChanged, so TrackBarAddMus_Scroll carries the step to the focused control.
    ''' </summary>
    Public Sub AddMus(ByVal AddOrMus As Byte)
        If AddOrMus = 0 Then      'Mus
            If (TrackBarAddMus.Value + 1) <= TrackBarAddMus.Maximum Then
                TrackBarAddMus.Value = TrackBarAddMus.Value + 1
            End If
        Else                      'Add
            If (TrackBarAddMus.Value - 1) >= TrackBarAddMus.Minimum Then
                TrackBarAddMus.Value = TrackBarAddMus.Value - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name this handles ValueChanged, and ControlType, set by the focus handlers,
    ''' chooses the target. For the up-down list the index is inverted: with 11 items and Value 3 it
    ''' selects item 7. Red text marks a value set from the bar, and AllComboBox_LostFocus turns a
    ''' combo back to black.
    ''' </summary>
    Private Sub TrackBarAddMus_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarAddMus.ValueChanged
        If (ControlType = 0) Then                              '下拉框
            UpDown.SelectedIndex = UpDown.Items.Count - 1 - TrackBarAddMus.Value
            UpDown.ForeColor = Color.Red
        ElseIf (ControlType = 1) Then                          'COMBOBOX控制
            Combo.SelectedIndex = TrackBarAddMus.Value
            Combo.ForeColor = Color.Red
        Else                                                   '滑动条
            TraBar.Value = TrackBarAddMus.Value
        End If
    End Sub

    ''' <summary>
    ''' Combo and ControlType are set before the check, so with no selection the bar keeps its old
    ''' range but its moves still go to this combo. Maximum / 2 is a Double converted with banker's
    ''' rounding: 8 items give Maximum 7 and mid label item 4 (3.5 rounds to 4), while 5 items give
    ''' item 2.
    ''' </summary>
    Private Sub AllComboBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.GotFocus, MainHpfSlope.GotFocus, CenHpfSlope.GotFocus, SubLpfQ.GotFocus, SubLpfSlope.GotFocus, SubHpfQ.GotFocus, SubHpfSlope.GotFocus, SurHpfSlope.GotFocus, MusicInputGain.GotFocus
        ControlType = 1
        Combo = sender
        If Combo.SelectedIndex = -1 Then Exit Sub
        TrackBarAddMus.Maximum = Combo.Items.Count - 1
        TrackBarAddMus.Value = Combo.SelectedIndex
        TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
        MinLb.Text = Combo.Items.Item(0)
        MidLb.Text = Combo.Items.Item(TrackBarAddMus.Maximum / 2)
        MaxLb.Text = Combo.Items.Item(TrackBarAddMus.Maximum)
    End Sub

    Private Sub AllComboBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.LostFocus, MainHpfSlope.LostFocus, CenHpfSlope.LostFocus, SubLpfQ.LostFocus, SubLpfSlope.LostFocus, SubHpfQ.LostFocus, SubHpfSlope.LostFocus, SurHpfSlope.LostFocus, MusicInputGain.LostFocus
        Combo.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' TabIndex tells the bars apart. TabIndex 30 is read as the mic high-pass bar, labelled from
    ''' FreqTable at offset 34 with 0 Hz at the bottom; this matches MicHpfLable_KeyPress, where 0
    ''' selects position 0. TabIndex 20 gets no unit and the others a percent sign. The middle label
    ''' keeps the Double, so a Maximum of 15 shows 7.5%.
    ''' </summary>
    Private Sub AllTrabar_GetFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlType = 2
        TraBar = sender

        TrackBarAddMus.Maximum = TraBar.Maximum
        TrackBarAddMus.Value = TraBar.Value
        TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2

        If TraBar.TabIndex = 30 Then
            MaxLb.Text = FreqTable(MicHpfTrabar.Maximum + 34) & "Hz"
            MidLb.Text = FreqTable(MicHpfTrabar.Maximum / 2 + 34) & "Hz"
            MinLb.Text = 0 & "Hz"
        Else
            Dim Tag As String
            If TraBar.TabIndex = 20 Then
                Tag = ""
            Else
                Tag = "%"
            End If
            MaxLb.Text = TraBar.Maximum & Tag
            MidLb.Text = TraBar.Maximum / 2 & Tag
            MinLb.Text = 0 & Tag
        End If
    End Sub

    ''' <summary>
    ''' The mixer phase buttons after MainMusicVolPhase_Click: each row is the button, its
    ''' command group, and its command for WorkMode 2 and for the other modes (C6's own numbers, as
    ''' InitControlData sends them). The surround phase bytes read the other way round.
    ''' </summary>
    Private Sub VolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMicVolPhase.Click, MainEchoVolPhase.Click, MainRevVolPhase.Click, CenMusicVolPhase.Click, CenMicVolPhase.Click, CenEchoVolPhase.Click, CenRevVolPhase.Click, SubMusicVolPhase.Click, SubMicVolPhase.Click, SurMusicVolPhase.Click, SurMicVolPhase.Click, SurEchoVolPhase.Click, SurRevVolPhase.Click
        Dim Btn() As Button = {MainMicVolPhase, MainEchoVolPhase, MainRevVolPhase, CenMusicVolPhase, CenMicVolPhase, CenEchoVolPhase, CenRevVolPhase, SubMusicVolPhase, SubMicVolPhase, SurMusicVolPhase, SurMicVolPhase, SurEchoVolPhase, SurRevVolPhase}
        Dim F() As Byte = {7, 7, 7, 8, 8, 8, 8, 8, 8, 8, 8, 8, 8}
        Dim Cmd2() As Integer = {239, 240, 241, 52, 53, 54, 55, 104, 105, 182, 183, 184, 185}
        Dim Cmd() As Integer = {235, 236, 237, 48, 49, N4, 51, 102, 103, 178, 179, 180, 181}
        Dim i As Integer = Array.IndexOf(Btn, sender)
        Dim value As Integer
        If Btn(i).Text = "+" Then
            Btn(i).Text = "-"
            HelpTool.SetToolTip(Btn(i), "现在是负相位，跟原信号有180°相位差")
        Else
            Btn(i).Text = "+"
            HelpTool.SetToolTip(Btn(i), "现在是正相位，跟原信号没有相位差")
        End If
        ' The main, centre and sub buttons (indexes 0 to 8) send 1 when showing minus; the
        ' surround buttons (9 to 12) send 1 when showing plus. Example: SurMusicVolPhase is index
        ' 9, so switching it to minus sends 0, with command 182 in WorkMode 2 or 178 otherwise.
        value = If(Btn(i).Text = If(i >= 9, "+", "-"), 1, 0)
        CommandSend(F(i), If(WorkMode = 2, Cmd2(i), Cmd(i)), value)
    End Sub

    ''' <summary>
    ''' Output mutes after MainMuteL_Click; red is sent as 1. Commands as InitControlData sends them.
    ''' </summary>
    Private Sub OutMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenMute.Click, SubMute.Click, SurMuteL.Click, SurMuteR.Click
        Dim Btn() As Button = {CenMute, SubMute, SurMuteL, SurMuteR}
        Dim Cmd() As Integer = {62, 122, 192, 193}
        Dim i As Integer = Array.IndexOf(Btn, sender)
        ' The mute state is the button's colour itself, so anything else that sets BackColor
        ' decides what the next click sends.
        If Btn(i).BackColor = Color.Red Then
            Btn(i).BackColor = Color.Transparent
            CommandSend(8, Cmd(i), 0)
            HelpTool.SetToolTip(Btn(i), "现在是取消静音状态")
        Else
            Btn(i).BackColor = Color.Red
            CommandSend(8, Cmd(i), 1)
            HelpTool.SetToolTip(Btn(i), "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Music and mic mute keep their state in C6's bytes 100 and 101, as InitControlData reads
    ''' them; a muted volume cannot be moved.
    ''' </summary>
    Private Sub MusicVolLb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MusicVolLbMute.Click, MicVolLbMute.Click
        Dim i As Integer = If(sender Is MusicVolLbMute, 0, 1)
        Dim Track As TrackBar = If(i = 0, MusicVolTrack, MicVolTrack)
        ' Toggles the stored byte. Example: byte 100 at 0 becomes 1, the music track is locked and
        ' command 8/&HE3 goes out with 1; the mic uses byte 101 and &HE4.
        RxBuf(100 + i) = If(RxBuf(100 + i) <> 0, 0, 1)
        sender.Image = If(RxBuf(100 + i) <> 0, My.Resources.Resources.mute, My.Resources.Resources.unmute)
        HelpTool.SetToolTip(sender, If(RxBuf(100 + i) <> 0, "现在是静音状态", "现在是取消静音状态"))
        Track.Enabled = (RxBuf(100 + i) = 0)
        CommandSend(8, &HE3 + i, RxBuf(100 + i))
    End Sub

    ''' <summary>
    ''' C6 keeps no effect mute byte, so the volume track's lock holds the state.
    ''' </summary>
    Private Sub EffectVolLb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EffectVolLbMute.Click
        If Not EffectVolTrack.Enabled Then
            Me.EffectVolLbMute.Image = My.Resources.Resources.unmute
            CommandSend(7, &HFE, 0)
            Me.HelpTool.SetToolTip(Me.EffectVolLbMute, "现在是取消静音状态")
            Me.EffectVolTrack.Enabled = True
        Else
            Me.EffectVolLbMute.Image = My.Resources.Resources.mute
            CommandSend(7, &HFE, 1)
            Me.HelpTool.SetToolTip(Me.EffectVolLbMute, "现在是静音状态")
            Me.EffectVolTrack.Enabled = False
        End If
    End Sub

    Private Sub MicBassLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicBassLable.KeyPress
        ' Only Enter commits. The text is converted implicitly and clamped only at Maximum before
        ' it becomes the bar's value.
        If e.KeyChar = Chr(13) Then
            If IsNumeric(MicBassLable.Text) Then
                If MicBassLable.Text >= MicBassTrabar.Maximum Then MicBassLable.Text = MicBassTrabar.Maximum
                MicBassTrabar.Value = MicBassLable.Text
            Else
                MsgBox("请输入数字!")
                MicBassLable.Text = ""
            End If
        End If
    End Sub

    Private Sub MicHpfLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicHpfLable.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim Lable_Value1 As String
            Dim Freq As Single, diff As Double
            Dim i, index As Integer
            ' The input is lowercased and a trailing hz removed, so 120Hz and 120 are read alike.
            ' A value of 0 moves the slider to 0 directly, without the table search.
            Lable_Value1 = LCase(MicHpfLable.Text)
            If Strings.Right(Lable_Value1, 2) = "hz" Then
                Lable_Value1 = Strings.Left(Lable_Value1, Lable_Value1.Length - 2)
            End If
            If Lable_Value1 = 0 Then
                MicHpfTrabar.Value = 0
                Exit Sub
            End If
            ' Nearest-value search over positions 0 to Maximum. diff starts large, so the first
            ' entry is taken. Because of <=, a later entry wins a tie, so of two equally close
            ' frequencies the higher position is chosen. The text is then rewritten to the table
            ' value with Hz.
            diff = 100000
            index = 0
            ' Slider position i stands for FreqTable(i + 34), as MicHpfTrabar_Scroll reads it.
            For i = 0 To MicHpfTrabar.Maximum
                Freq = FreqTable(i + 34)
                Dim diff_tmp As Double = Math.Abs(Lable_Value1 - Freq)
                If diff_tmp <= diff Then
                    diff = diff_tmp
                    index = i
                End If
            Next
            MicHpfTrabar.Value = index
            MicHpfLable.Text = FreqTable(index + 34) & "Hz"
        End If
    End Sub

End Class
