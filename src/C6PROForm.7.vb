' Builds 8-byte control frames and writes each one to every open link (USB, serial port, TCP),
' collects a serial dump of device parameters, and keeps the volume sliders and EQ bands
' consistent before sending them. CommandBytes fills the shared SendBuf, and CommandSend then
' writes that buffer to each link in turn. The slider handler calls CommandSend with function 8
' and a sub-code for each slider. Incoming serial bytes collect in RxBuf at RxCnt until RxLen
' bytes have arrived; then the controls are loaded on the UI thread and reception stops.
' BubbleSort reorders the EQ band controls, follows the selected band in EQno, and redraws the
' response curve.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Threading.Thread
Imports System.Math



Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Byte count of a full serial parameter download, and the point at which the received data is
    ''' handed to InitControlData.
    ''' </summary>
    Private Const RxLen As Integer = 920
#Region "Parameters"

    ''Profesional effect
    Dim EQno As Byte
    Dim EQoffset As Byte

    ' Data exchage

    Private SysName As String

    ''' <summary>
    ''' Next write position in RxBuf; it is set back to 0 once RxLen bytes have arrived.
    ''' </summary>
    Private RxCnt As Integer
    ''' <summary>
    ''' BubbleSort scrolls Panel1 when this is 1 and Panel2 when it is 7; any other value leaves
    ''' both panels alone.
    ''' </summary>
    Private PageIndex As Byte
    ''' <summary>
    ''' Gates the serial handler; it is cleared after a full download, and later bytes stay in the
    ''' port buffer until it is set again.
    ''' </summary>
    Private EnReceive As Boolean
    ''' <summary>
    ''' Pause in milliseconds after a USB send and between field swaps in BubbleSort.
    ''' </summary>
    Private Const N4 As Integer = 50
    Private s As Socket
    Private WIFI_OK As Boolean
    Private USB_OK As Boolean
    ''' <summary>
    ''' While set, download progress is shown in the main window title.
    ''' </summary>
    Private ReceiveDis As Boolean

#End Region

#Region "Component SetLisp"
#Region "Variables Date declare"
    ''Profesional effect

    Friend WithEvents EffectMaxVolLb As System.Windows.Forms.Label

#End Region

#End Region

    ''' <summary>
    ''' Frame layout is FC FD, F, Fn, the high then low byte of data, FE FF; only the low 16 bits of
    ''' data are sent. For example, data 300 (&amp;H012C) gives bytes 01 2C. SendBuf is shared, so
    ''' each frame must be sent before the next call overwrites it.
    ''' </summary>
    Sub CommandBytes(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)
        SendBuf(0) = &HFC
        SendBuf(1) = &HFD
        SendBuf(2) = F
        SendBuf(3) = Fn
        SendBuf(4) = (data And &HFF00) >> 8
        SendBuf(5) = data And &HFF
        SendBuf(6) = &HFE
        SendBuf(7) = &HFF

    End Sub
    ''' <summary>
    ''' Runs on the tWifiConnect thread. The new socket is stored in s before connecting, so if
    ''' Connect fails the closed socket stays in s, its Connected is false, and the next CommandSend
    ''' starts another attempt.
    ''' </summary>
    Private Sub WifiConnectAgain()
        Dim serverPoint As New IPEndPoint(IPAddress.Parse(My.Settings.UnitAddress), 25000)

        If s IsNot Nothing Then s.Close()
        Dim cs As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        s = cs

        Try
            cs.Connect(serverPoint)

        Catch
            cs.Close()
        End Try
    End Sub
    Sub CommandSend(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)

        CommandBytes(F, Fn, data)
        ' Every command resets the Wi-Fi heartbeat counter.
        WiFiHeartBeatTimer_Cnt = 0
        ' Parameters are saved only when MusicEqData is false and InitControl is not set.
        If MusicEqData = False And Not InitControl Then
            'If the parameter stored in computer is to be refreshed
            SaveControlPara()
        End If
        'USB Sending data
        If USB_OK And SendEnable Then
            ' Writes 8 bytes with a 1000 ms timeout; the count actually written is compared with
            ' 8.
            Dim dwActual As Integer = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
            If dwActual <> 8 Then
                Dim i As Integer = 0
                ' Up to 11 more attempts. If the last one still fails, USB is marked offline and
                ' the method returns without trying the serial or Wi-Fi links.
                For i = 0 To 10
                    dwActual = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
                    If i = 10 And dwActual <> 8 Then ' retry, if it's still failure, all offline   
                        MsgBox("Send data, error! Please check the USB line is pulled out！")
                        USB_OK = False
                        MainForm.Text = "Current status: offline operation"
                        Exit Sub
                    End If
                    If dwActual = 8 Then Exit For
                Next i
            End If
            ' With SendDelay set, the pause is N4 (50 ms) after USB and 30 ms after the serial and
            ' network sends.
            If SendDelay Then Sleep(N4)
        End If

        'RS232 Sending data
        If SerialPort1.IsOpen And SendEnable Then
            SerialPort1.Write(SendBuf, 0, 8)
            If SendDelay Then Sleep(30)
        End If

        'Network Sending data
        If WIFI_OK And SendEnable Then

            Try
                If s.Connected Then
                    'client throw message to server
                    s.Send(SendBuf)
                    If SendDelay Then Sleep(30)
                Else
                    ' A disconnected socket means any running reconnect thread is aborted, a
                    ' warning is shown and a new reconnect thread is started; the current command
                    ' is not sent again.
                    If tWifiConnect.IsAlive Then tWifiConnect.Abort()
                    MsgBox("WIFI connection error, please check whether it is connected" & Company & "network！")

                    tWifiConnect = New Thread(AddressOf WifiConnectAgain)
                    Try
                        tWifiConnect.Start()
                    Catch

                    End Try
                End If

            Catch ex As Exception
                ' A Wi-Fi send exception is shown while WIFI_OK is set, and the method returns
                ' either way.
                If WIFI_OK Then
                    MsgBox("WIFI send data error: " & ex.Message)
                    Exit Sub
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Target of SetTextCallback, so the serial thread can change the title through Invoke.
    ''' </summary>
    Sub setText(ByVal [TEXT] As String)
        MainForm.Text = SysName & [TEXT]

    End Sub

    ''' <summary>
    ''' Runs on the serial port's thread, so UI updates go through Invoke.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As SerialDataReceivedEventArgs)

        Dim receiveBytes As Integer = SerialPort1.BytesToRead

        Dim d As SetTextCallback = New SetTextCallback(AddressOf setText)
        ' A VB array bound is the upper index, so the buffer holds receiveBytes + 1 bytes.
        Dim ReceiveDataBuffer(receiveBytes) As Byte
        If EnReceive Then
            SerialPort1.Read(ReceiveDataBuffer, 0, receiveBytes)
            Dim i As Integer
            For i = 0 To receiveBytes - 1
                RxBuf(RxCnt) = ReceiveDataBuffer(i)
                RxCnt = RxCnt + 1
            Next i
            ' Once the download is full, the buffer is shifted 16 places toward the start,
            ' dropping its first 16 bytes, and InitControlData runs on the UI thread.
            If RxCnt >= RxLen Then
                RxCnt = 0
                Dim j As Integer
                For j = 0 To RxLen
                    RxBuf(j) = RxBuf(j + 16)
                Next
                Dim initctrl As New InitData(AddressOf InitControlData)
                Invoke(initctrl, True, True)

                ReceiveDis = False
                EnReceive = False

            ElseIf ReceiveDis Then
                ' Progress is RxCnt / 9.04; for example, 452 bytes shows "50.0%".
                Dim S1 As String = "The serial data is hard to download, please wait..." & String.Format("{0:0.0}", RxCnt / 9.04) & "%"
                Invoke(d, New Object() {S1})
            End If
        End If
    End Sub
    ''' <summary>
    ''' The sender's Tag picks the slider: 0/1/2 are the music/mic/effect levels, 3/5/7 their St
    ''' levels, 4/6/8 their maximums. Levels and St values are clamped to the matching maximum. A
    ''' change of maximum sends the maximum first, then clamps and sends the other two with 10 ms
    ''' pauses. Sub-codes are 211-213 for levels, 205-207 for St and 208-210 for maximums. For
    ''' example, music max 40 and level 55 sends FC FD 08 D3 00 28 FE FF.
    ''' </summary>
    Private Sub VolTrack_Scroll(sender As Object, e As EventArgs) Handles MusicVolTrack.ValueChanged, MusicVolTrack.Scroll, MicVolTrack.ValueChanged, MicVolTrack.Scroll, EffectVolTrack.ValueChanged, EffectVolTrack.Scroll, EffectMaxVolTb.ValueChanged, EffectMaxVolTb.Scroll, MicMaxVolTb.ValueChanged, MicMaxVolTb.Scroll, MusicMaxVolTb.ValueChanged, MusicMaxVolTb.Scroll, EffectStVolTb.ValueChanged, EffectStVolTb.Scroll, MicStVolTb.ValueChanged, MicStVolTb.Scroll, MusicStVolTb.ValueChanged, MusicStVolTb.Scroll
        Dim SenderTag As Object
        SenderTag = sender.tag
        If SenderTag = 0 Then
            ' Setting Value here raises ValueChanged again, so a nested call also sends the
            ' clamped value.
            If MusicVolTrack.Value > MusicMaxVolTb.Value Then
                MusicVolTrack.Value = MusicMaxVolTb.Value
            End If
            MusicVolLb.Text = MusicVolTrack.Value
            CommandSend(8, 211, MusicVolTrack.Value)

        ElseIf SenderTag = 3 Then
            If MusicStVolTb.Value > MusicMaxVolTb.Value Then
                MusicStVolTb.Value = MusicMaxVolTb.Value
            End If
            MusicStVolLb.Text = MusicStVolTb.Value
            CommandSend(8, 205, MusicStVolTb.Value)

        ElseIf SenderTag = 4 Then
            MusicMaxVolLb.Text = MusicMaxVolTb.Value
            CommandSend(8, 208, MusicMaxVolTb.Value)
            Sleep(10)

            If MusicVolTrack.Value > MusicMaxVolTb.Value Then
                MusicVolTrack.Value = MusicMaxVolTb.Value
                MusicVolLb.Text = MusicVolTrack.Value
                CommandSend(8, 211, MusicVolTrack.Value)
                Sleep(10)
            End If
            If MusicStVolTb.Value > MusicMaxVolTb.Value Then
                MusicStVolTb.Value = MusicMaxVolTb.Value
                MusicStVolLb.Text = MusicStVolTb.Value
                CommandSend(8, 205, MusicStVolTb.Value)
            End If

        ElseIf SenderTag = 1 Then
            If MicVolTrack.Value > MicMaxVolTb.Value Then
                MicVolTrack.Value = MicMaxVolTb.Value
            End If
            MicVolLb.Text = MicVolTrack.Value
            CommandSend(8, 212, MicVolTrack.Value)

        ElseIf SenderTag = 5 Then
            If MicStVolTb.Value > MicMaxVolTb.Value Then
                MicStVolTb.Value = MicMaxVolTb.Value
            End If
            MicStVolLb.Text = MicStVolTb.Value
            CommandSend(8, 206, MicStVolTb.Value)

        ElseIf SenderTag = 6 Then
            MicMaxVolLb.Text = MicMaxVolTb.Value
            CommandSend(8, 209, MicMaxVolTb.Value)
            Sleep(10)

            If MicVolTrack.Value > MicMaxVolTb.Value Then
                MicVolTrack.Value = MicMaxVolTb.Value
                MicVolLb.Text = MicVolTrack.Value
                CommandSend(8, 212, MicVolTrack.Value)
                Sleep(10)
            End If
            If MicStVolTb.Value > MicMaxVolTb.Value Then
                MicStVolTb.Value = MicMaxVolTb.Value
                MicStVolLb.Text = MicStVolTb.Value
                CommandSend(8, 206, MicStVolTb.Value)
            End If

        ElseIf SenderTag = 2 Then
            If EffectVolTrack.Value > EffectMaxVolTb.Value Then
                EffectVolTrack.Value = EffectMaxVolTb.Value
            End If
            EffectVolLb.Text = EffectVolTrack.Value
            CommandSend(8, 213, EffectVolTrack.Value)

        ElseIf SenderTag = 7 Then
            If EffectStVolTb.Value > EffectMaxVolTb.Value Then
                EffectStVolTb.Value = EffectMaxVolTb.Value
            End If
            EffectStVolLb.Text = EffectStVolTb.Value
            CommandSend(8, 207, EffectStVolTb.Value)

        ElseIf SenderTag = 8 Then
            EffectMaxVolLb.Text = EffectMaxVolTb.Value
            CommandSend(8, 210, EffectMaxVolTb.Value)
            Sleep(10)

            If EffectVolTrack.Value > EffectMaxVolTb.Value Then
                EffectVolTrack.Value = EffectMaxVolTb.Value
                EffectVolLb.Text = EffectVolTrack.Value
                CommandSend(8, 213, EffectVolTrack.Value)
                Sleep(10)
            End If
            If EffectStVolTb.Value > EffectMaxVolTb.Value Then
                EffectStVolTb.Value = EffectMaxVolTb.Value
                EffectStVolLb.Text = EffectStVolTb.Value
                CommandSend(8, 207, EffectStVolTb.Value)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Sorts the bands by frequency index, largest first, swapping a pair only when neither band is
    ''' bypassed. Each swap moves all four fields, with N4 pauses between them. A pass with no swap
    ''' ends the sort early.
    ''' </summary>
    Sub BubbleSort()
        Dim SwapValue(4) As Object
        Dim Done As Boolean
        Dim temp As Object
        Dim tempIndex As Integer

        Dim number As Integer
        Dim count As Integer
        Dim loopctrl As Integer
        loopctrl = EQcnt - 2
        ' The selected band's frequency index is kept so the band can be found again after
        ' sorting.
        tempIndex = FreqArray(EQno + EQoffset).SelectedIndex

        For number = 0 To loopctrl
            Done = False
            For count = 0 To loopctrl - number
                If (FreqArray(count + EQoffset).SelectedIndex < FreqArray(count + 1 + EQoffset).SelectedIndex) And (Not EQBypass(count + EQoffset)) And (Not EQBypass(count + 1 + EQoffset)) Then

                    SwapValue(0) = FreqArray(count + EQoffset).SelectedIndex
                    FreqArray(count + EQoffset).SelectedIndex = FreqArray(count + 1 + EQoffset).SelectedIndex
                    Sleep(N4)
                    FreqArray(count + 1 + EQoffset).SelectedIndex = SwapValue(0)

                    SwapValue(1) = QArray(count + EQoffset).SelectedIndex
                    QArray(count + EQoffset).SelectedIndex = QArray(count + 1 + EQoffset).SelectedIndex
                    Sleep(N4)
                    QArray(count + 1 + EQoffset).SelectedIndex = SwapValue(1)

                    SwapValue(2) = TypeArray(count + EQoffset).SelectedIndex
                    TypeArray(count + EQoffset).SelectedIndex = TypeArray(count + 1 + EQoffset).SelectedIndex
                    Sleep(N4)
                    TypeArray(count + 1 + EQoffset).SelectedIndex = SwapValue(2)

                    SwapValue(3) = GainArray(count + EQoffset).SelectedIndex
                    GainArray(count + EQoffset).SelectedIndex = GainArray(count + 1 + EQoffset).SelectedIndex
                    Sleep(N4)
                    GainArray(count + 1 + EQoffset).SelectedIndex = SwapValue(3)
                    Done = True
                End If
            Next count
            If Not Done Then
                Exit For
            End If
        Next number

        Dim kk As Integer

        ' Finds the selected band's new position; if two bands share the index, the last match
        ' wins.
        For kk = 0 To EQcnt - 1
            If FreqArray(kk + EQoffset).SelectedIndex = tempIndex Then EQno = kk
        Next

        For kk = 0 To EQcnt - 1
            FreqArray(kk + EQoffset).forecolor = Color.Black
            TypeArray(kk + EQoffset).forecolor = Color.Black
            QArray(kk + EQoffset).forecolor = Color.Black
            GainArray(kk + EQoffset).forecolor = Color.Black
        Next

        FreqArray(EQno + EQoffset).forecolor = Color.Red
        TypeArray(EQno + EQoffset).forecolor = Color.Red
        QArray(EQno + EQoffset).forecolor = Color.Red
        GainArray(EQno + EQoffset).forecolor = Color.Red

        If PageIndex = 1 Then
            If EQno >= 7 Then
                Panel1.AutoScrollMinSize = New Size(1, 1)
                ' Scrolls so the selected row is in view; for example, EQno 7 gives 21 and EQno 9
                ' gives 3*21 + 2 = 65.
                Panel1.AutoScrollPosition = New Point(0, (EQno - 6) * 21 + EQno - 7)
            Else
                Panel1.AutoScrollMinSize = New Size(1, 1)
                Panel1.AutoScrollPosition = New Point(0, 0)
            End If
        ElseIf PageIndex = 7 Then
            If EQno >= 7 Then
                Panel2.AutoScrollMinSize = New Size(1, 1)
                Panel2.AutoScrollPosition = New Point(0, (EQno - 6) * 21 + EQno - 7)
            Else
                Panel2.AutoScrollMinSize = New Size(1, 1)
                Panel2.AutoScrollPosition = New Point(0, 0)
            End If
        End If

        ' Markers 20 and 21 sit on either side of the selected band, spread by its Q index plus
        ' 10.
        Rect(20).X = Rect(EQno).X - QArray(EQno + EQoffset).SelectedIndex - 10
        Rect(21).X = Rect(EQno).X + QArray(EQno + EQoffset).SelectedIndex + 10

        ' A gain index of 60 gives 120 and hides both markers at -10. A lower index puts them 21
        ' below the band and a higher index 21 above.
        temp = 180 - GainArray(EQno + EQoffset).SelectedIndex
        If temp = 120 Then
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        ElseIf temp > 120 Then
            Rect(20).Y = Rect(EQno).Y + 21
            Rect(21).Y = Rect(EQno).Y + 21
        Else
            Rect(20).Y = Rect(EQno).Y - 21
            Rect(21).Y = Rect(EQno).Y - 21
        End If
        ' Redraws the curve with the reordered bands and moved markers.
        DrawFreqResponse()

    End Sub
End Class
