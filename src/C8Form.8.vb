' Builds 8-byte command frames for the connected unit and sends each one over every enabled link
' (USB, serial port, WiFi socket). The same code collects a fixed-size parameter dump from the
' serial port and hands it to the UI thread. The volume track bars and the EQ band sort both issue
' their commands through CommandSend, which first stores the control state via SaveControlPara
' unless MusicEqData or InitControl is set. Received serial bytes accumulate in RxBuf at RxCnt
' until RxLen + 8 bytes have arrived. The buffer is then shifted and InitControlData runs on the
' form's thread, and EnReceive is cleared so later data is ignored until it is set True again. The
' socket s is shared between CommandSend and the reconnect thread, which replaces it.
Imports System.Data.SqlClient, System.IO, Microsoft.Win32, System.Runtime.InteropServices
Imports System.Threading.Thread, System.Text, System.Net.Sockets, System.Net

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Payload length of the serial dump; a dump counts as complete once RxLen + 8 = 904 bytes have
    ''' been received.
    ''' </summary>
    Private Const RxLen As Integer = 896
    ''' <summary>
    ''' Index of the selected EQ band relative to EQoffset; BubbleSort recomputes it after
    ''' reordering.
    ''' </summary>
    Private EQno As Byte
    ''' <summary>
    ''' Base index into FreqArray, QArray, TypeArray, GainArray and EQBypass for the bands of the
    ''' current page.
    ''' </summary>
    Private EQoffset As Byte
    Private SysName As String
    ''' <summary>
    ''' Next write position in RxBuf for incoming serial bytes; reset to 0 when a dump completes.
    ''' </summary>
    Private RxCnt As Integer
    ''' <summary>
    ''' Selects which panel BubbleSort scrolls: 1 for Panel1, 7 for Panel2; any other value scrolls
    ''' neither.
    ''' </summary>
    Private PageIndex As Byte
    ''' <summary>
    ''' When False, DataReceived returns before reading, so the bytes stay in the port's buffer.
    ''' </summary>
    Private EnReceive As Boolean
    ''' <summary>
    ''' Milliseconds to sleep after a delayed USB send and between swapped control pairs in
    ''' BubbleSort.
    ''' </summary>
    Private Const N4 As Integer = 50
    Const PI As Double = 3.1415926535897931
    Const N As Integer = 960000
    Dim Limiteroffset As Byte
    Dim FirNo As Integer
    Const RevOffset As Integer = 239
    Private Const EchoOffset As Integer = 198
    Private Const MusicOffset As Integer = 265
    Public Const WM_HOTKEY As Integer = &H312
    ''' <summary>
    ''' RxBuf addresses shared by InitControlData and SaveControlPara: the work-mode byte, the
    ''' work-mode-0 bases of the mix blocks (mode 1 sits one byte higher), the first user-key byte.
    ''' </summary>
    Private Const SysOffset As Integer = 667
    Private Const MainOffset As Integer = 356
    Private Const CenOffset As Integer = 505
    Private Const SubOffset As Integer = 439
    Private Const SurOffset As Integer = 583
    Private Const OtherOffset As Integer = 682
    Private Const N2 As Integer = &HE8
    Public MouseDragTimer_cnt = 0

    ''' <summary>
    ''' Current WiFi socket; WifiConnectAgain closes it and replaces it, so CommandSend always reads
    ''' the latest instance.
    ''' </summary>
    Private s As Socket
    ''' <summary>
    ''' Gates the socket path in CommandSend and also decides whether a send exception is reported.
    ''' </summary>
    Private WIFI_OK As Boolean
    ''' <summary>
    ''' Cleared by CommandSend after repeated write failures, which stops all further USB sends.
    ''' </summary>
    Private USB_OK As Boolean
    ''' <summary>
    ''' When True, DataReceived reports download progress in the title; cleared when a dump
    ''' completes.
    ''' </summary>
    Private ReceiveDis As Boolean

    Friend WithEvents EffectMaxVolLb As System.Windows.Forms.Label

    ''' <summary>
    ''' Frames a command into SendBuf(0..7) as FC FD, F, Fn, data high byte, data low byte, FE FF.
    ''' Only the low 16 bits of data are kept, e.g. data = 300 (0x012C) gives the bytes 1 and 44.
    ''' </summary>
    Sub CommandBytes(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)
        SendBuf(0) = 252 '0xFC
        SendBuf(1) = 253 '0xFD
        SendBuf(2) = F
        SendBuf(3) = Fn
        SendBuf(4) = (data >> 8) And 255
        SendBuf(5) = data And 255
        SendBuf(6) = 254 '0xFE
        SendBuf(7) = 255 '0xFF
    End Sub
    ''' <summary>
    ''' Runs on tWifiConnect with port 25000 and the address from settings. The new socket is stored
    ''' in s before connecting, so if Connect fails s holds a closed socket; the next CommandSend
    ''' then sees it as not connected and starts another attempt.
    ''' </summary>
    Private Sub WifiConnectAgain()          '重新连接WiFi
        Dim ipe2 As IPEndPoint = New IPEndPoint(IPAddress.Parse(My.Settings.UnitAddress), 25000)
        If s IsNot Nothing Then s.Close()
        Dim cs As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        s = cs
        Try
            cs.Connect(ipe2)                                            '连接到服务器
        Catch
            cs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Sends the frame over USB, then the serial port, then WiFi, each only while its link flag and
    ''' SendEnable hold, so one frame may go out on several links. Resetting WiFiHeartBeatTimer_Cnt
    ''' records the activity.
    ''' </summary>
    Sub CommandSend(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)
        CommandBytes(F, Fn, data)
        WiFiHeartBeatTimer_Cnt = 0
        ' SaveControlPara runs before the bytes go out; it is skipped while MusicEqData or
        ' InitControl is set.
        If (MusicEqData = False) And (InitControl = False) Then
            SaveControlPara()
        End If
        If (USB_OK And SendEnable) Then
            Dim result As Integer = zyUSBAdv_WriteData(1, SendBuf, 8, 1000)

            ' A short write is retried up to 11 more times. If the last retry still fails, USB is
            ' marked offline and the method returns without trying the serial or WiFi links.
            If result <> 8 Then
                Dim i As Integer
                For i = 0 To 10
                    result = zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
                    If (i = 10) And (result <> 8) Then
                        MsgBox("Send data, error! Please check the USB line is pulled out！")
                        USB_OK = False
                        MainForm.Text = "Current status: offline operation"
                        Return
                    End If
                    If result = 8 Then Exit For
                Next
            End If
            If SendDelay = True Then Sleep(N4)
        End If
        If (SerialPort1.IsOpen And SendEnable) Then
            SerialPort1.Write(SendBuf, 0, 8)
            If SendDelay = True Then Sleep(30)
        End If
        If (WIFI_OK And SendEnable) Then
            Try
                If s.Connected Then
                    s.Send(SendBuf)                                       '向服务器发送数据
                    If SendDelay = True Then Sleep(30)
                Else
                    ' A disconnected socket aborts any reconnect thread still running and starts a
                    ' fresh one, so only one attempt replaces s; the current frame is not resent.
                    If (tWifiConnect.IsAlive) Then
                        tWifiConnect.Abort()
                    End If
                    MsgBox("WIFI connection error, please check whether it is connected" & Company & "network！")
                    tWifiConnect = New System.Threading.Thread(AddressOf WifiConnectAgain)
                    Try
                        tWifiConnect.Start()
                    Catch

                    End Try
                End If
            Catch ex As Exception
                ' Send errors are reported only while WIFI_OK is still set.
                If WIFI_OK Then
                    MsgBox("WIFI send data error: " & ex.Message)
                    Return
                End If
            End Try
        End If

    End Sub
    Sub setText(ByVal [TEXT] As String)
        MainForm.Text = SysName & [TEXT]
    End Sub
    ''' <summary>
    ''' Runs on the serial port's worker thread, so UI updates go through Invoke. byteBuffer has
    ''' numByte + 1 elements because VB array bounds are inclusive; only the first numByte are
    ''' filled.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim numByte As Integer = SerialPort1.BytesToRead                   '获取接收缓冲区中数据的字节数。 
        Dim Data As SetTextCallback = New SetTextCallback(AddressOf setText)  '初始化一个SetTextCallback委托，SetTextCallback是一个自己定义的委托类型。 
        Dim byteBuffer(numByte) As Byte                                     '声明一个临时数组存储当前来的串口数据 
        If (EnReceive = False) Then
            Return
        End If
        SerialPort1.Read(byteBuffer, 0, numByte)                            '读取缓冲数据 
        For iCnt As Integer = 0 To numByte - 1
            RxBuf(RxCnt) = byteBuffer(iCnt)
            RxCnt += 1
        Next iCnt
        ' Once 904 bytes are counted, the dump is moved down 16 bytes so that RxBuf(0) holds the
        ' data InitControlData reads; this copy reads RxBuf up to index 912.
        If RxCnt >= RxLen + 8 Then
            RxCnt = 0
            Dim i As Integer
            For i = 0 To RxLen
                RxBuf(i) = RxBuf(i + 16)
            Next

            Dim deleg As New InitData(AddressOf InitControlData)
            ' Invoke blocks until InitControlData finishes on the UI thread, and only after that
            ' is receiving disabled.
            Me.Invoke(deleg, True, True)
            ReceiveDis = False
            EnReceive = False
        Else
            If (ReceiveDis = True) Then
                ' Progress is RxCnt as a share of 904, e.g. 452 bytes gives 452 / 9.04 = 50.0%.
                Dim msg As String = "The serial data is hard to download, please wait..." & String.Format("{0:0.0}", RxCnt / ((RxLen + 8) / 100)) & "%"
                Me.Invoke(Data, msg)                                            '这样才可 
            End If
        End If
    End Sub
    ''' <summary>
    ''' The sender's Tag picks the channel and role: 0/3/4 are the music level, start level and max;
    ''' 1/5/6 are the same for mic; 2/7/8 for effect. Each level is held at or below its max before
    ''' it is sent with command group 8. Assigning a bar's Value here raises ValueChanged, which
    ''' re-enters this handler with that bar's tag.
    ''' </summary>
    Private Sub VolTrack_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MusicVolTrack.ValueChanged, MusicVolTrack.Scroll, MicVolTrack.ValueChanged, MicVolTrack.Scroll, EffectVolTrack.ValueChanged, EffectVolTrack.Scroll, EffectMaxVolTb.ValueChanged, EffectMaxVolTb.Scroll, MicMaxVolTb.ValueChanged, MicMaxVolTb.Scroll, MusicMaxVolTb.ValueChanged, MusicMaxVolTb.Scroll, EffectStVolTb.ValueChanged, EffectStVolTb.Scroll, MicStVolTb.ValueChanged, MicStVolTb.Scroll, MusicStVolTb.ValueChanged, MusicStVolTb.Scroll
        Dim val = sender.tag
        If val = 0 Then
            If MusicVolTrack.Value > MusicMaxVolTb.Value Then MusicVolTrack.Value = MusicMaxVolTb.Value
            MusicVolLb.Text = CStr(MusicVolTrack.Value)
            CommandSend(&H8, &HD3, MusicVolTrack.Value)
        ElseIf val = 3 Then
            If MusicStVolTb.Value > MusicMaxVolTb.Value Then MusicStVolTb.Value = MusicMaxVolTb.Value
            MusicStVolLb.Text = CStr(MusicStVolTb.Value)
            CommandSend(&H8, &HCD, MusicStVolTb.Value)
        ElseIf val = 4 Then
            ' After a new max is sent, the level and start level are lowered to it if needed and
            ' resent, with 10 ms pauses between the frames.
            MusicMaxVolLb.Text = CStr(MusicMaxVolTb.Value)
            CommandSend(&H8, &HD0, MusicMaxVolTb.Value)
            Sleep(10)
            If MusicVolTrack.Value > MusicMaxVolTb.Value Then
                MusicVolTrack.Value = MusicMaxVolTb.Value
                MusicVolLb.Text = CStr(MusicVolTrack.Value)
                CommandSend(&H8, &HD3, MusicVolTrack.Value)
                Sleep(10)
            End If
            If MusicStVolTb.Value > MusicMaxVolTb.Value Then
                MusicStVolTb.Value = MusicMaxVolTb.Value
                MusicStVolLb.Text = CStr(MusicStVolTb.Value)
                CommandSend(&H8, &HCD, MusicStVolTb.Value)
            End If

        ElseIf val = 1 Then
            If MicVolTrack.Value > MicMaxVolTb.Value Then MicVolTrack.Value = MicMaxVolTb.Value
            MicVolLb.Text = CStr(MicVolTrack.Value)
            CommandSend(&H8, &HD4, MicVolTrack.Value)
        ElseIf val = 5 Then
            If MicStVolTb.Value > MicMaxVolTb.Value Then MicStVolTb.Value = MicMaxVolTb.Value
            MicStVolLb.Text = CStr(MicStVolTb.Value)
            CommandSend(&H8, &HCE, MicStVolTb.Value)
        ElseIf val = 6 Then
            MicMaxVolLb.Text = CStr(MicMaxVolTb.Value)
            CommandSend(&H8, &HD1, MicMaxVolTb.Value)
            Sleep(10)
            If MicVolTrack.Value > MicMaxVolTb.Value Then
                MicVolTrack.Value = MicMaxVolTb.Value
                MicVolLb.Text = CStr(MicVolTrack.Value)
                CommandSend(&H8, &HD4, MicVolTrack.Value)
                Sleep(10)
            End If
            If MicStVolTb.Value > MicMaxVolTb.Value Then
                MicStVolTb.Value = MicMaxVolTb.Value
                MicStVolLb.Text = CStr(MicStVolTb.Value)
                CommandSend(&H8, &HCE, MicStVolTb.Value)
            End If
        ElseIf val = 2 Then
            If EffectVolTrack.Value > EffectMaxVolTb.Value Then EffectVolTrack.Value = EffectMaxVolTb.Value
            EffectVolLb.Text = CStr(EffectVolTrack.Value)
            CommandSend(&H8, &HD5, EffectVolTrack.Value)
        ElseIf val = 7 Then
            If EffectStVolTb.Value > EffectMaxVolTb.Value Then EffectStVolTb.Value = EffectMaxVolTb.Value
            EffectStVolLb.Text = CStr(EffectStVolTb.Value)
            CommandSend(&H8, &HCF, EffectStVolTb.Value)
        ElseIf val = 8 Then
            EffectMaxVolLb.Text = CStr(EffectMaxVolTb.Value)
            CommandSend(&H8, &HD2, EffectMaxVolTb.Value)
            Sleep(10)
            If EffectVolTrack.Value > EffectMaxVolTb.Value Then
                EffectVolTrack.Value = EffectMaxVolTb.Value
                EffectVolLb.Text = CStr(EffectVolTrack.Value)
                CommandSend(&H8, &HD5, EffectVolTrack.Value)
                Sleep(10)
            End If
            If EffectStVolTb.Value > EffectMaxVolTb.Value Then
                EffectStVolTb.Value = EffectMaxVolTb.Value
                EffectStVolLb.Text = CStr(EffectStVolTb.Value)
                CommandSend(&H8, &HCF, EffectStVolTb.Value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reorders the current page's EQ bands by frequency index, largest first, moving Q, type and
    ''' gain with each frequency so each band's settings stay together. A pair is swapped only when
    ''' neither band is bypassed, so a bypassed band never moves and no band passes across it; the
    ''' bands on each side of it are sorted separately.
    ''' </summary>
    Sub BubbleSort()
        Dim swapped As Boolean
        Dim tableIndex As Integer
        Dim i As Integer
        Dim j As Integer
        Dim tmp(4)
        Dim tmp1 As Integer
        ' Remembers the selected band's frequency index so the selection can be found again after
        ' the swaps.
        tmp1 = FreqArray(EQno + EQoffset).SelectedIndex
        ' 此循环控制比较的次数
        For i = 0 To EQcnt - 2
            swapped = False
            ' 此循环控制一趟比较中，两两进行比较的次数
            For j = 0 To EQcnt - i - 2
                If ((FreqArray.Item(j + EQoffset).SelectedIndex < FreqArray.Item(j + 1 + EQoffset).SelectedIndex) And (Not EQBypass(j + EQoffset)) And (Not EQBypass(j + 1 + EQoffset))) Then
                    tmp(0) = FreqArray.Item(j + EQoffset).SelectedIndex
                    FreqArray.Item(j + EQoffset).SelectedIndex = FreqArray.Item(j + 1 + EQoffset).SelectedIndex
                    ' A pause of N4 ms separates the two assignments of each swapped pair.
                    Sleep(N4)
                    FreqArray.Item(j + 1 + EQoffset).SelectedIndex = tmp(0)
                    tmp(1) = QArray.Item(j + EQoffset).SelectedIndex
                    QArray.Item(j + EQoffset).SelectedIndex = QArray.Item(j + 1 + EQoffset).SelectedIndex
                    Sleep(N4)
                    QArray.Item(j + 1 + EQoffset).SelectedIndex = tmp(1)
                    tmp(2) = TypeArray.Item(j + EQoffset).SelectedIndex
                    TypeArray.Item(j + EQoffset).SelectedIndex = TypeArray.Item(j + 1 + EQoffset).SelectedIndex
                    Sleep(N4)
                    TypeArray.Item(j + 1 + EQoffset).SelectedIndex = tmp(2)
                    tmp(3) = GainArray.Item(j + EQoffset).SelectedIndex
                    GainArray.Item(j + EQoffset).SelectedIndex = GainArray.Item(j + 1 + EQoffset).SelectedIndex
                    Sleep(N4)
                    GainArray.Item(j + 1 + EQoffset).SelectedIndex = tmp(3)
                    swapped = True
                End If
            Next j

            ' 如果比较一趟后，未发生一次交换数据，
            ' 那么待排序列已有序，不必再进行下一趟
            ' 检查比较，即跳出比较趟数控制的循环
            If swapped = False Then
                Exit For
            End If
        Next i

        ' Every band is checked, so if two bands share the remembered frequency index the later
        ' one becomes selected.
        For tableIndex = 0 To EQcnt - 1
            If FreqArray.Item(tableIndex + EQoffset).SelectedIndex = tmp1 Then EQno = tableIndex
        Next

        For j = 0 To EQcnt - 1
            FreqArray.Item(j + EQoffset).forecolor = Color.Black
            TypeArray.Item(j + EQoffset).forecolor = Color.Black
            QArray.Item(j + EQoffset).forecolor = Color.Black
            GainArray.Item(j + EQoffset).forecolor = Color.Black
        Next
        FreqArray.Item(EQno + EQoffset).forecolor = Color.Red
        TypeArray.Item(EQno + EQoffset).forecolor = Color.Red
        QArray.Item(EQno + EQoffset).forecolor = Color.Red
        GainArray.Item(EQno + EQoffset).forecolor = Color.Red
        If PageIndex = 1 Then
            If EQno >= 7 Then
                Panel1.AutoScrollMinSize = New Size(1, 1)
                ' From band 7 on, the panel scrolls to Y = 21 * (EQno - 6) + (EQno - 7) so the
                ' selected row stays in view, e.g. EQno 9 gives 63 + 2 = 65.
                Panel1.AutoScrollPosition = New Point(0, (21 * (EQno - 6)) + (EQno - 7))
            Else
                Panel1.AutoScrollMinSize = New Size(1, 1)
                Panel1.AutoScrollPosition = New Point(0, 0)
            End If
        ElseIf PageIndex = 7 Then
            If EQno >= 7 Then
                Panel2.AutoScrollMinSize = New Size(1, 1)
                Panel2.AutoScrollPosition = New Point(0, (21 * (EQno - 6)) + (EQno - 7))
            Else
                Panel2.AutoScrollMinSize = New Size(1, 1)
                Panel2.AutoScrollPosition = New Point(0, 0)
            End If
        End If

        ' Rect(20) and Rect(21) bracket the selected point horizontally by its Q index plus 10,
        ' e.g. X 100 with Q index 5 gives 85 and 115.
        Rect(20).X = Rect(EQno).X - (QArray.Item(EQno + EQoffset).SelectedIndex) - 10
        Rect(21).X = Rect(EQno).X + (QArray.Item(EQno + EQoffset).SelectedIndex) + 10

        ' 180 minus the gain index sets where the markers go. Exactly 120 (gain index 60) moves
        ' both to -10, off the drawing; above 120 puts them 21 below the point; below 120 puts
        ' them 21 above it.
        tmp(0) = 180 - GainArray.Item(EQno + EQoffset).SelectedIndex
        If tmp(0) = 120 Then
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        ElseIf tmp(0) > 120 Then
            Rect(20).Y = Rect(EQno).Y + 21
            Rect(21).Y = Rect(EQno).Y + 21
        Else
            Rect(20).Y = Rect(EQno).Y - 21
            Rect(21).Y = Rect(EQno).Y - 21
        End If
        ' The response is redrawn only after the order, selection and markers are final.
        DrawFreqResponse()
    End Sub
End Class
