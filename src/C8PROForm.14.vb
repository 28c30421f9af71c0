' Event handlers for a mixer form that turn control changes into device commands through
' CommandSend, which takes a group, an address and a value. Button state is kept in the controls
' themselves: the text of the lock and phase buttons, and the red back colour of the mute buttons.
' When the echo lock is on, each left or right echo setting is copied to its partner, and every
' selection is sent in reversed order before the echo curve is redrawn. Phase addresses depend on
' WorkMode. The file also writes the received buffer to a file and recalls a stored preset, then
' reconnects over USB or a background Wi-Fi thread.
Imports System.Threading

Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown only while the echo channels are locked, together with EchoLockLine; EchoLRLock_Click
    ''' switches both at once.
    ''' </summary>
    Friend WithEvents EchoLockRect As Microsoft.VisualBasic.PowerPacks.RectangleShape

#Region "PartA --数学函数定义"
    '--------数学函数定义---Begin------
#End Region    '--------数学函数定义---End------

#Region "PartD --调音台主界面控件部分"
    '调音台主界面控件部分
    '##################################################################################################

    Const RevOffset As Integer = 239

    ''' <summary>
    ''' The button text shows the action a click will take, so "LR Unlock" means the channels are
    ''' currently locked. A click flips the state, sends group 8 address 224 with 1 for locked or 0
    ''' for unlocked, and keeps Tag equal to that same value. Anything that reads the lock state
    ''' must test the text, as the echo handlers below do, or Tag.
    ''' </summary>
    Private Sub EchoLRLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoLRLock.Click
        ' This branch unlocks: the lock graphics are hidden and each channel keeps its own value
        ' from now on.
        If EchoLRLock.Text = "LR Unlock" Then
            EchoLRLock.Text = "LR Lock"
            EchoLockLine.Visible = False
            EchoLockRect.Visible = False
            Call CommandSend(8, 224, 0)
            EchoLRLock.Tag = 0
            HelpTool.SetToolTip(EchoLRLock, "现在是左右解锁状态，回声左右声道的参数可以单独调整")
        Else
            ' The text is set to "LR Unlock" before the right-hand values are copied. Because of
            ' that, the right-hand change handlers that the copies fire already see the locked
            ' state, and each sends its own command.
            EchoLRLock.Text = "LR Unlock"
            EchoLockLine.Visible = True
            EchoLockRect.Visible = True
            Call CommandSend(8, 224, 1)
            EchoLRLock.Tag = 1
            '锁定状态,响应通道1
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
            Thread.Sleep(10)
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
            Thread.Sleep(10)
            ' Phase is copied by its text and not by an index; no change handler for it appears in
            ' this file.
            EchoPhaseR.Text = EchoPhaseL.Text
            Thread.Sleep(10)
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change of the left echo repeat selection, whether it comes from the user or
    ''' from mirroring. An index of -1 means no item is selected, so nothing is sent. The index is
    ''' sent reversed: with 10 items, index 0 sends 9 and index 9 sends 0, so the top of the list
    ''' maps to the highest device value.
    ''' </summary>
    Private Sub EchoRepeatL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub

        ' While locked, the right control is set to the same index. That fires
        ' EchoRepeatR_SelectedItemChanged, which sends address 178 before this handler sends 177.
        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
            Thread.Sleep(10)
        End If

        Call CommandSend(7, 177, EchoRepeatL.Items.Count - 1 - EchoRepeatL.SelectedIndex)
        ' The argument picks which channel's curve is redrawn: 1 in the left-hand handlers and 0
        ' in the right-hand ones.
        Call DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' Mirror of the left handler. It sends address 178 and, while locked, pushes its index to the
    ''' left control, whose handler then sends 177.
    ''' </summary>
    Private Sub EchoRepeatR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub

        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatL.SelectedIndex = EchoRepeatR.SelectedIndex
            Thread.Sleep(10)
        End If

        Call CommandSend(7, 178, EchoRepeatR.Items.Count - 1 - EchoRepeatR.SelectedIndex)
        Call DrawEchoCurve(0)
    End Sub

    ''' <summary>
    ''' Left echo delay, address 179. It uses the same reversed mapping and lock mirroring as the
    ''' repeat handlers: with 8 items, index 2 sends 5.
    ''' </summary>
    Private Sub EchoDelayL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDelayL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub

        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
            Thread.Sleep(10)
        End If

        Call CommandSend(7, 179, EchoDelayL.Items.Count - 1 - EchoDelayL.SelectedIndex)
        Call DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' Right echo delay, address 180. While locked, its index is copied to the left control before
    ''' its own command is sent.
    ''' </summary>
    Private Sub EchoDelayR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub

        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayL.SelectedIndex = EchoDelayR.SelectedIndex
            Thread.Sleep(10)
        End If

        Call CommandSend(7, 180, EchoDelayR.Items.Count - 1 - EchoDelayR.SelectedIndex)
        Call DrawEchoCurve(0)
    End Sub

    ''' <summary>
    ''' Left pre-delay, address 181. Unlike the other echo handlers, it redraws the curve before
    ''' sending the command.
    ''' </summary>
    Private Sub EchoPreDelayL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPreDelayL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub

        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex
            Thread.Sleep(10)
        End If
        Call DrawEchoCurve(1)
        Call CommandSend(7, 181, EchoPreDelayL.Items.Count - 1 - EchoPreDelayL.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Right pre-delay, address 182. It follows the same order as the left one, curve first and
    ''' then command.
    ''' </summary>
    Private Sub EchoPreDelayR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPreDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub

        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayL.SelectedIndex = EchoPreDelayR.SelectedIndex
            Thread.Sleep(10)
        End If

        Call DrawEchoCurve(0)
        Call CommandSend(7, 182, EchoPreDelayR.Items.Count - 1 - EchoPreDelayR.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Reverb pre-delay, address 189 in group 7. It has no left/right pair or curve, and it uses
    ''' the same reversed index mapping, so the last item sends 0.
    ''' </summary>
    Private Sub RevPreDelay_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevPreDelay.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        Call CommandSend(7, 189, RevPreDelay.Items.Count - 1 - RevPreDelay.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Reverb time, address 190, reversed the same way: with 5 items, index 1 sends 3.
    ''' </summary>
    Private Sub RevTime_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevTime.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        Call CommandSend(7, 190, RevTime.Items.Count - 1 - RevTime.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The red back colour is the mute state. A click toggles it and sends group 7 address 246 with
    ''' 1 for muted and 0 for unmuted. The tooltip is reset each time so it matches the new state.
    ''' </summary>
    Private Sub MainMuteL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMuteL.Click
        If MainMuteL.BackColor = Color.Red Then
            MainMuteL.BackColor = Color.Transparent
            Call CommandSend(7, 246, 0)
            HelpTool.SetToolTip(MainMuteL, "现在是取消静音状态")
        Else
            MainMuteL.BackColor = Color.Red
            Call CommandSend(7, 246, 1)
            HelpTool.SetToolTip(MainMuteL, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Right-hand main mute, the same toggle on address 247.
    ''' </summary>
    Private Sub MainMuteR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMuteR.Click
        If MainMuteR.BackColor = Color.Red Then
            MainMuteR.BackColor = Color.Transparent
            Call CommandSend(7, 247, 0)
            HelpTool.SetToolTip(MainMuteR, "现在是取消静音状态")
        Else
            MainMuteR.BackColor = Color.Red
            Call CommandSend(7, 247, 1)
            HelpTool.SetToolTip(MainMuteR, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' The button text holds the phase: "-" means inverted, and j is 1 for inverted or 0 for
    ''' normal. The address depends on WorkMode: 238 when WorkMode is 1, otherwise 234. The other
    ''' main phase buttons follow the same step of 4 between modes.
    ''' </summary>
    Private Sub MainMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMusicVolPhase.Click
        Dim j As Integer
        If MainMusicVolPhase.Text = "+" Then
            MainMusicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainMusicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        ' Any WorkMode other than 1 uses the lower address set.
        Dim i As Integer = If(WorkMode = 1, 238, 234)
        Call CommandSend(7, i, j)
    End Sub

    ''' <summary>
    ''' Main mic phase: address 239 when WorkMode is 1, otherwise 235, with the same "+"/"-" toggle.
    ''' </summary>
    Private Sub MainMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMicVolPhase.Click
        Dim j As Integer
        If MainMicVolPhase.Text = "+" Then
            MainMicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(MainMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainMicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(MainMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 239, 235)
        Call CommandSend(7, i, j)
    End Sub

    ''' <summary>
    ''' Main echo phase: address 240 or 236.
    ''' </summary>
    Private Sub MainEchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainEchoVolPhase.Click
        Dim j As Integer
        If MainEchoVolPhase.Text = "+" Then
            MainEchoVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainEchoVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 240, 236)
        Call CommandSend(7, i, j)
    End Sub

    ''' <summary>
    ''' Main reverb phase: address 241 or 237.
    ''' </summary>
    Private Sub MainRevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainRevVolPhase.Click
        Dim j As Integer
        If MainRevVolPhase.Text = "+" Then
            MainRevVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(MainRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainRevVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(MainRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 241, 237)
        Call CommandSend(7, i, j)
    End Sub

    ''' <summary>
    ''' Centre mute uses group 8 address 62, with the red back colour as its state like the main
    ''' mute buttons.
    ''' </summary>
    Private Sub CenMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenMute.Click
        If CenMute.BackColor = Color.Red Then
            CenMute.BackColor = Color.Transparent
            Call CommandSend(8, 62, 0)
            HelpTool.SetToolTip(CenMute, "现在是取消静音状态")
        Else
            CenMute.BackColor = Color.Red
            Call CommandSend(8, 62, 1)
            HelpTool.SetToolTip(CenMute, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Sub mute, group 8 address 122.
    ''' </summary>
    Private Sub SubMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMute.Click
        If SubMute.BackColor = Color.Red Then
            SubMute.BackColor = Color.Transparent
            Call CommandSend(8, 122, 0)
            HelpTool.SetToolTip(SubMute, "现在是取消静音状态")
        Else
            SubMute.BackColor = Color.Red
            Call CommandSend(8, 122, 1)
            HelpTool.SetToolTip(SubMute, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Left surround mute, group 8 address 192.
    ''' </summary>
    Private Sub SurMuteL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMuteL.Click
        If SurMuteL.BackColor = Color.Red Then
            SurMuteL.BackColor = Color.Transparent
            Call CommandSend(8, 192, 0)
            HelpTool.SetToolTip(SurMuteL, "现在是取消静音状态")
        Else
            SurMuteL.BackColor = Color.Red
            Call CommandSend(8, 192, 1)
            HelpTool.SetToolTip(SurMuteL, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Right surround mute, group 8 address 193.
    ''' </summary>
    Private Sub SurMuteR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMuteR.Click
        If SurMuteR.BackColor = Color.Red Then
            SurMuteR.BackColor = Color.Transparent
            Call CommandSend(8, 193, 0)
            HelpTool.SetToolTip(SurMuteR, "现在是取消静音状态")
        Else
            SurMuteR.BackColor = Color.Red
            Call CommandSend(8, 193, 1)
            HelpTool.SetToolTip(SurMuteR, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Centre music phase in group 8: address 52 when WorkMode is 1, otherwise 48. The centre
    ''' addresses also differ by 4 between modes.
    ''' </summary>
    Private Sub CenMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenMusicVolPhase.Click
        Dim j As Integer
        If CenMusicVolPhase.Text = "+" Then
            CenMusicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenMusicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 52, 48)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Centre mic phase, address 53 or 49.
    ''' </summary>
    Private Sub CenMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenMicVolPhase.Click
        Dim j As Integer
        If CenMicVolPhase.Text = "+" Then
            CenMicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(CenMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenMicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(CenMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 53, 49)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Centre echo phase, address 54 or 50.
    ''' </summary>
    Private Sub CenEchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenEchoVolPhase.Click
        Dim j As Integer
        If CenEchoVolPhase.Text = "+" Then
            CenEchoVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenEchoVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 54, 50)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Centre reverb phase, address 55 or 51.
    ''' </summary>
    Private Sub CenRevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenRevVolPhase.Click
        Dim j As Integer
        If CenRevVolPhase.Text = "+" Then
            CenRevVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(CenRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenRevVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(CenRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 55, 51)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Sub music phase: address 104 when WorkMode is 1, otherwise 102. Here the two modes differ by
    ''' 2, not 4.
    ''' </summary>
    Private Sub SubMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMusicVolPhase.Click
        Dim j As Integer
        If SubMusicVolPhase.Text = "+" Then
            SubMusicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SubMusicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 104, 102)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Sub mic phase, address 105 or 103.
    ''' </summary>
    Private Sub SubMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubMicVolPhase.Click
        Dim j As Integer
        If SubMicVolPhase.Text = "+" Then
            SubMicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(SubMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SubMicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(SubMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 105, 103)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Surround music phase: address 182 when WorkMode is 1, otherwise 178. These are group 8
    ''' addresses, separate from the group 7 echo addresses that share the same numbers.
    ''' </summary>
    Private Sub SurMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMusicVolPhase.Click
        Dim j As Integer
        If SurMusicVolPhase.Text = "+" Then
            SurMusicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurMusicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 182, 178)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Surround mic phase, address 183 or 179.
    ''' </summary>
    Private Sub SurMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurMicVolPhase.Click
        Dim j As Integer
        If SurMicVolPhase.Text = "+" Then
            SurMicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(SurMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurMicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(SurMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 183, 179)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Surround echo phase, address 184 or 180.
    ''' </summary>
    Private Sub SurEchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurEchoVolPhase.Click
        Dim j As Integer
        If SurEchoVolPhase.Text = "+" Then
            SurEchoVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurEchoVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 184, 180)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' Surround reverb phase, address 185 or 181.
    ''' </summary>
    Private Sub SurRevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurRevVolPhase.Click
        Dim j As Integer
        If SurRevVolPhase.Text = "+" Then
            SurRevVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(SurRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurRevVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(SurRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim i As Integer = If(WorkMode = 1, 185, 181)
        Call CommandSend(8, i, j)
    End Sub

    ''' <summary>
    ''' The record phase buttons use group 9 and fixed addresses 5 to 8; WorkMode does not change
    ''' them.
    ''' </summary>
    Private Sub RecMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecMusicVolPhase.Click
        Dim j As Integer
        If RecMusicVolPhase.Text = "+" Then
            RecMusicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(RecMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecMusicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(RecMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Call CommandSend(9, 5, j)
    End Sub

    ''' <summary>
    ''' Record mic phase, group 9 address 6.
    ''' </summary>
    Private Sub RecMicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecMicVolPhase.Click
        Dim j As Integer
        If RecMicVolPhase.Text = "+" Then
            RecMicVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(RecMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecMicVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(RecMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Call CommandSend(9, 6, j)
    End Sub

    ''' <summary>
    ''' Record echo phase, group 9 address 7.
    ''' </summary>
    Private Sub RecEchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecEchoVolPhase.Click
        Dim j As Integer
        If RecEchoVolPhase.Text = "+" Then
            RecEchoVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(RecEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecEchoVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(RecEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Call CommandSend(9, 7, j)
    End Sub

    ''' <summary>
    ''' Record reverb phase, group 9 address 8.
    ''' </summary>
    Private Sub RecRevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecRevVolPhase.Click
        Dim j As Integer
        If RecRevVolPhase.Text = "+" Then
            RecRevVolPhase.Text = "-"
            j = 1
            HelpTool.SetToolTip(RecRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecRevVolPhase.Text = "+"
            j = 0
            HelpTool.SetToolTip(RecRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Call CommandSend(9, 8, j)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached elsewhere. The sender's tag is
    ''' read late-bound and offset by one to choose the tab: a tag of 2 selects tab index 3. A tag
    ''' that is not numeric, or an index past the last tab, raises an exception.
    ''' </summary>
    Private Sub FlowPicProcess(ByVal sender As Object, ByVal e As System.EventArgs)
        Table.SelectedIndex = sender.tag + 1
    End Sub

    ''' <summary>
    ''' Writes the received device buffer to a user-chosen .lc file as text, one element per line.
    ''' It then updates the main form title and refreshes the preset list through ListViewShow. If
    ''' the dialog is cancelled, nothing is written.
    ''' </summary>
    Private Sub SaveParaToPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveParaToPC.Click
        Dim strStream As String
        SaveFileDialog1.Title = "The current storage equipment to preset computer"
        SaveFileDialog1.Filter = "The current device default file(*.lc)|*.lc;"
        SaveFileDialog1.DefaultExt = "lc"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strStream = SaveFileDialog1.FileName
            Dim objWriter As New System.IO.StreamWriter(strStream)
            'write   value   for   Buf   to   file
            For k% = 0 To RxLen
                objWriter.WriteLine(RxBuf(k%))
            Next
            My.Forms.MainForm.Text = SysName & "The machine parameters are saved to " & strStream
            ' Closing the writer flushes the buffered text to disk, so the file is complete only
            ' after this call.
            objWriter.Close()
            ListViewShow()
        End If
    End Sub

    ''' <summary>
    ''' Loads the preset chosen in ListView2 into the device. It needs a selected row and non-blank
    ''' text in PresetTextBox. The preset number is read from the first column of the selected row,
    ''' and preset 16 is rejected as the current data set.
    ''' </summary>
    Private Sub RecallPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallPreset.Click
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")
            Exit Sub
        End If

        If Trim(PresetTextBox.Text).Length = 0 Then
            MsgBox("To save the parameter to the default, you can call！")
            Exit Sub
        End If

        Dim st As String = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems.Item(0).Text
        ' CDbl raises an exception if the first column does not hold a number.
        If CDbl(st) = 16 Then
            MsgBox("Cannot call the current data set!")
            Exit Sub
        End If
        If MsgBox("Make sure to call this preset effect？", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            If ListView2.SelectedItems.Count = 0 Then
                MsgBox("Please select a preset storage device")
                Exit Sub
            End If
            ' The device command is zero-based: preset 1 sends 0, and preset 15 sends 14.
            Call CommandSend(8, 221, CInt(CDbl(st) - 1))
            MsgBox("The effect is immediately called loading the preset parameters, please wait for a while")
            ' Blocks the UI thread for 5 seconds while the device loads the preset, before the
            ' connection is reopened.
            Thread.Sleep(5000)
            ' UsbOpen sets USB_OK. If USB does not connect, the Wi-Fi connect routine runs on a
            ' new background thread that is stored in t, so the click handler returns without
            ' waiting for it.
            Call UsbOpen()
            If Not USB_OK Then ' 自动搜索时要建立连接 
                t = New Thread(AddressOf WifiConnectFun)
                t.Start()
            End If
        End If
    End Sub
    '-------------------main windows part --end ---
#End Region

End Class
