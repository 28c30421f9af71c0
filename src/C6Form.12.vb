' Drives the mixer window's work-mode switching, its preset file lists and the WiFi link. The
' enable helpers switch groups of controls on or off. The mode handler keeps five mode combo boxes
' in step, rebuilds the controls and sends the mode. WifiConnectFun runs on a worker thread,
' reports status through Invoke and setText, and checks an 8-byte echo before asking for the full
' parameter set; the eleventh tick of WiFiTimer then loads that reply into RxBuf and passes it to
' InitControlData. SendBuf, RxBuf, the socket s, WIFI_OK and SendEnable are shared by these
' methods, CommandBytes and the frame senders.
Imports System.Threading

Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called with 0 or 1, which VB converts to False or True. The limiter arrays are walked at
    ''' slots 1 to 4 and DelayArray at 0 to 5, so only those slots are switched.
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
    ''' The Static counter x keeps its value between calls. Every call copies the sender's selection
    ''' to all five mode combos. Only when x reaches 5, outside InitControl, is the mode committed
    ''' and x reset, so calls 1 to 4 only keep the boxes in step.
    ''' </summary>
    Private Sub WorkMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Static x As Object = 0
        Dim WorkModeCombo As ComboBox
        Dim index As Integer

        For index = 0 To 4
            WorkModeCombo = WorkModeArray(index)
            WorkModeCombo.SelectedIndex = WorkModeArray(sender.tag).SelectedIndex
        Next
        ' Combo is the combo box that last took focus through AllComboBox_GotFocus, so the
        ' fine-adjust track bar follows that box, not the mode box.
        TrackBarAddMus.Value = Combo.SelectedIndex

        x += 1
        If (x >= 5 And Not InitControl) Then
            x = 0
            WorkMode = MainWorkMode.SelectedIndex
            RxBuf(562) = WorkMode
            ' SendEnable is cleared while InitControlData rebuilds the controls and set again
            ' before the mode command. The send routines in this file write to a link only while
            ' it is set.
            SendEnable = 0
            InitControlData(0, 0)
            MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
            SendEnable = 1
            CommandSend(8, &HD6, MainWorkMode.SelectedIndex)

            ' In automatic mode (0) the disco controls are disabled. Modes 1 (sing) and 2 (disco)
            ' enable them.
            If WorkMode = 0 Then
                HelpTool.SetToolTip(MusicWorkMode, "自动模式：当话筒有信号输入时，效果器自动切到‘唱歌模式’，无信号时则切到‘的士高模式’")
                EnableDiscoControl(0)
            ElseIf WorkMode = 1 Then
                HelpTool.SetToolTip(MusicWorkMode, "唱歌模式：此套参数适合唱歌用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(1)
            ElseIf WorkMode = 2 Then
                HelpTool.SetToolTip(MusicWorkMode, "的士高模式：此套参数适合的士高或热舞用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills two lists from the files in DefaultPath in two passes. Names whose text after the last
    ''' dot is exactly lc or 1 (case-sensitive) go to ListView1; those ending in lcAll go to
    ''' ListView3. Each row holds a 1-based number, the file name and the full path, and Index
    ''' counts only added rows, so Items(Index) is the row just added. Example: C:\p\a.lc gives the
    ''' name a.lc and the extension lc. A name with no dot makes InStrRev return 0, so Mid starts at
    ''' 1 and the whole name is compared.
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
            Ext = Mid(Lcfile, InStrRev(Lcfile, ".") + 1)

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

    Public Sub EnableKeyControl(ByVal en As Boolean)
        SelectUserAdminModeGroup.Enabled = en
        KeyChangeGrp.Enabled = en
    End Sub

    ''' <summary>
    ''' Switches the controls behind the administrator lock: five limiter groups, six delay
    ''' controls, both preset groups and the five work-mode combos.
    ''' </summary>
    Public Sub UserAdminUnlockEnable(ByVal en As Boolean)
        Dim temp As ComboBox
        Dim Index As Integer
        '去除管理员锁定
        MicLimGrp.Enabled = en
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

    Public Sub EnableAllControl(ByVal en As Boolean)
        MusicGrp.Enabled = en
        MicGrp.Enabled = en
        EffectGrp.Enabled = en
        MainGrp.Enabled = en
        SubGrp.Enabled = en
        CenGrp.Enabled = en
        SurGrp.Enabled = en
        VolSetGrp.Enabled = en
        PcPresetGrp.Enabled = en
        ChangeL6PresetGrp.Enabled = en
        KeyChangeGrp.Enabled = en
    End Sub

    ''' <summary>
    ''' Sends a heartbeat on every fourth tick: the count runs 1, 2, 3, 4, is reset at 4, and
    ''' CommandBytes(0, 0, 0) refills SendBuf. Only a connected WiFi socket gets it, and a failed
    ''' send is dropped so the next heartbeat tries again.
    ''' </summary>
    Private Sub WiFiHeartBeatTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        WiFiHeartBeatTimer_Cnt = WiFiHeartBeatTimer_Cnt + 1
        If WiFiHeartBeatTimer_Cnt > 3 Then  '发送心跳包
            WiFiHeartBeatTimer_Cnt = 0
            CommandBytes(0, 0, 0)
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
    ''' Elapsed of a System.Timers.Timer runs on a pool thread, hence the Invoke. Invoke needs a
    ''' live window handle, so a disposed form or one without a handle is skipped. Stopping after
    ''' the first tick makes this a one-shot that writes the normal status text six seconds after a
    ''' failed ping.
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

    Sub WifiConnectFun()
        Dim strData As String
        Dim d As New SetTextCallback(AddressOf setText)
        Dim d2 As New InitData(AddressOf InitControlData)
        ' The unit's address comes from the settings, with port 25000. The ping runs only when a
        ' network is available; otherwise Result stays False and the failure path runs.
        Dim endPoint As New System.Net.IPEndPoint(System.Net.IPAddress.Parse(My.Settings.UnitAddress), 25000)
        Dim Result As Boolean
        EnReceive = False
        strData = "WIFI try online..."
        Me.Invoke(d, New Object() {strData})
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
            WiFiTimer1 = New System.Timers.Timer(6000)
            AddHandler WiFiTimer1.Elapsed, AddressOf WiFiTimer1_Tick
            If (WiFiTimer1.Enabled = False) Then
                WiFiTimer1.Start()
            End If
            Exit Sub
        End If
        SendEnable = True
        ' CommandBytes(6, &HBB, 0) builds the link request in SendBuf. Receive then blocks this
        ' worker thread until the unit answers or the socket fails.
        CommandBytes(6, &HBB, 0)
        Try
            s.Send(SendBuf)              ' 发送命令
            s.Receive(RxBuf)            ' 接收数据
        Catch
            strData = "WIFI online failure, please online again"
            Me.Invoke(d, New Object() {strData})
            s.Close()
            Exit Sub
        End Try
        ' SendBuf is overwritten with the expected reply, so the first 8 bytes of RxBuf must equal
        ' the frame that CommandBytes(&HCC, &HDD, &HEEFF) builds.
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
        Else '应答出错处理
            strData = "WIFI online failure, please online again"
            Me.Invoke(d, New Object() {strData})
            WIFI_OK = False
            s.Close()
            Exit Sub
        End If
        ' The parameter download is only requested here. Its reply is read by WiFiTimer_Tick on
        ' its eleventh 10 ms tick, about 110 ms later.
        CommandBytes(5, &HBB, 0)
        s.Send(SendBuf)              ' 发送命令
        WiFiTimer = New System.Timers.Timer(10)
        AddHandler WiFiTimer.Elapsed, AddressOf WiFiTimer_Tick
        If (WiFiTimer.Enabled = False) Then
            WiFiTimer.Start()
            Wifi_Cnt = 0
        End If
        SendEnable = False
    End Sub

    ''' <summary>
    ''' Ticks 1 to 10 show progress as Wifi_Cnt / 0.1, so tick 4 shows 40.0%. Tick 11 stops the
    ''' timer and collects RxLen + 9 bytes: an 8-byte header plus payload bytes 0 to RxLen. The
    ''' first 6 bytes must match CommandBytes(3, &amp;HBB, &amp;HCCDD). The payload is then moved
    ''' down 8 places, and InitControlData(True, True) runs on the UI thread before RxFinish is set.
    ''' </summary>
    Private Sub WiFiTimer_Tick(sender As Object, e As EventArgs)

        Dim strData As String
        Dim d As New SetTextCallback(AddressOf setText)
        Dim ACK_OK As Boolean = True
        Dim d2 As New InitData(AddressOf InitControlData)
        Wifi_Cnt = Wifi_Cnt + 1
        If Wifi_Cnt >= 11 Then
            WiFiTimer.Stop()
            ' Clearing this range first means a short read leaves zeros there instead of old
            ' parameters.
            For i As Integer = 0 To RxLen
                RxBuf(i) = 0
            Next
            Dim RxGot As Integer = 0
            Do While RxGot < RxLen + 9
                ' One Receive can return fewer bytes than asked, so the loop keeps appending at
                ' RxGot. A return of 0 means the peer closed and ends the loop early.
                Dim n As Integer = s.Receive(RxBuf, RxGot, RxBuf.Length - RxGot, System.Net.Sockets.SocketFlags.None)                ' 接收数据
                If n = 0 Then Exit Do
                RxGot = RxGot + n
            Loop
            CommandBytes(&H3, &HBB, &HCCDD)
            ACK_OK = True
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
            For i As Integer = 0 To RxLen
                RxBuf(i) = RxBuf(i + 8)
            Next
            Me.Invoke(d2, New Object() {True, True})
            RxFinish = True

        Else
            strData = "The WIFI data are trying to download, please wait..." + String.Format("{0:0.0}", (Wifi_Cnt / 0.1)) + "%"
            Me.Invoke(d, New Object() {strData})
        End If
    End Sub

    '******************************************************************************
    '函数名称：Me.CommandSend_ModifyModeName(ByVal xx As Byte, ByVal data As Byte())
    '函数功能：首先将命令填入发送队列中，若USB或WIFI连接正常，则直接立即发送，否则在串口中断到来时，再发送
    '输入参数：命令操作码，命令字需要修改的参数值
    '输出参数：无
    '******************************************************************************
    Public Sub CommandSend_ModifyModeName(ByVal xx As Byte, ByVal data As Byte())
        ' The frame is 8 bytes: FC FD, the opcode, four data bytes, then FF. data needs at least
        ' four elements.
        SendBuf(0) = &HFC
        SendBuf(1) = &HFD
        SendBuf(2) = xx
        SendBuf(3) = data(0)
        SendBuf(4) = data(1)
        SendBuf(5) = data(2)
        SendBuf(6) = data(3)
        SendBuf(7) = &HFF

        If ((MusicEqData = False) And (InitControl = False)) Then
            SaveControlPara()
        End If

        ' Every open link gets the frame.
        If ((SerialPort1.IsOpen) And SendEnable) Then
            SerialPort1.Write(SendBuf, 0, 8)
            If (SendDelay = True) Then
                Thread.Sleep(30)
            End If
        End If

        If (WIFI_OK And SendEnable) Then

            Try
                If s.Connected Then
                    s.Send(SendBuf)
                    If (SendDelay = True) Then
                        Thread.Sleep(30)
                    End If
                Else
                    ' A dropped socket does not get this frame. Instead, any running reconnect
                    ' thread is aborted, and WifiConnectAgain starts on a new thread once the
                    ' message box is closed.
                    If tWifiConnect.IsAlive Then tWifiConnect.Abort()
                    MsgBox("WIFI connection error, please check whether it is connected with the'LanriRel'network！")
                    tWifiConnect = New Thread(New ThreadStart(AddressOf WifiConnectAgain))
                    Try
                        tWifiConnect.Start()
                    Catch
                        Exit Sub
                    End Try
                End If

            Catch ex As Exception
                If WIFI_OK Then
                    MsgBox("WIFI send data error: " & ex.Message)
                    Exit Sub
                End If
            End Try
        End If

    End Sub

End Class
