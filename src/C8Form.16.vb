' Handles Enter-key entry in the form's text and combo fields, turning typed numbers into trackbar
' positions or combo selections, either by clamping or by finding the nearest table or list value.
' It also holds hold-to-repeat plus and minus buttons that step one shared trackbar,
' TrackBarAddMus. That trackbar mirrors whichever combo, up-down or trackbar last took focus, as
' recorded in ControlType and Combo. CommandSend_ModifyModeName builds an eight-byte frame in
' SendBuf and writes it over each active link, in the order USB, serial port, then WiFi. Several
' handlers share form state declared elsewhere, such as FreqTable, TrabarArray, SendBuf and the
' button timer.
Option Explicit On
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Timers

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    Private Sub MusicBassLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MusicBassLable.KeyPress
        ' Chr(13) is Enter, so the field is applied only when the user confirms; other keystrokes
        ' just edit the text.
        If e.KeyChar = Chr(13) Then
            If IsNumeric(MusicBassLable.Text) Then
                ' Entries of 50 or more are replaced by N4 before the trackbar is set; the text
                ' converts implicitly to the trackbar's integer Value.
                If MusicBassLable.Text >= 50 Then MusicBassLable.Text = N4
                MusicBassTrabar.Value = MusicBassLable.Text
            Else
                MsgBox("请输入数字!")
                ' Non-numeric input shows a message and clears the field, leaving the trackbar
                ' unchanged.
                MusicBassLable.Text = ""
            End If
        End If
    End Sub

    Private Sub MicBassLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicBassLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(MicBassLable.Text) Then
                ' Same rule as the music bass field: 50 or more is replaced by N4, then the text
                ' drives MicBassTrabar.
                If MicBassLable.Text >= 50 Then MicBassLable.Text = N4
                MicBassTrabar.Value = MicBassLable.Text
            Else
                MsgBox("请输入数字!")
                MicBassLable.Text = ""
            End If
        End If
    End Sub

    Private Sub PitchShiftLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PitchShiftLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(PitchShiftLable.Text) Then
                ' The typed shift is clamped to -5..5 and the label is rewritten with the clamped
                ' value.
                If PitchShiftLable.Text >= 5 Then
                    PitchShiftLable.Text = 5
                ElseIf PitchShiftLable.Text <= -5 Then
                    PitchShiftLable.Text = -5
                End If
                ' The trackbar runs from zero, so the shift is offset by 5; for example, -3
                ' becomes position 2 and +5 becomes 10.
                PitchShift.Value = PitchShiftLable.Text + 5
            Else
                MsgBox("请输入数字!")
                PitchShiftLable.Text = ""
            End If
        End If
    End Sub

    Private Sub MicEffVolLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicEffVolLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(MicEffVolLable.Text) Then
                ' Values of 100 or more are written back as 100 before they reach the trackbar.
                If MicEffVolLable.Text >= 100 Then MicEffVolLable.Text = 100
                MicEffVol.Value = MicEffVolLable.Text
            Else
                MsgBox("请输入数字!")
                MicEffVolLable.Text = ""
            End If
        End If
    End Sub

    Private Sub Mic2EffVolLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Mic2EffVolLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(Mic2EffVolLable.Text) Then
                ' Same cap of 100 as the first mic effect volume field.
                If Mic2EffVolLable.Text >= 100 Then Mic2EffVolLable.Text = 100
                Mic2EffVol.Value = Mic2EffVolLable.Text
            Else
                MsgBox("请输入数字!")
                Mic2EffVolLable.Text = ""
            End If
        End If
    End Sub

    Private Sub MicHpfLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicHpfLable.KeyPress
        If e.KeyChar = Chr(13) Then

            Dim Lable_Value1 As String
            Dim Freq As Single, diff As Double
            Dim i, index As Integer
            ' Lower-casing lets both "120Hz" and "120hz" lose their unit in the next step.
            Lable_Value1 = LCase(MicHpfLable.Text)

            If Strings.Right(Lable_Value1, 2) = "hz" Then
                Lable_Value1 = Strings.Left(Lable_Value1, Lable_Value1.Length - 2)
            End If
            ' A typed 0 sets the trackbar to 0 and exits without searching or rewriting the label.
            If Lable_Value1 = 0 Then
                MicHpfTrabar.Value = 0
                Exit Sub
            End If

            ' Nearest-value search: diff starts larger than any expected gap, and the loop keeps
            ' the FreqTable entry closest to the typed frequency.
            diff = 100000
            index = 0


            ' Trackbar position i corresponds to FreqTable(i + 34), so positions 0..205 cover
            ' table entries 34..239.
            For i = 0 To 205
                Freq = FreqTable(i + 34)
                Dim diff_tmp As Double = 0
                diff_tmp = Math.Abs(Lable_Value1 - Freq)
                ' Using <= means a tie goes to the later entry; with neighbours 100 and 110 and
                ' input 105, the 110 entry wins.
                If diff_tmp <= diff Then
                    diff = diff_tmp
                    index = i
                End If
            Next
            MicHpfTrabar.Value = index


            ' The label is rewritten to the exact table frequency, so a typed 103 may show as the
            ' nearest stored value plus "Hz".
            MicHpfLable.Text = FreqTable(index + 34) & "Hz"
        End If
    End Sub

    Private Sub Mic2HpfLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Mic2HpfLable.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim Freq As Single, diff As Double
            Dim i, index As Integer
            Dim Lable_Value1 As String

            ' Same parse and nearest-frequency search as MicHpfLable_KeyPress, applied to the
            ' second mic's high-pass controls.
            Lable_Value1 = LCase(Mic2HpfLable.Text)
            If Strings.Right(Lable_Value1, 2) = "hz" Then
                Lable_Value1 = Strings.Left(Lable_Value1, Lable_Value1.Length - 2)
            End If
            If Lable_Value1 = 0 Then
                Mic2HpfTrabar.Value = 0
                Exit Sub
            End If
            diff = 100000
            index = 0
            For i = 0 To 205
                Freq = FreqTable(i + 34)
                Dim diff_tmp As Double = 0
                diff_tmp = Math.Abs(Lable_Value1 - Freq)
                If diff_tmp <= diff Then
                    diff = diff_tmp
                    index = i
                End If
            Next
            Mic2HpfTrabar.Value = index

            Mic2HpfLable.Text = FreqTable(index + 34) & "Hz"
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for percentage fields: the sender's Tag is both the range selector and the
    ''' index into TrabarArray.
    ''' </summary>
    Private Sub AmpLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Dim MaxValue As Integer
            Dim Lable_Value As Object
            Lable_Value = LCase(sender.Text)
            ' A trailing "%" is stripped so "150%" and "150" are read the same.
            If Strings.Right(Lable_Value, 1) = "%" Then
                Lable_Value = Strings.Left(Lable_Value, Lable_Value.Length - 1)
            End If
            MaxValue = 0
            ' Controls tagged 14 or higher are capped at 100%, lower tags at 200%; for example,
            ' tag 3 with "250%" becomes 200 and the text is rewritten as "200%".
            If sender.tag >= 14 Then
                MaxValue = 100
            Else
                MaxValue = 200
            End If
            If Lable_Value >= MaxValue Then
                Lable_Value = MaxValue
                sender.Text = MaxValue & "%"
            End If
            TrabarArray(sender.tag).Value = Lable_Value
        End If
    End Sub

    Private Sub MusicEQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MusicEQ.Click, MainEQ.Click, CenEQ.Click, SubEQ.Click, SurEQ.Click, MicEQ.Click, EffectEQ.Click
        ' All seven EQ buttons open the same Form2 instance.
        Form2.Show()
    End Sub

    Private Sub MusicStVolOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MusicStVolOn.CheckedChanged
        ' Each StVolOn check box enables or disables its matching trackbar so it can only be moved
        ' while the option is on.
        If MusicStVolOn.Checked = True Then
            MusicStVolTb.Enabled = True
        Else
            MusicStVolTb.Enabled = False
        End If
    End Sub

    Private Sub MicStVolOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MicStVolOn.CheckedChanged
        If MicStVolOn.Checked = True Then
            MicStVolTb.Enabled = True
        Else
            MicStVolTb.Enabled = False
        End If
    End Sub

    Private Sub EffectStVolOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EffectStVolOn.CheckedChanged
        If EffectStVolOn.Checked = True Then
            EffectStVolTb.Enabled = True
        Else
            EffectStVolTb.Enabled = False
        End If
    End Sub

    Private Sub ListView2_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged

        ' Static flags persist between calls: the first event fills the preset boxes and clears
        ' SyncLock2; after that, SyncLock1 toggles on every event, so boxes are filled on the 3rd,
        ' 5th and later odd-numbered calls.
        Static SyncLock1 As Object = False
        Static SyncLock2 As Object = True
        If SyncLock2 = True Then
            ' SubItems(1) holds the preset name and SubItems(0) its number.
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
            SyncLock2 = False
            Exit Sub
        End If
        If SyncLock1 = True Then
            PresetTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text
            PresetNoTextBox.Text = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
        End If
        SyncLock1 = Not SyncLock1

    End Sub

    ''' <summary>
    ''' data must have at least four elements; the frame is FC FD, then xx, then data(0..3), then
    ''' FF, eight bytes in all.
    ''' </summary>
    Public Sub CommandSend_ModifyModeName(ByVal xx As Byte, ByVal data() As Byte)

        SendBuf(0) = &HFC
        SendBuf(1) = &HFD
        SendBuf(2) = xx
        SendBuf(3) = data(0)
        SendBuf(4) = data(1)
        SendBuf(5) = data(2)
        SendBuf(6) = data(3)
        SendBuf(7) = &HFF

        ' Control parameters are saved only when neither MusicEqData nor InitControl is set.
        If (MusicEqData = False) And (InitControl = False) Then
            SaveControlPara()
        End If


        If USB_OK And SendEnable Then
            ' The USB write asks for 8 bytes with a 1000 ms timeout; a short write shows a message
            ' and returns, so the serial and WiFi sends are skipped too.
            Dim wrote_len As Integer = USBDriver.zyUSBAdv_WriteData(1, SendBuf, 8, 1000)
            If (wrote_len <> 8) Then
                MsgBox("Send data, error! Please check the USB line is pulled out！")
                Exit Sub
            Else
                ' SendDelay adds a 30 ms pause after each link's send.
                If SendDelay Then
                    Call Thread.Sleep(30)
                End If
            End If

        End If
        If SerialPort1.IsOpen And SendEnable Then
            SerialPort1.Write(SendBuf, 0, 8)
            If SendDelay Then
                Call Thread.Sleep(30)
            End If
        End If
        If WIFI_OK And SendEnable Then
            Try
                If s.Connected Then
                    s.Send(SendBuf)

                    If SendDelay Then
                        Call Thread.Sleep(30)
                    End If
                Else
                    ' When not connected, any running reconnect thread is aborted and a new one
                    ' runs WifiConnectAgain; an exception from Start is ignored.
                    If tWifiConnect.IsAlive = True Then
                        tWifiConnect.Abort()
                    End If

                    MsgBox("WIFI connection error, please check whether it is connected with the'LanriRel'network！")
                    tWifiConnect = New System.Threading.Thread(AddressOf WifiConnectAgain)
                    Try
                        tWifiConnect.Start()
                    Catch
                    End Try

                End If

            Catch ex As Exception
                ' If WIFI_OK has been cleared by the time an exception arrives, it is dropped
                ' silently instead of being reported.
                If WIFI_OK = False Then
                    Exit Sub
                End If
                MsgBox("WIFI send data error: " & ex.Message)
            End Try
        End If

    End Sub

    Dim ButtonAddOrMus As Byte
    Private Sub ButtonAddMus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseDown, ButtonMus.MouseDown
        ' The button's Tag sets the direction: 0 steps up and any other value steps down, as in
        ' AddMus.
        ButtonAddOrMus = sender.tag
        ' One step is taken at once on press, before any repeat starts.
        Call AddMus(ButtonAddOrMus)

        ' A new 50 ms timer is created on each press; its Elapsed events run off the UI thread.
        ButtonDownTimer = New System.Timers.Timer(50)
        AddHandler ButtonDownTimer.Elapsed, AddressOf ButtonDownTimer_Tick
        If ButtonDownTimer.Enabled = False Then
            ButtonDownTimer.Start()
            ButtonDownTimer_Cnt = 0
        End If
    End Sub

    Private Sub ButtonAddMus_Up(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdd.MouseUp, ButtonMus.MouseUp
        ButtonDownTimer.Stop()
        ButtonDownTimer.Enabled = False
        ButtonDownTimer_Cnt = 0
    End Sub

    Private Sub ButtonDownTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)

        ButtonDownTimer_Cnt = ButtonDownTimer_Cnt + 1
        ' Repeat starts only after more than 10 ticks, about 550 ms of holding, then steps every
        ' 50 ms; Invoke moves the step onto the UI thread that owns the trackbar.
        If ButtonDownTimer_Cnt > 10 Then
            Me.Invoke(New AddMusTimerCall(AddressOf AddMus), ButtonAddOrMus)
        End If
    End Sub

    ''' <summary>
    ''' Steps TrackBarAddMus by one, clamped to its Minimum and Maximum, which fires its
    ''' ValueChanged handler.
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

    Private Sub TrackBarAddMus_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        UpDown.ForeColor = Color.Black
    End Sub

    Private Sub TrackBarAddMus_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarAddMus.ValueChanged
        If ControlType = 0 Then  'updown
            ' The up-down list runs opposite to the trackbar; with 5 items, trackbar value 1
            ' selects index 3, and value 0 selects the last item.
            UpDown.SelectedIndex = UpDown.Items.Count - 1 - TrackBarAddMus.Value
            ' Red marks a value changed through the trackbar; the LostFocus handlers restore
            ' black.
            UpDown.ForeColor = Color.Red
        ElseIf ControlType = 1 Then
            Combo.SelectedIndex = TrackBarAddMus.Value
            Combo.ForeColor = Color.Red
        Else
            TraBar.Value = TrackBarAddMus.Value
        End If

    End Sub

    Private Sub AllComboBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeedBack.GotFocus, MusicInputGain.GotFocus, MainHpfSlope.GotFocus, CenHpfSlope.GotFocus, SurHpfSlope.GotFocus, SubHpfSlope.GotFocus, SubHpfQ.GotFocus, SubLpfSlope.GotFocus, SubLpfQ.GotFocus
        ' ControlType and Combo are set before the trackbar changes, so any ValueChanged raised
        ' below is applied to this combo.
        ControlType = 1
        Combo = sender
        ' A combo with no selection leaves the trackbar range untouched, although ControlType and
        ' Combo are already updated.
        If Combo.SelectedIndex = -1 Then Exit Sub
        ' Maximum is set before Value so the combo's index is always within range when assigned.
        TrackBarAddMus.Maximum = Combo.Items.Count - 1
        TrackBarAddMus.Value = Combo.SelectedIndex
        TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
        MinLb.Text = Combo.Items(0)
        ' Maximum / 2 is a Double rounded to even on conversion; with 8 items, Maximum 7 gives
        ' 3.5, so the middle label uses item 4.
        MidLb.Text = Combo.Items(TrackBarAddMus.Maximum / 2)
        MaxLb.Text = Combo.Items(TrackBarAddMus.Maximum)
    End Sub
    Private Sub AllComboBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeedBack.LostFocus, MusicInputGain.LostFocus, MainHpfSlope.LostFocus, CenHpfSlope.LostFocus, SurHpfSlope.LostFocus, SubHpfSlope.LostFocus, SubHpfQ.LostFocus, SubLpfSlope.LostFocus, SubLpfQ.LostFocus
        Combo.ForeColor = Color.Black
    End Sub


    Private Sub EchoDecay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Dim ddd, tmp As Double
            Dim index, spacePos As Integer
            Dim iii, value2 As Object
            Dim Str As String
            ddd = 100000
            index = 0
            Str = sender.Text
            ' Only one leading space is removed, and text after the first space is dropped, so "14
            ' ms" becomes "14".
            If Strings.Left(Str, 1) = " " Then
                Str = Strings.Right(Str, Str.Length - 1)
            End If
            ' Selection is reset to 0 first, so a parse failure below leaves the first item
            ' selected.
            sender.SelectedIndex = 0
            spacePos = InStr(Str, " ")
            If spacePos <> 0 Then
                Str = Strings.Left(Str, spacePos - 1)
            End If
            For iii = 0 To sender.Items.Count - 1
                value2 = sender.Items(iii)
                tmp = 0
                Try
                    ' The subtraction converts both strings to numbers late-bound; non-numeric
                    ' text throws and shows the message instead.
                    tmp = Math.Abs(Str - value2)
                Catch ex As Exception
                    MsgBox("请正确输入，只能包含数字")
                    Exit Sub
                End Try

                ' Nearest item wins and ties go to the later one; with items "10" and "20", input
                ' 14 selects "10".
                If tmp <= ddd Then
                    ddd = tmp
                    index = iii
                End If
            Next
            sender.SelectedIndex = index
        End If
    End Sub


    Private Sub LimAttTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Dim ddd, tmp As Double
            Dim index As Integer
            Dim iii As Object
            Dim Str, value As String
            ddd = 100000
            index = 0
            ' Takes "12", "12ms" or " 12 ms"; the items end in "ms", which is removed before
            ' comparing.
            Str = Replace(LCase(Trim(sender.Text)), "ms", "")
            For iii = 0 To sender.Items.Count - 1
                ' Each item has "ms" removed so it compares as a plain number.
                value = Replace(sender.Items(iii), "ms", "")
                tmp = 0
                Try
                    tmp = Math.Abs(Str - value)
                Catch ex As Exception
                    MsgBox("请正确输入，只能包含数字")
                    Exit Sub
                End Try
                ' Same nearest-wins rule as EchoDecay, ties going to the later item.
                If tmp <= ddd Then ddd = tmp : index = iii
            Next
            sender.SelectedIndex = index
        End If
    End Sub

    Private Sub EchoRepeat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Dim ddd, tmp As Double
            Dim index, spacePos As Integer
            Dim iii As Object
            Dim Str, value As String
            ddd = 100000
            index = 0
            Str = LCase(sender.Text)
            If Strings.Left(Str, 1) = " " Then
                Str = Strings.Right(Str, Str.Length - 1)
            End If
            spacePos = InStr(Str, " ")
            If spacePos <> 0 Then
                Str = Strings.Left(Str, spacePos - 1)
            End If
            ' A trailing "%" is stripped after cutting at the first space, so "12%", " 12 %" and
            ' "12" all read as 12.
            If Strings.Right(Str, 1) = "%" Then
                Str = Strings.Left(Str, Str.Length - 1)
            End If


            For iii = 0 To sender.Items.Count - 1

                ' Each item loses its last character before comparing, so items are expected to
                ' end in a one-character suffix such as "%".
                value = Strings.Left(sender.Items(iii), sender.Items(iii).Length - 1)
                tmp = 0
                Try
                    tmp = Math.Abs(Str - value)
                Catch ex As Exception
                    MsgBox("请输入正确的增益格式，如：12或12%")
                    Exit Sub
                End Try

                ' Nearest item wins, with ties going to the later one.
                If tmp <= ddd Then ddd = tmp : index = iii
            Next
            sender.SelectedIndex = index
        End If

    End Sub
    Private Sub 换肤ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

End Class
