' Handles part of a device control form: it matches typed gain values to list items, enables the
' stereo volume trackbars, sends 8-byte command frames over USB, serial and WiFi, draws an echo
' diagram, and saves or recalls every preset through a text file. A shared trackbar,
' TrackBarAddMus, mirrors whichever registered combo box or trackbar last got focus. The focus
' handlers record that control in ControlType and Combo or TraBar, and the trackbar's ValueChanged
' handler writes its value back to it. The add and minus buttons step the shared trackbar once on
' press and then repeat while held, through a timer that marshals back to the UI thread. Saving
' and recalling presets both depend on UsbOpen filling RxBuf and RxLen after a preset-call command
' and a fixed wait.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.IO.Ports
Imports System.Net.IPAddress
Imports System.Net.Sockets
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Threading
Imports System.Windows.Forms.RadioButton
Imports avt.ZyUsbDriver
Imports avt.ZyUsbDriver.USBDriver

Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, cleans up the typed text and selects the list item whose numeric value is nearest.
    ''' For example, "13%" against items "10%", "12%" and "14%" gives distances 3, 1 and 1, so "14%"
    ''' is chosen. If the input is not numeric, a message is shown and the selection is left
    ''' unchanged.
    ''' </summary>
    Private Sub EchoRepeat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            Dim Min As Double = 100000, MinIndex As Integer = 0
            Dim StrTestR As String = LCase(sender.Text)
            ' Only one leading space is removed, and anything after the next space is cut off, so
            ' "12 db" becomes "12".
            If Strings.Left(StrTestR, 1) = " " Then
                StrTestR = Strings.Right(StrTestR, StrTestR.Length - 1)
            End If
            Dim StrPos = InStr(StrTestR, " ")
            If StrPos <> 0 Then
                StrTestR = Strings.Left(StrTestR, StrPos - 1)
            End If
            If Strings.Right(StrTestR, 1) = "%" Then
                StrTestR = Strings.Left(StrTestR, StrTestR.Length - 1)
            End If

            For i = 0 To sender.Items.Count - 1
                Dim str = sender.Items(i)
                ' Each item is assumed to end with one unit character, such as "%", which is
                ' dropped before comparing.
                Dim StrB As String = Strings.Left(str, sender.Items(i).Length - 1)
                Dim Dif As Double = 0
                Try
                    ' With Option Strict Off, subtracting two strings converts both to Double at
                    ' run time; non-numeric text throws here and is caught.
                    Dif = Math.Abs(StrTestR - StrB)
                Catch ex As Exception
                    MsgBox("请输入正确的增益格式，如：12或12%")
                    Exit Sub
                End Try

                ' Because the test is "<=", the later item wins when two distances are equal.
                If Dif <= Min Then
                    Min = Dif
                    MinIndex = i
                End If
            Next
            sender.SelectedIndex = MinIndex
        End If
    End Sub

    Private Sub 换肤ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Every EQ button on the form opens the same Form2 instance.
    ''' </summary>
    Private Sub MusicEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicEQ.Click, EffectEQ.Click, MainEQ.Click, CenEQ.Click, SubEQ.Click, SurEQ.Click, MusicEQ.Click
        Form2.Show()
    End Sub

    Private Sub MusicStVolOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicStVolOn.CheckedChanged
        If MusicStVolOn.Checked Then
            MusicStVolTb.Enabled = True
        Else
            MusicStVolTb.Enabled = False
        End If
    End Sub

    Private Sub MicStVolOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicStVolOn.CheckedChanged
        If MicStVolOn.Checked Then
            MicStVolTb.Enabled = True
        Else
            MicStVolTb.Enabled = False
        End If
    End Sub

    Private Sub EffectStVolOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EffectStVolOn.CheckedChanged
        If EffectStVolOn.Checked Then
            EffectStVolTb.Enabled = True
        Else
            EffectStVolTb.Enabled = False
        End If
    End Sub

    Private Sub ListView2_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        ' These Static locals keep their values between events. ListView raises
        ' SelectedIndexChanged both when an item is deselected and when one is selected. The first
        ' event copies the row at once; after that, SelectFlag toggles so the row is copied on
        ' every second event.
        Static SelectFlag As Object = False
        Static FirstSelect As Object = True
        If FirstSelect = True Then
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
            FirstSelect = False
            Exit Sub
        ElseIf SelectFlag = True Then
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
        End If
        SelectFlag = Not SelectFlag
    End Sub

    ''' <summary>
    ''' Builds the frame FC FD xx d0 d1 d2 d3 FF in the shared SendBuf, so data needs at least four
    ''' bytes. The frame is then sent on each channel that is open while SendEnable is set: USB
    ''' first, then serial, then WiFi. SendDelay adds a 30 ms pause after each send.
    ''' </summary>
    Public Sub CommandSend_ModifyModeName(ByVal xx As Byte, ByVal data() As Byte)
        Dim TempLen As Integer
        SendBuf(0) = &HFC
        SendBuf(1) = &HFD
        SendBuf(2) = xx
        SendBuf(3) = data(0)
        SendBuf(4) = data(1)
        SendBuf(5) = data(2)
        SendBuf(6) = data(3)
        SendBuf(7) = &HFF
        ' Parameters are saved only when neither MusicEqData nor InitControl is set.
        If MusicEqData = False And InitControl = False Then
            SaveControlPara()
        End If
        'USB发送
        If USB_OK And SendEnable Then
            ' Asks the driver to write 8 bytes. Any other returned count shows an error and leaves
            ' the method, so the serial and WiFi sends are skipped.
            TempLen = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
            If TempLen <> 8 Then
                MsgBox("Send data, error! Please check the USB line is pulled out！")
                Exit Sub
            Else
                If SendDelay Then Thread.Sleep(30)
            End If
        End If

        If SerialPort1.IsOpen And SendEnable Then
            SerialPort1.Write(SendBuf, 0, 8)
            If SendDelay Then Thread.Sleep(30)
        End If

        If WIFI_OK And SendEnable Then
            Try
                If s.Connected Then
                    s.Send(SendBuf)
                    If SendDelay Then Thread.Sleep(30)
                Else
                    ' Any reconnect thread still running is aborted before a new WifiConnectAgain
                    ' thread starts. The current frame is not sent again.
                    If tWifiConnect.IsAlive Then tWifiConnect.Abort()
                    MsgBox("WIFI connection error, please check whether it is connected with the'LanriRel'network！")
                    tWifiConnect = New Thread(AddressOf WifiConnectAgain)
                    Try
                        tWifiConnect.Start()
                    Catch
                        Exit Sub
                    End Try
                End If
            Catch ex As Exception
                ' The error is reported only while WIFI_OK is still set.
                If WIFI_OK Then
                    MsgBox("WIFI send data error: " & ex.Message)
                    Exit Sub
                End If
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The sender's Tag gives the direction: 0 steps up, any other value steps down. One step
    ''' happens at once. A new 50 ms System.Timers.Timer is created on each press, so Enabled is
    ''' false here and the counter always resets.
    ''' </summary>
    Private Sub ButtonAddMus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseDown, ButtonMus.MouseDown
        ButtonAddOrMus = sender.tag
        AddMus(ButtonAddOrMus)
        ButtonDownTimer = New System.Timers.Timer(50)
        AddHandler ButtonDownTimer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf ButtonDownTimer_Tick)
        If ButtonDownTimer.Enabled = False Then
            ButtonDownTimer.Start()
            ButtonDownTimer_Cnt = 0
        End If
    End Sub

    ''' <summary>
    ''' MouseUp follows a MouseDown, so ButtonDownTimer has already been created by the press
    ''' handler.
    ''' </summary>
    Private Sub ButtonAddMus_Up(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseUp, ButtonMus.MouseUp
        ButtonDownTimer.Stop()
        ButtonDownTimer.Enabled = False
        ButtonDownTimer_Cnt = 0
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Once the count passes 10, after about 550 ms, each tick calls
    ''' AddMus through Invoke on the UI thread. This repeats at about 20 steps per second.
    ''' </summary>
    Private Sub ButtonDownTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ButtonDownTimer_Cnt += 1
        If ButtonDownTimer_Cnt > 10 Then
            Dim AddMusTimer As AddMusTimerCall = New AddMusTimerCall(AddressOf AddMus)
            Me.Invoke(AddMusTimer, ButtonAddOrMus)
        End If
    End Sub

    ''' <summary>
    ''' Steps stay within Minimum and Maximum, so setting Value never goes out of range.
    ''' </summary>
    Public Sub AddMus(ByVal AddOrMus As Byte)
        If AddOrMus = 0 Then
            If TrackBarAddMus.Value + 1 <= TrackBarAddMus.Maximum Then
                TrackBarAddMus.Value = TrackBarAddMus.Value + 1
            End If
        Else
            If TrackBarAddMus.Value - 1 >= TrackBarAddMus.Minimum Then
                TrackBarAddMus.Value = TrackBarAddMus.Value - 1
            End If
        End If
    End Sub

    Private Sub TrackBarAddMus_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpDown.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Writes the shared trackbar value back to the focused control. For an UpDown the index is
    ''' reversed, so the top item is the maximum: with 5 items, a value of 1 gives index 3. Red text
    ''' marks a value changed this way.
    ''' </summary>
    Private Sub TrackBarAddMus_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarAddMus.ValueChanged
        If ControlType = 0 Then
            UpDown.SelectedIndex = UpDown.Items.Count - 1 - TrackBarAddMus.Value
            UpDown.ForeColor = Color.Red
        ElseIf ControlType = 1 Then
            Combo.SelectedIndex = TrackBarAddMus.Value
            Combo.ForeColor = Color.Red
        Else
            TraBar.Value = TrackBarAddMus.Value
        End If
    End Sub

    ''' <summary>
    ''' Copies the focused combo box's range and selection into the shared trackbar. If nothing is
    ''' selected, the method exits and the trackbar keeps the previous control's range. Maximum is
    ''' set before Value so the new value fits.
    ''' </summary>
    Private Sub AllComboBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.GotFocus, MainHpfSlope.GotFocus, CenHpfSlope.GotFocus, SubLpfQ.GotFocus, SubLpfSlope.GotFocus, SubHpfQ.GotFocus, SubHpfSlope.GotFocus, SurHpfSlope.GotFocus, MusicInputGain.GotFocus
        ControlType = 1
        Combo = sender
        If Combo.SelectedIndex = -1 Then Exit Sub
        TrackBarAddMus.Maximum = Combo.Items.Count - 1
        TrackBarAddMus.Value = Combo.SelectedIndex
        ' Maximum / 2 is a Double; converting it to Integer rounds half to even. For example, 8
        ' items give Maximum 7, 3.5 becomes 4, and the middle label shows item 4.
        TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
        MinLb.Text = Combo.Items(0)
        MidLb.Text = Combo.Items(TrackBarAddMus.Maximum / 2)
        MaxLb.Text = Combo.Items(TrackBarAddMus.Maximum)
    End Sub

    Private Sub AllComboBox_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.LostFocus, MainHpfSlope.LostFocus, CenHpfSlope.LostFocus, SubLpfQ.LostFocus, SubLpfSlope.LostFocus, SubHpfQ.LostFocus, SubHpfSlope.LostFocus, SurHpfSlope.LostFocus, MusicInputGain.LostFocus
        Combo.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Mirrors the focused trackbar. TabIndex 30 takes its labels from FreqTable, offset by 34 from
    ''' MicHpfTrabar's range, and TabIndex 20 has no unit. Other trackbars use "%". The minimum
    ''' label is always 0.
    ''' </summary>
    Private Sub AllTrabar_GetFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlType = 2
        TraBar = sender
        TrackBarAddMus.Maximum = TraBar.Maximum
        TrackBarAddMus.Value = TraBar.Value
        TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
        If TraBar.TabIndex = 30 Then
            MaxLb.Text = FreqTable((MicHpfTrabar.Maximum + 34)) & "Hz"
            MidLb.Text = FreqTable(MicHpfTrabar.Maximum / 2 + 34) & "Hz"
            MinLb.Text = 0 & "Hz"
        Else
            Dim Str As String
            Str = If(TraBar.TabIndex <> 20, "%", "")
            MaxLb.Text = TraBar.Maximum & Str
            MidLb.Text = TraBar.Maximum / 2 & Str
            MinLb.Text = 0 & Str
        End If
    End Sub

    ''' <summary>
    ''' Draws on a new bitmap the size of EchoPic. The y axis maps amplitude 1.0 to 0.0 onto pixels
    ''' 5 to 95, at 90 px per unit. The x axis starts at 22 with 17 px per 250 ms. Left sets which
    ''' channel's line is drawn second, and so on top, within each echo pair.
    ''' </summary>
    Private Sub DrawEchoCurve(ByVal Left As Byte)
        Dim pic As Bitmap
        pic = New Bitmap(EchoPic.Width, EchoPic.Height)
        Dim g As Graphics
        g = Graphics.FromImage(pic) ''创建GDI+绘图环境
        g.Clear(Color.Black)
        Dim pen95 As Pen
        pen95 = New Pen(Color.FromArgb(0, 255, 0), 1)
        Dim LblFont As New Font("aril", 8, FontStyle.Bold)
        Dim LblBrush As New SolidBrush(Color.Gold)
        g.DrawLine(pen95, 22, 95, 197, 95)
        '画刻度
        For i As Integer = 5 To 95 Step 18
            g.DrawLine(pen95, 22, i, 25, i)
        Next
        '标注刻度值
        Dim temp(5) As String
        temp(0) = "1.0"
        temp(1) = "0.8"
        temp(2) = "0.6"
        temp(3) = "0.4"
        temp(4) = "0.2"
        temp(5) = "0.0"
        ' i takes 0, 18, …, 72, so i / 18 picks labels 0 to 4. "0.0" is drawn separately at y = 88
        ' so it sits above the x axis.
        For i As Integer = 0 To 85 Step 18
            g.DrawString(temp(i / 18), LblFont, LblBrush, 0, i)
        Next
        g.DrawString(temp(5), LblFont, LblBrush, 0, 88)
        '验证是否有有效的回声数据
        If EchoDelayL.SelectedIndex = -1 Or EchoDelayR.SelectedIndex = -1 Then
            LblFont.Dispose() : LblBrush.Dispose() : pen95.Dispose() : g.Dispose() : pic.Dispose()
            Exit Sub '当数据无效时，不画回声
        End If
        If EchoPreDelayL.SelectedIndex = -1 Or EchoPreDelayR.SelectedIndex = -1 Then
            LblFont.Dispose() : LblBrush.Dispose() : pen95.Dispose() : g.Dispose() : pic.Dispose()
            Exit Sub '当数据无效时，不画回声
        End If
        If EchoRepeatL.SelectedIndex = -1 Or EchoRepeatR.SelectedIndex = -1 Then
            LblFont.Dispose() : LblBrush.Dispose() : pen95.Dispose() : g.Dispose() : pic.Dispose()
            Exit Sub '当数据无效时，不画回声
        End If
        '标注250ms
        g.DrawLine(pen95, 160, 30, 177, 30)
        g.DrawLine(pen95, 160, 27, 160, 30)
        g.DrawLine(pen95, 177, 27, 177, 30)
        g.DrawString("250ms", LblFont, LblBrush, 150, 12)

        For i As Integer = 22 To 200 Step 17
            g.DrawLine(pen95, i, 92, i, 94)
        Next
        Dim EchoDirectVol As Single
        '画直达音
        EchoDirectVol = EchoDirectVolTrabar.Value / 100
        EchoDirectVol = 95 - EchoDirectVol * 90
        If EchoDirectVol > 94 Then EchoDirectVol = 94
        '画直达音
        g.DrawLine(pen95, 22, EchoDirectVol, 22, 94)
        '幅度
        Dim TempR(10) As Single
        Dim TempY(10) As Single
        Dim TempXTmp(10) As Integer
        Dim TempYTmp(10) As Integer
        Dim EchoVal As String
        Dim EchoRepeat As Double
        '画左边回声
        EchoVal = Strings.Left(EchoRepeatL.Text, EchoRepeatL.Text.Length - 1)
        EchoRepeat = CDbl(EchoVal) / 100
        Dim q As Single = 0
        For i As Integer = 0 To 10
            TempR(i) = EchoRepeat * (1 - q) ^ i
        Next
        TempY(0) = EchoRepeat
        TempXTmp(0) = 95 - TempY(0) * 90
        If TempXTmp(0) > 94 Then TempXTmp(0) = 94
        For i As Integer = 1 To 10
            TempY(i) = TempR(i) * TempY(i - 1)
            TempXTmp(i) = Math.Round(95 - TempY(i) * 90)
            If TempXTmp(i) > 94 Then TempXTmp(i) = 94
        Next
        '横坐标时长
        Dim Time As Integer
        Dim TimeTotal As Integer
        Dim ms(10) As Single
        Dim xz(10) As Integer
        Dim xzLeft(10) As Integer
        Dim xzRight(10) As Integer
        ' The last two characters of the delay text are dropped. Because er is 0, every ms(i)
        ' equals Time; for example, 100 ms gives 6.8, which rounds to 7 px.
        Time = Strings.Left(EchoDelayL.Text, EchoDelayL.Text.Length - 2)
        Dim er As Integer = 0
        For i As Integer = 0 To 10
            ms(i) = Time * (1 - ((er / 1000) * i))
            'xz(i)是 left 回声的宽度所占像素个数
            xz(i) = Math.Round(ms(i) / 250 * 17.0)
        Next
        '实现左边回声的预延时
        Dim EchoPreDelayTimePix As Integer = Strings.Left(EchoPreDelayL.Text, EchoPreDelayL.Text.Length - 2)
        EchoPreDelayTimePix = Math.Round(EchoPreDelayTimePix / 250 * 17.0)
        '计算左边回声在图片上的横坐标
        xzLeft(0) = EchoPreDelayTimePix + 22
        ' The inner loop overwrites xzLeft(i) each time, so only k = i counts: xzLeft(i) =
        ' xzLeft(i-1) + xz(i). For example, a 50 ms predelay gives 3 px, so x runs 25, 32, 39 and
        ' so on with 7 px spacing.
        For i As Integer = 1 To 10
            For k As Integer = 0 To i
                xzLeft(i) = xzLeft(i - 1) + xz(k)
            Next
        Next
        '画右边回声
        EchoVal = Strings.Left(EchoRepeatR.Text, EchoRepeatR.Text.Length - 1)
        EchoRepeat = CDbl(EchoVal) / 100
        q = 0
        For i As Integer = 0 To 10
            TempR(i) = EchoRepeat * (1 - q) ^ i
        Next
        TempY(0) = EchoRepeat
        TempYTmp(0) = 95 - TempY(0) * 90
        If TempYTmp(0) > 94 Then TempYTmp(0) = 94
        For i As Integer = 1 To 10
            TempY(i) = TempR(i) * TempY(i - 1)
            TempYTmp(i) = Math.Round(95 - TempY(i) * 90)
            If TempYTmp(i) > 94 Then TempYTmp(i) = 94
        Next
        '横坐标时长
        Time = Strings.Left(EchoDelayR.Text, EchoDelayR.Text.Length - 2)
        er = 0
        EchoPreDelayTimePix = Strings.Left(EchoPreDelayR.Text, EchoPreDelayR.Text.Length - 2)
        EchoPreDelayTimePix = Math.Round(EchoPreDelayTimePix / 250 * 17.0)
        For i As Integer = 0 To 10
            ms(i) = Time * (1 - ((er / 1000) * i))
            xz(i) = Math.Round(ms(i) / 250 * 17.0)
        Next
        '计算每个点的横坐标,Rright是右边回声的横坐标
        xzRight(0) = EchoPreDelayTimePix + 22
        For i As Integer = 1 To 10
            For k As Integer = 0 To i
                xzRight(i) = xzRight(i - 1) + xz(k)
            Next
        Next
        Dim redPen As New Pen(Color.FromArgb(255, 0, 0), 1)
        Dim whitePen As New Pen(Color.FromArgb(255, 255, 255), 1)
        If Left = 0 Then
            ' Ten echoes per channel are drawn, using indices 0 to 9.
            For i As Integer = 0 To 9
                g.DrawLine(whitePen, xzLeft(i), TempXTmp(i), xzLeft(i), 94) '画左边的回声
                g.DrawLine(redPen, xzRight(i), TempYTmp(i), xzRight(i), 94) '画右边的回声
            Next
        Else
            For i As Integer = 0 To 9
                g.DrawLine(redPen, xzRight(i), TempYTmp(i), xzRight(i), 94) '画右边的回声
                g.DrawLine(whitePen, xzLeft(i), TempXTmp(i), xzLeft(i), 94) '画左边的回声
            Next
        End If
        redPen.Dispose()
        whitePen.Dispose()
        LblFont.Dispose()
        LblBrush.Dispose()
        pen95.Dispose()
        g.Dispose()
        ' The new bitmap is assigned before the old one is disposed, so the PictureBox never holds
        ' a disposed image.
        Dim oldImg As Image = EchoPic.Image
        EchoPic.Image = pic
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub


    Private Sub FeedBack2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack2.SelectedIndexChanged
        ' ORing with &H8000 sets the top bit of the 16-bit value on top of the selected index.
        CommandSend(7, 157, FeedBack2.SelectedIndex Or &H8000US)
        SaveControlPara()
    End Sub
    ''' <summary>
    ''' For each of the first 14 ListView2 rows with a non-blank name, the device is told to recall
    ''' that preset. After a 4 s wait, UsbOpen reads it back. The file gets the index on one line,
    ''' then RxBuf(0) to RxBuf(RxLen), one per line. Finally closes the writer even if a step
    ''' throws.
    ''' </summary>
    Private Sub SaveAllPresetToPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllPresetToPc.Click
        SaveFileDialog1.Title = "Store all the present to the default computer"
        SaveFileDialog1.Filter = "All the present documents(*.lcAll)|*.lcAll;"
        SaveFileDialog1.DefaultExt = "lcAll"
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim TempStrFilePath As String = SaveFileDialog1.FileName
        Dim sw As New System.IO.StreamWriter(TempStrFilePath)
        Try
            Dim SetTextDelegate As SetTextCallback
            For i As Integer = 0 To 13
                Dim TempStr As String = ListView2.Items(i).SubItems(1).Text
                If Trim(TempStr).Length = 0 Then Continue For
                SetTextDelegate = New SetTextCallback(AddressOf setText)
                Dim textstr As String
                textstr = "Saving device present " & i + 1 & " To the machine, please wait..."
                Me.Invoke(SetTextDelegate, New Object() {textstr})
                Call CommandSend(&H8, &HDD, i) '调用出场预设
                Thread.Sleep(4000)
                ' UsbOpen runs with DontInitControl cleared, and the flag is set again afterwards.
                DontInitControl = False
                UsbOpen()
                DontInitControl = True
                sw.WriteLine(i) '每个preset name不一样，前面的i用于区分不同的预设，不然下面的回读数据会有重复的
                For k As Integer = 0 To RxLen
                    sw.WriteLine(RxBuf(k))
                Next
            Next
            MainForm.Text = SysName & "All presets have been saved to " + TempStrFilePath
        Finally
            sw.Close()
        End Try
        ListViewShow()
    End Sub

    ''' <summary>
    ''' Reads the file at the path in column 2 of the selected ListView3 row, using the layout
    ''' written by SaveAllPresetToPc_Click. The loop only moves forward, so blocks must be in
    ''' ascending index order to be reached.
    ''' </summary>
    Private Sub RecallAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallAllPreset.Click, ListView3.MouseDoubleClick
        If ListView3.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset")
            Exit Sub
        End If
        Dim TempStr As String
        Dim TempLine As String
        TempStr = ListView3.Items(ListView3.SelectedItems(0).Index).SubItems(2).Text
        Dim sr As StreamReader = New StreamReader(TempStr)
        Try
            TempLine = sr.ReadLine()
            ' In VB, "= Nothing" treats an empty string as Nothing, so both an empty file and a
            ' blank first line end the recall here. The Finally block still closes the reader.
            If TempLine = Nothing Then Exit Sub
            Dim SetTextDelegate As SetTextCallback
            For i As Integer = 0 To 13 '预设总数为14 
                If i <> TempLine Then Continue For
                SetTextDelegate = New SetTextCallback(AddressOf setText)
                Dim textstr As String = "Calling present " & i + 1 & " ，Please wait a moment..."
                Me.Invoke(SetTextDelegate, textstr)
                CommandSend(&H8, &HDD, i)
                Thread.Sleep(4000)
                UsbOpen()
                textstr = "Call the default " & i + 1 & " complete"
                Me.Invoke(SetTextDelegate, textstr)
                ' The stored block replaces the data UsbOpen just read. InitControlData then
                ' pushes it to the device, with Recall set and SendDelay adding 30 ms pauses.
                ' Command &HDC, labelled as saving, follows with a 2 s wait.
                For k As Integer = 0 To RxLen
                    RxBuf(k) = sr.ReadLine
                Next
                Recall = True
                SendDelay = True
                InitControlData(True, False)
                SendDelay = False
                Recall = False
                CommandSend(&H8, &HDC, i)
                textstr = "Saving preset " & i + 1 & " ..."
                Me.Invoke(SetTextDelegate, textstr)
                Thread.Sleep(2000)
                TempLine = sr.ReadLine
            Next
        Finally
            sr.Close()
        End Try
        MainForm.Text = SysName & "Current State：" + uartWifiStr + adminUserStr
    End Sub
End Class
