' Handles the crossover, echo, reverb, phase and mute controls of the form. Each handler reads the
' control that changed, updates shared drawing state and sends one or two parameter values to the
' device through CommandSend. The filter handlers look up a frequency in FreqTable from a reversed
' list index, move a marker in Rect, and compute that filter's curve into one row of the shared H
' array with SetCrossOver. They then record the row in EQno and call DrawFreqResponse. Echo
' handlers keep left and right values paired while the lock button reads "LR Unlock", and WorkMode
' = 2 picks an alternate command code in several handlers.
Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves both reverb filter lists: a sender Tag of 0 means the high-pass list, and any other
    ''' Tag means the low-pass list.
    ''' </summary>
    Private Sub RevHLpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The sender is late bound, so SelectedIndex is looked up at run time; -1 means the
        ' selection was cleared, and then nothing is drawn or sent.
        If sender.selectedindex = -1 Then Exit Sub
        RevMode = True
        ' Clears rows 0 to 2 of H, 420 points each, before the reverb row is recomputed; the row
        ' written below is 3 or 4.
        For j = 0 To 2
            For i = 0 To 419
                H(j, i) = 0
            Next
        Next
        If sender.tag = 0 Then
            ' The list is read in reverse, so the last item maps to value 0. With 206 items and
            ' index 205, the value is 0 and X = (0 + 35 + 6) * 2 + 20 = 102; index 0 gives value
            ' 205 and X = 512.
            Rect(3).X = ((RevHpf.Items.Count - 1 - RevHpf.SelectedIndex) + 35 + 6) * 2 + 20
            Rect(3).Y = 120 + 5
            Dim freq As Double
            ' The FreqTable index uses the same offset of 35 as the marker, so the marker and the
            ' computed curve refer to the same table entry.
            freq = FreqTable(RevHpf.Items.Count - 1 - RevHpf.SelectedIndex + 35)
            SetCrossOver(0, 1, freq, 1, 1, H, 3)
            ' For index 205 the row just computed by SetCrossOver is cleared again, so this
            ' selection leaves row 3 all zero.
            If RevHpf.SelectedIndex = 205 Then
                For i = 0 To 419
                    H(3, i) = 0
                Next
            End If
            EQno = 3
            ' The device receives the reversed list index, not the frequency in Hz.
            CommandSend(7, &HBB, RevHpf.Items.Count - 1 - RevHpf.SelectedIndex)
        Else
            ' The low-pass list uses offset 333 for both the marker position and the FreqTable
            ' lookup, instead of the 35 used by the high-pass list.
            Rect(4).X = ((RevLpf.Items.Count - 1 - RevLpf.SelectedIndex) + 333 + 6) * 2 + 20
            Rect(4).Y = 120 + 5
            Dim freq As Double
            freq = FreqTable(RevLpf.Items.Count - 1 - RevLpf.SelectedIndex + 333)
            SetCrossOver(1, 1, freq, 1, 1, H, 4)
            EQno = 4
            CommandSend(7, &HBC, RevLpf.Items.Count - 1 - RevLpf.SelectedIndex)
        End If
        ' Markers 20 and 21 are moved to (-10, -10) on every reverb filter change, whichever list
        ' sent it.
        Rect(20).X = -10
        Rect(21).X = -10
        Rect(20).Y = -10
        Rect(21).Y = -10
        '计算频响曲线
        DrawFreqResponse()
    End Sub
    ''' <summary>
    ''' Shared by the main high-pass frequency and slope controls. Both recompute the curve from the
    ''' current state of both, but only the parameter named by the sender's Tag is sent.
    ''' </summary>
    Private Sub MainHpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim freq As Double
        If sender.selectedindex = -1 Then Exit Sub
        Rect(7).X = ((MainHpf.Items.Count - 1 - MainHpf.SelectedIndex) + 35 + 6) * 2 + 20
        Rect(7).Y = 120 + 5
        freq = FreqTable(MainHpf.Items.Count - 1 - MainHpf.SelectedIndex + 35)
        Dim slope As Byte
        ' The fourth SetCrossOver argument is 3 for any non-zero slope index and 1 for slope index
        ' 0.
        Dim a As Integer = If(MainHpfSlope.SelectedIndex <> 0, 3, 1)
        SetCrossOver(0, 1, freq, a, 1, H, 7)
        ' When the selection equals RevOffset, row 7 is cleared after it is computed, so that
        ' choice contributes an all-zero row.
        If MainHpf.SelectedIndex = RevOffset Then
            For i = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        '计算频响曲线
        DrawFreqResponse()
        ' With WorkMode 2 the frequency goes as &H49 and the slope as &H49 + 2 = &H4B; otherwise
        ' as &H48 and &H4A. The Byte is widened to Integer by the addition.
        slope = If(WorkMode = 2, &H49, &H48)
        If sender.tag = 0 Then
            CommandSend(7, slope, MainHpf.Items.Count - 1 - MainHpf.SelectedIndex)
        Else
            CommandSend(7, slope + 2, MainHpfSlope.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Works like the main high-pass handler, but sends with first argument 8 and its own codes. It
    ''' shares Rect(7), H row 7 and EQno 7 with the main and surround handlers, so the most recent
    ''' of the three owns that marker and row.
    ''' </summary>
    Private Sub CenHpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim freq As Double
        If sender.selectedindex = -1 Then Exit Sub
        Rect(7).X = ((CenHpf.Items.Count - 1 - CenHpf.SelectedIndex) + 35 + 6) * 2 + 20
        Rect(7).Y = 120 + 5
        freq = FreqTable(CenHpf.Items.Count - 1 - CenHpf.SelectedIndex + 35)
        Dim a As Integer = If(CenHpfSlope.SelectedIndex <> 0, 3, 1)
        SetCrossOver(0, 1, freq, a, 1, H, 7)
        If CenHpf.SelectedIndex = RevOffset Then
            For i = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        '计算频响曲线
        DrawFreqResponse()

        Dim cmd1 As Integer
        Dim cmd2 As Integer
        cmd1 = If(WorkMode = 2, &H3B, &H3A)
        cmd2 = If(WorkMode = 2, &H3D, &H3C)
        If sender.tag = 0 Then
            CommandSend(8, cmd1, CenHpf.Items.Count - 1 - CenHpf.SelectedIndex)
        Else
            CommandSend(8, cmd2, CenHpfSlope.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Serves the sub high-pass and low-pass frequency, slope and Q controls. The sender's TabIndex
    ''' picks the filter, and its Tag (0, 1 or 2) picks which parameter is sent.
    ''' </summary>
    Private Sub SubHLpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim freq As Double
        If sender.selectedindex = -1 Then Exit Sub
        Rect(5).X = ((SubHpf.Items.Count - 1 - SubHpf.SelectedIndex) + 35 + 6) * 2 + 20
        Rect(5).Y = 120 + 5
        freq = FreqTable(SubHpf.Items.Count - 1 - SubHpf.SelectedIndex + 35)
        ' The tooltips of both slope lists are refreshed on every call, whichever control changed;
        ' an index above 4 leaves the old tooltip in place.
        If SubHpfSlope.SelectedIndex = 0 Then
            HelpTool.SetToolTip(SubHpfSlope, "Bessel通带内具有线性相位响应(恒定时间延迟)，通带内的衰减率小于ButterWorth")
        ElseIf SubHpfSlope.SelectedIndex = 1 Then
            HelpTool.SetToolTip(SubHpfSlope, "ButterWorth通带内平坦，边界下降快，频率分隔性好，合成曲线平坦")
        ElseIf SubHpfSlope.SelectedIndex = 2 Then
            HelpTool.SetToolTip(SubHpfSlope, "Linkwitz-Riley通带内平坦，边界下降缓慢，但有很好的相位特性，因无相位失真")
        ElseIf SubHpfSlope.SelectedIndex = 3 Then
            HelpTool.SetToolTip(SubHpfSlope, "用户12dB滤波器，可调节Q值，值越大，频率响应越突出")
        ElseIf SubHpfSlope.SelectedIndex = 4 Then
            HelpTool.SetToolTip(SubHpfSlope, "用户24dB滤波器，比12dB更陡峭，可调节Q值，值越大，频率响应越突出")

        End If

        If SubLpfSlope.SelectedIndex = 0 Then
            HelpTool.SetToolTip(SubLpfSlope, "Bessel通带内具有线性相位响应(恒定时间延迟)，通带内的衰减率小于ButterWorth")
        ElseIf SubLpfSlope.SelectedIndex = 1 Then
            HelpTool.SetToolTip(SubLpfSlope, "ButterWorth通带内平坦，边界下降快，频率分隔性好，合成曲线平坦")
        ElseIf SubLpfSlope.SelectedIndex = 2 Then
            HelpTool.SetToolTip(SubLpfSlope, "Linkwitz-Riley通带内平坦，边界下降缓慢，但有很好的相位特性，因无相位失真")
        ElseIf SubLpfSlope.SelectedIndex = 3 Then
            HelpTool.SetToolTip(SubLpfSlope, "用户12dB滤波器，可调节Q值，值越大，频率响应越突出")
        ElseIf SubLpfSlope.SelectedIndex = 4 Then
            HelpTool.SetToolTip(SubLpfSlope, "用户24dB滤波器，比12dB更陡峭，可调节Q值，值越大，频率响应越突出")

        End If

        ' The branch is chosen by TabIndex, not Tag: only TabIndex 0 is treated as the high-pass
        ' side.
        If sender.tabindex = 0 Then
            Dim slope As Integer
            Dim order As Double
            Dim q As Double
            ' Slope indexes 0 to 2 pass the index itself as the slope type with order 3 and
            ' disable the Q list. Index 3 passes type 3 with order 1, and any higher index passes
            ' type 3 with order 3.
            If SubHpfSlope.SelectedIndex <= 2 Then
                slope = SubHpfSlope.SelectedIndex
                order = 3
                SubHpfQ.Enabled = False
            ElseIf SubHpfSlope.SelectedIndex = 3 Then
                slope = 3
                order = 1
                ' The Q list is also reversed: index 0 reads EQ_QTab(23) and index 23 reads
                ' EQ_QTab(0). In the first branch q is never assigned and stays 0.
                q = CDbl(EQ_QTab(23 - SubHpfQ.SelectedIndex))
                SubHpfQ.Enabled = True
            Else
                slope = 3
                order = 3
                q = CDbl(EQ_QTab(23 - SubHpfQ.SelectedIndex))
                SubHpfQ.Enabled = True
            End If
            ' The high-pass curve goes into H row 5, and it is cleared when the frequency
            ' selection equals RevOffset.
            SetCrossOver(0, slope, freq, order, q, H, 5)
            If SubHpf.SelectedIndex = RevOffset Then
                For i = 0 To 419
                    H(5, i) = 0
                Next
            End If
            EQno = 5
            Dim cmd1, cmd2, cmd3 As Integer
            cmd1 = If(WorkMode = 2, &H70, &H6E)
            cmd2 = If(WorkMode = 2, &H78, &H76)
            cmd3 = If(WorkMode = 2, &H74, &H72)
            ' A Tag other than 0, 1 or 2 sends nothing, but the curve is still recomputed and
            ' redrawn below.
            If sender.tag = 0 Then
                CommandSend(8, cmd1, SubHpf.Items.Count - 1 - SubHpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, cmd2, SubHpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, cmd3, 23 - SubHpfQ.SelectedIndex)
            End If
        Else
            ' Rect(5) and freq were already set from the high-pass list above; here freq is
            ' overwritten with the low-pass frequency and Rect(6) is moved.
            Rect(6).X = ((SubLpf.Items.Count - 1 - SubLpf.SelectedIndex) + 35 + 6) * 2 + 20
            Rect(6).Y = 120 + 5
            freq = FreqTable(SubLpf.Items.Count - 1 - SubLpf.SelectedIndex + 35)
            Dim slope As Integer
            Dim order As Double
            Dim q As Double
            If SubLpfSlope.SelectedIndex <= 2 Then
                slope = SubLpfSlope.SelectedIndex
                order = 3
                SubLpfQ.Enabled = False
            ElseIf SubLpfSlope.SelectedIndex = 3 Then '12dB
                slope = 3
                order = 1
                q = CDbl(EQ_QTab(23 - SubLpfQ.SelectedIndex))
                SubLpfQ.Enabled = True
            Else
                slope = 3
                order = 3
                q = CDbl(EQ_QTab(23 - SubLpfQ.SelectedIndex))
                SubLpfQ.Enabled = True
            End If

            SetCrossOver(1, slope, freq, order, q, H, 6)
            EQno = 6
            Dim cmd1, cmd2, cmd3 As Integer
            cmd1 = If(WorkMode = 2, &H71, &H6F)
            cmd2 = If(WorkMode = 2, &H79, &H77)
            cmd3 = If(WorkMode = 2, &H75, &H73)
            If sender.tag = 0 Then
                CommandSend(8, cmd1, SubLpf.Items.Count - 1 - SubLpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, cmd2, SubLpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, cmd3, 23 - SubLpfQ.SelectedIndex)

            End If
        End If
        ' One redraw serves both branches, after EQno has been set to 5 or 6.
        DrawFreqResponse()

    End Sub
    ''' <summary>
    ''' Surround high-pass: the frequency is sent with first argument 8 but the slope with 7, each
    ''' with a code chosen by WorkMode.
    ''' </summary>
    Private Sub surHpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim freq As Double
        If sender.selectedindex = -1 Then Exit Sub
        Rect(7).X = ((SurHpf.Items.Count - 1 - SurHpf.SelectedIndex) + 35 + 6) * 2 + 20
        Rect(7).Y = 120 + 5
        freq = FreqTable(SurHpf.Items.Count - 1 - SurHpf.SelectedIndex + 35)

        Dim a As Integer = If(SurHpfSlope.SelectedIndex <> 0, 3, 1)
        SetCrossOver(0, 1, freq, a, 1, H, 7)
        If SurHpf.SelectedIndex = RevOffset Then
            For i = 0 To 419
                H(7, i) = 0
            Next
        End If

        EQno = 7
        '计算频响曲线
        DrawFreqResponse()
        Dim cmd1, cmd2 As Integer
        cmd1 = If(WorkMode = 2, &HBF, &HBE)
        cmd2 = If(WorkMode = 2, &HBA, &HB8)
        If sender.tag = 0 Then
            CommandSend(8, cmd1, SurHpf.Items.Count - 1 - SurHpf.SelectedIndex)
        Else
            CommandSend(7, cmd2, SurHpfSlope.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' The button's Text holds the phase state: "-" is sent as 1 and "+" as 0, and each click flips
    ''' it.
    ''' </summary>
    Private Sub EchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoVolPhase.Click
        If EchoVolPhase.Text = "+" Then
            EchoVolPhase.Text = "-"
            CommandSend(7, &HAE, 1)
            HelpTool.SetToolTip(EchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoVolPhase.Text = "+"
            CommandSend(7, &HAE, 0)
            HelpTool.SetToolTip(EchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub
    Private Sub EchoDirectVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoDirectVolPhase.Click
        If EchoDirectVolPhase.Text = "+" Then
            EchoDirectVolPhase.Text = "-"
            CommandSend(8, &HE6, 1)
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoDirectVolPhase.Text = "+"
            CommandSend(8, &HE6, 0)
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub
    Private Sub EchoPhaseL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoPhaseL.Click
        If EchoPhaseL.Text = "+" Then
            EchoPhaseL.Text = "-"
            CommandSend(8, &HE1, 1)
            HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoPhaseL.Text = "+"
            CommandSend(8, &HE1, 0)
            HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
        End If
        ' EchoLRLock_Click sets the text "LR Unlock" while the channels are locked. Setting
        ' EchoPhaseR.Text raises no Click, so the right value is sent here with &HE2.
        If EchoLRLock.Text = "LR Unlock" Then
            EchoPhaseR.Text = EchoPhaseL.Text
            If EchoPhaseR.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
            Else
                HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
            End If
            CommandSend(8, &HE2, If(EchoPhaseR.Text = "-", 1, 0))
        End If

    End Sub
    ''' <summary>
    ''' Mirror of EchoPhaseL_Click: when locked, the left button copies the right state and &amp;HE1
    ''' is sent explicitly.
    ''' </summary>
    Private Sub EchoPhaseR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoPhaseR.Click
        If EchoPhaseR.Text = "+" Then
            EchoPhaseR.Text = "-"
            CommandSend(8, &HE2, 1)
            HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoPhaseR.Text = "+"
            CommandSend(8, &HE2, 0)
            HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
        End If
        If EchoLRLock.Text = "LR Unlock" Then
            EchoPhaseL.Text = EchoPhaseR.Text
            If EchoPhaseL.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
            Else
                HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
            End If
            CommandSend(8, &HE1, If(EchoPhaseL.Text = "-", 1, 0))
        End If

    End Sub
    Private Sub RevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevVolPhase.Click
        If RevVolPhase.Text = "+" Then
            RevVolPhase.Text = "-"
            CommandSend(7, &HB9, 1)
            HelpTool.SetToolTip(RevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RevVolPhase.Text = "+"
            CommandSend(7, &HB9, 0)
            HelpTool.SetToolTip(RevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub
    Private Sub RevDirectVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevDirectVolPhase.Click
        If RevDirectVolPhase.Text = "+" Then
            RevDirectVolPhase.Text = "-"
            ' Sends with N2 as the command code, in the same 1/0 form as the other phase buttons.
            CommandSend(8, N2, 1)
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RevDirectVolPhase.Text = "+"
            CommandSend(8, N2, 0)
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub

    ''' <summary>
    ''' Toggles the echo lock. Tag is set to 1 while locked and 0 while unlocked, and on locking the
    ''' left values are copied to the right.
    ''' </summary>
    Private Sub EchoLRLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoLRLock.Click
        If EchoLRLock.Text = "LR Unlock" Then
            EchoLRLock.Text = "LR Lock"
            EchoLockLine.Visible = False
            EchoLockRect.Visible = False
            CommandSend(8, &HE0, 0)
            EchoLRLock.Tag = 0
            HelpTool.SetToolTip(EchoLRLock, "现在是左右解锁状态，回声左右声道的参数可以单独调整")
        Else
            EchoLRLock.Text = "LR Unlock"
            EchoLockLine.Visible = True
            EchoLockRect.Visible = True
            CommandSend(8, &HE0, 1)
            EchoLRLock.Tag = 1
            ' Changing the R indexes raises the R change handlers, which send the R values to the
            ' device and redraw the curve. Setting the phase text raises nothing, so it is sent here.
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
            EchoPhaseR.Text = EchoPhaseL.Text
            CommandSend(8, &HE2, If(EchoPhaseR.Text = "-", 1, 0))
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")

        End If

    End Sub
    ''' <summary>
    ''' While locked, setting the right index runs the right handler, which sends the right value
    ''' and draws curve 0; this handler then sends the left value and draws curve 1.
    ''' </summary>
    Private Sub EchoRepeatL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
        End If
        ' The value sent is the reversed index, Count - 1 - SelectedIndex; with 10 items, index 2
        ' sends 7.
        CommandSend(7, &HB1, EchoRepeatL.Items.Count - 1 - EchoRepeatL.SelectedIndex)
        DrawEchoCurve(1)

    End Sub
    Private Sub EchoRepeatR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatL.SelectedIndex = EchoRepeatR.SelectedIndex
        End If
        CommandSend(7, &HB2, EchoRepeatR.Items.Count - 1 - EchoRepeatR.SelectedIndex)
        DrawEchoCurve(0)
    End Sub
    Private Sub EchoDelayL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDelayL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
        End If
        CommandSend(7, &HB3, EchoDelayL.Items.Count - 1 - EchoDelayL.SelectedIndex)
        DrawEchoCurve(1)
    End Sub
    Private Sub EchoDelayR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoDelayL.SelectedIndex = EchoDelayR.SelectedIndex
        End If
        CommandSend(7, &HB4, EchoDelayR.Items.Count - 1 - EchoDelayR.SelectedIndex)
        DrawEchoCurve(0)
    End Sub
    Private Sub EchoPreDelayL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPreDelayL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex
        End If
        ' The pre-delay handlers redraw before sending, while the repeat and delay handlers send
        ' first; both steps happen either way.
        DrawEchoCurve(1)
        CommandSend(7, &HB5, EchoPreDelayL.Items.Count - 1 - EchoPreDelayL.SelectedIndex)
    End Sub
    Private Sub EchoPreDelayR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPreDelayR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoPreDelayL.SelectedIndex = EchoPreDelayR.SelectedIndex
        End If
        DrawEchoCurve(0)
        CommandSend(7, &HB6, EchoPreDelayR.Items.Count - 1 - EchoPreDelayR.SelectedIndex)

    End Sub
    ''' <summary>
    ''' Reverb pre-delay and time only send the reversed index; no curve is redrawn.
    ''' </summary>
    Private Sub RevPreDelay_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevPreDelay.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        CommandSend(7, &HBD, RevPreDelay.Items.Count - 1 - RevPreDelay.SelectedIndex)

    End Sub
    Private Sub RevTime_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevTime.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        CommandSend(7, &HBE, RevTime.Items.Count - 1 - RevTime.SelectedIndex)

    End Sub
    ''' <summary>
    ''' Red BackColor marks the muted state: clearing it sends 0 and setting it sends 1.
    ''' </summary>
    Private Sub MainMuteL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMuteL.Click
        If MainMuteL.BackColor = Color.Red Then
            MainMuteL.BackColor = Color.Transparent
            CommandSend(7, &HF6, 0)
            HelpTool.SetToolTip(MainMuteL, "现在是取消静音状态")
        Else
            MainMuteL.BackColor = Color.Red
            CommandSend(7, &HF6, 1)
            HelpTool.SetToolTip(MainMuteL, "现在是静音状态")
        End If
    End Sub
    Private Sub MainMuteR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMuteR.Click
        If MainMuteR.BackColor = Color.Red Then
            MainMuteR.BackColor = Color.Transparent
            CommandSend(7, &HF7, 0)
            HelpTool.SetToolTip(MainMuteR, "现在是取消静音状态")
        Else
            MainMuteR.BackColor = Color.Red
            CommandSend(7, &HF7, 1)
            HelpTool.SetToolTip(MainMuteR, "现在是静音状态")
        End If
    End Sub
    ''' <summary>
    ''' The phase value is worked out first and then sent once, with code &amp;HEE when WorkMode is
    ''' 2 and &amp;HEA otherwise.
    ''' </summary>
    Private Sub MainMusicVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainMusicVolPhase.Click

        Dim value As Integer
        If MainMusicVolPhase.Text = "+" Then
            MainMusicVolPhase.Text = "-"
            value = 1
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            MainMusicVolPhase.Text = "+"
            value = 0
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Dim cmd As Integer
        cmd = If(WorkMode = 2, &HEE, &HEA)
        CommandSend(7, cmd, value)

    End Sub

End Class
