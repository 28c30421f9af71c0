' Event handlers that turn clicks and list changes on the form into device commands through
' CommandSend, and that save, load, recall and name presets. Each mute or phase button keeps its
' own on/off state in its BackColor or Text; no separate field holds it, so changing those
' properties elsewhere changes what the next click sends. Phase handlers read the shared WorkMode
' to choose which command code to send. The preset handlers rely on ListView2 having 16 rows
' numbered 1 to 16 in column 0. The file handlers and SavePreset write into the shared RxBuf
' array.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the list position in reverse: with 100 items, index 0 sends 99 and the last item sends
    ''' 0. When linked, it also copies the index to the right list, so one change sends both sides.
    ''' </summary>
    Private Sub EchoDelayL_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoDelayL.SelectedItemChanged
        ' A cleared selection sends nothing. Any real index then gives a value from 0 to
        ' Items.Count - 1.
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Setting the partner's index raises the partner's handler when the index differs, and
        ' that handler sends the right-side command first. The sleep then leaves a 10 ms gap
        ' before this side's command.
        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
            Thread.Sleep(10)
        End If
        ' DrawEchoCurve runs after the send. Its argument 1 is used for the left side and 0 for
        ' the right.
        CommandSend(&H7, &HB3S, EchoDelayL.Items.Count - 1 - EchoDelayL.SelectedIndex)  'EchoDelayL delay  左 
        DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' Mirror of the left delay handler. It uses code &amp;HB4 and curve argument 0, and copies the
    ''' index back to the left list when linked.
    ''' </summary>
    Private Sub EchoDelayR_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If

        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayL.SelectedIndex = EchoDelayR.SelectedIndex
            Thread.Sleep(10)
        End If
        CommandSend(&H7, &HB4S, EchoDelayR.Items.Count - 1 - EchoDelayR.SelectedIndex)  'EchoDelayR delay  右
        DrawEchoCurve(0)
    End Sub

    ''' <summary>
    ''' Left pre-delay uses the same reversed index. Unlike the delay handlers, it redraws the curve
    ''' before sending.
    ''' </summary>
    Private Sub EchoPreDelayL_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoPreDelayL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If

        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex

            Thread.Sleep(10)

        End If
        DrawEchoCurve(1)
        CommandSend(&H7, &HB5S, EchoPreDelayL.Items.Count - 1 - EchoPreDelayL.SelectedIndex)   'predealy  左
    End Sub

    ''' <summary>
    ''' Right pre-delay mirror, with code &amp;HB5 for the left side becoming &amp;HB6 here, and
    ''' curve argument 0.
    ''' </summary>
    Private Sub EchoPreDelayR_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoPreDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If

        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayL.SelectedIndex = EchoPreDelayR.SelectedIndex
            Thread.Sleep(10)

        End If
        DrawEchoCurve(0)
        CommandSend(&H7, &HB6S, EchoPreDelayR.Items.Count - 1 - EchoPreDelayR.SelectedIndex)    'predealy 右

    End Sub

    ''' <summary>
    ''' Reverb pre-delay has no left/right pair and no curve. It only sends the reversed index, for
    ''' example the top item of a 50-item list sends 49.
    ''' </summary>
    Private Sub RevPreDelay_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevPreDelay.SelectedItemChanged
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If
        CommandSend(&H7, &HBDS, RevPreDelay.Items.Count - 1 - RevPreDelay.SelectedIndex)   '前延时
    End Sub

    ''' <summary>
    ''' Reverb time is sent the same way as reverb pre-delay, with code &amp;HBE.
    ''' </summary>
    Private Sub RevTime_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevTime.SelectedItemChanged
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If
        CommandSend(&H7, &HBES, RevTime.Items.Count - 1 - RevTime.SelectedIndex)  '混响时长
    End Sub

    ''' <summary>
    ''' Red BackColor is the muted state. A click flips it and sends 1 when becoming muted and 0
    ''' when unmuting, so color and device stay in step only if nothing else recolors the button.
    ''' </summary>
    Private Sub MainMuteL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMuteL.Click  'ok
        If MainMuteL.BackColor = Color.Red Then
            MainMuteL.BackColor = Color.Transparent
            CommandSend(&H7, &HF6S, 0)
            HelpTool.SetToolTip(MainMuteL, "现在是取消静音状态")
        Else
            MainMuteL.BackColor = Color.Red
            CommandSend(&H7, &HF6S, 1)
            HelpTool.SetToolTip(MainMuteL, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as MainMuteL, on code &amp;HF7.
    ''' </summary>
    Private Sub MainMuteR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMuteR.Click      'ok
        If MainMuteR.BackColor = Color.Red Then
            MainMuteR.BackColor = Color.Transparent
            CommandSend(&H7, &HF7S, 0)
            HelpTool.SetToolTip(MainMuteR, "现在是取消静音状态")
        Else
            MainMuteR.BackColor = Color.Red
            CommandSend(&H7, &HF7S, 1)
            HelpTool.SetToolTip(MainMuteR, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' The button's Text is the phase state. Going from "+" to "-" sends 1 (inverted) and the
    ''' reverse sends 0. The tooltip is updated to match.
    ''' </summary>
    Private Sub MainMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMusicVolPhase.Click
        Dim ss As Integer
        If MainMusicVolPhase.Text = "+" Then
            MainMusicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            MainMusicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        '主通道
        Dim p As Integer
        ' WorkMode 1 uses a different code for the same control: &HEE there, &HEA otherwise.
        If WorkMode = 1 Then
            p = &HEES
        Else
            p = &HEAS
        End If
        CommandSend(&H7, p, ss)


    End Sub

    Private Sub MainMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMicVolPhase.Click
        Dim ss As Integer
        If MainMicVolPhase.Text = "+" Then
            MainMicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(MainMicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            MainMicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(MainMicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        ' In WorkMode 1 the code comes from RevOffset rather than a literal. Otherwise it is &HEB.
        If WorkMode = 1 Then
            p = RevOffset
        Else
            p = &HEBS
        End If
        CommandSend(&H7, p, ss)


    End Sub

    Private Sub MainEchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainEchoVolPhase.Click
        Dim ss As Integer
        If MainEchoVolPhase.Text = "+" Then
            MainEchoVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            MainEchoVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        ' Main echo phase codes are &HF0 in WorkMode 1 and &HEC otherwise.
        If WorkMode = 1 Then
            p = &HF0S
        Else
            p = &HECS
        End If
        CommandSend(&H7, p, ss)


    End Sub

    Private Sub MainRevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainRevVolPhase.Click
        Dim ss As Integer
        If MainRevVolPhase.Text = "+" Then
            MainRevVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(MainRevVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            MainRevVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(MainRevVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        ' Main reverb phase codes are &HF1 in WorkMode 1 and &HED otherwise. Like the other
        ' main-channel phase buttons, it sends with first argument &H7.
        If WorkMode = 1 Then
            p = &HF1S
        Else
            p = &HEDS
        End If
        CommandSend(&H7, p, ss)


    End Sub

    ''' <summary>
    ''' Centre mute toggle, sent with first argument &amp;H8 and code &amp;H3E, using the same
    ''' red-means-muted rule.
    ''' </summary>
    Private Sub CenMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenMute.Click
        If CenMute.BackColor = Color.Red Then
            CenMute.BackColor = Color.Transparent
            CommandSend(&H8, &H3ES, 0)
            HelpTool.SetToolTip(CenMute, "现在是取消静音状态")
        Else
            CenMute.BackColor = Color.Red
            CommandSend(&H8, &H3ES, 1)
            HelpTool.SetToolTip(CenMute, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Subwoofer mute toggle on code &amp;H7A, which is 122 as the trailing comment notes.
    ''' </summary>
    Private Sub SubMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMute.Click
        If SubMute.BackColor = Color.Red Then
            SubMute.BackColor = Color.Transparent
            CommandSend(&H8, &H7AS, 0)   '静音  122
            HelpTool.SetToolTip(SubMute, "现在是取消静音状态")
        Else
            SubMute.BackColor = Color.Red
            CommandSend(&H8, &H7AS, 1)   '静音
            HelpTool.SetToolTip(SubMute, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Surround left and right mute on &amp;HC0 and &amp;HC1. Each side keeps its own state in its
    ''' own BackColor.
    ''' </summary>
    Private Sub SurMuteL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMuteL.Click
        If SurMuteL.BackColor = Color.Red Then
            SurMuteL.BackColor = Color.Transparent
            CommandSend(&H8, &HC0S, 0)
            HelpTool.SetToolTip(SurMuteL, "现在是取消静音状态")
        Else
            SurMuteL.BackColor = Color.Red
            CommandSend(&H8, &HC0S, 1)
            HelpTool.SetToolTip(SurMuteL, "现在是静音状态")
        End If
    End Sub

    Private Sub SurMuteR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMuteR.Click
        If SurMuteR.BackColor = Color.Red Then
            SurMuteR.BackColor = Color.Transparent
            CommandSend(&H8, &HC1S, 0)
            HelpTool.SetToolTip(SurMuteR, "现在是取消静音状态")
        Else
            SurMuteR.BackColor = Color.Red
            CommandSend(&H8, &HC1S, 1)
            HelpTool.SetToolTip(SurMuteR, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Centre phase buttons send with first argument &amp;H8. In WorkMode 1 each code is four above
    ''' the other mode's code, for example &amp;H34 versus &amp;H30 for music.
    ''' </summary>
    Private Sub CenMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenMusicVolPhase.Click
        Dim ss As Integer
        If CenMusicVolPhase.Text = "+" Then
            CenMusicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            CenMusicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &H34S
        Else
            p = &H30S
        End If
        CommandSend(&H8, p, ss)


    End Sub

    Private Sub CenMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenMicVolPhase.Click
        Dim ss As Integer

        If CenMicVolPhase.Text = "+" Then
            CenMicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(CenMicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            CenMicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(CenMicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &H35S
        Else
            p = &H31S
        End If
        CommandSend(&H8, p, ss)

    End Sub

    Private Sub CenEchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenEchoVolPhase.Click
        Dim ss As Integer

        If CenEchoVolPhase.Text = "+" Then
            CenEchoVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            CenEchoVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        ' In other modes the echo code is taken from N4 instead of a literal.
        If WorkMode = 1 Then
            p = &H36S
        Else
            p = N4
        End If
        CommandSend(&H8, p, ss)

    End Sub

    Private Sub CenRevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenRevVolPhase.Click
        Dim ss As Integer
        If CenRevVolPhase.Text = "+" Then
            CenRevVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(CenRevVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            CenRevVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(CenRevVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &H37S
        Else
            p = &H33S
        End If
        CommandSend(&H8, p, ss)


    End Sub

    ''' <summary>
    ''' Subwoofer phase codes differ by two between modes: &amp;H68/&amp;H66 for music and
    ''' &amp;H69/&amp;H67 for mic.
    ''' </summary>
    Private Sub SubMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMusicVolPhase.Click
        Dim ss As Integer
        If SubMusicVolPhase.Text = "+" Then
            SubMusicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            SubMusicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &H68S
        Else
            p = &H66S
        End If
        CommandSend(&H8, p, ss)

    End Sub
    Private Sub SubMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMicVolPhase.Click
        Dim ss As Integer
        If SubMicVolPhase.Text = "+" Then
            SubMicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(SubMicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            SubMicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(SubMicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &H69S
        Else
            p = &H67S
        End If
        CommandSend(&H8, p, ss)

    End Sub

    ''' <summary>
    ''' Surround phase codes run &amp;HB6 to &amp;HB9 in WorkMode 1 and &amp;HB2 to &amp;HB5
    ''' otherwise, for music, mic, echo and reverb in turn.
    ''' </summary>
    Private Sub SurMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMusicVolPhase.Click
        Dim ss As Integer
        If SurMusicVolPhase.Text = "+" Then
            SurMusicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            SurMusicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &HB6S
        Else
            p = &HB2S
        End If
        CommandSend(&H8, p, ss)


    End Sub

    Private Sub SurMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMicVolPhase.Click
        Dim ss As Integer
        If SurMicVolPhase.Text = "+" Then
            SurMicVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(SurMicVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            SurMicVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(SurMicVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &HB7S
        Else
            p = &HB3S
        End If
        CommandSend(&H8, p, ss)


    End Sub

    Private Sub SurEchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurEchoVolPhase.Click
        Dim ss As Integer
        If SurEchoVolPhase.Text = "+" Then
            SurEchoVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            SurEchoVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &HB8S
        Else
            p = &HB4S
        End If
        CommandSend(&H8, p, ss)


    End Sub

    Private Sub SurRevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurRevVolPhase.Click
        Dim ss As Integer
        If SurRevVolPhase.Text = "+" Then
            SurRevVolPhase.Text = "-"
            ss = 1
            HelpTool.SetToolTip(SurRevVolPhase, "现在是负相位，跟原信号有180°相位差")

        Else
            SurRevVolPhase.Text = "+"
            ss = 0
            HelpTool.SetToolTip(SurRevVolPhase, "现在是正相位，跟原信号没有相位差")

        End If
        Dim p As Integer
        If WorkMode = 1 Then
            p = &HB9S
        Else
            p = &HB5S
        End If
        CommandSend(&H8, p, ss)


    End Sub

    ''' <summary>
    ''' Late-bound: the sender's Tag must hold a number, and Table moves to the page after it. For
    ''' example, Tag 2 selects index 3.
    ''' </summary>
    Private Sub FlowPicProcess(ByVal sender As Object, ByVal e As System.EventArgs)
        Table.SelectedIndex = sender.tag + 1  '跳到下一个页面

    End Sub
    ''' <summary>
    ''' Writes RxBuf entries 0 through RxLen inclusive, one integer per line. The file therefore has
    ''' RxLen + 1 lines, which OpenPresetToPC_Click reads back line by line.
    ''' </summary>
    Private Sub SaveParaToPC_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles SaveParaToPC.Click
        Dim filename As String
        SaveFileDialog1.Title = "The current storage equipment to preset computer"
        SaveFileDialog1.Filter = "The current device default file(*.lc)|*.lc;"
        SaveFileDialog1.DefaultExt = "lc"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            filename = SaveFileDialog1.FileName
            Dim MyFile As New StreamWriter(filename)
            Dim i As Integer

            For i = 0 To RxLen
                MyFile.WriteLine(CType(RxBuf(i), Integer))
            Next

            ' The title is set before the writer is closed. ListViewShow runs only after the file
            ' is complete.
            MainForm.Text = SysName & "The machine parameters are saved to " & filename
            MyFile.Close()
            ListViewShow()
        End If


    End Sub
    Private Sub OpenPresetToPC_Click(ByVal sender As System.Object, ByVal e As EventArgs)   '打开当前预设
        Dim filename As String
        ' This Static Object serves only as the loop counter. Its starting value of 1 is
        ' overwritten by the For.
        Static i As Object = 1
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            filename = OpenFileDialog1.FileName

            Dim MyFile As New StreamReader(filename)
            Try
                For i = 0 To 773
                    RxBuf(i) = MyFile.ReadLine()
                Next

                ' SendEnable and SendDelay are raised before InitControlData so its control
                ' updates run with those flags set.
                SendEnable = True
                SendDelay = True
                InitControlData(True, False)
                MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
            Finally
                SendDelay = False
                MyFile.Close()
            End Try

        End If
    End Sub



    ''' <summary>
    ''' Recalls the selected preset on the device. It then waits and reconnects, trying USB first
    ''' and WiFi on a background thread if USB is not available.
    ''' </summary>
    Private Sub RecallPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallPreset.Click
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Exit Sub
        End If

        ' A blank preset name is taken to mean nothing has been stored in that slot.
        If Trim(PresetTextBox.Text).Length = 0 Then
            MsgBox("To save the parameter to the default, you can call！")
            Exit Sub
        End If

        Dim str As String
        str = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
        ' Column 0 holds the preset number as text and is compared numerically, so row "16" is
        ' refused as the current data set.
        If str = 16.0 Then
            MsgBox("Cannot call the current data set!")
            Exit Sub
        End If

        If MsgBox("Make sure to call this preset effect？", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

            If ListView2.SelectedItems.Count = 0 Then
                MsgBox("Please select a preset storage device")
                Exit Sub
            End If
            ' Preset numbers in the list start at 1 and the device value at 0, so row "3" sends 2.
            CommandSend(&H8, &HDD, str - 1)
            MsgBox("The effect is immediately called loading the preset parameters, please wait for a while")

            ' The 5-second sleep blocks the UI thread while the device loads. USB_OK, set by
            ' UsbOpen, decides whether the WiFi connect thread in t is started.
            Thread.Sleep(5000)
            UsbOpen()
            If USB_OK = False Then
                t = New System.Threading.Thread(AddressOf WifiConnectFun)
                t.Start()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Stores the current name for the selected slot on the device and marks that slot as the boot
    ''' preset. Slots 15 and 16 are refused.
    ''' </summary>
    Private Sub SavePreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePreset.Click
        Dim PresetCh(12) As Byte
        Dim PresetChass(12) As Byte
        Dim PresetName1(4) As Byte
        Dim PresetName2(4) As Byte
        Dim PresetName3(4) As Byte
        Dim PresetNum As String
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Exit Sub
        End If
        If PresetNoTextBox.Text = 15.0 Then
            MsgBox("The 15 is the default factory data sets cannot be saved！")
            Exit Sub
        End If
        If PresetNoTextBox.Text = 16.0 Then
            MsgBox("The 16 is the current default data sets cannot be saved！")
            Exit Sub
        End If

        If Trim(PresetTextBox.Text) = "" Then
            MsgBox("Please enter the default name, and then save！")
            Exit Sub
        End If

        If MsgBox("Make sure to save the current parameter to the preset effect？", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

            Dim i As Integer
            For i = 0 To PresetTextBox.Text.Length - 1
                ' Asc gives negative values for double-byte characters under a double-byte ANSI
                ' code page. Such a name is rejected before any bytes are built.
                If Asc(PresetTextBox.Text.Chars(i)) < 0 Then
                    MsgBox("Please do not enter Chinese characters！")
                    Exit Sub
                End If
            Next

            If ListView2.SelectedItems.Count = 0 Then
                MsgBox("Please select a preset storage device!")

                Exit Sub
            End If
            PresetNum = PresetNoTextBox.Text
            '录入预设名称
            PresetChass = System.Text.Encoding.ASCII.GetBytes(PresetTextBox.Text)
            Dim j As Integer



            For j = 0 To Math.Min(PresetChass.Length, PresetCh.Length) - 1
                PresetCh(j) = PresetChass(j)
            Next
            Dim k As Integer
            For k = 0 To 12
                If PresetCh(k) = 0 Then
                    PresetCh(k) = 32
                End If
            Next

            ' Only bytes 0 to 11 are used, so the device name is 12 characters in three groups of
            ' 4. For example "Rock" becomes R,o,c,k followed by eight spaces.
            PresetName1(0) = PresetCh(0)
            PresetName1(1) = PresetCh(1)
            PresetName1(2) = PresetCh(2)
            PresetName1(3) = PresetCh(3)
            PresetName2(0) = PresetCh(4)
            PresetName2(1) = PresetCh(5)
            PresetName2(2) = PresetCh(6)
            PresetName2(3) = PresetCh(7)
            PresetName3(0) = PresetCh(8)
            PresetName3(1) = PresetCh(9)
            PresetName3(2) = PresetCh(10)
            PresetName3(3) = PresetCh(11)


            ' The high nibble picks the group (&H10, &H20, &H30) and the low nibble the zero-based
            ' slot. Slot 5 gives &H14, &H24 and &H34, which works because slots here stay below
            ' 16.
            CommandSend_ModifyModeName(&H10 Or (PresetNum - 1), PresetName1)
            CommandSend_ModifyModeName(&H20 Or (PresetNum - 1), PresetName2)
            CommandSend_ModifyModeName(&H30 Or (PresetNum - 1), PresetName3)
            ' The list shows the full typed text, which can be longer than the 12 characters sent.
            ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(1).Text = PresetTextBox.Text
            ' The boot marker in column 2 is cleared on all 16 rows and then set on this slot. Row
            ' index StartPreset matches slot number minus one.
            StartPreset = PresetNum - 1
            CommandSend(&H8, &HE9, PresetNum - 1)

            Dim m As Integer
            For m = 0 To 15
                ListView2.Items(m).SubItems(2).Text = ""
            Next
            ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"
            MsgBox("The effect was to save the current parameter to the default, the default boot call this default！")
            Thread.Sleep(500)
            Dim n As Integer
            ' Mirrors the name into RxBuf at 692 + (slot - 1) * 12. Slot 3 fills 716 to 727, so a
            ' later file save includes it.
            For n = 0 To 3
                RxBuf(692 + n + (PresetNum - 1) * 12) = PresetName1(n)

            Next
            Dim p As Integer
            For p = 0 To 3
                RxBuf(692 + p + (PresetNum - 1) * 12 + 4) = PresetName2(p)
            Next
            Dim q As Integer
            For q = 0 To 3
                RxBuf(692 + q + (PresetNum - 1) * 12 + 8) = PresetName3(q)
            Next

            ' This is sent only after the name, boot command and RxBuf copy. It is the final step
            ' of a save.
            CommandSend(&H8, &HDC, PresetNum - 1)

        End If
    End Sub


    ''' <summary>
    ''' Only chooses which preset the device loads at next power-up, with the same &amp;HE9 command
    ''' SavePreset_Click uses. It loads nothing now.
    ''' </summary>
    Private Sub StartAtPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartAtPreset.Click
        Dim str As String
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Exit Sub
        End If

        If Trim(PresetTextBox.Text).Length = 0 Then
            MsgBox("To save the parameter to the default, you can call！")
            Exit Sub
        End If

        str = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text
        ' Column 0 text is converted implicitly to a number, so row "4" sets StartPreset to 3 and
        ' sends 3.
        StartPreset = str - 1
        CommandSend(&H8, &HE9, str - 1)

        Dim i As Integer
        For i = 0 To 15
            ListView2.Items(i).SubItems(2).Text = ""
        Next
        ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"
        MsgBox("The effect is when the next boot will default to load the default parameters")
    End Sub

End Class
