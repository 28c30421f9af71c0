' Handles the form's link to the unit over USB or a TCP socket, the mute buttons, and Enter-key
' input for the EQ combo boxes. A WiFi connect runs on thread t: WifiConnectFun pings, connects,
' checks a handshake and starts WiFiTimer, whose eleventh tick reads the whole parameter block
' into RxBuf and loads the controls. UsbOpen fills RxBuf the same way over USB in 8-byte blocks.
' USB_OK and WIFI_OK select the transport, and WiFiHeartBeatTimer_Tick keeps whichever link is set
' alive. The mute handlers read their current state from RxBuf and write the new state back into
' it.
Imports System.IO.Ports
Imports System.Threading

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes into RxBuf where the effect and music mute flags sit; the mute click handlers test
    ''' and update these bytes.
    ''' </summary>
    Private Const EchoOffset As Integer = 198
    Private Const MusicOffset As Integer = 265
    ' WiFi----------------------------------------------------------------
    Dim WiFiTimer_notOK As Boolean

    ''' <summary>
    ''' Heartbeat: sends a packet over USB and/or the socket and counts failed USB writes in DisCnt
    ''' so that a pulled cable switches the form to offline.
    ''' </summary>
    Private Sub WiFiHeartBeatTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        WiFiHeartBeatTimer_Cnt = WiFiHeartBeatTimer_Cnt + 1
        ' The count runs 1, 2, 3, 4, and at 4 it resets, so a heartbeat goes out on every fourth
        ' tick.
        If WiFiHeartBeatTimer_Cnt > 3 Then  '发送心跳包
            WiFiHeartBeatTimer_Cnt = 0
            CommandBytes(0, 0, 0)
            If USB_OK = True Then
                Dim RxData(8) As Byte
                i = USBDriver.zyUSBAdv_WriteData(&H1, SendBuf, 8, 1000)
                ' A write result other than 8 is counted as a failure.
                If i <> 8 Then
                    DisCnt = DisCnt + 1
                Else
                    DisCnt = 0
                End If
                ' Any good write clears DisCnt, so only four failed writes in a row (DisCnt 1 to
                ' 4) take USB offline.
                If DisCnt > 3 Then
                    USB_OK = False
                    Dim d As New SetTextCallback(AddressOf setText)
                    Dim strData As String = "Current status: offline operation"
                    Me.Invoke(d, New Object() {strData})
                    MsgBox("Send data error! Please check the USB line is pulled out！")
                Else
                    USB_OK = True
                End If
                ' Drains the device's 8-byte reply into a local buffer. This runs even when the
                ' write failed.
                USBDriver.zyUSBAdv_ReadData(&H0, RxData, 8, 1000) '收弹出数据
            End If
            ' If both flags are set, both transports get the same packet. Socket send errors are
            ' swallowed here, so a dropped socket raises nothing in this timer.
            If WIFI_OK = True Then 'Socket
                If s.Connected = True Then
                    Try
                        s.Send(SendBuf)
                    Catch
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One-shot status restore: it shows the normal state text and then stops its own timer. It
    ''' returns early when the form has no live handle, because Invoke needs one.
    ''' </summary>
    Private Sub WiFiTimer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim d As New SetTextCallback(AddressOf setText)
        If Me.IsDisposed = True Or Me.IsHandleCreated = False Then
            Exit Sub
        End If
        ' 显示WIFI状态
        Dim strData As String = "Current State：" + uartWifiStr + adminUserStr
        Me.Invoke(d, New Object() {strData})
        WiFiTimer1.Stop()
    End Sub
    ''' <summary>
    ''' Runs on thread t, so every status text goes through Invoke. Steps: ping the address from
    ''' My.Settings, open a new TCP socket to port 25000, send a handshake and compare the 8-byte
    ''' reply, and then request the data and start WiFiTimer to collect it.
    ''' </summary>
    Sub WifiConnectFun()
        Dim strData As String
        Dim d As New SetTextCallback(AddressOf setText)
        Dim d2 As New InitData(AddressOf InitControlData)
        Dim endPoint As New System.Net.IPEndPoint(System.Net.IPAddress.Parse(My.Settings.UnitAddress), 25000)
        Dim Result As Boolean
        EnReceive = False
        strData = "WIFI try online..."
        Me.Invoke(d, New Object() {strData})
        ' When no network is available, Result stays False and the failure branch runs.
        If My.Computer.Network.IsAvailable Then Result = My.Computer.Network.Ping(My.Settings.UnitAddress)
        If Result Then
            Try
                If s IsNot Nothing Then s.Close()
                s = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                s.Connect(endPoint)
            Catch
                strData = "WIFI online failed, please check whether the 'LanriRel' network "
                Me.Invoke(d, New Object() {strData})
                s.Close()
                Exit Sub
            End Try
        Else
            strData = "WIFI online failed, please check whether the 'LanriRel' network "
            Me.Invoke(d, New Object() {strData})
            ' A new timer is created on each failed attempt; 6000 ms later WiFiTimer1_Tick puts
            ' the normal state text back.
            WiFiTimer1 = New System.Timers.Timer(6000)
            AddHandler WiFiTimer1.Elapsed, AddressOf WiFiTimer1_Tick
            If (WiFiTimer1.Enabled = False) Then
                WiFiTimer1.Start()
            End If
            Exit Sub
        End If
        SendEnable = True
        CommandBytes(6, &HBB, 0)
        Try
            s.Send(SendBuf)              ' 发送命令
            ' Receive blocks until the unit answers and stores whatever arrives at the start of
            ' RxBuf.
            s.Receive(RxBuf)            ' 接收数据
        Catch
            strData = "WIFI online failure, please online again"
            Me.Invoke(d, New Object() {strData})
            s.Close()
            Exit Sub
        End Try
        ' SendBuf is rebuilt as the expected acknowledgement. If even one of the first 8 received
        ' bytes differs, the handshake fails.
        CommandBytes(&HCC, &HDD, &HEEFF)
        Dim ACK_OK As Boolean = True
        For i As Integer = 0 To 7
            If RxBuf(i) <> SendBuf(i) Then
                ACK_OK = False
            End If
        Next
        If ACK_OK = True Then '应答正确
            strData = "WIFI online, downloading data..."
            Me.Invoke(d, New Object() {strData})
            WIFI_OK = True
            ' WiFi and USB are exclusive: a WiFi link clears USB_OK, so the heartbeat then uses
            ' only the socket.
            USB_OK = False
        Else '应答出错处理
            strData = "WIFI online failure, please online again"
            Me.Invoke(d, New Object() {strData})
            WIFI_OK = False
            s.Close()
            Exit Sub
        End If
        CommandBytes(5, &HBB, 0)
        s.Send(SendBuf)              ' 发送命令
        ' A new timer is never enabled yet, so the start branch always runs and Wifi_Cnt starts at
        ' 0. With a 10 ms interval, the read happens at the eleventh tick, about 110 ms later.
        WiFiTimer = New System.Timers.Timer(10)
        AddHandler WiFiTimer.Elapsed, AddressOf WiFiTimer_Tick
        If (WiFiTimer.Enabled = False) Then
            WiFiTimer.Start()
            Wifi_Cnt = 0
        End If
        SendEnable = False
    End Sub

    '静音音乐
    Private Sub MusicVolLb_Click(sender As Object, e As EventArgs) Handles MusicVolLbMute.Click
        ' A nonzero byte means muted. The click sends the opposite state (1 mutes, 0 unmutes) and
        ' stores it, so the next click toggles back.
        If RxBuf(MusicOffset) <> 0 Then
            Me.MusicVolLbMute.Image = My.Resources.Resources.unmute
            CommandSend(8, &HE3, 0)
            Me.HelpTool.SetToolTip(Me.MusicVolLbMute, "现在是取消静音状态")
            RxBuf(MusicOffset) = 0
        Else
            Me.MusicVolLbMute.Image = My.Resources.Resources.mute
            CommandSend(8, &HE3, 1)
            Me.HelpTool.SetToolTip(Me.MusicVolLbMute, "现在是静音状态")
            RxBuf(MusicOffset) = 1
        End If
    End Sub
    '静音MIC输入
    Private Sub MicVolLb_Click(sender As Object, e As EventArgs) Handles MicVolLbMute.Click
        ' Same toggle, but this flag is kept at RxBuf(0).
        If RxBuf(0) <> 0 Then
            Me.MicVolLbMute.Image = My.Resources.Resources.unmute
            CommandSend(8, &HE4, 0)
            Me.HelpTool.SetToolTip(Me.MicVolLbMute, "现在是取消静音状态")
            RxBuf(0) = 0
        Else
            Me.MicVolLbMute.Image = My.Resources.Resources.mute
            CommandSend(8, &HE4, 1)
            Me.HelpTool.SetToolTip(Me.MicVolLbMute, "现在是静音状态")
            RxBuf(0) = 1
        End If
    End Sub
    '静音效果
    Private Sub EffectVolLb_Click(sender As Object, e As EventArgs) Handles EffectVolLbMute.Click
        ' Besides toggling, this disables EffectVolTrack while the effect is muted, so the slider
        ' cannot move.
        If RxBuf(EchoOffset) <> 0 Then
            Me.EffectVolLbMute.Image = My.Resources.Resources.unmute
            CommandSend(7, &HFE, 0)
            Me.HelpTool.SetToolTip(Me.EffectVolLbMute, "现在是取消静音状态")
            Me.EffectVolTrack.Enabled = True
            RxBuf(EchoOffset) = 0
        Else
            Me.EffectVolLbMute.Image = My.Resources.Resources.mute
            CommandSend(7, &HFE, 1)
            Me.HelpTool.SetToolTip(Me.EffectVolLbMute, "现在是静音状态")
            Me.EffectVolTrack.Enabled = False
            RxBuf(EchoOffset) = 1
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

    ''' <summary>
    ''' Probes the device with one 8-byte write and then requests blocks j = 0 to 134. It appends
    ''' each 8-byte reply to RxBuf: 135 blocks give 1080 bytes, and 1080 / 10.8 shows 100.0%. A
    ''' failed write partway through exits with RxBuf only partly filled.
    ''' </summary>
    Private Sub UsbOpen()

        ' Dimensioned (8), so the array holds 9 bytes; only indexes 0 to 7 are used.
        Dim RxData(8) As Byte
        Dim i, j As Integer
        EnReceive = False
        CommandBytes(0, 0, 0)
        i = USBDriver.zyUSBAdv_WriteData(&H1, SendBuf, 8, 1000)
        If i <> 8 Then
            MainForm.Text = SysName + "No USB devices, please check whether it has been inserted into the USB device"
            USB_OK = False
            Exit Sub
        Else
            MainForm.Text = SysName + "USB online success"
            USB_OK = True
        End If
        InitControl = True
        SendEnable = True
        RxCnt = 0
        For j = 0 To 119 + 15
            ' Clearing the count on each block keeps the heartbeat from sending mid-download,
            ' unless four heartbeat ticks pass within a single block.
            WiFiHeartBeatTimer_Cnt = 0
            CommandBytes(5, &HBB, j)    ' 发送初始化数据
            i = USBDriver.zyUSBAdv_WriteData(&H1, SendBuf, 8, 1000)
            If i <> 8 Then
                MsgBox("Send data, error! Please check the USB line is pulled out！")
                Exit Sub
            Else
                USBDriver.zyUSBAdv_ReadData(&H0, RxData, 8, 1000) '收弹出数据
                For k As Integer = 0 To 7
                    RxBuf(RxCnt) = RxData(k)
                    RxCnt = RxCnt + 1
                Next
                ' Each block adds 8 bytes. After 54 blocks RxCnt is 432 and 432 / 10.8 shows 40.0%.
                MainForm.Text = SysName + "The USB data are trying to download, please wait..." + String.Format("{0:0.0}", RxCnt / 10.8) + "%"
            End If
        Next
        ' The controls are loaded from RxBuf only when DontInitControl is True; SendEnable is held
        ' False while InitControlData runs.
        If DontInitControl = True Then
            SendEnable = False
            InitControl = True
            InitControlData(True, True)
            MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
            SendEnable = True
        End If
    End Sub
    Private Sub 串口联机ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles USB联机.Click
        ' USB online
        UsbOpen()
    End Sub
    ''' <summary>
    ''' Runs WifiConnectFun on a new thread so the ping and blocking socket calls do not freeze the
    ''' UI. A still-running earlier attempt is aborted first, and t must already exist.
    ''' </summary>
    Private Sub WIFI联机ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WIFI联机.Click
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
    ''' <summary>
    ''' The CommandSend goes out first, while the link is still open. After that the socket is
    ''' closed and the connect thread is stopped.
    ''' </summary>
    Private Sub 离线操作ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 离线操作ToolStripMenuItem.Click
        ' 取消USB online
        CommandSend(2, &HCC, &HDDEE) '禁止音频输出
        If WIFI_OK = True Then
            WIFI_OK = False
            s.Close()
            t.Abort()
        End If
        USB_OK = False
        uartWifiStr = "Offline operation"
        adminUserStr = ""
        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        SendEnable = False
    End Sub
    ''' <summary>
    ''' Elapsed fires on a worker thread, so UI updates use Invoke. Ticks 1 to 10 only show
    ''' progress, where Wifi_Cnt / 0.1 equals Wifi_Cnt × 10 (tick 5 shows 50.0%). Tick 11 stops the
    ''' timer, reads the block, checks the header and loads the controls.
    ''' </summary>
    Private Sub WiFiTimer_Tick(sender As Object, e As EventArgs)

        Dim strData As String
        Dim d As New SetTextCallback(AddressOf setText)
        Dim ACK_OK As Boolean = True
        Dim d2 As New InitData(AddressOf InitControlData)
        Wifi_Cnt = Wifi_Cnt + 1
        If Wifi_Cnt >= 11 Then
            WiFiTimer_notOK = False
            WiFiTimer.Stop()
            For i As Integer = 0 To RxLen
                RxBuf(i) = 0
            Next
            Dim RxGot As Integer = 0
            ' RxLen + 9 bytes is an 8-byte header plus data indexes 0 to RxLen, exactly what the
            ' shift loop below reads up to RxBuf(RxLen + 8). A Receive result of 0 means the peer
            ' closed, and the loop stops short.
            Do While RxGot < RxLen + 9
                ' Each call writes at offset RxGot and asks for at most the remaining space, so
                ' partial TCP segments are appended in order.
                Dim n As Integer = s.Receive(RxBuf, RxGot, RxBuf.Length - RxGot, System.Net.Sockets.SocketFlags.None)                ' 接收数据
                If n = 0 Then Exit Do
                RxGot = RxGot + n
            Loop
            CommandBytes(&H3, &HBB, &HCCDD)
            ACK_OK = True
            ' Only the first six header bytes are compared against the rebuilt SendBuf.
            For i As Integer = 0 To 5
                If RxBuf(i) <> SendBuf(i) Then
                    ACK_OK = False
                End If
            Next
            If ACK_OK = False Then ' 应答错误，处理方法
                strData = "WIFI online failure, please back online"
                Me.Invoke(d, New Object() {strData})
                s.Close()
                Exit Sub
            End If
            ' Drops the 8-byte header. Copying in ascending order reads each RxBuf(i + 8) before
            ' anything past index i is overwritten.
            For i As Integer = 0 To RxLen
                RxBuf(i) = RxBuf(i + 8)
            Next
            Me.Invoke(d2, New Object() {True, True})

        Else
            strData = "The WIFI data are trying to download, please wait..." + String.Format("{0:0.0}", (Wifi_Cnt / 0.1)) + "%"
            Me.Invoke(d, New Object() {strData})
        End If
    End Sub
    Private Sub 关于ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 关于ToolStripMenuItem.Click
        ' 关于系统
        AboutBox1.ShowDialog()
    End Sub

    ''' <summary>
    ''' On Enter, turns the typed frequency into a number and selects the item nearest to it. For
    ''' example, "1.2khz" becomes 1200, and an item "1.5kHz" becomes 1500, a difference of 300.
    ''' Non-numeric text makes the late-bound subtraction throw, which shows a message and leaves
    ''' the selection as it was.
    ''' </summary>
    Private Sub EQFreq_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim minDiff As Double, minIndex As Integer
        Dim inputStr, s As String
        Dim currentDiff As Double
        If e.KeyChar = Chr(13) Then
            minDiff = 100000
            minIndex = 0
            ' Only the input is lowercased; the items' own "k" test below is case-sensitive.
            inputStr = LCase(sender.Text)
            ' Only one leading space is removed. "  100" becomes " 100", the space search then
            ' cuts it to an empty string, and that empty text fails as non-numeric.
            If Microsoft.VisualBasic.Left(inputStr, 1) = " " Then
                inputStr = Microsoft.VisualBasic.Right(inputStr, inputStr.Length - 1)
            End If
            Dim k As Integer = InStr(inputStr, " ")
            If k <> 0 Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, k - 1)
            End If
            ' The "hz" suffix is stripped first, then a "k" before it; a bare "k" is also
            ' accepted, and "120" is used unchanged.
            If Microsoft.VisualBasic.Right(inputStr, 2) = "hz" Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 2)
                If Microsoft.VisualBasic.Right(inputStr, 1) = "k" Then
                    inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 1)
                    If IsNumeric(inputStr) Then inputStr = CDbl(inputStr) * 1000
                End If
            ElseIf Microsoft.VisualBasic.Right(inputStr, 1) = "k" Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 1)
                If IsNumeric(inputStr) Then inputStr = CDbl(inputStr) * 1000
            End If
            For i = 0 To sender.Items.Count - 1
                ' Every item loses its last two characters, its unit, before any "k" is scaled.
                s = Microsoft.VisualBasic.Left(sender.Items(i), sender.Items(i).Length - 2)
                If Microsoft.VisualBasic.Right(s, 1) = "k" Then
                    s = Microsoft.VisualBasic.Left(s, s.Length - 1)
                    s = CDbl(s) * 1000
                End If
                currentDiff = 0
                Try
                    currentDiff = Math.Abs(inputStr - s)
                Catch ex As Exception
                    MsgBox("请输入正确的频率格式，如：120或120hz或12khz")
                    Exit Sub
                End Try
                ' Using <= means that on equal distance the later item wins, so 150 between items
                ' 100 and 200 picks 200.
                If currentDiff <= minDiff Then
                    minDiff = currentDiff
                    minIndex = i
                End If
            Next
            sender.SelectedIndex = minIndex
        End If
    End Sub
    ''' <summary>
    ''' Same nearest-item match for gain: "-12db" becomes -12, and items lose their last two
    ''' characters. There is no "k" scaling here.
    ''' </summary>
    Private Sub EQGain_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim minDiff As Double, minIndex As Integer
        Dim inputStr, s As String
        Dim currentDiff As Double
        If e.KeyChar = Chr(13) Then
            minDiff = 100000
            minIndex = 0
            inputStr = LCase(sender.Text)
            If Microsoft.VisualBasic.Left(inputStr, 1) = " " Then
                inputStr = Microsoft.VisualBasic.Right(inputStr, inputStr.Length - 1)
            End If
            Dim k As Integer = InStr(inputStr, " ")
            If k <> 0 Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, k - 1)
            End If
            If Microsoft.VisualBasic.Right(inputStr, 2) = "db" Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 2)
            End If
            For i = 0 To sender.Items.Count - 1
                s = Microsoft.VisualBasic.Left(sender.Items(i), sender.Items(i).Length - 2)
                currentDiff = 0
                Try
                    currentDiff = Math.Abs(inputStr - s)
                Catch ex As Exception
                    MsgBox("请输入正确的增益格式，如：12或12db或-12db")
                    Exit Sub
                End Try
                If currentDiff <= minDiff Then
                    minDiff = currentDiff
                    minIndex = i
                End If
            Next
            sender.SelectedIndex = minIndex
        End If
    End Sub

    ''' <summary>
    ''' Q input is neither lowercased nor stripped of a suffix, and each item is compared as it
    ''' stands.
    ''' </summary>
    Private Sub EQQ_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim minDiff, currentDiff As Double, minIndex As Integer
        Dim inputStr As String, s As Object
        If e.KeyChar = Chr(13) Then
            minDiff = 100000
            minIndex = 0
            inputStr = sender.Text
            If Microsoft.VisualBasic.Left(inputStr, 1) = " " Then
                inputStr = Microsoft.VisualBasic.Right(inputStr, inputStr.Length - 1)
            End If
            Dim k As Integer = InStr(inputStr, " ")
            If k <> 0 Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, k - 1)
            End If
            For i = 0 To sender.Items.Count - 1
                s = sender.Items(i)
                currentDiff = 0
                Try
                    ' s holds the item as Object, so the subtraction converts both sides at run
                    ' time; text that cannot convert shows the message.
                    currentDiff = Math.Abs(inputStr - s)
                Catch ex As Exception
                    MsgBox("请输入正确的Q值格式，只能包含数字")
                    Exit Sub
                End Try
                If currentDiff <= minDiff Then
                    minDiff = currentDiff
                    minIndex = i
                End If
            Next
            sender.SelectedIndex = minIndex
        End If
    End Sub

End Class
