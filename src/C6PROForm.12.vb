' Event handlers for an audio processor's control panel: each one flips a button's look or reads a
' list, updates its tooltip, and sends one command through CommandSend. CommandSend's first
' argument picks a command group (&H7, &H8 or &H9) and the second picks the parameter inside it.
' Button state is kept only in the controls themselves: Text "+"/"-" for phase, a red BackColor
' for mute, and the EchoLRLock caption for the echo lock. The echo lists mirror each other while
' locked, and every list index is sent reversed. The last two handlers write RxBuf to a file and
' recall a preset stored on the device.
Imports System.IO
Imports System.Threading

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form


#Region "server code ========================================================"


    ''' <summary>
    ''' 239 is &amp;HEF, which falls between &amp;HEE (music) and &amp;HF0 (echo) in the WorkMode 1
    ''' main phase codes, and MainMicVolPhase_Click uses it for that slot.
    ''' </summary>
    Const RevOffset = 239               '设定混响主音量偏移

#End Region


    ''' <summary>
    ''' The caption shows the action the button offers. "LR Unlock" means the channels are locked
    ''' now, so a click on that caption unlocks them. The Text is set before anything else, so
    ''' handlers raised during this method already see the new state.
    ''' </summary>
    Private Sub EchoLRLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoLRLock.Click
        If EchoLRLock.Text = "LR Unlock" Then
            EchoLRLock.Text = "LR Lock"
            EchoLockLine.Visible = False
            EchoLockRect.Visible = False
            ' Value 0 tells the device the channels are unlocked, and Tag 0 matches it. The
            ' right-side settings are left as they are.
            Call CommandSend(&H8, &HE0, 0)
            EchoLRLock.Tag = 0
            HelpTool.SetToolTip(EchoLRLock, "现在是左右解锁状态，回声左右声道的参数可以单独调整")
        Else
            EchoLRLock.Text = "LR Unlock"
            EchoLockLine.Visible = True
            EchoLockRect.Visible = True
            ' When locking, the device is told first, and then each right-side setting is copied
            ' from the left. Setting a right list's SelectedIndex to a different value raises that
            ' list's handler, which sends the right-side command under the new locked caption.
            Call CommandSend(&H8, &HE0, 1)
            EchoLRLock.Tag = 1
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
            ' The 10 ms pauses space out the commands that each copy step can send in a row.
            Thread.Sleep(10)
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
            Thread.Sleep(10)
            ' Setting Text does not raise Click, so the copied phase is sent here.
            EchoPhaseR.Text = EchoPhaseL.Text
            ' This uses the same coding as the phase buttons: "-" sends 1 and "+" sends 0, to
            ' parameter &HE2 in group &H8.
            Call CommandSend(&H8, &HE2, If(EchoPhaseR.Text = "-", 1, 0))
            Thread.Sleep(10)
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")
        End If
    End Sub
    ''' <summary>
    ''' Left echo repeat handler. It returns early on index -1, which means nothing is selected.
    ''' When locked, it copies the index to the right list before sending, so the right handler's
    ''' command (&amp;HB2) goes out before this one (&amp;HB1).
    ''' </summary>
    Private Sub EchoRepeatL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
            Thread.Sleep(10)
        End If
        ' The index is sent reversed as Count-1-SelectedIndex. With 10 items, index 0 sends 9 and
        ' index 9 sends 0. The "0 +" changes nothing. Left-side handlers call DrawEchoCurve(1).
        Call CommandSend(&H7, &HB1, 0 + (EchoRepeatL.Items.Count - 1) - EchoRepeatL.SelectedIndex)        '左回声重复度
        DrawEchoCurve(1)
    End Sub
    ''' <summary>
    ''' This mirrors EchoRepeatL_SelectedItemChanged for the right channel: it copies the index to
    ''' the left list when locked, sends &amp;HB2, and calls DrawEchoCurve(0).
    ''' </summary>
    Private Sub EchoRepeatR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatL.SelectedIndex = EchoRepeatR.SelectedIndex
            Thread.Sleep(10)
        End If
        Call CommandSend(&H7, &HB2, 0 + (EchoRepeatR.Items.Count - 1) - EchoRepeatR.SelectedIndex)        '右回声重复度
        DrawEchoCurve(0)
    End Sub

    ''' <summary>
    ''' Left echo delay follows the same pattern: skip on -1, mirror when locked, then send the
    ''' reversed index to &amp;HB3.
    ''' </summary>
    Private Sub EchoDelayL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDelayL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
            Thread.Sleep(10)
        End If
        Call CommandSend(&H7, &HB3, 0 + (EchoDelayL.Items.Count - 1) - EchoDelayL.SelectedIndex)        '左回声延时
        DrawEchoCurve(1)
    End Sub
    ''' <summary>
    ''' Right echo delay sends to &amp;HB4, after mirroring to the left list when locked.
    ''' </summary>
    Private Sub EchoDelayR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayL.SelectedIndex = EchoDelayR.SelectedIndex
            Thread.Sleep(10)
        End If
        Call CommandSend(&H7, &HB4, 0 + (EchoDelayR.Items.Count - 1) - EchoDelayR.SelectedIndex)        '右回声延时
        DrawEchoCurve(0)
    End Sub
    ''' <summary>
    ''' The pre-delay pair works like the others, except that the curve is redrawn before the
    ''' command is sent. The left side uses &amp;HB5 and the right side uses &amp;HB6.
    ''' </summary>
    Private Sub EchoPreDelayL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPreDelayL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex
            Thread.Sleep(10)
        End If
        DrawEchoCurve(1)
        Call CommandSend(&H7, &HB5, 0 + (EchoPreDelayL.Items.Count - 1) - EchoPreDelayL.SelectedIndex)        '左回声预延时
    End Sub
    Private Sub EchoPreDelayR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPreDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayL.SelectedIndex = EchoPreDelayR.SelectedIndex
            Thread.Sleep(10)
        End If
        DrawEchoCurve(0)
        Call CommandSend(&H7, &HB6, 0 + (EchoPreDelayR.Items.Count - 1) - EchoPreDelayR.SelectedIndex)        '右回声预延时
    End Sub
    ''' <summary>
    ''' Reverb settings have no left/right pair and no curve redraw. They send only the reversed
    ''' index, using &amp;HBD for pre-delay and &amp;HBE for time.
    ''' </summary>
    Private Sub RevPreDelay_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevPreDelay.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        Call CommandSend(&H7, &HBD, (RevPreDelay.Items.Count - 1) - RevPreDelay.SelectedIndex)        '混响预延时
    End Sub
    Private Sub RevTime_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevTime.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        Call CommandSend(&H7, &HBE, (RevTime.Items.Count - 1) - RevTime.SelectedIndex)        '混响时间
    End Sub

    ''' <summary>
    ''' Mute state is read from BackColor. Red means muted, so a click sends 0 and clears the
    ''' colour; any other colour sends 1 and turns the button red. The left main output uses
    ''' &amp;HF6 and the right uses &amp;HF7, in group &amp;H7.
    ''' </summary>
    Private Sub MainMuteL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMuteL.Click
        If MainMuteL.BackColor = Color.Red Then
            MainMuteL.BackColor = Color.Transparent
            Call CommandSend(&H7, &HF6, 0)
            HelpTool.SetToolTip(MainMuteL, "现在是取消静音状态")
        Else
            MainMuteL.BackColor = Color.Red
            Call CommandSend(&H7, &HF6, 1)
            HelpTool.SetToolTip(MainMuteL, "现在是静音状态")
        End If
    End Sub

    Private Sub MainMuteR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMuteR.Click
        If MainMuteR.BackColor = Color.Red Then
            MainMuteR.BackColor = Color.Transparent
            Call CommandSend(&H7, &HF7, 0)
            HelpTool.SetToolTip(MainMuteR, "现在是取消静音状态")
        Else
            MainMuteR.BackColor = Color.Red
            Call CommandSend(&H7, &HF7, 1)
            HelpTool.SetToolTip(MainMuteR, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Phase toggle: "+" becomes "-" and sends 1, anything else becomes "+" and sends 0. The
    ''' parameter code depends on WorkMode. With WorkMode 1, the four main phase buttons use
    ''' &amp;HEE, &amp;HEF, &amp;HF0 and &amp;HF1; otherwise they use &amp;HEA to &amp;HED.
    ''' </summary>
    Private Sub MainMusicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMusicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If MainMusicVolPhase.Text = "+" Then
            MainMusicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(MainMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainMusicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(MainMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &HEE, &HEA)
        Call CommandSend(&H7, Ch, Data)
    End Sub

    Private Sub MainMicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If MainMicVolPhase.Text = "+" Then
            MainMicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(MainMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainMicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(MainMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        ' RevOffset (&HEF) is the WorkMode 1 code for the mic phase. In other modes it is &HEB.
        Ch = If(WorkMode = 1, RevOffset, &HEB)
        Call CommandSend(&H7, Ch, Data)
    End Sub

    Private Sub MainEchoVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainEchoVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If MainEchoVolPhase.Text = "+" Then
            MainEchoVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(MainEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainEchoVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(MainEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &HF0, &HEC)
        Call CommandSend(&H7, Ch, Data)
    End Sub

    Private Sub MainRevVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainRevVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If MainRevVolPhase.Text = "+" Then
            MainRevVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(MainRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainRevVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(MainRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &HF1, &HED)
        Call CommandSend(&H7, Ch, Data)
    End Sub

    ''' <summary>
    ''' Same red/transparent toggle as the main mutes, in group &amp;H8: centre uses &amp;H3E, sub
    ''' uses &amp;H7A, and surround uses &amp;HC0 and &amp;HC1.
    ''' </summary>
    Private Sub CenMute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMute.Click
        If CenMute.BackColor = Color.Red Then
            CenMute.BackColor = Color.Transparent
            Call CommandSend(&H8, &H3E, 0)
            HelpTool.SetToolTip(CenMute, "现在是取消静音状态")
        Else
            CenMute.BackColor = Color.Red
            Call CommandSend(&H8, &H3E, 1)
            HelpTool.SetToolTip(CenMute, "现在是静音状态")
        End If
    End Sub

    Private Sub SubMute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMute.Click
        If SubMute.BackColor = Color.Red Then
            SubMute.BackColor = Color.Transparent
            Call CommandSend(&H8, &H7A, 0)
            HelpTool.SetToolTip(SubMute, "现在是取消静音状态")
        Else
            SubMute.BackColor = Color.Red
            Call CommandSend(&H8, &H7A, 1)
            HelpTool.SetToolTip(SubMute, "现在是静音状态")
        End If
    End Sub

    Private Sub SurMuteL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMuteL.Click
        If SurMuteL.BackColor = Color.Red Then
            SurMuteL.BackColor = Color.Transparent
            Call CommandSend(&H8, &HC0, 0)
            HelpTool.SetToolTip(SurMuteL, "现在是取消静音状态")
        Else
            SurMuteL.BackColor = Color.Red
            Call CommandSend(&H8, &HC0, 1)
            HelpTool.SetToolTip(SurMuteL, "现在是静音状态")
        End If
    End Sub

    Private Sub SurMuteR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMuteR.Click
        If SurMuteR.BackColor = Color.Red Then
            SurMuteR.BackColor = Color.Transparent
            Call CommandSend(&H8, &HC1, 0)
            HelpTool.SetToolTip(SurMuteR, "现在是取消静音状态")
        Else
            SurMuteR.BackColor = Color.Red
            Call CommandSend(&H8, &HC1, 1)
            HelpTool.SetToolTip(SurMuteR, "现在是静音状态")
        End If
    End Sub

    ''' <summary>
    ''' Centre phase buttons are in group &amp;H8. WorkMode 1 adds 4 to the code: music is &amp;H34
    ''' against &amp;H30, and mic, echo and reverb follow the same step up to &amp;H37 against
    ''' &amp;H33.
    ''' </summary>
    Private Sub CenMusicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMusicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If CenMusicVolPhase.Text = "+" Then
            CenMusicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(CenMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenMusicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(CenMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &H34, &H30)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    Private Sub CenMicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If CenMicVolPhase.Text = "+" Then
            CenMicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(CenMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenMicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(CenMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &H35, &H31)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    Private Sub CenEchoVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenEchoVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If CenEchoVolPhase.Text = "+" Then
            CenEchoVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(CenEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenEchoVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(CenEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &H36, &H32)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    Private Sub CenRevVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenRevVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If CenRevVolPhase.Text = "+" Then
            CenRevVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(CenRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            CenRevVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(CenRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &H37, &H33)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    ''' <summary>
    ''' Sub phase has only music and mic buttons. WorkMode 1 selects &amp;H68/&amp;H69 and other
    ''' modes select &amp;H66/&amp;H67, a step of 2.
    ''' </summary>
    Private Sub SubMusicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMusicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If SubMusicVolPhase.Text = "+" Then
            SubMusicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(SubMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SubMusicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(SubMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &H68, &H66)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    Private Sub SubMicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If SubMicVolPhase.Text = "+" Then
            SubMicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(SubMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SubMicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(SubMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &H69, &H67)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    ''' <summary>
    ''' Surround phase codes in group &amp;H8 are &amp;HB6 to &amp;HB9 in WorkMode 1 and &amp;HB2 to
    ''' &amp;HB5 otherwise. They share numbers with the echo codes only across different groups.
    ''' </summary>
    Private Sub SurMusicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMusicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If SurMusicVolPhase.Text = "+" Then
            SurMusicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(SurMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurMusicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(SurMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &HB6, &HB2)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    Private Sub SurMicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If SurMicVolPhase.Text = "+" Then
            SurMicVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(SurMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurMicVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(SurMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &HB7, &HB3)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    Private Sub SurEchoVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurEchoVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If SurEchoVolPhase.Text = "+" Then
            SurEchoVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(SurEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurEchoVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(SurEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &HB8, &HB4)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    Private Sub SurRevVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurRevVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If SurRevVolPhase.Text = "+" Then
            SurRevVolPhase.Text = "-"
            Data = 1
            Call HelpTool.SetToolTip(SurRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            SurRevVolPhase.Text = "+"
            Data = 0
            Call HelpTool.SetToolTip(SurRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = If(WorkMode = 1, &HB9, &HB5)
        Call CommandSend(&H8, Ch, Data)
    End Sub

    ''' <summary>
    ''' Record phase buttons ignore WorkMode. They use fixed codes 5 to 8 (music, mic, echo, reverb)
    ''' in group &amp;H9.
    ''' </summary>
    Private Sub RecMusicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecMusicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If RecMusicVolPhase.Text = "+" Then
            RecMusicVolPhase.Text = "-"
            Data = 1     ' 负1
            Call HelpTool.SetToolTip(RecMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecMusicVolPhase.Text = "+"
            Data = 0     ' 正常0
            Call HelpTool.SetToolTip(RecMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = &H5
        Call CommandSend(&H9, Ch, Data)

    End Sub

    Private Sub RecMicVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecMicVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If RecMicVolPhase.Text = "+" Then
            RecMicVolPhase.Text = "-"
            Data = 1     ' 负1
            Call HelpTool.SetToolTip(RecMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecMicVolPhase.Text = "+"
            Data = 0     ' 正常0
            Call HelpTool.SetToolTip(RecMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = &H6
        Call CommandSend(&H9, Ch, Data)
    End Sub

    Private Sub RecEchoVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecEchoVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If RecEchoVolPhase.Text = "+" Then
            RecEchoVolPhase.Text = "-"
            Data = 1     ' 负1
            Call HelpTool.SetToolTip(RecEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecEchoVolPhase.Text = "+"
            Data = 0     ' 正常0
            Call HelpTool.SetToolTip(RecEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = &H7
        Call CommandSend(&H9, Ch, Data)
    End Sub

    Private Sub RecRevVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecRevVolPhase.Click
        Dim Data As Integer
        Dim Ch As Integer
        If RecRevVolPhase.Text = "+" Then
            RecRevVolPhase.Text = "-"
            Data = 1     ' 负1
            Call HelpTool.SetToolTip(RecRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RecRevVolPhase.Text = "+"
            Data = 0     ' 正常0
            Call HelpTool.SetToolTip(RecRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Ch = &H8
        Call CommandSend(&H9, Ch, Data)
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only for controls wired to it with AddHandler. Tag
    ''' is read late-bound and must hold a number: Tag 0 opens tab index 1, and Tag 2 opens tab
    ''' index 3.
    ''' </summary>
    Private Sub FlowPicProcess(ByVal sender As Object, ByVal e As System.EventArgs)
        Table.SelectedIndex = sender.tag + 1
    End Sub

    ''' <summary>
    ''' Saves the RxBuf contents to a text file with one entry per line. If the dialog returns
    ''' anything but OK, nothing is written.
    ''' </summary>
    Private Sub SaveParaToPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveParaToPC.Click
        Dim i As Integer
        SaveFileDialog1.Title = "The current storage equipment to preset computer"                     '请选择要保存的预设文件
        SaveFileDialog1.Filter = "The current device default file(*.lc)|*.lc;"             ' 预设文件
        SaveFileDialog1.DefaultExt = "lc"
        If SaveFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim FileName = SaveFileDialog1.FileName
        ' The StreamWriter created from a path replaces any existing file of that name.
        Dim fs As New System.IO.StreamWriter(FileName)
        ' The loop runs from 0 through RxLen inclusive, so RxLen+1 lines are written. For example,
        ' RxLen 3 writes RxBuf(0) to RxBuf(3).
        For i = 0 To RxLen
            Call fs.WriteLine(RxBuf(i))
        Next i
        ' The title bar is updated before the writer is closed. ListViewShow runs only after the
        ' file is closed.
        MainForm.Text = SysName & "The machine parameters are saved to " & FileName                '系统内部的参数保存到
        fs.Close()
        ListViewShow()
    End Sub

    ''' <summary>
    ''' Recalls a preset slot stored on the device. It needs a selected row and a non-blank
    ''' PresetTextBox, and it refuses slot 16, which the message calls the current data set.
    ''' </summary>
    Private Sub RecallPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallPreset.Click
        If ListView2.SelectedItems.Count = 0 Then
            MsgBox("Please select a preset storage device")              '请选择预设存储设备
            Exit Sub
        Else
            If Trim(PresetTextBox.Text).Length = 0 Then
                MsgBox("To save the parameter to the default, you can call！")             '要保存参数时要给预设命名才能调用
                Exit Sub
            End If
        End If

        ' The selected row's first column holds the slot number as text. CDbl converts it for the
        ' check against 16.
        Dim DsNo As String = ListView2.Items(ListView2.SelectedItems(0).Index).SubItems(0).Text

        If CDbl(DsNo) = 16 Then
            MsgBox("Cannot call the current data set!")            ' 不能调用当前数据集!
            Exit Sub
        End If

        ' MsgBox returns 1 (Ok) when the user confirms. Cancel leaves the device untouched.
        If MsgBox("Make sure to call this preset effect？", MsgBoxStyle.OkCancel) = 1 Then              ' 确定调用这个预设效果吗?
            If ListView2.SelectedItems.Count = 0 Then
                MsgBox("Please select a preset storage device")     ' 请选择预设存储设备
                Exit Sub
            End If
            ' Slots are numbered from 1 on screen but sent from 0. DsNo is a string, and the
            ' subtraction converts it, so row "3" sends 2.
            Call CommandSend(&H8, &HDD, DsNo - 1)
            MsgBox("The effect is immediately called loading the preset parameters, please wait for a while")          ' 效果即时调用加载预设参数,请稍后片刻
            ' The notice box blocks until it is dismissed. The 5 s sleep then runs on the UI
            ' thread, so the form does not respond until the connection is reopened.
            Thread.Sleep(5000)                     ' 等待5秒
            ' After loading, USB is reopened. If USB_OK stays false, WifiConnectFun starts on a
            ' new thread kept in t, and this handler returns without waiting for it.
            Call UsbOpen()
            If Not USB_OK Then
                t = New Thread(AddressOf WifiConnectFun)
                t.Start()
            End If

        End If
    End Sub

End Class
