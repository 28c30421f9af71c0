' Handles the crossover and phase controls of the echo, reverb, music, main, centre, subwoofer and
' surround sections. Each selection change recomputes a filter's magnitude curve, moves its
' on-screen marker, redraws the response plot and sends the new value through CommandSend.
' SetCrossOver does the shared work: the handlers turn a reversed list index into a FreqTable
' frequency and a type/slope pair, and SetCrossOver fills one row of the passed 2-D array with the
' summed dB response of the cascaded filter sections. Each handler sets EQno to the same row it
' passed to SetCrossOver before DrawFreqResponse runs. Handlers shared by several controls pick
' their branch from the sender's Tag, and for the subwoofer also from its TabIndex. While the lock
' button reads "LR Unlock", the echo phase and repeat handlers copy their value to the other
' channel.
Partial Public Class C8Form
    Inherits Form

    ''' <summary>
    ''' Builds a crossover of the chosen order by cascading second-order sections, plus one
    ''' first-order section for odd orders, and adds each section's 20·log10 magnitude into row num
    ''' of H, so the row ends as the total gain in dB over 420 points. lowpass 0 or 1 is passed on
    ''' as 1 or 2 to the generators. Type 3 uses the caller's Q for every section; other types take
    ''' Q from Qbuf.
    ''' </summary>
    Public Sub SetCrossOver(ByVal lowpass As Integer, ByVal type As Integer, ByVal freq As Double, ByVal slope As Double, ByVal Q As Double, ByRef H As Double(,), ByVal num As Integer)
        ' Maps the slope argument to a filter order, and the Double is used directly as the index,
        ' so callers pass whole numbers 0 to 6. Example: slope 3 gives order 4.
        Dim values As Byte() = New Byte(6) {1, 2, 3, 4, 6, 8, 10}
        Dim jishu As Integer
        Dim k As Integer
        Dim idx As Integer
        jishu = values(slope)                                       ' 计算级数
        Dim complex_spectrum_crossover(420) As complex
        ' The row is cleared first because the loops below only add to it; without this the
        ' previous curve would be stacked under the new one.
        For idx = 0 To 419
            H(num, idx) = 0
        Next
        ' One pass per second-order section. Order 4 (slope 3) gives 4 / 2 - 1 = 1, so k runs 0
        ' and 1 for two sections; order 2 (slope 1) gives a single pass with k = 0.
        For k = 0 To jishu / 2 - 1
            ' For the standard types, the Q of section k comes from Qbuf row type * 6 + slope - 1.
            ' With type 1 and slope 3 that is row 8, columns 0 and 1.
            If type <> 3 Then Q = Qbuf(type * 6 + slope - 1, k)
            second_coefgen(lowpass + 1, freq, Q, 0, a, b)
            freqz(a, b, complex_spectrum_crossover, N)
            For idx = 0 To 419
                ' Adding dB values multiplies magnitudes, which is how cascaded sections combine.
                ' A section with magnitude 0.5 at a point adds about -6.02 dB there.
                H(num, idx) += 20 * Math.Log10(mabs(complex_spectrum_crossover(idx)))
            Next
        Next
        ' Odd orders such as 3 (slope 2) get one extra first-order section after the second-order
        ' sections.
        If (jishu Mod 2 = 1) Then
            first_coefgen(lowpass + 1, freq, a, b)
            freqz(a, b, complex_spectrum_crossover, N)
            For idx = 0 To 419
                H(num, idx) += 20 * Math.Log10(mabs(complex_spectrum_crossover(idx)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shared by the echo high-pass and low-pass selectors: Tag 0 means the high-pass list and any
    ''' other Tag the low-pass list. Events with no selection are ignored.
    ''' </summary>
    Private Sub EchoHLpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Dim freq As Double
        If sender.tag = 0 Then
            ' The lists run in reverse, so Count - 1 - SelectedIndex is the step number. The
            ' high-pass adds 35 to index FreqTable, and the marker X is (step + 35 + 6) * 2 + 20.
            ' Example: the last item gives step 0, FreqTable(35) and X = 102.
            Rect(3).X = (EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(3).Y = 125
            freq = FreqTable(EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex + 35)
            ' Computes a high-pass of type 1 and order 2 into row 3; the Q argument of 1 is
            ' replaced by Qbuf because the type is not 3.
            SetCrossOver(0, 1, freq, 1, 1, H, 3)
            ' Selecting item 205 leaves row 3 flat at 0 dB instead of the computed curve.
            If EchoHpf.SelectedIndex = 205 Then
                Dim i As Integer
                For i = 0 To 419
                    H(3, i) = 0
                Next
            End If
            EQno = 3
            ' The device receives the reversed step number, not the list index.
            CommandSend(7, &HAF, EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex)
        Else
            ' The low-pass range starts at FreqTable entry 333, and its marker uses the same X
            ' formula with that offset.
            Rect(4).X = (EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex + 333 + 6) * 2 + 20
            Rect(4).Y = 125
            freq = FreqTable(EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex + 333)
            SetCrossOver(1, 1, freq, 1, 1, H, 4)
            EQno = 4
            CommandSend(7, &HB0, EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex)
        End If
        DrawFreqResponse()
    End Sub

    ''' <summary>
    ''' Follows the same flow as the echo handler for the reverb filters, using rows 3 and 4 and
    ''' their own codes. Afterwards it parks markers 20 and 21 at (-10, -10).
    ''' </summary>
    Private Sub RevHLpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Dim freq As Double
        If sender.tag = 0 Then
            Rect(3).X = (RevHpf.Items.Count - 1 - RevHpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(3).Y = 125
            freq = FreqTable(RevHpf.Items.Count - 1 - RevHpf.SelectedIndex + 35)
            SetCrossOver(0, 1, freq, 1, 1, H, 3)
            If RevHpf.SelectedIndex = 205 Then
                Dim i As Integer
                For i = 0 To 419
                    H(3, i) = 0
                Next
            End If
            EQno = 3
            CommandSend(7, &HBB, RevHpf.Items.Count - 1 - RevHpf.SelectedIndex)
        Else
            Rect(4).X = (RevLpf.Items.Count - 1 - RevLpf.SelectedIndex + 333 + 6) * 2 + 20
            Rect(4).Y = 125
            freq = FreqTable(RevLpf.Items.Count - 1 - RevLpf.SelectedIndex + 333)
            SetCrossOver(1, 1, freq, 1, 1, H, 4)
            EQno = 4
            CommandSend(7, &HBC, RevLpf.Items.Count - 1 - RevLpf.SelectedIndex)
        End If
        Rect(20).X = -10
        Rect(21).X = -10
        Rect(20).Y = -10
        Rect(21).Y = -10
        DrawFreqResponse()
    End Sub

    ''' <summary>
    ''' Shared by the music high-pass frequency and slope selectors. Both recompute row 7, but only
    ''' the control named by Tag is sent: Tag 0 sends the frequency step, and any other Tag sends
    ''' the slope index with code i + 2.
    ''' </summary>
    Private Sub MusicHpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Rect(7).X = (MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        Dim freq As Single = FreqTable(MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex + 35)
        Dim i As Byte
        Dim slope As Integer
        ' Slope index 0 gives order 2 (one section); any other index gives order 4 (two sections).
        If MusicHpfSlope.SelectedIndex <> 0 Then slope = 3 Else slope = 1
        SetCrossOver(0, 1, freq, slope, 1, H, 7)
        ' In these high-pass lists, selecting item 143 leaves row 7 flat at 0 dB.
        If MusicHpf.SelectedIndex = 143 Then
            Dim j As Integer
            For j = 0 To 419
                H(7, j) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()
        ' WorkMode 1 selects code 0x49 instead of 0x48, and the slope code is two above whichever
        ' is chosen.
        i = IIf(WorkMode = 1, &H49, &H48)
        If sender.tag = 0 Then
            CommandSend(7, i, MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex)
        Else
            CommandSend(7, i + 2, MusicHpfSlope.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same as the music handler, but CommandSend gets first argument 8 and codes 0xF9/0xFA, with
    ''' the slope codes two higher.
    ''' </summary>
    Private Sub MainHpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Rect(7).X = (MainHpf.Items.Count - 1 - MainHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        Dim freq As Single = FreqTable(MainHpf.Items.Count - 1 - MainHpf.SelectedIndex + 35)
        Dim i As Byte
        Dim slope As Integer
        If MainHpfSlope.SelectedIndex <> 0 Then slope = 3 Else slope = 1
        SetCrossOver(0, 1, freq, slope, 1, H, 7)
        If MainHpf.SelectedIndex = 143 Then
            Dim j As Integer
            For j = 0 To 419
                H(7, j) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()
        i = IIf(WorkMode = 1, &HFA, &HF9)
        If sender.tag = 0 Then
            CommandSend(8, i, MainHpf.Items.Count - 1 - MainHpf.SelectedIndex)
        Else
            CommandSend(8, i + 2, MainHpfSlope.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the music handler, except the slope code (0x3C/0x3D) is chosen separately
    ''' rather than derived from the frequency code.
    ''' </summary>
    Private Sub CenHpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Rect(7).X = (CenHpf.Items.Count - 1 - CenHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        Dim freq As Single = FreqTable(CenHpf.Items.Count - 1 - CenHpf.SelectedIndex + 35)
        Dim i, j As Integer
        Dim slope As Integer
        If CenHpfSlope.SelectedIndex <> 0 Then slope = 3 Else slope = 1
        SetCrossOver(0, 1, freq, slope, 1, H, 7)
        If CenHpf.SelectedIndex = 143 Then
            Dim k As Integer
            For k = 0 To 419
                H(7, k) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()
        i = IIf(WorkMode = 1, &H3B, &H3A)
        j = IIf(WorkMode = 1, &H3D, &H3C)
        If sender.tag = 0 Then
            CommandSend(8, i, CenHpf.Items.Count - 1 - CenHpf.SelectedIndex)
        Else
            CommandSend(8, j, CenHpfSlope.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Serves the subwoofer high-pass and low-pass frequency, slope and Q selectors. TabIndex 0
    ''' picks the high-pass branch (row 5) and any other value the low-pass branch (row 6). Tag 0, 1
    ''' or 2 picks whether the frequency step, slope index or Q step is sent. Both slope tooltips
    ''' are refreshed on every call.
    ''' </summary>
    Private Sub SubHLpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Rect(5).X = (SubHpf.Items.Count - 1 - SubHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(5).Y = 125
        Dim freq As Single = FreqTable(SubHpf.Items.Count - 1 - SubHpf.SelectedIndex + 35)
        ' The tooltip text follows the slope index: 0 to 2 are the named filter families, and 3
        ' and 4 are the user 12 dB and 24 dB filters with adjustable Q.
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
        If sender.tabindex = 0 Then
            Dim Q As Double
            Dim slope As Integer
            Dim slope1 As Double
            ' Slope indices 0-2 become types 0-2 at order 4 (slope argument 3) with Q from Qbuf,
            ' and the Q selector is disabled. Index 3 becomes type 3 at order 2, and index 4 type
            ' 3 at order 4; both take Q from EQ_QTab and enable the Q selector.
            If SubHpfSlope.SelectedIndex <= 2 Then
                slope = SubHpfSlope.SelectedIndex
                slope1 = 3
                SubHpfQ.Enabled = False
            ElseIf SubHpfSlope.SelectedIndex = 3 Then
                slope = 3
                slope1 = 1
                ' The Q list runs in reverse against EQ_QTab, so index 0 reads entry 23. The same
                ' 23 - index value is what gets sent.
                Q = EQ_QTab(23 - SubHpfQ.SelectedIndex)
                SubHpfQ.Enabled = True
            Else
                slope = 3
                slope1 = 3
                Q = EQ_QTab(23 - SubHpfQ.SelectedIndex)
                SubHpfQ.Enabled = True
            End If
            SetCrossOver(0, slope, freq, slope1, Q, H, 5)
            If SubHpf.SelectedIndex = 143 Then
                Dim i As Integer
                For i = 0 To 419
                    H(5, i) = 0
                Next
            End If
            EQno = 5
            ' WorkMode 1 raises each of the three codes by 2: frequency 0x6E/0x70, slope
            ' 0x76/0x78, Q 0x72/0x74.
            Dim cmd1 As Integer = IIf(WorkMode = 1, &H70, &H6E)
            Dim cmd2 As Integer = IIf(WorkMode = 1, &H78, &H76)
            Dim cmd3 As Integer = IIf(WorkMode = 1, &H74, &H72)
            If sender.tag = 0 Then
                CommandSend(8, cmd1, SubHpf.Items.Count - 1 - SubHpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, cmd2, SubHpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, cmd3, 23 - SubHpfQ.SelectedIndex)
            End If
        Else
            ' The low-pass uses the same FreqTable offset 35 and marker formula as the high-pass,
            ' but its marker is Rect(6).
            Rect(6).X = (SubLpf.Items.Count - 1 - SubLpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(6).Y = 125
            freq = FreqTable(SubLpf.Items.Count - 1 - SubLpf.SelectedIndex + 35)
            Dim Q As Double
            Dim slope As Integer
            Dim slope1 As Double
            If SubLpfSlope.SelectedIndex <= 2 Then
                slope = SubLpfSlope.SelectedIndex
                slope1 = 3
                SubLpfQ.Enabled = False
            ElseIf SubLpfSlope.SelectedIndex = 3 Then
                slope = 3
                slope1 = 1
                Q = EQ_QTab(23 - SubLpfQ.SelectedIndex)
                SubLpfQ.Enabled = True
            Else
                slope = 3
                slope1 = 3
                Q = EQ_QTab(23 - SubLpfQ.SelectedIndex)
                SubLpfQ.Enabled = True
            End If
            SetCrossOver(1, slope, freq, slope1, Q, H, 6)
            EQno = 6
            ' Low-pass codes are each one above the matching high-pass code in either WorkMode.
            Dim cmd1 As Integer = IIf(WorkMode = 1, &H71, &H6F)
            Dim cmd2 As Integer = IIf(WorkMode = 1, &H79, &H77)
            Dim cmd3 As Integer = IIf(WorkMode = 1, &H75, &H73)
            If sender.tag = 0 Then
                CommandSend(8, cmd1, SubLpf.Items.Count - 1 - SubLpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, cmd2, SubLpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, cmd3, 23 - SubLpfQ.SelectedIndex)
            End If
        End If

        DrawFreqResponse()
    End Sub

    ''' <summary>
    ''' Same flow as the music handler. The frequency goes out with first argument 8 and code
    ''' 0xBE/0xBF, and the slope with first argument 7 and code 0xB8/0xBA.
    ''' </summary>
    Private Sub surHpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Rect(7).X = (SurHpf.Items.Count - 1 - SurHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        Dim freq As Single = FreqTable(SurHpf.Items.Count - 1 - SurHpf.SelectedIndex + 35)
        Dim i, j As Integer
        Dim slope As Integer
        If SurHpfSlope.SelectedIndex <> 0 Then slope = 3 Else slope = 1
        SetCrossOver(0, 1, freq, slope, 1, H, 7)
        If SurHpf.SelectedIndex = 143 Then
            Dim k As Integer
            For k = 0 To 419
                H(7, k) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()
        i = IIf(WorkMode = 1, &HBF, &HBE)
        j = IIf(WorkMode = 1, &HBA, &HB8)
        If sender.tag = 0 Then
            CommandSend(8, i, SurHpf.Items.Count - 1 - SurHpf.SelectedIndex)
        Else
            CommandSend(7, j, SurHpfSlope.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' The button text holds the phase state: a press flips '+' to '-' and sends 1, or flips back
    ''' and sends 0, using code 0xAE, then updates the tooltip.
    ''' </summary>
    Private Sub EchoVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoVolPhase.Click
        If EchoVolPhase.Text = "+" Then
            EchoVolPhase.Text = "-"
            CommandSend(&H7, &HAE, &H1)
            HelpTool.SetToolTip(EchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoVolPhase.Text = "+"
            CommandSend(&H7, &HAE, &H0)
            HelpTool.SetToolTip(EchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle, with first argument 8 and code 0xE6.
    ''' </summary>
    Private Sub EchoDirectVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDirectVolPhase.Click
        If EchoDirectVolPhase.Text = "+" Then
            EchoDirectVolPhase.Text = "-"
            CommandSend(&H8, &HE6, &H1)
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoDirectVolPhase.Text = "+"
            CommandSend(&H8, &HE6, &H0)
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub

    ''' <summary>
    ''' Toggles the left echo phase. While the lock button reads 'LR Unlock' (the locked state set
    ''' by EchoLRLock_Click), it then copies the phase to the right button and sends the right
    ''' channel's code 0xE2 after a 10 ms pause.
    ''' </summary>
    Private Sub EchoPhaseL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPhaseL.Click
        Dim temp As Integer
        If EchoPhaseL.Text = "+" Then
            EchoPhaseL.Text = "-"
            CommandSend(&H8, &HE1, &H1)
            HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoPhaseL.Text = "+"
            CommandSend(&H8, &HE1, &H0)
            HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
        End If
        If EchoLRLock.Text = "LR Unlock" Then
            Threading.Thread.Sleep(10)
            EchoPhaseR.Text = EchoPhaseL.Text
            If EchoPhaseR.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
            Else
                HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
            End If
            ' Maps '-' to 1 and anything else to 0, matching the values the toggle sends.
            temp = IIf(EchoPhaseR.Text <> "-", 0, 1)
            CommandSend(8, &HE2, temp)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of EchoPhaseL_Click with the roles swapped: 0xE2 for this channel and 0xE1 for the
    ''' copied left one.
    ''' </summary>
    Private Sub EchoPhaseR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoPhaseR.Click
        Dim temp As Integer
        If EchoPhaseR.Text = "+" Then
            EchoPhaseR.Text = "-"
            CommandSend(&H8, &HE2, &H1)
            HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoPhaseR.Text = "+"
            CommandSend(&H8, &HE2, &H0)
            HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
        End If
        If EchoLRLock.Text = "LR Unlock" Then
            Threading.Thread.Sleep(10)
            EchoPhaseL.Text = EchoPhaseR.Text
            If EchoPhaseL.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
            Else
                HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
            End If
            temp = IIf(EchoPhaseL.Text <> "-", 0, 1)
            CommandSend(8, &HE1, temp)
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for the reverb, using code 0xB9.
    ''' </summary>
    Private Sub RevVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevVolPhase.Click
        If RevVolPhase.Text = "+" Then
            RevVolPhase.Text = "-"
            CommandSend(&H7, &HB9, &H1)
            HelpTool.SetToolTip(RevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RevVolPhase.Text = "+"
            CommandSend(&H7, &HB9, &H0)
            HelpTool.SetToolTip(RevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle, with N2 as the second CommandSend argument instead of a literal code.
    ''' </summary>
    Private Sub RevDirectVolPhase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevDirectVolPhase.Click
        If RevDirectVolPhase.Text = "+" Then
            RevDirectVolPhase.Text = "-"
            CommandSend(&H8, N2, &H1)
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RevDirectVolPhase.Text = "+"
            CommandSend(&H8, N2, &H0)
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub

    ''' <summary>
    ''' The button text names the action on offer, so 'LR Unlock' shows while locked. Unlocking
    ''' hides the link graphics, sends 0 and sets Tag 0. Locking shows them, sends 1, sets Tag 1,
    ''' and copies delay, repeat, phase and pre-delay from left to right with 10 ms pauses between
    ''' copies.
    ''' </summary>
    Private Sub EchoLRLock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoLRLock.Click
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
            EchoDelayR.SelectedIndex = EchoDelayL.SelectedIndex
            Threading.Thread.Sleep(10)
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
            Threading.Thread.Sleep(10)
            EchoPhaseR.Text = EchoPhaseL.Text
            Threading.Thread.Sleep(10)
            EchoPreDelayR.SelectedIndex = EchoPreDelayL.SelectedIndex
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")
        End If
    End Sub

    ''' <summary>
    ''' Ignores events with no selection. While locked, it first sets the right selector to the same
    ''' index. It then sends the left value as the reversed step with code 0xB1 and redraws the echo
    ''' curve with argument 1.
    ''' </summary>
    Private Sub EchoRepeatL_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatL.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatR.SelectedIndex = EchoRepeatL.SelectedIndex
            Threading.Thread.Sleep(10)
        End If
        CommandSend(&H7, &HB1, EchoRepeatL.Items.Count - 1 - EchoRepeatL.SelectedIndex)
        DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' Mirror of the left handler: it syncs the left selector while locked, sends code 0xB2 and
    ''' redraws with argument 0.
    ''' </summary>
    Private Sub EchoRepeatR_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoRepeatR.SelectedItemChanged
        If sender.SelectedIndex = -1 Then Exit Sub
        If EchoLRLock.Text = "LR Unlock" Then
            EchoRepeatL.SelectedIndex = EchoRepeatR.SelectedIndex
            Threading.Thread.Sleep(10)
        End If
        CommandSend(&H7, &HB2, EchoRepeatR.Items.Count - 1 - EchoRepeatR.SelectedIndex)
        DrawEchoCurve(0)
    End Sub
End Class
