' Event handlers for the device-control form. They send 8-byte framed commands over USB, serial or
' WiFi, and drive one shared fine-adjust trackbar that mirrors whichever combobox or trackbar last
' got focus. They also repeat a step while a button is held, draw a bitmap of the echo taps, and
' save or recall all presets through a text file. The focus handlers record the target in the
' shared fields ControlType, Combo and TraBar. Later trackbar changes rely on those fields having
' been set first.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Threading.Thread
Imports System.Timers

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Normalises the typed text and selects the item nearest to it. One leading space is removed,
    ''' the text is cut at the first space, and a trailing "%" is dropped. Each item is compared
    ''' with its last character removed. For example, " 12 %" becomes "12". Against items "10%" and
    ''' "15%" the distances are 2 and 3, so "10%" is selected. Text that is not numeric makes the
    ''' subtraction throw, so a message is shown and the selection is left unchanged.
    ''' </summary>
    Private Sub EchoRepeat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '当输入键为 Enter 时执行的操作，选中与输入值最接近的增益项
        If e.KeyChar = Chr(13) Then
            ' Starting bound for the search. If every item is more than 100000 away from the typed
            ' value, NearValue stays 0 and the first item is selected.
            Dim AbsValue As Double = 100000
            Dim NearValue As Integer = 0
            Dim TextValue As String = LCase(sender.Text)
            If Strings.Left(TextValue, 1) = " " Then
                TextValue = Strings.Right(TextValue, TextValue.Length - 1)
            End If
            Dim Leftvalue As Integer = InStr(TextValue, " ")
            If Leftvalue <> 0 Then
                TextValue = Strings.Left(TextValue, Leftvalue - 1)
            End If
            If Strings.Right(TextValue, 1) = "%" Then
                TextValue = Strings.Left(TextValue, TextValue.Length - 1)
            End If

            For i = 0 To sender.Items.Count - 1
                Dim ItemValues As String = sender.Items(i)
                Dim Text As String = Strings.Left(ItemValues, sender.Items(i).Length - 1)
                Dim valueabs As Double = 0
                Try
                    ' Both strings are converted to numbers implicitly here, and this conversion
                    ' is what throws on bad input.
                    valueabs = Math.Abs(TextValue - Text)
                Catch ex As Exception
                    MsgBox("请输入正确的增益格式，如：12或12%")
                    Exit Sub
                End Try

                ' Because the test is "<=", a tie goes to the later item.
                If valueabs <= AbsValue Then
                    AbsValue = valueabs
                    NearValue = i
                End If
            Next
            sender.SelectedIndex = NearValue
        End If
    End Sub

    Private Sub 换肤ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Every EQ button opens the same default Form2 instance, so nothing tells it which button was
    ''' pressed.
    ''' </summary>
    Private Sub MusicEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicEQ.Click, EffectEQ.Click, MainEQ.Click, CenEQ.Click, SubEQ.Click, SurEQ.Click, MusicEQ.Click
        Form2.Show()
    End Sub

    ''' <summary>
    ''' These three checkbox handlers each enable their trackbar only while the box is checked.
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


    '点击预设列表中的设备时，显示设备名称和设备编号
    Private Sub ListView2_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        ' Static flags persist across calls. On the very first event, ab shows the selection at
        ' once. After that, z flips on every event, so the text boxes are filled only on every
        ' second event. A ListView raises SelectedIndexChanged once when the old item is
        ' deselected and again when the new one is selected, and this gating depends on that
        ' pairing.
        Static Dim z As Object = False
        Static Dim ab As Object = True
        If ab = True Then
            ' SubItems(1) holds the preset name and SubItems(0) holds its number.
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
            ab = False
            Exit Sub
        End If

        If z = True Then
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
        End If

        z = Not z
    End Sub

    '******************************************************************************
    '函数名称：Me.CommandSend_ModifyModeName(ByVal xx As Byte, ByVal data As Byte())
    '函数功能：首先将命令填入发送队列中，若USB或WIFI连接正常，则直接立即发送，否则在串口中断到来时，再发送
    '输入参数：命令操作码，命令字需要修改的参数值
    '输出参数：无
    '******************************************************************************
    Public Sub CommandSend_ModifyModeName(ByVal xx As Byte, ByVal data As Byte())
        ' The frame is 0xFC 0xFD, then the opcode xx, then data(0) to data(3), then the 0xFF
        ' trailer. The data array must have at least four bytes. SendBuf is shared with the other
        ' send routines, so the frame is built fresh on every call.
        SendBuf(0) = &HFC
        SendBuf(1) = &HFD
        SendBuf(2) = xx
        SendBuf(3) = data(0)
        SendBuf(4) = data(1)
        SendBuf(5) = data(2)
        SendBuf(6) = data(3)
        SendBuf(7) = &HFF

        ' Control parameters are persisted only when neither MusicEqData nor InitControl is set.
        If ((MusicEqData = False) And (InitControl = False)) Then
            SaveControlPara()
        End If

        ' USB, serial and WiFi are each checked independently, so with several links open the same
        ' frame goes out on each. When SendDelay is set, a 30 ms Sleep after each send blocks the
        ' calling thread.
        If (USB_OK And SendEnable) Then
            ' A short USB write (fewer than 8 bytes within the 1000 ms timeout) shows a message
            ' and returns, which also skips the serial and WiFi sends.
            Dim bufLen As Integer = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
            If (bufLen <> 8) Then
                MsgBox("Send data, error! Please check the USB line is pulled out！")
                Exit Sub
            End If
            If (SendDelay = True) Then
                Sleep(30)
            End If
        End If


        If ((SerialPort1.IsOpen) And SendEnable) Then
            SerialPort1.Write(SendBuf, 0, 8)
            If (SendDelay = True) Then
                Sleep(30)
            End If
        End If

        If (WIFI_OK And SendEnable) Then

            Try
                If s.Connected Then
                    s.Send(SendBuf)
                    If (SendDelay = True) Then
                        Sleep(30)
                    End If
                Else
                    ' If the socket has dropped, any running reconnect thread is aborted and a new
                    ' WifiConnectAgain thread is started. The current frame is not resent.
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
                ' A send exception is reported only while WIFI_OK is still true.
                If WIFI_OK Then
                    MsgBox("WIFI send data error: " & ex.Message)
                    Exit Sub
                End If
            End Try
        End If

    End Sub

    '添加和减少滚动条，从而调节增益、延时、门限值等参数
    Private Sub ButtonAddMus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseDown, ButtonMus.MouseDown
        ' The tag is 0 or 1. AddMus raises the trackbar value for 0 and lowers it otherwise. One
        ' step is applied immediately on press.
        ButtonAddOrMus = sender.tag   '0:mus	1:add
        AddMus(ButtonAddOrMus)

        ' A new 50 ms Timers.Timer is created on each press, so the Enabled check always passes.
        ' Elapsed runs on a thread-pool thread, which is why the tick handler marshals to the UI
        ' thread.
        ButtonDownTimer = New Timers.Timer(50)
        AddHandler ButtonDownTimer.Elapsed, AddressOf ButtonDownTimer_Tick  ' timer's Elapsed Event 's event-handler
        If (ButtonDownTimer.Enabled = False) Then
            ButtonDownTimer.Start()
            ButtonDownTimer_Cnt = 0
        End If

    End Sub

    Private Sub ButtonAddMus_Up(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseUp, ButtonMus.MouseUp
        ' Only the timer currently stored in ButtonDownTimer is stopped. Resetting the count means
        ' the next press again waits before repeating.
        ButtonDownTimer.Stop()
        ButtonDownTimer.Enabled = False
        ButtonDownTimer_Cnt = 0
    End Sub

    Private Sub ButtonDownTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ButtonDownTimer_Cnt = ButtonDownTimer_Cnt + 1
        ' The first 10 ticks are ignored, so auto-repeat starts at about 550 ms and then steps
        ' every 50 ms. A one-second hold gives one immediate step plus about 10 repeats.
        If (ButtonDownTimer_Cnt > 10) Then
            Dim dAddMusTimerCall As New AddMusTimerCall(AddressOf AddMus)
            '通过threadsafecall方法调用
            Invoke(dAddMusTimerCall, New Object() {ButtonAddOrMus})     '0:mus	1:add
        End If
    End Sub

    ''' <summary>
    ''' Steps are clamped to the trackbar's Minimum and Maximum. Setting Value raises ValueChanged,
    ''' which calls TrackBarAddMus_Scroll and copies the value to the focused control.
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

    Private Sub TrackBarAddMus_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        UpDown.ForeColor = Color.Black
    End Sub

    Private Sub TrackBarAddMus_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarAddMus.ValueChanged
        If (ControlType = 0) Then                              '下拉框
            ' The index is reversed. With 5 items, trackbar value 1 selects index 3, and value 0
            ' selects the last item.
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
    ''' Makes the focused combobox the target. The shared trackbar range becomes 0 to Items.Count-1,
    ''' and the labels show the first, middle and last items. If nothing is selected, the method
    ''' returns after recording the target, and the old range is kept.
    ''' </summary>
    Private Sub AllComboBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.GotFocus, MainHpfSlope.GotFocus, CenHpfSlope.GotFocus, SubLpfQ.GotFocus, SubLpfSlope.GotFocus, SubHpfQ.GotFocus, SubHpfSlope.GotFocus, SurHpfSlope.GotFocus, MusicInputGain.GotFocus
        ControlType = 1
        Combo = sender
        If Combo.SelectedIndex = -1 Then Exit Sub
        TrackBarAddMus.Maximum = Combo.Items.Count - 1
        TrackBarAddMus.Value = Combo.SelectedIndex
        TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
        MinLb.Text = Combo.Items.Item(0)
        ' Maximum/2 is a Double and is converted implicitly with banker's rounding. With 9 items
        ' the middle index is 4. With 8 items, 3.5 rounds to 4. With 6 items, 2.5 rounds to 2.
        MidLb.Text = Combo.Items.Item(TrackBarAddMus.Maximum / 2)
        MaxLb.Text = Combo.Items.Item(TrackBarAddMus.Maximum)
    End Sub


    Private Sub AllComboBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.LostFocus, MainHpfSlope.LostFocus, CenHpfSlope.LostFocus, SubLpfQ.LostFocus, SubLpfSlope.LostFocus, SubHpfQ.LostFocus, SubHpfSlope.LostFocus, SurHpfSlope.LostFocus, MusicInputGain.LostFocus
        Combo.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Makes the focused trackbar the target. Maximum is set before Value so the copied value falls
    ''' inside the new range.
    ''' </summary>
    Private Sub AllTrabar_GetFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlType = 2
        TraBar = sender

        TrackBarAddMus.Maximum = TraBar.Maximum
        TrackBarAddMus.Value = TraBar.Value
        TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2

        ' A TabIndex of 30 selects frequency labels taken from FreqTable at offset 34. A TabIndex
        ' of 20 shows bare numbers. Any other value adds "%". An odd maximum gives a fractional
        ' middle label, for example 255 gives "127.5%".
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

    '画回音曲线
    Private Sub DrawEchoCurve(ByVal Left As Byte)
        Dim draw_echo_curve As New Bitmap(EchoPic.Width, EchoPic.Height)
        '创建绘图
        Dim draw_curve As Graphics = Graphics.FromImage(draw_echo_curve)
        '清除绘图，使用黑色背景
        draw_curve.Clear(Color.Black)
        '创建线条
        Dim line_pen As New Pen(Color.FromArgb(0, 255, 0), 1)
        Dim text_font As New Font("aril", 8, FontStyle.Bold)
        Dim text_brush As New SolidBrush(Color.Gold)
        '画横线
        draw_curve.DrawLine(line_pen, 22, 95, 197, 95)
        '画Y轴量程线
        Dim i As Integer = 5
        ' Draws six Y ticks, 18 px apart, from y 5 down to y 95, on an axis running from x 22 to x
        ' 197.
        While (i <= 95)
            draw_curve.DrawLine(line_pen, 22, i, 25, i)
            i = i + 18
        End While
        Dim Text() As String = {"1.0", "0.8", "0.6", "0.4", "0.2", "0.0"}
        i = 0
        ' Draws labels 1.0 to 0.2 at y 0, 18, 36, 54 and 72. The "0.0" label is placed separately
        ' at y 88 so it sits just above the baseline.
        While (i <= 85)
            draw_curve.DrawString(Text(i / 18), text_font, text_brush, 0, i)
            i = i + 18
        End While
        draw_curve.DrawString(Text(5), text_font, text_brush, 0, 88)

        ' If any required selection is missing, only the axes have been drawn. The new bitmap is
        ' discarded and EchoPic keeps its previous image.
        If ((EchoDelayL.SelectedIndex = -1) Or (EchoDelayR.SelectedIndex = -1)) Then
            text_font.Dispose() : text_brush.Dispose() : line_pen.Dispose() : draw_curve.Dispose() : draw_echo_curve.Dispose()
            Exit Sub
        End If
        If ((EchoPreDelayL.SelectedIndex = -1) Or (EchoPreDelayR.SelectedIndex = -1)) Then
            text_font.Dispose() : text_brush.Dispose() : line_pen.Dispose() : draw_curve.Dispose() : draw_echo_curve.Dispose()
            Exit Sub
        End If
        If ((EchoRepeatL.SelectedIndex = -1) Or (EchoRepeatR.SelectedIndex = -1)) Then
            text_font.Dispose() : text_brush.Dispose() : line_pen.Dispose() : draw_curve.Dispose() : draw_echo_curve.Dispose()
            Exit Sub
        End If

        'X轴时间量程线
        draw_curve.DrawLine(line_pen, 160, 30, 177, 30)
        ' The scale bar is 17 px wide and labelled 250ms. The whole time axis uses 17 px per 250
        ' ms, and the loop below draws 11 ticks from x 22 to x 192.
        draw_curve.DrawLine(line_pen, 160, 27, 160, 30)
        draw_curve.DrawLine(line_pen, 177, 27, 177, 30)
        draw_curve.DrawString("250ms", text_font, text_brush, 150, 12)
        For i = 22 To 200 Step 17
            draw_curve.DrawLine(line_pen, i, 92, i, 94)
        Next

        Dim direct As Single
        direct = EchoDirectVolTrabar.Value / 100
        ' Maps a 0 to 1 level to y = 95 - level*90. A value of 50 gives y 50. The cap at 94 keeps
        ' a zero level visible as a 1 px line.
        direct = 95 - (direct * 90)
        If (direct > 94) Then direct = 94
        draw_curve.DrawLine(line_pen, 22, direct, 22, 94)
        '直达声

        Dim Value(10) As Single, Y_Value(10) As Integer          '价格：0-1.0之间，Y方向的像素点值：0-94之间的整数
        Dim Value2(10) As Single, Y_Value2(10) As Integer
        '计算衰减价格随着重复延时的衰减比例
        Dim D As String = Strings.Left(EchoRepeatL.Text, EchoRepeatL.Text.Length - 1)
        Dim Dd As Double = D / 100
        Dim dk As Single = 0
        For i = 0 To 10
            Value(i) = Dd * CDbl((1 - dk) ^ i)
        Next
        Value2(0) = Dd
        Y_Value(0) = 95 - (Value2(0) * 90)
        If (Y_Value(0) > 94) Then Y_Value(0) = 94
        For i = 1 To 10
            Value2(i) = Value(i) * Value2(i - 1)
            Y_Value(i) = 95 - (Value2(i) * 90)
            If (Y_Value(i) > 94) Then Y_Value(i) = 94
        Next

        ' Drops the trailing "ms". Milliseconds become pixels by dividing by 250 and multiplying
        ' by 17, so 100ms gives 6.8, stored as 7.
        Dim delay As Integer = Strings.Left(EchoDelayL.Text, EchoDelayL.Text.Length - 2)
        Dim k As Integer = 0
        Dim D_time_pix(10) As Single
        Dim pix_20_100(10) As Integer      '每个像素点对应的时间为250MS             pix_20_100 表示像素点
        Dim A_X(10) As Integer
        Dim pix As Integer

        pix = Strings.Left(EchoPreDelayL.Text, EchoPreDelayL.Text.Length - 2)
        ' The pre-delay sets where the first tap sits. For example, 250ms becomes 17 px, so the
        ' first tap is at x 39.
        pix = pix / 250 * 17
        For i = 0 To 10
            ' Since k is 0, every tap spacing equals the full delay.
            D_time_pix(i) = delay * (1 - (k / 1000) * i)                '线性衰减 ，20-100ms/ROW
            pix_20_100(i) = D_time_pix(i) / 250 * 17
        Next
        A_X(0) = pix + 22
        For i = 1 To 10
            ' Each pass of the inner loop overwrites A_X(i), so only j = i counts: A_X(i) =
            ' A_X(i-1) + pix_20_100(i). With a 250ms pre-delay and 100ms delay, the taps fall at x
            ' 39, 46, 53 and so on.
            For j = 0 To i
                A_X(i) = A_X(i - 1) + pix_20_100(j)
            Next
        Next

        '计算衰减价格随着重复延时的衰减比例
        D = Strings.Left(EchoRepeatR.Text, EchoRepeatR.Text.Length - 1)
        Dd = D / 100
        dk = 0
        For i = 0 To 10
            Value(i) = Dd * CDbl((1 - dk) ^ i)
        Next
        Value2(0) = Dd
        Y_Value2(0) = 95 - (Value2(0) * 90)
        If (Y_Value2(0) > 94) Then Y_Value2(0) = 94

        For i = 1 To 10
            Value2(i) = Value(i) * Value2(i - 1)
            Y_Value2(i) = 95 - (Value2(i) * 90)
            If (Y_Value2(i) > 94) Then Y_Value2(i) = 94
        Next
        delay = Strings.Left(EchoDelayR.Text, EchoDelayR.Text.Length - 2)
        k = 0
        Dim A_X2(10) As Integer

        pix = Strings.Left(EchoPreDelayR.Text, EchoPreDelayR.Text.Length - 2)
        pix = pix / 250 * 17

        For i = 0 To 10
            D_time_pix(i) = delay * (1 - (k / 1000) * i)                '线性衰减 ，20-100ms/ROW
            pix_20_100(i) = D_time_pix(i) / 250 * 17
        Next
        A_X2(0) = pix + 22
        For i = 1 To 10
            For j = 0 To i
                A_X2(i) = A_X2(i - 1) + pix_20_100(j)
            Next
        Next

        Dim red_pen As New Pen(Color.FromArgb(255, 0, 0), 1)
        Dim white_pen As New Pen(Color.FromArgb(255, 255, 255), 1)
        ' The channel drawn second ends up on top. A nonzero Left puts the white (left) taps over
        ' the red. Only taps 0 to 9 are drawn, although 11 are computed.
        If (Left <> 0) Then
            For i = 0 To 9
                draw_curve.DrawLine(red_pen, A_X2(i), Y_Value2(i), A_X2(i), 94)
                draw_curve.DrawLine(white_pen, A_X(i), Y_Value(i), A_X(i), 94)
            Next
        Else
            For i = 0 To 9
                draw_curve.DrawLine(white_pen, A_X(i), Y_Value(i), A_X(i), 94)
                draw_curve.DrawLine(red_pen, A_X2(i), Y_Value2(i), A_X2(i), 94)
            Next
        End If

        red_pen.Dispose()
        white_pen.Dispose()
        text_brush.Dispose()
        text_font.Dispose()
        line_pen.Dispose()
        draw_curve.Dispose()
        '填充图形到EchoPic
        Dim old_image As System.Drawing.Image = EchoPic.Image
        EchoPic.Image = draw_echo_curve
        If old_image IsNot Nothing Then old_image.Dispose()
    End Sub

    '声粒反馈次数
    Private Sub FeedBack2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack2.SelectedIndexChanged
        ' The index is ORed with 0x8000 before sending. For example, index 3 is sent as 0x8003.
        CommandSend(7, &H9D, FeedBack2.SelectedIndex Or &H8000I) '声粒反馈次数  
        SaveControlPara()
    End Sub

    '保存所有的预设到电脑上
    Private Sub SaveAllPresetToPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllPresetToPc.Click
        '保存文件对话框
        SaveFileDialog1.Title = "Store all the present to the default computer"
        '文件类型过滤对话框
        SaveFileDialog1.Filter = "All the present documents(*.lcAll)|*.lcAll;"
        SaveFileDialog1.DefaultExt = "lcAll"
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim filepath As String = SaveFileDialog1.FileName
            Dim filewrite As New StreamWriter(filepath)
            Try
                Dim dSetText As SetTextCallback
                ' For each of the first 14 presets with a non-blank name, the device is told to
                ' load preset k, and the method waits 4 s. UsbOpen then re-reads the parameters,
                ' with DontInitControl cleared for that call and set back afterwards. The file
                ' gets the index line followed by RxBuf(0) to RxBuf(RxLen), one per line. This
                ' runs on the UI thread, so the Sleeps freeze the form and Invoke runs setText
                ' directly. ListView2 must have at least 14 rows.
                For k As Integer = 0 To 13                          '保存全部的预设到硬盘
                    Dim str As String = ListView2.Items(k).SubItems(1).Text
                    If (Trim(str).Length <> 0) Then
                        dSetText = New SetTextCallback(AddressOf setText)               'setText Delegate 
                        Dim ArrText As String = "Saving device present " & k + 1 & " To the machine, please wait..."  '通过threadsafecall方法调用
                        Invoke(dSetText, New Object() {ArrText})
                        CommandSend(8, &HDD, k)                                        '调用预设
                        Sleep(4000)
                        DontInitControl = False
                        UsbOpen()                                                      '重新读取参数
                        DontInitControl = True
                        filewrite.WriteLine(k)
                        For h As Integer = 0 To RxLen
                            filewrite.WriteLine(RxBuf(h))
                        Next
                    End If
                Next
                MainForm.Text = SysName + "All presets have been saved to " + filepath
            Finally
                ' The writer is closed even if a device call or a write throws.
                filewrite.Close()
            End Try
            ListViewShow()
        End If
    End Sub

    '从电脑上的文件调用所有的预设
    Private Sub RecallAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallAllPreset.Click, ListView3.MouseDoubleClick
        ' A nonzero selection count counts as True. Column 2 of the selected row holds the path of
        ' the saved file.
        If ListView3.SelectedItems.Count Then
            Dim Cutc As String = ListView3.Items(ListView3.SelectedItems(0).Index).SubItems(2).Text
            Using Streamre As New StreamReader(Cutc)
                Dim k As Integer = 0
                Dim h As String = Streamre.ReadLine
                ' VB string comparison treats Nothing and "" as equal, so an empty file or a blank
                ' first line ends the recall.
                If h = Nothing Then Exit Sub
                Dim dSetText As SetTextCallback
                While (k <= 13)
                    ' The stored index h is compared numerically with k. Indices in the file must
                    ' rise, because k only moves forward and an index below the current k is never
                    ' matched.
                    If k <> h Then
                        k = k + 1
                        Continue While
                    End If
                    dSetText = New SetTextCallback(AddressOf setText)
                    Dim ArrText As String = "Calling present " & k + 1 & " ，Please wait a moment..."  '通过threadsafecall方法调用
                    Invoke(dSetText, New Object() {ArrText})
                    CommandSend(8, &HDD, k)                                        '调用预设
                    Sleep(4000)
                    UsbOpen()
                    ArrText = "Call the default " & k + 1 & " complete"
                    Invoke(dSetText, New Object() {ArrText})
                    ' Reads exactly RxLen+1 lines, the same layout the save writes. The parameters
                    ' come from the file and overwrite what UsbOpen just read.
                    For q As Integer = 0 To RxLen
                        RxBuf(q) = Streamre.ReadLine
                    Next
                    Recall = True
                    ' While Recall and SendDelay are set, InitControlData pushes the loaded values
                    ' to the device with a 30 ms pause after each frame.
                    SendDelay = True
                    InitControlData(True, False)
                    SendDelay = False
                    Recall = False
                    ' After the values are pushed, the device is told to store them as preset k.
                    ' The method waits 2 s and then reads the next index line.
                    CommandSend(8, &HDC, k)        '保存预设
                    ArrText = "Saving preset " & k + 1 & " ..."
                    Invoke(dSetText, New Object() {ArrText})
                    Sleep(2000)
                    h = Streamre.ReadLine
                    k = k + 1
                End While
            End Using
            MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        Else
            MsgBox("Please select a preset")
        End If
    End Sub

End Class
