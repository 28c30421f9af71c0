' Connects the form to an audio device over USB or a TCP link, downloads the device's settings
' block into RxBuf, keeps the link alive, toggles mute flags and snaps typed EQ values to the
' nearest list entry. Each exchange works the same way: CommandBytes prepares the 8-byte SendBuf,
' which is then written either through zyUSBAdv_WriteData or through socket s. Replies land in
' RxBuf, which is then handed to InitControlData. The Wi-Fi path runs on thread t: WifiConnectFun
' does the handshake and sends the read request, and WiFiTimer collects the reply on its eleventh
' tick. The shared flags USB_OK and WIFI_OK choose which link the heartbeat and the other senders
' use.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index in RxBuf of the effect mute flag read and flipped by EffectVolLb_Click.
    ''' </summary>
    Const EchoOffset As Integer = 198 '开始混响设置的位移
    ''' <summary>
    ''' Index in RxBuf of the music mute flag; a nonzero value means the music channel is currently
    ''' muted.
    ''' </summary>
    Const MusicOffset As Integer = 265 '定义设置声卡的键值（0表示禁用，1表示开启）

    ''' <summary>
    ''' Only cleared, in WiFiTimer_Tick, when the Wi-Fi download countdown ends.
    ''' </summary>
    Dim WiFiTimer_notOK As Boolean 'wifi模式的模式字段

    ''' <summary>
    ''' Heartbeat that resends an all-zero command on every link marked open, so the device keeps
    ''' seeing traffic.
    ''' </summary>
    Private Sub WiFiHeartBeatTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WiFiHeartBeatTimer_Cnt += 1
        ' The counter runs 1, 2, 3, 4; on the fourth tick it exceeds 3, resets to 0 and the
        ' heartbeat is sent, so one tick in four transmits.
        If WiFiHeartBeatTimer_Cnt > 3 Then
            WiFiHeartBeatTimer_Cnt = 0
            CommandBytes(0, 0, 0)
            If USB_OK Then
                Dim ret As Integer
                ret = zyUSBAdv_WriteData(1, SendBuf, 8, 1000)        ' send command
                ' A return of 8 means the whole frame was written; each shorter write adds to
                ' DisCnt, and any full write resets it.
                If ret = 8 Then
                    DisCnt = 0
                Else
                    DisCnt += 1
                End If
                ' Four failed writes in a row are needed before USB is marked offline and the user
                ' is warned.
                If DisCnt > 3 Then
                    USB_OK = False
                    Dim Msg As String
                    Msg = "Current status: offline operation"
                    Me.Invoke(New SetTextCallback(AddressOf setText), Msg)
                    MsgBox("Send data error! Please check the USB line is pulled out！")
                Else
                    USB_OK = True
                End If
                ' New Byte(8) has nine elements; the 8-byte reply read into it is not used
                ' afterwards.
                Dim recvBuf = New Byte(8) {}
                zyUSBAdv_ReadData(0, recvBuf, 8, 1000)
            End If
            If WIFI_OK Then
                If s.Connected Then
                    Try
                        ' Send errors are ignored so that a dropped socket does not raise out of
                        ' the timer handler.
                        s.Send(SendBuf)
                    Catch
                    End Try
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' One-shot status refresh: WifiConnectFun starts it 6 s after a failed ping, and it stops
    ''' itself after restoring the state text. Elapsed runs on a pool thread, so the handle check
    ''' keeps Invoke from being called on a closed or unbuilt form.
    ''' </summary>
    Private Sub WiFiTimer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Msg As String
        Dim updateData As New SetTextCallback(AddressOf setText) '开始
        If Me.IsDisposed Or Not Me.IsHandleCreated Then
            Exit Sub
        End If
        Msg = "Current State：" + (uartWifiStr + adminUserStr)
        Me.Invoke(updateData, Msg)
        WiFiTimer1.Stop()

    End Sub
    ''' <summary>
    ''' Runs on worker thread t, so every text update goes through Invoke. Steps: ping the
    ''' configured address, connect TCP port 25000, send read command (6,187,0), and require an
    ''' 8-byte echo equal to CommandBytes(204,221,61183). After that it sends (5,187,0) and starts
    ''' WiFiTimer to gather the settings reply.
    ''' </summary>
    Sub WifiConnectFun()
        Dim Success As Boolean
        Dim Msg As String
        Dim updateData As New SetTextCallback(AddressOf setText)
        Dim updateData1 As New InitData(AddressOf InitControlData)
        Dim afterOrder As Boolean
        '连接设备的IP与端口建立一个EndPoint
        Dim Conn As IPEndPoint = New IPEndPoint(IPAddress.Parse(My.Settings.UnitAddress), 25000) '与硬件通信的端口
        EnReceive = False

        Msg = "WIFI try online..."
        Me.Invoke(updateData, Msg)
        ' With no network available, Success stays False and the failure branch with the retry
        ' timer is taken.
        If My.Computer.Network.IsAvailable Then
            Success = My.Computer.Network.Ping(My.Settings.UnitAddress)
        End If
        If Success Then
            Try ' 开始建立TCP连接
                ' Any earlier socket is closed before it is replaced, so only one connection is
                ' held in s.
                If s IsNot Nothing Then s.Close()
                s = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp) '创建连接的socket
                s.Connect(Conn) '建立TCP连接
            Catch
                '建立连接失败
                Msg = "WIFI online failed, please check whether the 'LanriRel' network "
                Me.Invoke(updateData, Msg)
                s.Close()
                Return
            End Try
        Else
            Msg = "WIFI online failed, please check whether the 'LanriRel' network "
            Me.Invoke(updateData, Msg)
            ' A new 6-second timer is created on each failed ping; its tick puts the state text
            ' back.
            WiFiTimer1 = New System.Timers.Timer(6000)
            AddHandler WiFiTimer1.Elapsed, AddressOf WiFiTimer1_Tick
            If Not WiFiTimer1.Enabled Then
                WiFiTimer1.Start()
            End If
            Return
        End If
        '开始联机操作，借鉴USB发送命令的方式
        SendEnable = True
        CommandBytes(6, 187, 0) '第二个参数:读数据
        Try
            '发送字节给设备
            s.Send(SendBuf)
            '接收返回的设备反馈信息
            s.Receive(RxBuf) '接收命令的第一个字节
        Catch
            Msg = "WIFI online failure, please online again"
            Me.Invoke(updateData, Msg)
            s.Close()
            Return
        End Try
        '将返回的字节与发送的8个字节比较，从中得到设备连接情况
        CommandBytes(204, 221, 61183)
        afterOrder = True
        For i = 0 To 7
            If RxBuf(i) <> SendBuf(i) Then
                afterOrder = False
            End If
        Next
        If afterOrder Then '联机成功
            Msg = "WIFI online, downloading data..."
            Me.Invoke(updateData, Msg)
            ' Marking USB offline makes the heartbeat and the senders use the socket only.
            WIFI_OK = True
            USB_OK = False
        Else
            Msg = "WIFI online failure, please online again"
            Me.Invoke(updateData, Msg)
            WIFI_OK = False
            s.Close()
            Return
        End If
        '开始下发指令将设置的数据
        CommandBytes(5, 187, 0)
        s.Send(SendBuf)
        ' A 10 ms timer: ticks 1 to 10 only report progress, and tick 11 (about 110 ms later,
        ' subject to timer resolution) reads the reply to the (5,187,0) request.
        WiFiTimer = New System.Timers.Timer(10)
        AddHandler WiFiTimer.Elapsed, AddressOf WiFiTimer_Tick
        If Not WiFiTimer.Enabled Then
            WiFiTimer.Start()
            Wifi_Cnt = 0
        End If
        SendEnable = False
    End Sub

    Private Sub MusicVolLb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicVolLbMute.Click
        ' Flip-flop: a nonzero flag sends (8,227,0) to unmute and stores 0; zero sends (8,227,1)
        ' and stores 1. RxBuf therefore also serves as the local copy of the device state.
        If RxBuf(MusicOffset) Then '音乐音量静音开关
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
        ' Same toggle as the music mute, but the mic flag lives in RxBuf(0) and the command uses
        ' 228.
        If RxBuf(0) Then 'Mic音量静音开关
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
        ' Besides sending (7,254,x), the effect volume slider is disabled while the effect is
        ' muted.
        If RxBuf(EchoOffset) Then '音效静音开关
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

    Private Sub 开启帮助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 开启帮助ToolStripMenuItem.Click
        ' Turns the tooltips set by the mute handlers on or off as a group.
        HelpTool.Active = True
    End Sub

    Private Sub 关闭帮助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭帮助ToolStripMenuItem.Click
        HelpTool.Active = False
    End Sub


    ''' <summary>
    ''' Runs on the UI thread. An all-zero probe decides whether a device is present, because only a
    ''' full 8-byte write counts. After that, the settings are downloaded block by block into RxBuf.
    ''' </summary>
    Private Sub UsbOpen()
        Dim ret As Integer
        Dim recvBuf = New Byte(8) {}
        EnReceive = False
        CommandBytes(0, 0, 0)
        ret = zyUSBAdv_WriteData(1, SendBuf, 8, 1000)        ' send command
        If ret <> 8 Then
            MainForm.Text = SysName + "No USB devices, please check whether it has been inserted into the USB device"
            USB_OK = False
            Return
        End If
        MainForm.Text = SysName + "USB online success"
        USB_OK = True
        ' Set before the download so later code knows the controls are to be filled from the
        ' device.
        InitControl = True
        '开始读取ADMIN用户的，用于初始化界面
        SendEnable = True
        RxCnt = 0
        ' &H86 is 134, so there are 135 reads of 8 bytes, giving 1080 bytes in RxBuf. Progress is
        ' RxCnt / 10.8: 8 bytes shows 0.7% and 1080 bytes shows 100.0%.
        For k = 0 To &H86 '采用USB下载RxLen个数据
            ' Resetting the heartbeat counter on each block keeps it from passing 3 while the
            ' download runs.
            WiFiHeartBeatTimer_Cnt = 0
            CommandBytes(5, 187, k)        ' 读取输入增益
            ret = zyUSBAdv_WriteData(1, SendBuf, 8, 1000)        ' send command
            ' A short write stops the download at that block; blocks already copied stay in RxBuf.
            If ret <> 8 Then
                MsgBox("Send data, error! Please check the USB line is pulled out！")
                Return
            End If
            ' RxCnt is the running write index, so block k fills RxBuf(8k) through RxBuf(8k+7).
            zyUSBAdv_ReadData(0, recvBuf, 8, 1000)
            For j = 0 To 7
                RxBuf(RxCnt) = recvBuf(j)
                RxCnt += 1
            Next
            MainForm.Text = SysName + "The USB data are trying to download, please wait..." + String.Format("{0:0.0}", RxCnt / 10.8) + "%"
        Next
        If DontInitControl Then '如果用户不想设置硬件的数据到界面上，那么将硬件中的数据更新到硬件上
            ' SendEnable is held False during the InitControlData call and set True again
            ' afterwards.
            SendEnable = False
            InitControl = True
            InitControlData(True, True)
            MainForm.Text = SysName + "Current State：" + (uartWifiStr + adminUserStr)
            SendEnable = True '用户设置完毕，将数据还原到设置界面
        End If
    End Sub


    Private Sub 串口联机ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USB联机.Click
        UsbOpen()
    End Sub

    Private Sub WIFI联机ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WIFI联机.Click

        ' Any running connect thread is aborted first, so this menu keeps at most one
        ' WifiConnectFun in flight; errors from Start are ignored.
        If t.IsAlive Then
            t.Abort()
        End If
        '创建新的线程
        t = New Thread(New ThreadStart(AddressOf WifiConnectFun))
        Try
            t.Start()
        Catch
        End Try
    End Sub

    Private Sub 离线操作ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 离线操作ToolStripMenuItem.Click '离线操作
        ' The offline command is sent while the links are still marked open, before the socket is
        ' closed.
        CommandSend(2, 204, 56814)
        If WIFI_OK Then
            WIFI_OK = False
            s.Close()
            t.Abort()  '强制终止现进行，每个线程都有一个时间片，只有当当传完一个时间片的时候才切换到下一个线程，才能将本线程摧毁，所以t.abort并不是立即生效，只有当其时间片已经传完的时候才会生效
        End If
        USB_OK = False
        uartWifiStr = "Offline operation"
        adminUserStr = ""
        MainForm.Text = SysName + "Current State：" + (uartWifiStr + adminUserStr)
        SendEnable = False
    End Sub

    ''' <summary>
    ''' Ticks 1 to 10 only report progress; tick 11 stops the timer, zeroes RxBuf(0..RxLen), reads
    ''' the full reply, checks its echo, strips it and passes the data to InitControlData on the UI
    ''' thread.
    ''' </summary>
    Private Sub WiFiTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Msg As String
        Dim afterOrder As Boolean = True
        Dim updateData As New SetTextCallback(AddressOf setText) '开始
        Dim updateData1 As New InitData(AddressOf InitControlData)
        Wifi_Cnt += 1
        If Wifi_Cnt >= 11 Then
            WiFiTimer_notOK = False
            WiFiTimer.Stop()
            '清除接收buf
            For i = 0 To RxLen
                RxBuf(i) = 0
            Next
            '开始联机操作，借鉴USB发送命令的方式
            '接收返回的设备反馈信息
            Dim RxGot As Integer = 0
            ' Expects RxLen+9 bytes: an 8-byte echo plus RxLen+1 data bytes. Each Receive fills
            ' from offset RxGot into the remaining space, and a return of 0 means the peer closed,
            ' which ends the loop early.
            Do While RxGot < RxLen + 9
                Dim n As Integer = s.Receive(RxBuf, RxGot, RxBuf.Length - RxGot, SocketFlags.None) '接收命令的第一个字节
                If n = 0 Then Exit Do
                RxGot = RxGot + n
            Loop
            '将返回的字节与发送的8个字节比较，从中得到设备连接情况
            'end 1
            CommandBytes(3, 187, &HCCDD)
            afterOrder = True
            ' Only bytes 0 to 5 of the echo are compared, so its last two bytes may differ.
            For i = 0 To 5
                If RxBuf(i) <> SendBuf(i) Then
                    afterOrder = False
                End If
            Next
            If afterOrder = False Then '联机失败
                Msg = "WIFI online failure, please back online"
                Me.Invoke(updateData, Msg)
                s.Close()
                Return
            End If
            'end1
            For i = 0 To RxLen
                ' Shifts everything down by 8 to drop the echo; this needs RxBuf to hold at least
                ' RxLen+9 bytes.
                RxBuf(i) = RxBuf(i + 8) '去除前面的回显
            Next
            'end2
            Me.Invoke(updateData1, True, True)
        Else
            ' Dividing by 0.1 multiplies by 10, so tick 3 shows "30.0%" and tick 10 shows
            ' "100.0%".
            Msg = "The WIFI data are trying to download, please wait..." + String.Format("{0:0.0}", Wifi_Cnt / 0.1) + "%"
            Me.Invoke(updateData, Msg)
        End If
    End Sub

    Private Sub 关于ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于ToolStripMenuItem.Click
        AboutBox1.ShowDialog()
    End Sub
    '键盘事件
    Private Sub EQFreq_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' On Enter, parses the typed frequency and selects the list item nearest to it. The text
        ' is lowercased, one leading space is dropped, it is cut at the next space, a trailing
        ' "hz" is removed, and a trailing "k" multiplies by 1000. Example: "1.2khz" becomes "1.2k"
        ' and then 1200; with items 1kHz and 1.25kHz it picks 1.25kHz (difference 50 versus 200).
        Dim Val1 As Double
        Dim Ret As Integer
        Dim compare1, compare2 As String
        Dim Minimum As Double = 100000
        Dim MinIndex As Integer = 0
        If e.KeyChar = Chr(13) Then  '判断用户是否按下键盘

            compare1 = LCase(sender.Text)
            If Strings.Left(compare1, 1) = " " Then
                compare1 = Strings.Right(compare1, compare1.Length - 1)
            End If
            '删除多余的空格
            Ret = InStr(compare1, " ")
            If Ret <> 0 Then
                ' Text after a space is discarded, so "1.2 khz" keeps only "1.2" and is read as
                ' 1.2.
                compare1 = Strings.Left(compare1, Ret - 1)
            End If

            '如果用户输入是KHZ，消除KHZ
            If Strings.Right(compare1, 2) = "hz" Then
                compare1 = Strings.Left(compare1, compare1.Length - 2)
                If Strings.Right(compare1, 1) = "k" Then
                    compare1 = Strings.Left(compare1, compare1.Length - 1)
                    If IsNumeric(compare1) Then compare1 = CDbl(compare1) * 1000
                End If
            ElseIf Strings.Right(compare1, 1) = "k" Then
                compare1 = Strings.Left(compare1, compare1.Length - 1)
                If IsNumeric(compare1) Then compare1 = CDbl(compare1) * 1000
            End If

            For i = 0 To sender.Items.Count - 1
                compare2 = sender.Items(i)
                ' Each item is assumed to end in a two-character unit, which is removed before the
                ' optional "k" is handled.
                compare2 = Strings.Left(compare2, sender.Items(i).Length - 2)
                If Strings.Right(compare2, 1) = "k" Then
                    compare2 = Strings.Left(compare2, compare2.Length - 1)
                    compare2 = CDbl(compare2) * 1000
                End If
                Val1 = 0
                Try
                    ' Input that is not numeric fails CDbl, shows the format hint and leaves the
                    ' selection unchanged.
                    Val1 = Math.Abs(CDbl(compare1) - CDbl(compare2))
                Catch ex As Exception
                    MsgBox("请输入正确的频率格式，如：120或120hz或12khz")
                    Exit Sub
                End Try
                ' With <=, ties go to the later item. Because Minimum starts at 100000, item 0
                ' stays selected if every difference is larger than that.
                If Val1 <= Minimum Then
                    Minimum = Val1
                    MinIndex = CInt(i)
                End If
            Next
            sender.SelectedIndex = MinIndex
        End If
    End Sub

    '键盘事件
    Private Sub EQGain_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Same nearest-match scheme for gain, with an optional "db" suffix. Each item loses its
        ' last two characters. Example: "-11.5db" gives -11.5; items -12dB and -11dB are equally
        ' close, and the later one wins.
        Dim Val1 As Double
        Dim Ret As Integer
        Dim compare1, compare2 As String
        Dim Minimum As Double = 100000
        Dim MinIndex As Integer = 0
        If e.KeyChar = Chr(13) Then  '判断用户是否按下键盘

            compare1 = LCase(sender.Text)
            If Strings.Left(compare1, 1) = " " Then
                compare1 = Strings.Right(compare1, compare1.Length - 1)
            End If
            '删除多余的空格
            Ret = InStr(compare1, " ")
            If Ret <> 0 Then
                compare1 = Strings.Left(compare1, Ret - 1)
            End If

            If Strings.Right(compare1, 2) = "db" Then
                compare1 = Strings.Left(compare1, compare1.Length - 2)
            End If
            For i = 0 To sender.Items.Count - 1
                compare2 = Strings.Left(sender.Items(i), sender.Items(i).Length - 2)
                Val1 = 0
                Try
                    Val1 = Math.Abs(CDbl(compare1) - CDbl(compare2))
                Catch ex As Exception
                    MsgBox("请输入正确的增益格式，如：12或12db或-12db")
                    Exit Sub
                End Try
                If Val1 <= Minimum Then
                    Minimum = Val1
                    MinIndex = CInt(i)
                End If
            Next
            sender.SelectedIndex = MinIndex
        End If
    End Sub
    '键盘事件
    Private Sub EQQ_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Q values carry no unit, so the text is neither lowercased nor stripped of a suffix. Each
        ' item is compared whole through late-bound subtraction, and text that is not numeric
        ' shows the hint instead.
        Dim Val1 As Double
        Dim Ret As Integer
        Dim compare1 As String
        Dim compare2
        Dim Minimum As Double = 100000
        Dim MinIndex As Integer = 0
        If e.KeyChar = Chr(13) Then  '判断用户是否按下键盘

            compare1 = sender.Text
            If Strings.Left(compare1, 1) = " " Then compare1 = Strings.Right(compare1, compare1.Length - 1)
            '删除多余的空格
            Ret = InStr(compare1, " ")
            If Ret <> 0 Then
                compare1 = Strings.Left(compare1, Ret - 1)
            End If
            For i = 0 To sender.Items.Count - 1
                compare2 = sender.Items(i)
                Val1 = 0
                Try
                    Val1 = Math.Abs(compare1 - compare2)
                Catch ex As Exception
                    MsgBox("请输入正确的Q值格式，只能包含数字")
                    Exit Sub
                End Try
                If Val1 <= Minimum Then
                    Minimum = Val1
                    MinIndex = CInt(i)
                End If
            Next
            sender.SelectedIndex = MinIndex
        End If
    End Sub

End Class
