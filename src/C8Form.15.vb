' Handles the connection menu, the download of device data over USB or WiFi, and Enter-key and
' focus handling for the EQ editing controls. UsbOpen and WiFiTimer_Tick both fill the shared
' RxBuf, and once a download completes they call InitControlData to load the controls from it.
' USB_OK, WIFI_OK and SendEnable record the link state, and the offline handler clears them. The
' EQ key handlers match typed text to the nearest list item, while EQ_GetFocus and EQ_LostFocus
' bind the focused DomainUpDown to TrackBarAddMus and tag it with a leading space.
Imports System.Net.Sockets
Imports System.Timers
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

#Region "定义局部变量"

    '是否是非手动的数据
    '系统名称
    '总的接收到数据的计数值


    '设置超时要求
    '定义相关的对象
    Dim WiFiTimer_notOK As Boolean

    ''' <summary>
    ''' EQ_GetFocus sets this to 0 when it binds a DomainUpDown to the track bar.
    ''' </summary>
    Dim ControlType As Byte

#End Region

    Private Sub UsbOpen()
        Dim recv_Cmd As Byte()
        Dim i
        Dim result As Integer
        Dim nn As Integer
        ' ReDim(8) gives nine elements, but each read takes only the first eight.
        ReDim recv_Cmd(8)

        EnReceive = False
        CommandBytes(0, 0, 0)
        ' The first write doubles as the presence test: anything other than 8 bytes written within
        ' 1000 ms is treated as no device.
        result = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
        If result <> 8 Then
            MainForm.Text = SysName + "No USB devices, please check whether it has been inserted into the USB device"
            USB_OK = False
            Exit Sub
        Else
            MainForm.Text = SysName + "USB online success"
            USB_OK = True
            InitControl = True
            SendEnable = True '开始手动发送数据
            RxCnt = 0
            Dim k As Integer
            ' There are 110 request/reply rounds, each adding 8 bytes to RxBuf, so a full download
            ' is 880 bytes at RxBuf(0..879).
            For k = 0 To 109 Step 1
                ' The heartbeat counter is reset on every round, so it stays at zero for the whole
                ' download loop.
                WiFiHeartBeatTimer_Cnt = 0
                CommandBytes(5, &HBB, k)
                result = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
                If result <> 8 Then
                    MsgBox("Send data, error! Please check the USB line is pulled out！")
                    ' A failed write here leaves USB_OK True, and RxBuf holds only the blocks read
                    ' before the failure.
                    Exit Sub
                End If
                USBDriver.zyUSBAdv_ReadData(0, recv_Cmd, 8, 1000)
                For nn = 0 To 7 Step 1
                    RxBuf(RxCnt) = recv_Cmd(nn)
                    RxCnt = RxCnt + 1
                Next
                ' RxCnt / 8.8 maps the 880-byte total to a percentage: after 44 rounds RxCnt =
                ' 352, giving 40.0%, and after all 110 rounds it gives 100.0%.
                MainForm.Text = SysName + "The USB data are trying to download, please wait..." + String.Format("{0:0.0}", RxCnt / 8.8) + "%"
            Next

            If DontInitControl = True Then
                ' SendEnable stays False while InitControlData(True, True) runs, and is set back
                ' to True only afterward.
                SendEnable = False
                InitControl = True
                InitControlData(True, True)
                MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
                SendEnable = True
            End If
        End If
    End Sub

    Private Sub 串口联机ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles USB联机.Click
        UsbOpen()
    End Sub

    Private Sub WIFI联机ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WIFI联机.Click
        ' Any running connection thread is aborted before a new one starts, so only one
        ' WifiConnectFun runs at a time.
        If t.IsAlive Then
            t.Abort()
        End If
        t = New Threading.Thread(New Threading.ThreadStart(AddressOf WifiConnectFun))
        Try
            Call t.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub 离线操作ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 离线操作ToolStripMenuItem.Click
        ' The offline command is sent first, while the USB or WiFi link is still open.
        CommandSend(2, &HCC, &HDDDE)
        If WIFI_OK = True Then
            WIFI_OK = False
            ' For WiFi, the socket s is closed and thread t is aborted, so a later WIFI connect
            ' starts fresh.
            s.Close()
            t.Abort()
        End If
        USB_OK = False
        uartWifiStr = "Offline operation"
        adminUserStr = ""
        MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        SendEnable = False
    End Sub

    Private Sub WiFiTimer_Tick(sender As Object, e As EventArgs)
        Dim SystemText As SetTextCallback
        Dim InitControlData As InitData
        Dim test_WifiChose As Boolean
        Dim TextString As String
        SystemText = New SetTextCallback(AddressOf setText)
        InitControlData = New InitData(AddressOf Me.InitControlData)

        Wifi_Cnt = Wifi_Cnt + 1
        ' Ticks 1 to 10 only report progress. On tick 11 the timer stops and the socket data is
        ' processed.
        If (Wifi_Cnt >= 11) Then
            WiFiTimer_notOK = False
            WiFiTimer.Stop()
            Dim ii As Integer
            For ii = 0 To RxLen Step 1
                RxBuf(ii) = 0
            Next

            Dim RxGot As Integer = 0
            ' The loop reads until at least RxLen + 9 bytes have arrived, or until Receive returns
            ' 0 because the peer closed the connection.
            Do While RxGot < RxLen + 9
                Dim n As Integer = s.Receive(RxBuf, RxGot, RxBuf.Length - RxGot, System.Net.Sockets.SocketFlags.None)
                If n = 0 Then Exit Do
                RxGot = RxGot + n
            Loop
            ' SendBuf is rebuilt here so that the first 6 received bytes can be checked against it
            ' as the expected reply header.
            CommandBytes(3, &HBB, &HCCDD)
            test_WifiChose = True
            For ii = 0 To 5 Step 1
                If RxBuf(ii) <> SendBuf(ii) Then
                    test_WifiChose = False
                End If
            Next
            If test_WifiChose = False Then
                TextString = "WIFI online failure, please back online"
                Invoke(SystemText, TextString)
                s.Close()
            Else
                Dim n As Integer
                For n = 0 To RxLen Step 1
                    ' Each byte moves down by 8, which drops the header so that the payload starts
                    ' at RxBuf(0), as InitControlData reads it.
                    RxBuf(n) = RxBuf(n + 8)
                Next
                ' Invoke makes InitControlData and setText run on the form's thread.
                Invoke(InitControlData, True, True)
            End If
        Else
            ' Wifi_Cnt / 0.1 is Wifi_Cnt × 10, so tick 4 shows 40.0% and tick 10 shows 100.0%.
            TextString = "The WIFI data are trying to download, please wait..." + String.Format("{0:0.0}", Wifi_Cnt / 0.1) + "%"
            Invoke(SystemText, TextString)
        End If
    End Sub

    Private Sub 关于ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 关于ToolStripMenuItem.Click
        AboutBox1.ShowDialog()
    End Sub

    Private Sub EQFreq_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim i
        Dim find As Integer
        Dim x_str, y_str As String
        Dim m_sub, m_min As Double
        Dim m_index As Integer
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            m_min = 100000
            m_index = 0

            ' The input is lowercased and one leading space is stripped (EQ_GetFocus adds it).
            ' Anything after the next space is discarded, so " 12 khz" becomes "12".
            x_str = LCase(sender.Text)
            If (Microsoft.VisualBasic.Left(x_str, 1) = " ") Then x_str = Microsoft.VisualBasic.Right(x_str, x_str.Length - 1)
            find = InStr(x_str, " ")
            If (find <> 0) Then
                x_str = Microsoft.VisualBasic.Left(x_str, find - 1)
            End If
            ' Suffix handling turns both "12khz" and "12k" into 12000, and "120hz" into 120.
            If Microsoft.VisualBasic.Right(x_str, 2) = "hz" Then
                x_str = Microsoft.VisualBasic.Left(x_str, x_str.Length - 2)
                If Microsoft.VisualBasic.Right(x_str, 1) = "k" Then
                    x_str = Microsoft.VisualBasic.Left(x_str, x_str.Length - 1)
                    If IsNumeric(x_str) Then x_str = CDbl(x_str) * 1000
                End If
            Else
                If Microsoft.VisualBasic.Right(x_str, 1) = "k" Then
                    x_str = Microsoft.VisualBasic.Left(x_str, x_str.Length - 1)
                    If IsNumeric(x_str) Then x_str = CDbl(x_str) * 1000
                End If
            End If
            For i = 0 To sender.Items.Count - 1
                ' Each item loses its last two characters, so an item "12kHz" becomes "12k" and
                ' then 12000. The "k" check is case-sensitive.
                y_str = Microsoft.VisualBasic.Left(sender.Items(i), sender.Items(i).Length - 2)
                If Microsoft.VisualBasic.Right(y_str, 1) = "k" Then
                    y_str = Microsoft.VisualBasic.Left(y_str, y_str.Length - 1)
                    y_str = CDbl(y_str) * 1000
                End If
                m_sub = 0
                Try
                    m_sub = Math.Abs(CDbl(x_str) - CDbl(y_str))
                Catch ex As Exception
                    MsgBox("请输入正确的频率格式，如：120或120hz或12khz")
                    Exit Sub
                End Try
                ' Because the comparison is <=, a tie picks the later item. Since m_min starts at
                ' 100000, a value farther than that from every item leaves index 0 selected.
                If (m_sub <= m_min) Then
                    m_min = m_sub
                    m_index = i
                End If
            Next
            sender.SelectedIndex = m_index
        End If
    End Sub

    Private Sub EQGain_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim i
        Dim find As Integer
        Dim x_str, y_str As String
        Dim m_sub, m_min As Double
        Dim m_index As Integer
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            m_min = 100000
            m_index = 0

            x_str = LCase(sender.Text)
            If (Microsoft.VisualBasic.Left(x_str, 1) = " ") Then x_str = Microsoft.VisualBasic.Right(x_str, x_str.Length - 1)
            find = InStr(x_str, " ")
            If (find <> 0) Then
                x_str = Microsoft.VisualBasic.Left(x_str, find - 1)
            End If
            ' Only a lowercase "db" suffix is removed, after lowercasing, so "-12dB" becomes -12.
            ' Each item also loses its last two characters before the comparison.
            If Microsoft.VisualBasic.Right(x_str, 2) = "db" Then
                x_str = Microsoft.VisualBasic.Left(x_str, x_str.Length - 2)
            End If
            For i = 0 To sender.Items.Count - 1
                y_str = Microsoft.VisualBasic.Left(sender.Items(i), sender.Items(i).Length - 2)
                m_sub = 0
                Try
                    m_sub = Math.Abs(CDbl(x_str) - CDbl(y_str))
                Catch ex As Exception
                    MsgBox("请输入正确的增益格式，如：12或12db或-12db")
                    Exit Sub
                End Try
                If (m_sub <= m_min) Then
                    m_min = m_sub
                    m_index = i
                End If
            Next
            sender.SelectedIndex = m_index
        End If
    End Sub

    Private Sub EQQ_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim i
        Dim x_str As String
        Dim y_str
        Dim m_sub, m_min As Double
        Dim m_index As Integer
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            m_min = 100000
            m_index = 0

            x_str = sender.Text
            If (Microsoft.VisualBasic.Left(x_str, 1) = " ") Then x_str = Microsoft.VisualBasic.Right(x_str, x_str.Length - 1)
            Dim find As Integer
            find = InStr(x_str, " ")
            If (find <> 0) Then
                x_str = Microsoft.VisualBasic.Left(x_str, find - 1)
            End If
            For i = 0 To sender.Items.Count - 1
                y_str = sender.Items(i)
                m_sub = 0
                Try
                    ' Both operands are converted to numbers at run time. Non-numeric input throws
                    ' and shows the message.
                    m_sub = Math.Abs(x_str - y_str)
                Catch ex As Exception
                    MsgBox("请输入正确的Q值格式，只能包含数字")
                    Exit Sub
                End Try
                If (m_sub <= m_min) Then
                    m_min = m_sub
                    m_index = i
                End If
            Next
            sender.SelectedIndex = m_index
        End If
    End Sub

    Private Sub EQType_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim i As Integer
        Dim x_str As String
        Dim y_str
        Dim m_index As Integer
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            m_index = 0
            x_str = UCase(sender.Text)

            If (Microsoft.VisualBasic.Left(x_str, 1) = " ") Then x_str = Microsoft.VisualBasic.Right(x_str, x_str.Length - 1)
            Dim find As Integer
            find = InStr(x_str, " ")
            If (find <> 0) Then
                x_str = Microsoft.VisualBasic.Left(x_str, find - 1)
            End If
            ' Only the first three items are checked, so the list must have at least three.
            ' StrComp compares the uppercased first typed character with each item's first
            ' character, case-sensitively.
            For i = 0 To 2
                y_str = sender.Items(i)
                Dim Compare As Integer
                Compare = StrComp(Microsoft.VisualBasic.Left(x_str, 1), Microsoft.VisualBasic.Left(y_str, 1))
                If Compare = 0 Then
                    m_index = i
                    Exit For
                Else
                    ' The message appears only after the third item fails to match, including for
                    ' empty input.
                    If i = 2 And Compare <> 0 Then
                        MsgBox("请输入正确的Q值格式，首字母必须是p,l,h中的一个")
                        Exit Sub
                    End If
                End If
            Next
            sender.SelectedIndex = m_index
        End If
    End Sub

    Private Sub EQBypass_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            ' Enter toggles the check box in place of a mouse click.
            sender.checked = Not sender.checked
        End If
    End Sub

    Private Sub EQ_GetFocus(sender As Object, e As EventArgs)
        ' UpDown holds the control bound last time, and nothing is rebound while its selection is
        ' -1.
        If (UpDown.SelectedIndex() = -1) Then
            Exit Sub
        End If
        ' A leading space means this control is already bound, so rebinding is skipped and only
        ' the colour changes.
        If (Microsoft.VisualBasic.Left(sender.text, 1) <> " ") And (sender.GetType.Name = "DomainUpDown") Then
            selIndex = sender.selectedindex
            ControlType = 0
            UpDown = sender
            TrackBarAddMus.Maximum = UpDown.Items.Count - 1
            ' The slider is inverted so that item 0 sits at Maximum. With 21 items and index 5
            ' selected, Maximum = 20, Value = 15, TickFrequency = 10, and MidLb shows item 10.
            TrackBarAddMus.Value = UpDown.Items.Count - 1 - UpDown.SelectedIndex
            TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
            MaxLb.Text = UpDown.Items.Item(0)
            MinLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum)
            MidLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum / 2)
            ' The space prefix is the marker that the key handlers strip and that EQ_LostFocus
            ' removes.
            sender.text = " " & sender.text
        End If
        sender.forecolor = Color.Red
    End Sub

    Private Sub EQ_LostFocus(sender As Object, e As EventArgs)
        ' Undoes EQ_GetFocus: the leading space goes, so the next focus binds the slider again.
        If (Microsoft.VisualBasic.Left(sender.text, 1) = " ") And (sender.GetType.Name = "DomainUpDown") Then
            sender.text = Mid(sender.text, 2)
        End If
        sender.forecolor = Color.Black
    End Sub


End Class
