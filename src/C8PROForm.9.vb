' Implements the form's device link and the equalizer band ordering. CommandBytes packs each
' command into an 8-byte frame, and CommandSend writes that frame to whichever of USB, serial port
' and WiFi is open, while WifiConnectAgain rebuilds the socket on a background thread. Serial
' input is collected in RxBuf until RxLen bytes arrive, then handed to InitControlData on the UI
' thread. The volume sliders send commands through CommandSend, and BubbleSort reorders the band
' controls, then moves the highlight, scroll position and markers to the selected band.
Imports System
Imports System.Threading
Imports System.Collections
Imports System.Net.Sockets
Imports System.Net
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ' New Defines
    Const RxLen As Integer = 920
    ''' <summary>
    ''' Index of the selected band, counted from EQoffset, so the band's controls are at EQno +
    ''' EQoffset in each control array.
    ''' </summary>
    Dim EQno As Byte
    Dim EQoffset As Byte
    Dim SysName As String
    ''' <summary>
    ''' Number of bytes stored in RxBuf so far; it is reset to 0 once a full RxLen block has
    ''' arrived.
    ''' </summary>
    Dim RxCnt As Integer
    ''' <summary>
    ''' Chooses which panel BubbleSort scrolls: 1 scrolls Panel1 and 7 scrolls Panel2.
    ''' </summary>
    Dim PageIndex As Byte
    ' Wifi
    Dim EnReceive As Boolean
    ''' <summary>
    ''' The pause, in milliseconds, after a USB send when SendDelay is set, and between the control
    ''' swaps in BubbleSort.
    ''' </summary>
    Private Const N4 As Integer = 50         ' wifi, on-board, Send command time delay
    ''' <summary>
    ''' Shared between CommandSend and WifiConnectAgain, which replaces it from another thread.
    ''' </summary>
    Dim s As Socket
    ''' <summary>
    ''' The transport flags are independent, so one command can go out on more than one link.
    ''' </summary>
    Dim WIFI_OK As Boolean
    Dim USB_OK As Boolean
    ''' <summary>
    ''' While set, each partial serial read updates the window title with a progress figure.
    ''' </summary>
    Dim ReceiveDis As Boolean

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents EffectMaxVolLb As System.Windows.Forms.Label

    ''' <summary>
    ''' Frame layout: FC FD, F, Fn, the high and low bytes of data, then FE FF. For example, data =
    ''' 300 (&amp;H12C) gives the bytes 01 and 2C. Only the low 16 bits of data are sent.
    ''' </summary>
    Sub CommandBytes(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)

        SendBuf(0) = &HFC
        SendBuf(1) = &HFD
        SendBuf(2) = F
        SendBuf(3) = Fn
        SendBuf(4) = (data >> 8) And &HFF
        SendBuf(5) = data And &HFF

        SendBuf(6) = &HFE
        SendBuf(7) = &HFF

    End Sub

    ''' <summary>
    ''' Closes any old socket and assigns the new one to s before connecting, so CommandSend sees a
    ''' socket whose Connected flag stays false until the connect succeeds. It connects to port
    ''' 25000 at the address in My.Settings.UnitAddress, and a failed connect just closes the new
    ''' socket.
    ''' </summary>
    Private Sub WifiConnectAgain()
        Dim ipep As New IPEndPoint(IPAddress.Parse(My.Settings.UnitAddress), 25000)
        If s IsNot Nothing Then s.Close()
        Dim cs As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        s = cs
        Try
            cs.Connect(ipep)
        Catch
            cs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the frame, clears the heartbeat counter, and saves the control parameters unless
    ''' MusicEqData or InitControl is set. It then sends the frame on each open link, provided
    ''' SendEnable is true.
    ''' </summary>
    Sub CommandSend(ByVal F As Byte, ByVal Fn As Byte, ByVal data As Integer)
        CommandBytes(F, Fn, data)
        WiFiHeartBeatTimer_Cnt = 0
        If MusicEqData = False And InitControl = False Then SaveControlPara()
        If USB_OK And SendEnable Then
            Dim RX As Integer
            Dim i As Integer
            ' USB write: one attempt, then up to 11 retries. If the last retry also fails, the
            ' link is marked offline, and Exit Sub also skips the serial and WiFi sends for this
            ' frame.
            RX = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
            If RX <> 8 Then
                For i = 0 To 10
                    RX = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
                    If i = 10 And RX <> 8 Then
                        MsgBox("Send data, error! Please check the USB line is pulled out！")
                        USB_OK = False
                        MainForm.Text = "Current status: offline operation"
                        Exit Sub
                    End If
                    If RX = 8 Then Exit For
                Next
            End If
            If SendDelay Then Thread.Sleep(N4)
        End If
        If SerialPort1.IsOpen And SendEnable Then
            SerialPort1.Write(SendBuf, 0, 8)
            If SendDelay Then Thread.Sleep(30)  ' Wait serial product DSP time delay
        End If
        If (WIFI_OK And SendEnable) Then
            Try
                ' When the socket is not connected, the frame is not sent. Instead, any reconnect
                ' thread still running is aborted and a fresh WifiConnectAgain thread is started.
                If s.Connected Then
                    s.Send(SendBuf)
                    If SendDelay Then Thread.Sleep(30)
                Else
                    If tWifiConnect.IsAlive = True Then
                        tWifiConnect.Abort()
                    End If
                    MsgBox("WIFI connection error, please check whether it is connected" + Company + "network！")
                    tWifiConnect = New Thread(AddressOf Me.WifiConnectAgain)
                    Try
                        tWifiConnect.Start()
                    Catch
                        Exit Sub
                    End Try
                End If
            Catch ex As Exception
                ' A send error is shown while WIFI_OK is set, and the command is lost.
                If WIFI_OK Then
                    MsgBox("WIFI send data error: " & ex.Message)
                    Exit Sub
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called through the SetTextCallback delegate so that the serial receive handler can change
    ''' the title on the UI thread. The text is always prefixed with SysName.
    ''' </summary>
    Public Sub setText(ByVal [TEXT] As String)
        MainForm.Text = SysName + [TEXT]
    End Sub

    ' Serial port receive message
    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        ' The serial DataReceived event runs on a worker thread, so all UI work here goes through
        ' Invoke.
        Dim BytesToReadLen As Integer = SerialPort1.BytesToRead
        Dim RxTmp As String
        Dim set_Text As New SetTextCallback(AddressOf setText)  ' generates an instance of the SetTextCallback delegate
        Dim rxData(BytesToReadLen) As Byte
        Dim initCallback As InitData
        ' Serial port disable receive
        If EnReceive = 0 Then Exit Sub
        ' Serial port enable receive
        Dim readLen As Integer = SerialPort1.Read(rxData, 0, BytesToReadLen)
        ' Appends the bytes read to RxBuf, dropping any that would overflow its length.
        For i As Integer = 0 To readLen - 1
            If RxCnt >= RxBuf.Length Then Exit For
            RxBuf(RxCnt) = rxData(i)
            RxCnt += 1
        Next
        ' if RxBuf full receive complete
        If RxCnt >= RxLen Then
            Dim j As Integer
            RxCnt = 0
            For j = 0 To Math.Min(RxLen, RxBuf.Length - 17)    ' Fully Restore data, each Td35 chip has two chip IDs, need to remove a ID ,Top control panel 501 has no ID ,Right control panel 501 Has four ID 
                RxBuf(j) = RxBuf(j + 16)
            Next
            initCallback = AddressOf InitControlData
            Invoke(initCallback, True, True)
            ReceiveDis = False
            EnReceive = False
        ElseIf ReceiveDis Then
            ' Example: RxCnt = 452 gives 452 / 9.04 = 50.0, shown as "50.0%".
            RxTmp = "The serial data is hard to download, please wait..." + String.Format("{0:0.0}", RxCnt / 9.04) + "%"
            Invoke(set_Text, New Object() {RxTmp})
        End If
    End Sub


    ''' <summary>
    ''' Handles Scroll and ValueChanged for nine sliders, and the sender's Tag picks the branch.
    ''' Tags 0, 1 and 2 are the music, mic and effect volumes; 3, 5 and 7 are the St sliders; 4, 6
    ''' and 8 are the maxima. Because ValueChanged is handled as well, setting a slider's Value
    ''' inside this method runs the method again for that slider, so a clamped value may be sent
    ''' twice.
    ''' </summary>
    Private Sub VolTrack_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicVolTrack.Scroll, MusicStVolTb.Scroll, MusicMaxVolTb.Scroll, MusicVolTrack.ValueChanged, MusicStVolTb.ValueChanged, MusicMaxVolTb.ValueChanged, MicVolTrack.Scroll, MicStVolTb.Scroll, MicMaxVolTb.Scroll, MicVolTrack.ValueChanged, MicStVolTb.ValueChanged, MicMaxVolTb.ValueChanged, EffectVolTrack.Scroll, EffectStVolTb.Scroll, EffectMaxVolTb.Scroll, EffectVolTrack.ValueChanged, EffectStVolTb.ValueChanged, EffectMaxVolTb.ValueChanged
        Dim tagNo = sender.tag
        If tagNo = 0 Then
            ' A volume above its maximum is clamped to the maximum before the label is updated and
            ' the command is sent.
            If MusicVolTrack.Value > MusicMaxVolTb.Value Then MusicVolTrack.Value = MusicMaxVolTb.Value
            MusicVolLb.Text = MusicVolTrack.Value
            CommandSend(8, &HD3, MusicVolTrack.Value)
        ElseIf tagNo = 3 Then
            If MusicStVolTb.Value > MusicMaxVolTb.Value Then MusicStVolTb.Value = MusicMaxVolTb.Value
            MusicStVolLb.Text = MusicStVolTb.Value
            CommandSend(8, &HCD, MusicStVolTb.Value)
        ElseIf tagNo = 4 Then
            ' Changing a maximum sends it first. Then the volume and St sliders are clamped to the
            ' new maximum and resent, with 10 ms pauses between the commands.
            MusicMaxVolLb.Text = MusicMaxVolTb.Value
            CommandSend(8, &HD0, MusicMaxVolTb.Value)
            Thread.Sleep(10)
            If MusicVolTrack.Value > MusicMaxVolTb.Value Then
                MusicVolTrack.Value = MusicMaxVolTb.Value
                MusicVolLb.Text = MusicVolTrack.Value
                CommandSend(8, &HD3, MusicVolTrack.Value)
                Thread.Sleep(10)
            End If
            If MusicStVolTb.Value > MusicMaxVolTb.Value Then
                MusicStVolTb.Value = MusicMaxVolTb.Value
                MusicStVolLb.Text = MusicStVolTb.Value
                CommandSend(8, &HCD, MusicStVolTb.Value)
            End If
        ElseIf tagNo = 1 Then
            If MicVolTrack.Value > MicMaxVolTb.Value Then MicVolTrack.Value = MicMaxVolTb.Value
            MicVolLb.Text = MicVolTrack.Value
            CommandSend(8, &HD4, MicVolTrack.Value)
        ElseIf tagNo = 5 Then
            If MicStVolTb.Value > MicMaxVolTb.Value Then MicStVolTb.Value = MicMaxVolTb.Value
            MicStVolLb.Text = MicStVolTb.Value
            CommandSend(8, &HCE, MicStVolTb.Value)
        ElseIf tagNo = 6 Then
            MicMaxVolLb.Text = MicMaxVolTb.Value
            CommandSend(8, &HD1, MicMaxVolTb.Value)
            Thread.Sleep(10)
            If MicVolTrack.Value > MicMaxVolTb.Value Then
                MicVolTrack.Value = MicMaxVolTb.Value
                MicVolLb.Text = MicVolTrack.Value
                CommandSend(8, &HD4, MicVolTrack.Value)
                Thread.Sleep(10)
            End If
            If MicStVolTb.Value > MicMaxVolTb.Value Then
                MicStVolTb.Value = MicMaxVolTb.Value
                MicStVolLb.Text = MicStVolTb.Value
                CommandSend(8, &HCE, MicStVolTb.Value)
            End If
        ElseIf tagNo = 2 Then
            If EffectVolTrack.Value > EffectMaxVolTb.Value Then EffectVolTrack.Value = EffectMaxVolTb.Value
            EffectVolLb.Text = EffectVolTrack.Value
            CommandSend(8, &HD5, EffectVolTrack.Value)
        ElseIf tagNo = 7 Then
            If EffectStVolTb.Value > EffectMaxVolTb.Value Then EffectStVolTb.Value = EffectMaxVolTb.Value
            EffectStVolLb.Text = EffectStVolTb.Value
            CommandSend(8, &HCF, EffectStVolTb.Value)
        ElseIf tagNo = 8 Then
            EffectMaxVolLb.Text = EffectMaxVolTb.Value
            CommandSend(8, &HD2, EffectMaxVolTb.Value)
            Thread.Sleep(10)
            If EffectVolTrack.Value > EffectMaxVolTb.Value Then
                EffectVolTrack.Value = EffectMaxVolTb.Value
                EffectVolLb.Text = EffectVolTrack.Value
                CommandSend(8, &HD5, EffectVolTrack.Value)
                Thread.Sleep(10)
            End If
            If EffectStVolTb.Value > EffectMaxVolTb.Value Then
                EffectStVolTb.Value = EffectMaxVolTb.Value
                EffectStVolLb.Text = EffectStVolTb.Value
                CommandSend(8, &HCF, EffectStVolTb.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorts the EQcnt bands into descending order of frequency index. Each adjacent pair is
    ''' swapped when the left frequency is lower, unless either band is bypassed, so bypassed bands
    ''' stay where they are. The swap moves the frequency, Q, type and gain together.
    ''' </summary>
    Sub BubbleSort()
        Dim flag As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim tmp(4)
        Dim curFreq As Integer
        ' The outer loop makes up to EQcnt - 1 passes, and pass j compares pairs 0..n-j. The last
        ' comparison reaches index EQcnt - 1.
        n = EQcnt - 1 - 1      '    % = mechine change , N EQ
        ' The selected band's frequency is saved so the band can be found again after it moves.
        curFreq = FreqArray(EQno + EQoffset).SelectedIndex
        For j = 0 To n
            flag = 0
            For i = 0 To n - j
                If FreqArray(i + EQoffset).SelectedIndex < FreqArray(i + 1 + EQoffset).SelectedIndex And Not EQBypass(i + EQoffset) And Not EQBypass(i + 1 + EQoffset) Then
                    tmp(0) = FreqArray(i + EQoffset).SelectedIndex        ' swap freq
                    FreqArray(i + EQoffset).SelectedIndex = FreqArray(i + 1 + EQoffset).SelectedIndex
                    ' Each swap costs four N4 pauses, which is 200 ms per swapped pair.
                    Thread.Sleep(N4)    ' on-board, Send command time delay
                    FreqArray(i + 1 + EQoffset).SelectedIndex = tmp(0)
                    tmp(1) = QArray(i + EQoffset).SelectedIndex   ' swap q
                    QArray(i + EQoffset).SelectedIndex = QArray(i + 1 + EQoffset).SelectedIndex
                    Thread.Sleep(N4)
                    QArray(i + 1 + EQoffset).SelectedIndex = tmp(1)
                    tmp(2) = TypeArray(i + EQoffset).SelectedIndex    ' swap type
                    TypeArray(i + EQoffset).SelectedIndex = TypeArray(i + 1 + EQoffset).SelectedIndex
                    Thread.Sleep(N4)
                    TypeArray(i + 1 + EQoffset).SelectedIndex = tmp(2)
                    tmp(3) = GainArray(i + EQoffset).SelectedIndex    ' swap Gain
                    GainArray(i + EQoffset).SelectedIndex = GainArray(i + 1 + EQoffset).SelectedIndex
                    Thread.Sleep(N4)
                    GainArray(i + 1 + EQoffset).SelectedIndex = tmp(3)
                    flag = 1
                End If
            Next
            ' Stops early once a pass makes no swap.
            If flag = 0 Then Exit For
        Next
        For i = 0 To EQcnt - 1
            ' Finds the selected band again by its frequency. If two bands share that frequency,
            ' the later one wins.
            If FreqArray(i + EQoffset).SelectedIndex = curFreq Then EQno = CByte(i)
        Next
        For i = 0 To EQcnt - 1             '   % mechine change ,N EQ 
            FreqArray(i + EQoffset).forecolor = Color.Black
            TypeArray(i + EQoffset).forecolor = Color.Black
            QArray(i + EQoffset).forecolor = Color.Black
            GainArray(i + EQoffset).forecolor = Color.Black
        Next
        ' All bands are drawn black, then the selected band is drawn red.
        FreqArray(EQno + EQoffset).forecolor = Color.Red
        TypeArray(EQno + EQoffset).forecolor = Color.Red
        QArray(EQno + EQoffset).forecolor = Color.Red
        GainArray(EQno + EQoffset).forecolor = Color.Red
        If PageIndex = 1 Then
            ' Bands 7 and above scroll the panel. For example, EQno = 9 gives 21 * 3 + 9 - 7 = 65
            ' pixels. Bands below 7 scroll back to the top.
            If EQno >= 7 Then
                Panel1.AutoScrollMinSize = New Size(1, 1)
                Panel1.AutoScrollPosition = New Point(0, 21 * (EQno - 6) + EQno - 7)
            Else
                Panel1.AutoScrollMinSize = New Size(1, 1)
                Panel1.AutoScrollPosition = New Point(0, 0)
            End If
        ElseIf PageIndex = 7 Then
            If EQno >= 7 Then
                Panel2.AutoScrollMinSize = New Size(1, 1)
                Panel2.AutoScrollPosition = New Point(0, 21 * (EQno - 6) + EQno - 7)
            Else
                Panel2.AutoScrollMinSize = New Size(1, 1)
                Panel2.AutoScrollPosition = New Point(0, 0)
            End If
        End If
        ' Rect(20) and Rect(21) are markers placed either side of the selected band, offset by its
        ' Q index plus 10 pixels.
        Rect(20).X = Rect(EQno).X - QArray(EQno + EQoffset).SelectedIndex - 10
        Rect(21).X = Rect(EQno).X + QArray(EQno + EQoffset).SelectedIndex + 10
        ' Example: a gain index of 60 gives 120, which parks both markers at (-10, -10). An index
        ' of 50 gives 130, which puts them 21 pixels below the band, and an index of 70 gives 110,
        ' which puts them 21 pixels above.
        Dim CTRLValue = 180 - GainArray(EQno + EQoffset).SelectedIndex   ' Gain
        If CTRLValue = 120 Then
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        ElseIf CTRLValue > 120 Then
            Rect(20).Y = Rect(EQno).Y + 21
            Rect(21).Y = Rect(EQno).Y + 21
        Else
            Rect(20).Y = Rect(EQno).Y - 21
            Rect(21).Y = Rect(EQno).Y - 21
        End If
        DrawFreqResponse()
    End Sub


End Class
