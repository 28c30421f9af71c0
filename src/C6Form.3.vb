' Builds fixed eight-byte control frames and sends them to the unit over the serial port and, when
' WIFI_OK is set, over a TCP socket, and collects a bulk parameter dump from the serial port.
' CommandBytes fills the shared SendBuf, and CommandSend transmits it and resets the heartbeat
' counter. The volume slider handler clamps each level to its maximum before sending it. Serial
' bytes pile up in RxBuf until 800 arrive, then are shifted down by 16 and handed to
' InitControlData on the UI thread. BubbleSort reorders equalizer bands, re-highlights the
' selected band, places its markers and redraws the response.
Imports System.IO.Ports
Imports System.Threading
Imports System.Net.Sockets
Imports TrackBarEx
Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parallel per-band control lists: the same index in all four lists is one band, and the
    ''' current group starts at EQoffset.
    ''' </summary>
    Private FreqArray As New ArrayList
    Private GainArray As New ArrayList
    Private QArray As New ArrayList
    Private TypeArray As New ArrayList
    ''' <summary>
    ''' BubbleSort uses Rect(EQno) as the selected band's handle and Rect(20) and Rect(21) as the
    ''' two markers placed around it.
    ''' </summary>
    Dim Rect(21) As Rectangle
    Dim EQBypass(50) As Boolean
    ''' <summary>
    ''' EQno is the selected band relative to EQoffset, and EQcnt is how many bands the current
    ''' group holds.
    ''' </summary>
    Dim EQno, EQcnt, EQoffset As Byte
    ''' <summary>
    ''' Holds serial bytes gathered across DataReceived events; RxCnt is the next write position.
    ''' </summary>
    Dim RxBuf(2047) As Byte
    Dim SendEnable As Boolean
    Dim SendDelay As Boolean
    Dim InitControl As Boolean = True
    Dim SysName As String
    Dim MusicEqData
    ''' <summary>
    ''' Last index copied by the post-receive shift, so 774 bytes move down, read from indexes 16
    ''' through 789.
    ''' </summary>
    Const RxLen = 773
    Dim RxCnt As Integer
    Dim PageIndex As Byte
    ''' <summary>
    ''' Frame layout: FC FD header, function byte, sub-function byte, two data bytes high first, FE
    ''' FF trailer.
    ''' </summary>
    Dim SendBuf() As Byte = New Byte(7) {252, 253, 0, 0, 0, 0, 254, 255}

    Sub CommandBytes(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)
        SendBuf(0) = &HFC
        SendBuf(1) = &HFD
        SendBuf(2) = F
        SendBuf(3) = Fn
        ' Only the low 16 bits of data are sent; for example 300 (0x012C) gives bytes 0x01 then
        ' 0x2C.
        SendBuf(4) = (data >> 8) And &HFF
        SendBuf(5) = data And &HFF
        SendBuf(6) = &HFE
        SendBuf(7) = &HFF
    End Sub

    ''' <summary>
    ''' A finished Thread cannot be restarted, so CommandSend creates a new one before each
    ''' reconnect attempt.
    ''' </summary>
    Dim tWifiConnect As New Thread(AddressOf WifiConnectAgain)
    Dim EnReceive As Boolean
    Dim RxFinish As Boolean

    Dim s As Socket
    Dim WIFI_OK As Boolean
    Dim WiFiHeartBeatTimer_Cnt
    ''' <summary>
    ''' Closes any earlier socket and stores the new one in s before connecting, so CommandSend
    ''' always checks the latest socket; if Connect fails, s keeps the closed socket, Connected
    ''' stays False, and the next send starts another attempt.
    ''' </summary>
    Private Sub WifiConnectAgain()
        ' Connect to a remote device.
        Dim ipep As New System.Net.IPEndPoint( _
          Net.IPAddress.Parse(My.Settings.UnitAddress), 25000)

        ' Create a TCP/IP socket.
        If s IsNot Nothing Then s.Close()
        Dim cs As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        s = cs

        ' Connect the socket to the remote endpoint. Catch any errors.
        Try
            cs.Connect(ipep)
        Catch
            cs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Order: fill SendBuf, reset the heartbeat count, save control parameters unless MusicEqData
    ''' is set or the form is still initializing, then write to serial, then to WiFi.
    ''' </summary>
    Sub CommandSend(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)
        CommandBytes(F, Fn, data)
        WiFiHeartBeatTimer_Cnt = 0
        If MusicEqData = False And Not InitControl Then SaveControlPara()
        If SerialPort1.IsOpen And SendEnable Then
            Try
                SerialPort1.Write(SendBuf, 0, 8)
            Catch
                MsgBox("串口出错，请重新联机！")
                ' A serial write failure returns here, so the WiFi send below is skipped for this
                ' frame.
                Exit Sub
            End Try
            ' With SendDelay set, each send blocks the calling thread for 60 ms after writing.
            If SendDelay Then Thread.Sleep(60)
        End If

        If WIFI_OK And SendEnable Then
            Try
                ' When the socket is not connected, this frame is dropped rather than queued, and
                ' a background reconnect is started.
                If s.Connected Then
                    s.Send(SendBuf)
                    If SendDelay Then Thread.Sleep(60)

                Else
                    If tWifiConnect.IsAlive Then tWifiConnect.Abort()
                    MsgBox("WIFI连接出错，请检查是否还连接'RENLANIA'网络！")
                    tWifiConnect = New Thread(AddressOf WifiConnectAgain)
                    Try
                        tWifiConnect.Start()
                    Catch
                        Exit Sub
                    End Try
                End If
            Catch ex As Exception
                ' Send errors are shown only while WIFI_OK is still set.
                If WIFI_OK = True Then
                    MsgBox("WIFI send data error: " & ex.Message)
                    Exit Sub
                End If
            End Try
        End If
    End Sub
    Sub setText(ByVal TEXT As String)
        MainForm.Text = SysName + TEXT
    End Sub
    Dim ReceiveDis As Boolean
    ''' <summary>
    ''' Runs on the serial port's worker thread, so all form updates go through Invoke. While
    ''' EnReceive is False nothing is read and the bytes stay in the port's buffer.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        Dim len As Integer
        Dim atr() As Byte
        Dim i As Integer
        len = SerialPort1.BytesToRead
        Dim fun As New SetTextCallback(AddressOf setText)

        ' ReDim gives len + 1 elements, one more than Read fills.
        ReDim atr(len)
        If EnReceive Then
            SerialPort1.Read(atr, 0, len)
            For i = 0 To len - 1
                RxBuf(RxCnt) = atr(i)
                RxCnt = RxCnt + 1
            Next
            ' After 800 bytes the first 16 are dropped: RxBuf(0) takes RxBuf(16) and RxBuf(773)
            ' takes RxBuf(789). The controls are then loaded once and receiving stops until
            ' EnReceive is set again.
            If RxCnt >= 800 Then
                RxCnt = 0
                For i = 0 To RxLen
                    RxBuf(i) = RxBuf(i + 16)
                Next
                RxFinish = True
                Dim initCallback As New InitData(AddressOf InitControlData)
                Invoke(initCallback, True, True)
                ReceiveDis = False
                EnReceive = False
            ElseIf ReceiveDis Then
                Dim msg As String
                ' Progress is RxCnt / 8.01, so 400 bytes shows 49.9%.
                msg = "The serial data is hard to download, please wait..." + String.Format("{0:0.0}", RxCnt / 8.01) + "%"
                Invoke(fun, New Object() {msg})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each control's Tag chooses the case: 0, 1 and 2 are the music, mic and effect levels, 3, 5
    ''' and 7 the St levels, and 4, 6 and 8 their maximums. Setting Value in code raises
    ''' ValueChanged and re-enters this handler, and a user drag raises both Scroll and
    ''' ValueChanged, so one command can be sent twice.
    ''' </summary>
    Private Sub VolTrack_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MusicVolTrack.Scroll, MicVolTrack.Scroll, EffectVolTrack.Scroll, EffectMaxVolTb.Scroll, MicMaxVolTb.Scroll, MusicMaxVolTb.Scroll, EffectStVolTb.Scroll, MicStVolTb.Scroll, MusicStVolTb.Scroll, _
        MusicVolTrack.ValueChanged, MicVolTrack.ValueChanged, EffectVolTrack.ValueChanged, EffectMaxVolTb.ValueChanged, MicMaxVolTb.ValueChanged, MusicMaxVolTb.ValueChanged, EffectStVolTb.ValueChanged, MicStVolTb.ValueChanged, MusicStVolTb.ValueChanged
        Dim i

        i = sender.tag

        Select Case i

            Case 0
                ' Level clamp: with a maximum of 20, a drag to 25 snaps back to 20 and 20 is sent.
                If (MusicVolTrack.Value > MusicMaxVolTb.Value) Then
                    MusicVolTrack.Value = MusicMaxVolTb.Value
                End If
                MusicVolLb.Text = MusicVolTrack.Value
                CommandSend(8, 211, MusicVolTrack.Value)
            Case 3
                If (MusicStVolTb.Value > MusicMaxVolTb.Value) Then
                    MusicStVolTb.Value = MusicMaxVolTb.Value
                End If
                MusicStVolLb.Text = MusicStVolTb.Value
                CommandSend(8, 205, MusicStVolTb.Value)
            Case 4
                MusicMaxVolLb.Text = MusicMaxVolTb.Value
                ' The new maximum is sent first. After a 30 ms pause, any level above it is
                ' lowered and resent, so the unit never ends with a level above its limit.
                CommandSend(8, 208, MusicMaxVolTb.Value)
                Thread.Sleep(30)
                If (MusicVolTrack.Value > MusicMaxVolTb.Value) Then
                    MusicVolTrack.Value = MusicMaxVolTb.Value
                    MusicVolLb.Text = MusicVolTrack.Value
                    CommandSend(8, 211, MusicVolTrack.Value)
                    Thread.Sleep(30)
                End If
                If (MusicStVolTb.Value > MusicMaxVolTb.Value) Then
                    MusicStVolTb.Value = MusicMaxVolTb.Value
                    MusicStVolLb.Text = MusicStVolTb.Value
                    CommandSend(8, 205, MusicStVolTb.Value)
                End If
            Case 1
                If (MicVolTrack.Value > MicMaxVolTb.Value) Then
                    MicVolTrack.Value = MicMaxVolTb.Value
                End If
                MicVolLb.Text = MicVolTrack.Value
                CommandSend(8, 212, MicVolTrack.Value)
            Case 5
                If (MicStVolTb.Value > MicMaxVolTb.Value) Then
                    MicStVolTb.Value = MicMaxVolTb.Value
                End If
                MicStVolLb.Text = MicStVolTb.Value
                CommandSend(8, 206, MicStVolTb.Value)
            Case 6
                MicMaxVolLb.Text = MicMaxVolTb.Value
                CommandSend(8, 209, MicMaxVolTb.Value)
                Thread.Sleep(30)
                If (MicVolTrack.Value > MicMaxVolTb.Value) Then
                    MicVolTrack.Value = MicMaxVolTb.Value
                    MicVolLb.Text = MicVolTrack.Value
                    CommandSend(8, 212, MicVolTrack.Value)
                    Thread.Sleep(30)
                End If
                If (MicStVolTb.Value > MicMaxVolTb.Value) Then
                    MicStVolTb.Value = MicMaxVolTb.Value
                    MicStVolLb.Text = MicStVolTb.Value
                    CommandSend(8, 206, MicStVolTb.Value)
                End If
            Case 2
                If (EffectVolTrack.Value > EffectMaxVolTb.Value) Then
                    EffectVolTrack.Value = EffectMaxVolTb.Value
                End If
                EffectVolLb.Text = EffectVolTrack.Value
                CommandSend(8, 213, EffectVolTrack.Value)
            Case 7
                If (EffectStVolTb.Value > EffectMaxVolTb.Value) Then
                    EffectStVolTb.Value = EffectMaxVolTb.Value
                End If
                EffectStVolLb.Text = EffectStVolTb.Value
                CommandSend(8, 207, EffectStVolTb.Value)
            Case 8
                EffectMaxVolLb.Text = EffectMaxVolTb.Value
                CommandSend(8, 210, EffectMaxVolTb.Value)
                Thread.Sleep(30)
                If (EffectVolTrack.Value > EffectMaxVolTb.Value) Then
                    EffectVolTrack.Value = EffectMaxVolTb.Value
                    EffectVolLb.Text = EffectVolTrack.Value
                    CommandSend(8, 213, EffectVolTrack.Value)
                    Thread.Sleep(30)
                End If
                If (EffectStVolTb.Value > EffectMaxVolTb.Value) Then
                    EffectStVolTb.Value = EffectMaxVolTb.Value
                    EffectStVolLb.Text = EffectStVolTb.Value
                    CommandSend(8, 207, EffectStVolTb.Value)
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Bubble-sorts the current group so frequency indexes fall from left to right. Only adjacent
    ''' pairs where neither band is bypassed are swapped, so a bypassed band keeps its slot and
    ''' blocks movement across it. The pass loop exits early once a pass makes no swap.
    ''' </summary>
    Sub BubbleSort()
        Dim swapped As Boolean
        Dim i, Last, j, SelFreq As Integer
        Dim temp(4)
        ' Last = EQcnt - 2 makes the inner loop compare pairs (i, i + 1) up to the final band.
        Last = EQcnt - 2
        ' The selected band's frequency index is kept so the selection can follow that band after
        ' swaps.
        SelFreq = CInt(FreqArray(EQno + EQoffset).SelectedIndex)

        For j = 0 To Last
            swapped = False
            For i = 0 To Last - j
                ' A swap moves the frequency, Q, type and gain of the two bands together, keeping
                ' the four lists aligned.
                If (FreqArray(i + EQoffset).SelectedIndex < FreqArray(i + 1 + EQoffset).SelectedIndex) And Not EQBypass(i + EQoffset) And Not EQBypass(i + 1 + EQoffset) Then
                    temp(0) = FreqArray(i + EQoffset).SelectedIndex
                    FreqArray(i + EQoffset).SelectedIndex = FreqArray(i + 1 + EQoffset).SelectedIndex
                    Thread.Sleep(30)
                    FreqArray(i + 1 + EQoffset).SelectedIndex = temp(0)
                    temp(1) = QArray(i + EQoffset).SelectedIndex
                    QArray(i + EQoffset).SelectedIndex = QArray(i + 1 + EQoffset).SelectedIndex
                    Thread.Sleep(30)
                    QArray(i + 1 + EQoffset).SelectedIndex = temp(1)
                    temp(2) = TypeArray(i + EQoffset).SelectedIndex
                    TypeArray(i + EQoffset).SelectedIndex = TypeArray(i + 1 + EQoffset).SelectedIndex
                    Thread.Sleep(30)
                    TypeArray(i + 1 + EQoffset).SelectedIndex = temp(2)
                    temp(3) = GainArray(i + EQoffset).SelectedIndex
                    GainArray(i + EQoffset).SelectedIndex = GainArray(i + 1 + EQoffset).SelectedIndex
                    Thread.Sleep(30)
                    GainArray(i + 1 + EQoffset).SelectedIndex = temp(3)
                    swapped = True
                End If
            Next i
            If swapped = False Then
                Exit For
            End If
        Next j
        ' Finds the selected band's new position; if two bands share a frequency index, the last
        ' match wins.
        For i = 0 To EQcnt - 1
            If FreqArray(i + EQoffset).SelectedIndex = SelFreq Then
                EQno = i
            End If
        Next
        ' Every band in the group is reset to black, then the selected band's four controls are
        ' painted red.
        For j = 0 To EQcnt - 1
            FreqArray(j + EQoffset).forecolor = Color.Black
            TypeArray(j + EQoffset).forecolor = Color.Black
            QArray(j + EQoffset).forecolor = Color.Black
            GainArray(j + EQoffset).forecolor = Color.Black
        Next
        FreqArray(EQno + EQoffset).forecolor = Color.Red
        TypeArray(EQno + EQoffset).forecolor = Color.Red
        QArray(EQno + EQoffset).forecolor = Color.Red
        GainArray(EQno + EQoffset).forecolor = Color.Red
        ' On page 1, scrolls Panel1 so the selected row stays in view; for EQno 9 the position is
        ' 21 * 3 + 2 = 65.
        If PageIndex = 1 Then
            If EQno >= 7 Then
                Panel1.AutoScrollMinSize = New System.Drawing.Size(1, 1)
                Panel1.AutoScrollPosition = New System.Drawing.Point(0, 21 * (EQno - 6) + EQno - 7)
            Else
                Panel1.AutoScrollMinSize = New System.Drawing.Size(1, 1)
                Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
            End If
        End If
        ' The markers sit on each side of the handle at the Q index plus 10; with X 100 and Q
        ' index 5 they land at 85 and 115.
        Rect(20).X = Rect(EQno).X - QArray(EQno + EQoffset).SelectedIndex - 10
        Rect(21).X = Rect(EQno).X + QArray(EQno + EQoffset).SelectedIndex + 10
        Dim AngleTemp
        ' A gain index of 60 gives 120, which parks both markers off-screen at (-10, -10). A gain
        ' index below 60 puts them 21 below the handle, and above 60 puts them 21 above it.
        AngleTemp = 180 - GainArray(EQno + EQoffset).SelectedIndex
        If AngleTemp = 120 Then
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        ElseIf AngleTemp > 120 Then
            Rect(20).Y = Rect(EQno).Y + 21
            Rect(21).Y = Rect(EQno).Y + 21
        Else
            Rect(20).Y = Rect(EQno).Y - 21
            Rect(21).Y = Rect(EQno).Y - 21
        End If
        ' Redraws the response curve with the new band order and markers.
        DrawFreqResponse()
    End Sub

End Class
