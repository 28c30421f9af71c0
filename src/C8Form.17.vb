' Form logic for an audio device: it mirrors a focused trackbar onto a shared slider, draws the
' echo-response preview, backs up and restores presets through files, clears presets on the device
' or on disk, and connects over a serial port. Backup and restore share RxBuf and RxLen:
' CommandSend(8, 221, n) selects a preset, UsbOpen reloads it, and RxBuf then holds its bytes.
' Restore fills RxBuf from a file and pushes it through InitControlData. The serial connect
' depends on the DataReceived handler filling RxBuf within the 100 ms wait after each probe.
Imports System.Threading
Imports System.IO.Ports
Imports System.IO
Imports System.Text.RegularExpressions
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Security.Cryptography

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero-based index of the boot preset; reset to 15 (preset 16) when the boot preset is
    ''' deleted.
    ''' </summary>
    Dim StartPreset As Byte
    ''' <summary>
    ''' Set True only when a probed port returns the FC FD CC reply header.
    ''' </summary>
    Dim Uart_OK As Boolean


    ''' <summary>
    ''' Wired at runtime, not by Handles; marks ControlType 2 and copies the sender's range and
    ''' value onto TrackBarAddMus, e.g. Maximum 100 gives TickFrequency 50 and labels 0/50/100%.
    ''' </summary>
    Private Sub AllTrabar_GetFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ControlType = 2
        TraBar = sender

        TrackBarAddMus.Maximum = TraBar.Maximum
        TrackBarAddMus.Value = TraBar.Value
        TrackBarAddMus.TickFrequency = CInt(TrackBarAddMus.Maximum / 2)

        ' TabIndex 30 shows frequency labels taken from FreqTable at an offset of 34, using
        ' MicHpfTrabar's maximum rather than the sender's.
        If TraBar.TabIndex = 30 Then
            MaxLb.Text = FreqTable(MicHpfTrabar.Maximum + 34) & "Hz"
            MidLb.Text = FreqTable(MicHpfTrabar.Maximum / 2 + 34) & "Hz"
            MinLb.Text = 0 & "Hz"
        Else

            ' TabIndex 20 gets bare numbers and every other bar gets "%"; an odd maximum shows a
            ' fractional midpoint, e.g. 15 gives "7.5%".
            Dim str As String = If(TraBar.TabIndex <> 20, "%", "")
            MaxLb.Text = TraBar.Maximum & str
            MidLb.Text = TraBar.Maximum / 2 & str
            MinLb.Text = 0 & str
        End If
    End Sub



    ''' <summary>
    ''' A nonzero Left draws the left channel (white) last so it sits on top of the right channel
    ''' (red); zero does the reverse.
    ''' </summary>
    Private Sub DrawEchoCurve(ByVal Left As Byte)

        Dim bt As New Bitmap(EchoPic.Width, EchoPic.Height)
        Dim DRCurve(10), TmpPreDelay(10), Delta As Single
        Dim PreDelayCnt(10), Position As Integer
        Dim PreDelayNx(10), PreDelayNy(10), DelayTime As Integer
        Dim TmpStr As String
        Dim DR As Double
        Dim gp As Graphics = Graphics.FromImage(bt)

        '清除背景
        gp.Clear(Color.Black) ' 设置背景色为黑


        '画标尺刻度 
        Const InterLineYRadix = 18 '平均分5个大格时每大格间距
        Const InterLineXRadix = 17 '平均分10个大格时每格间距
        Dim EchoStr As String() = New String() {"1.0", "0.8", "0.6", "0.4", "0.2", "0.0"}

        Dim textFont As New Font("aril", 8, FontStyle.Bold)
        Dim textBrush As New SolidBrush(Color.Gold)
        Dim mypen As New Pen(Color.FromArgb(0, 255, 0), 1) 'COLOR.RED 红颜色, 宽1
        Dim db As Integer = 0

        ' Baseline at y = 220*0.432 = 95.04, the zero level that every amplitude below maps to.
        gp.DrawLine(mypen, 22, CSng(220 * 0.432), 197, CSng(220 * 0.432))

        ' Vertical ticks at y 5, 23, 41, 59, 77 and 95, 18 px apart.
        For db = 5 To 220 * 0.432 Step InterLineYRadix
            gp.DrawLine(mypen, 22, db, 25, db)

        Next db

        ' db takes 0, 18, 36, 54, 72, so db/18 is an exact index 0–4; "0.0" is drawn separately at
        ' y 88.
        For db = 0 To 85 Step InterLineYRadix
            gp.DrawString(EchoStr(db / InterLineYRadix), textFont, textBrush, 0, db)
        Next db
        gp.DrawString(EchoStr(5), textFont, textBrush, 0, 220 * 0.4)

        '以下开始画波形
        If EchoDelayL.SelectedIndex = -1 Or _
           EchoDelayR.SelectedIndex = -1 Then
            ' Each early exit disposes every GDI object created so far because the bitmap is never
            ' assigned to EchoPic.
            textFont.Dispose() : textBrush.Dispose() : mypen.Dispose() : gp.Dispose() : bt.Dispose()
            Exit Sub
        End If
        If EchoPreDelayL.SelectedIndex = -1 Or _
           EchoPreDelayR.SelectedIndex = -1 Then
            textFont.Dispose() : textBrush.Dispose() : mypen.Dispose() : gp.Dispose() : bt.Dispose()
            Exit Sub
        End If
        If EchoRepeatL.SelectedIndex = -1 Or _
           EchoRepeatR.SelectedIndex = -1 Then
            textFont.Dispose() : textBrush.Dispose() : mypen.Dispose() : gp.Dispose() : bt.Dispose()
            Exit Sub
        End If

        '数值每个点之间相对值
        '画比例尺

        gp.DrawLine(mypen, 160, 30, 177, 30)
        ' The 17 px scale bar stands for 250 ms, the same ratio as the /250*17 conversions below.
        gp.DrawLine(mypen, 160, 27, 160, 30)
        gp.DrawLine(mypen, 177, 27, 177, 30)

        gp.DrawString(250 & "ms", textFont, textBrush, 150, 12)

        Dim i2 As Integer = 22
        ' Eleven time ticks at x 22, 39 … 192, one per 250 ms.
        For i2 = 22 To 200 Step InterLineXRadix
            gp.DrawLine(mypen, i2, 92, i2, 94)
        Next i2

        Dim SgValue As Single
        ' Direct volume 0–100 maps to y = 95 - v*0.9*100, e.g. 100 gives y 5 at the top tick; 0
        ' gives 95, clamped to 94 so a 1 px stub remains.
        SgValue = CSng(EchoDirectVolTrabar.Value / 100)
        SgValue = 95 - SgValue * 90
        If SgValue > 94 Then SgValue = 94
        gp.DrawLine(mypen, 22, SgValue, 22, 94)
        Dim DataArr1 As Single() = New Single(10) {}
        Dim DataArr2 As Integer() = New Integer(10) {}
        Dim DataArr3 As Integer() = New Integer(10) {}
        Dim i As Integer = 0

        '计算段落重复值
        TmpStr = VB.Left(EchoRepeatL.Text, EchoRepeatL.Text.Length - 1)
        DR = CDbl(TmpStr) / 100
        Delta = 0
        ' With Delta 0 every DRCurve entry equals DR, so echo n has amplitude DR^(n+1), e.g. 0.5,
        ' 0.25, 0.125.
        For i = 0 To 10
            DRCurve(i) = DR * (1 - Delta) ^ i
        Next

        DataArr1(0) = CSng(DR)
        ' Integer assignment rounds, e.g. amplitude 0.25 gives 95 - 22.5 = 72.5, stored as 72
        ' (round half to even).
        DataArr2(0) = 95 - DataArr1(0) * 90
        If DataArr2(0) > 94 Then DataArr2(0) = 94
        For i = 1 To 10
            DataArr1(i) = DRCurve(i) * DataArr1(i - 1)
            DataArr2(i) = 95 - DataArr1(i) * 90
            If DataArr2(i) > 94 Then DataArr2(i) = 94
        Next

        '计算Delay 1
        TmpStr = VB.Left(EchoDelayL.Text, EchoDelayL.Text.Length - 2)
        DelayTime = CInt(TmpStr)
        Delta = 0
        For i = 0 To 10
            TmpPreDelay(i) = DelayTime * (1 - Delta / 1000 * i)
            PreDelayCnt(i) = TmpPreDelay(i) / 250 * 17
        Next
        ' Pre-delay sets the x of the first echo: 250 ms gives 17 px, so x = 39.
        TmpStr = VB.Left(EchoPreDelayL.Text, EchoPreDelayL.Text.Length - 2)
        DelayTime = CInt(TmpStr)
        DelayTime = DelayTime / 250 * 17
        PreDelayNx(0) = DelayTime + 22
        ' The inner loop rewrites PreDelayNx(i) on each pass and only its last pass (i2 = i)
        ' survives, so echoes step by one delay each, e.g. 39, 73, 107.
        For i = 1 To 10
            For i2 = 0 To i
                PreDelayNx(i) = PreDelayNx(i - 1) + PreDelayCnt(i2)
            Next
        Next


        '算右边
        '计算段落重复值

        TmpStr = VB.Left(EchoRepeatR.Text, EchoRepeatR.Text.Length - 1)
        DR = CDbl(TmpStr) / 100
        Delta = 0
        For i = 0 To 10
            DRCurve(i) = DR * (1 - Delta) ^ i
        Next

        DataArr1(0) = CSng(DR)
        DataArr3(0) = 95 - DataArr1(0) * 90
        If DataArr3(0) > 94 Then DataArr3(0) = 94
        For i = 1 To 10
            DataArr1(i) = DRCurve(i) * DataArr1(i - 1)
            DataArr3(i) = 95 - DataArr1(i) * 90
            If DataArr3(i) > 94 Then DataArr3(i) = 94
        Next

        '计算Delay 2 
        TmpStr = VB.Left(EchoDelayR.Text, EchoDelayR.Text.Length - 2)
        DelayTime = CInt(TmpStr)
        Delta = 0
        For i = 0 To 10
            TmpPreDelay(i) = DelayTime * (1 - Delta / 1000 * i)
            PreDelayCnt(i) = TmpPreDelay(i) / 250 * 17
        Next
        '计算PreDelay 2
        TmpStr = VB.Left(EchoPreDelayR.Text, EchoPreDelayR.Text.Length - 2)
        DelayTime = CInt(TmpStr)
        DelayTime = DelayTime / 250 * 17
        PreDelayNy(0) = DelayTime + 22
        For i = 1 To 10
            For i2 = 0 To i
                PreDelayNy(i) = PreDelayNy(i - 1) + PreDelayCnt(i2)
            Next
        Next

        '打印曲线
        Dim redPen As New Pen(Color.FromArgb(255, 0, 0), 1)
        Dim whitePen As New Pen(Color.FromArgb(255, 255, 255), 1)
        ' Byte to Boolean: any nonzero value is True.
        If Left Then
            '接左
            For i = 0 To 9
                gp.DrawLine(redPen, PreDelayNy(i), DataArr3(i), PreDelayNy(i), 94)
                gp.DrawLine(whitePen, PreDelayNx(i), DataArr2(i), PreDelayNx(i), 94)
            Next
        Else
            For i = 0 To 9
                gp.DrawLine(whitePen, PreDelayNx(i), DataArr2(i), PreDelayNx(i), 94)
                gp.DrawLine(redPen, PreDelayNy(i), DataArr3(i), PreDelayNy(i), 94)
            Next
        End If

        redPen.Dispose()
        whitePen.Dispose()
        textBrush.Dispose()
        textFont.Dispose()
        mypen.Dispose()
        gp.Dispose()

        ' The new bitmap is assigned before the old one is disposed, so EchoPic never shows a
        ' disposed image.
        Dim oldImage As System.Drawing.Image = EchoPic.Image
        EchoPic.Image = bt
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    Private Sub FeedBack2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack2.SelectedIndexChanged
        ' Sends the selected index with bit 15 set, then persists the control parameters.
        CommandSend(7, 157, FeedBack2.SelectedIndex Or &H8000US)
        SaveControlPara()
    End Sub

    ''' <summary>
    ''' File format: for each named preset, one line with its zero-based index followed by RxLen+1
    ''' lines of RxBuf bytes.
    ''' </summary>
    Private Sub SaveAllPresetToPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllPresetToPc.Click
        Dim FileName As String
        Dim objWriter As StreamWriter
        Dim i As Integer = 0
        Dim j As Integer
        Dim PresetNoDescription As String
        Dim hmy As SetTextCallback

        SaveFileDialog1.Title = "Store all the present to the default computer"
        SaveFileDialog1.Filter = "All the present documents(*.lcAll)|*.lcAll;" '过滤器 
        SaveFileDialog1.DefaultExt = "lcAll" '默认后缀名 
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then '弹出保存对话框 
            FileName = SaveFileDialog1.FileName '获取保存文件的物理路径 
            objWriter = New StreamWriter(FileName)
            Try

                ' 15-2 = 13, so only presets 1–14 are visited; presets 15 and 16 are never
                ' written.
                For i = 0 To 15 - 2
                    PresetNoDescription = ListView2.Items.Item(i).SubItems(1).Text
                    ' Presets with a blank name in ListView2 column 1 are skipped and leave no
                    ' entry in the file.
                    If Len(Trim(PresetNoDescription)) = 0 Then
                        Continue For
                    End If

                    hmy = AddressOf setText
                    Dim arr(0) As String
                    arr(0) = "Saving device present " & (i + 1) & " To the machine, please wait..."

                    ' Invoke marshals the status text through setText on the form's UI thread.
                    Me.Invoke(hmy, New Object() {arr(0)})

                    CommandSend(8, 221, i)
                    ' Fixed 4 s wait for the device to switch before UsbOpen reads the preset;
                    ' DontInitControl is set False only for that reload.
                    Thread.Sleep(4000)
                    DontInitControl = False
                    UsbOpen()
                    DontInitControl = True


                    '开始写文件
                    objWriter.WriteLine(i)

                    ' Bounds are inclusive, so RxLen+1 bytes are written per preset.
                    For j = 0 To RxLen
                        objWriter.WriteLine(RxBuf(j))
                    Next
                Next

                MainForm.Text = SysName & "All presets have been saved to " & FileName

            Finally
                ' Finally closes the writer even when a device call throws, so the partial file is
                ' flushed.
                objWriter.Close()
            End Try
            ListViewShow()
        End If

    End Sub

    ''' <summary>
    ''' Also fires on double-click; the file path comes from column 2 of the selected ListView3 row.
    ''' </summary>
    Private Sub RecallAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallAllPreset.Click, ListView3.MouseDoubleClick

        Dim FileName As String
        Dim objReader As StreamReader
        Dim StrText As String
        Dim j, CurPresent As Integer
        Dim hmy As SetTextCallback

        If ListView3.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset")
            Exit Sub
        End If
        FileName = ListView3.Items.Item(ListView3.SelectedItems(0).Index).SubItems(2).Text
        objReader = New StreamReader(FileName)
        Try

            StrText = objReader.ReadLine '预置编号


            ' End of file returns Nothing; Exit Sub inside Try still runs Finally and closes the
            ' reader.
            If StrText = Nothing Then Exit Sub

            ' A single ascending pass matches each index line in turn, which works because the
            ' save writes indexes in ascending order; an index lower than one already passed would
            ' be skipped.
            For j = 0 To 15 - 2
                If j <> CDbl(StrText) Then
                    Continue For
                Else
                    hmy = AddressOf setText
                    Dim arr As String = "Calling present " & (j + 1) & " ，Please wait a moment..."
                    Me.Invoke(hmy, New Object() {arr})

                    ' Selects preset j on the device and reloads it before RxBuf is overwritten
                    ' with the file's bytes.
                    CommandSend(8, 221, j)
                    Thread.Sleep(4000)
                    UsbOpen()

                    arr = "Call the default " & (j + 1) & " complete"
                    Me.Invoke(hmy, New Object() {arr})

                    For CurPresent = 0 To RxLen
                        ' Each line must parse as a byte 0–255, or CByte throws and only Finally
                        ' runs.
                        RxBuf(CurPresent) = CByte(objReader.ReadLine)
                    Next

                    ' Recall and SendDelay stay True only around InitControlData so it pushes the
                    ' loaded values to the device; both are cleared before the next step.
                    Recall = True
                    SendDelay = True
                    InitControlData(True, False)
                    SendDelay = False
                    Recall = False

                    ' Sends command 8/220 for preset j, then waits 2 s before the next block.
                    CommandSend(8, 220, j)
                    arr = "Saving preset " & (j + 1) & " ..."
                    Me.Invoke(hmy, New Object() {arr})
                    Thread.Sleep(2000)
                    ' Reads the next block's index line, which the following j values are compared
                    ' against.
                    StrText = objReader.ReadLine
                End If
            Next

        Finally
            objReader.Close()
        End Try
        ' Restores the status title after all blocks are processed.
        MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
    End Sub


    ''' <summary>
    ''' Clears a device preset by writing space characters as its name in three 4-byte chunks; each
    ''' chunk array has five elements and the fifth stays 0.
    ''' </summary>
    Private Sub DeleteDevicePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteDevicePreset.Click
        Dim PresentNo As String
        Dim PresentPwd(0 To 12) As Byte
        Dim PresetCode As Byte
        Dim PresetDescrip(0 To 12) As Byte
        Dim PresetDescrip1(0 To 4) As Byte
        Dim PresetDescrip2(0 To 4) As Byte
        Dim PresetDescrip3(0 To 4) As Byte

        If ListView2.SelectedItems.Count > 0 Then
            ' CDbl throws if the preset number box is not numeric.
            If CDbl(PresetNoTextBox.Text) = 15 Then
                MsgBox("15 is the default factory data group cannot be deleted！")
                Exit Sub
            End If
            If CDbl(PresetNoTextBox.Text) = 16 Then
                MsgBox("The 16 is the current default data set cannot be deleted！")
                Exit Sub
            End If
            Select Case MsgBox("Whether you want to delete the default file on the device", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    '删除
                    PresentNo = PresetNoTextBox.Text

                    '置密码
                    For i = 0 To 12
                        PresentPwd(i) = &H20US
                    Next
                    PresetDescrip1(0) = PresentPwd(0)
                    PresetDescrip1(1) = PresentPwd(1)
                    PresetDescrip1(2) = PresentPwd(2)
                    PresetDescrip1(3) = PresentPwd(3)
                    PresetDescrip2(0) = PresentPwd(4)
                    PresetDescrip2(1) = PresentPwd(5)
                    PresetDescrip2(2) = PresentPwd(6)
                    PresetDescrip2(3) = PresentPwd(7)
                    PresetDescrip3(0) = PresentPwd(8)
                    PresetDescrip3(1) = PresentPwd(9)
                    PresetDescrip3(2) = PresentPwd(10)
                    PresetDescrip3(3) = PresentPwd(11)
                    ' Chunk codes are 0x10/0x20/0x30 OR the zero-based number, e.g. preset 3 gives
                    ' 0x12, 0x22, 0x32.
                    PresetCode = &H10US Or (CDbl(PresentNo) - 1)
                    CommandSend_ModifyModeName(PresetCode, PresetDescrip1)
                    PresetCode = &H20US Or (CDbl(PresentNo) - 1)
                    CommandSend_ModifyModeName(PresetCode, PresetDescrip2)
                    PresetCode = &H30US Or (CDbl(PresentNo) - 1)

                    CommandSend_ModifyModeName(PresetCode, PresetDescrip3)
                    Me.ListView2.Items.Item(ListView2.SelectedItems(0).Index).SubItems(1).Text = "" '删除后将名称清空
                    ' Deleting the boot preset moves boot to index 15, redraws the "Boot call"
                    ' marker and sends command 8/233 with the new index.
                    If Me.StartPreset = CDbl(PresentNo) - 1 Then
                        Me.StartPreset = 15
                        For i = 0 To 15
                            Me.ListView2.Items.Item(i).SubItems(2).Text = ""
                        Next
                        Me.ListView2.Items.Item(Me.StartPreset).SubItems(2).Text = "Boot call"
                        Me.PresetTextBox.Text = ""
                        CommandSend(8, 233, Me.StartPreset)
                    End If

                    '由于此处没有写入，清空保存的数据走不通，因此也不能清空选中预置的点击状态，除非重新连接设备
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Only Yes deletes the file from disk; No and Cancel do nothing, and the list is refreshed
    ''' after deletion.
    ''' </summary>
    Private Sub DeleteAllPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllPreset.Click
        Dim FileName As String
        If ListView3.SelectedItems.Count > 0 Then
            Select Case MsgBox("Whether you want to delete the default file on the computer", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    FileName = ListView3.Items.Item(ListView3.SelectedItems(0).Index).SubItems(2).Text
                    File.Delete(FileName)

                    ListViewShow()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Probes each serial port in turn until one returns the expected reply; if none does, it exits
    ''' before the post-connect command.
    ''' </summary>
    Sub UartConnectFun()
        Uart_OK = False
        InitControl = True
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

        ' Static keeps the flag across calls, so DataReceived is attached only once and repeated
        ' connects do not add duplicate handlers.
        Static first = False
        Dim portnames() As String = SerialPort.GetPortNames()
        If first = False Then '如果是第一次打开窗体。串口接收事件
            first = True
            AddHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        End If
        If portnames.Length = 0 Then
            MainForm.Text = SysName & "No serial, please check whether the insertion of USB serial line"
            Exit Sub
        End If

        EnReceive = True

        For i As Integer = 0 To portnames.Length - 1
            If SerialPort1.IsOpen = True Then
                SerialPort1.Close()
            End If

            SerialPort1.PortName = portnames(i)
            Try
                SerialPort1.Open() '打开串口
            Catch ex As Exception
                MainForm.Text = SysName & portnames(i) & " Failed to open，Please check whether the serial port is occupied"
                ' If the last port fails to open, the sub exits with that port's error left in the
                ' title.
                If i = portnames.Length - 1 Then
                    Exit Sub
                End If
                Continue For
            End Try

            SendEnable = True

            ' Clearing RxCnt and RxBuf(0) stops a stale reply from an earlier port from matching
            ' the header check.
            RxCnt = 0
            RxBuf(0) = 0
            CommandSend(6, &HBB, 0)

            ' The reply must arrive within this 100 ms for the header test to pass.
            Thread.Sleep(100) '发送检查主机事件需要50ms的时间来等待回复
            If RxBuf(0) = &HFC And RxBuf(1) = &HFD And RxBuf(2) = &HCC Then
                MainForm.Text = SysName & portnames(i) & " Successful online"
                Uart_OK = True
                WIFI_OK = False
                Exit For
            Else
                MainForm.Text = SysName & portnames(i) & " connection failed，Please check " & portnames(i) & " Whether online"
                SerialPort1.Close()
            End If

            ' Reached only after a failed probe, because a successful probe leaves the loop with
            ' Exit For.
            If i = portnames.Length - 1 Then
                Exit Sub
            End If
        Next

        MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
        ' SendEnable is raised only for the command 5/0xBB send and then lowered; ReceiveDis stays
        ' True afterwards.
        SendEnable = True
        ReceiveDis = True
        CommandSend(5, &HBB, 0)
        SendEnable = False
        InitControl = True

    End Sub

    ''' <summary>
    ''' Button handler that runs the serial connect routine.
    ''' </summary>
    Private Sub 串口联机_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 串口联机.Click
        UartConnectFun()

    End Sub

End Class
