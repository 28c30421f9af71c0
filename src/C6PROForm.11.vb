' Event handlers for this form's sliders, drop-down lists and phase buttons turn each user change
' into a device command through CommandSend, which takes a group code, a parameter number and a
' value. Filter controls also rebuild a magnitude curve: they compute a frequency from FreqTable,
' call SetCrossOver to fill one row of the shared H array, and position a marker in Rect before
' DrawFreqResponse redraws. SetCrossOver cascades sections from second_coefgen and first_coefgen
' and adds their dB responses. Many parameter numbers are chosen by WorkMode, with mode 1 usually
' selecting the next number up.
Imports System.Threading
Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slider value 0 means no high pass: row 15 of H is flattened instead of computed. Any other
    ''' value reads FreqTable at value+34, so value 1 uses entry 35. The marker sits at X =
    ''' value*2+101, so value 1 gives 103. The command and SaveControlPara run in both branches.
    ''' </summary>
    Private Sub MicHpfTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicHpfTrabar.ValueChanged
        If MicHpfTrabar.Value = 0 Then
            MicHpfLable.Text = "0Hz"
            ' All 420 points at 0 dB draw as a flat line, so the off state shows no filtering.
            For i = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse()
        Else
            Dim FreqNow As Single
            FreqNow = FreqTable(MicHpfTrabar.Value + 34)
            MicHpfLable.Text = FreqNow & "Hz"
            EQno = 15
            ' The arguments give a high pass (lowpass 0) with Q from Qbuf (type 1) and slope index
            ' 1, which maps to order 2: a single second-order section.
            SetCrossOver(0, 1, FreqNow, 1, 1, H, 15)
            DrawFreqResponse()
            Rect(15).X = MicHpfTrabar.Value * 2 + 105 - 4
            Rect(15).Y = 125
        End If

        CommandSend(&H7, 156, MicHpfTrabar.Value)
        SaveControlPara()
    End Sub
    ''' <summary>
    ''' Same as the first mic handler, sharing H row 15 and Rect(15), so the curve shows whichever
    ''' mic slider changed last.
    ''' </summary>
    Private Sub Mic2HpfTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mic2HpfTrabar.ValueChanged
        If Mic2HpfTrabar.Value = 0 Then
            Mic2HpfLable.Text = "0Hz"
            For i = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse()
        Else
            Dim FreqNow As Single
            FreqNow = FreqTable(Mic2HpfTrabar.Value + 34)
            Mic2HpfLable.Text = FreqNow & "Hz"
            EQno = 15
            SetCrossOver(0, 1, FreqNow, 1, 1, H, 15)
            DrawFreqResponse()
            Rect(15).X = Mic2HpfTrabar.Value * 2 + 105 - 4
            Rect(15).Y = 125
        End If

        ' Parameter 156 is shared with the first mic; setting bit 15 marks this value as the
        ' second mic, so value 10 is sent as &H800A.
        CommandSend(&H7, 156, Mic2HpfTrabar.Value Or &H8000)
        SaveControlPara()
    End Sub
    Private Sub MicBassTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicBassTrabar.ValueChanged
        MicBassLable.Text = MicBassTrabar.Value
        CommandSend(8, &HFD, MicBassTrabar.Value)
    End Sub
    ''' <summary>
    ''' Parameter 254 applies in normal mode and 255 when WorkMode is 1.
    ''' </summary>
    Private Sub MusicBassTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicBassTrabar.ValueChanged
        MusicBassLable.Text = MusicBassTrabar.Value
        Dim N As Integer
        N = 254
        If WorkMode = 1 Then
            N = 255
        End If
        CommandSend(8, N, MusicBassTrabar.Value)
    End Sub
    Private Sub PitchShift_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PitchShift.ValueChanged
        ' The label shows the value shifted down by 5, so a slider value of 5 reads 0 while the
        ' raw value is sent.
        PitchShiftLable.Text = PitchShift.Value - 5
        CommandSend(8, 204, PitchShift.Value)
    End Sub
    Private Sub MicEffVol_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicEffVol.ValueChanged
        MicEffVolLable.Text = MicEffVol.Value
        CommandSend(8, 222, MicEffVol.Value)
    End Sub
    Private Sub Mic2EffVol_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mic2EffVol.ValueChanged
        Mic2EffVolLable.Text = Mic2EffVol.Value
        ' &HDF is 223, the number after the first mic's 222.
        CommandSend(8, &HDF, Mic2EffVol.Value)
    End Sub
    ''' <summary>
    ''' Builds a first-order filter with the bilinear transform. wp replaces the plain transform
    ''' constant with w0/tan(fc·PI/192000), which prewarps it so the digital cutoff falls at fc.
    ''' Type 1 gives a high pass and type 2 a low pass; any other type leaves a and b unchanged.
    ''' </summary>
    Sub first_coefgen(ByVal type As Integer, ByVal fc As Double, ByVal a() As Double, ByVal b() As Double)
        Dim w0, wp, den As Double
        Dim b0, b1, A1 As Double
        w0 = 2 * Math.PI * fc
        wp = w0 / Math.Tan(fc * PI / 192000)
        If type = 1 Then     '高通一阶
            ' High pass s/(s+w0) after substitution has numerator wp(1−z⁻¹) and denominator
            ' (wp+w0)+(w0−wp)z⁻¹; dividing by den makes a(0) equal to 1.
            b0 = wp
            b1 = -wp
            den = wp + w0
            A1 = w0 - wp
            b(0) = b0 / den
            b(1) = b1 / den
            ' The third coefficients are zeroed so freqz can read the same three-term layout that
            ' second_coefgen fills.
            b(2) = 0
            a(0) = 1
            a(1) = A1 / den
            a(2) = 0
        ElseIf type = 2 Then     '低通一阶
            ' Low pass w0/(s+w0) keeps the same denominator, and its numerator becomes w0(1+z⁻¹).
            b0 = w0
            b1 = w0
            den = wp + w0
            A1 = w0 - wp
            b(0) = b0 / den
            b(1) = b1 / den
            b(2) = 0
            a(0) = 1
            a(1) = A1 / den
            a(2) = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills row num of H with a filter's magnitude in dB at 420 points. A1 maps the slope index to
    ''' an order, for example index 1 to order 2 and index 3 to order 4. It adds one second-order
    ''' section per pair of orders and one first-order section if the order is odd. With type 3
    ''' every section uses the caller's Q. Other types read each section's Q from Qbuf row
    ''' type*6+slope−1, column k.
    ''' </summary>
    Sub SetCrossOver(ByVal lowpass As Integer, ByVal type As Integer, ByVal freq As Double, ByVal slope As Double, ByVal Q As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim Resp(420) As complex
        Dim A1() As Byte = {1, 2, 3, 4, 6, 8, 10}
        Dim NN, k, i As Integer

        NN = A1(slope)

        ' The row is cleared first because the sections are added onto it. Without this, a
        ' previous curve would stay in the sum.
        For i = 0 To 419
            H(num, i) = 0
        Next

        ' NN/2−1 is a floating division used as the loop limit. For order 4 it is 1, so k takes 0
        ' and 1: two sections, with Q from Qbuf(row, 0) and Qbuf(row, 1).
        For k = 0 To NN / 2 - 1
            If type <> 3 Then
                Q = Qbuf(type * 6 + slope - 1, k)
            End If

            ' lowpass+1 turns 0/1 into the coefgen type codes (1 high, 2 low). a, b and N are not
            ' local, so each section overwrites the same coefficients before freqz reads them.
            second_coefgen(lowpass + 1, freq, Q, 0, a, b)
            freqz(a, b, Resp, N)
            For i = 0 To 419
                ' Multiplying the magnitudes of cascaded sections equals adding their dB values,
                ' so 20·log10|Resp| accumulates per point.
                H(num, i) += 20 * Math.Log10(mabs(Resp(i)))
            Next
        Next
        If NN Mod 2 = 1 Then
            first_coefgen(lowpass + 1, freq, a, b)
            freqz(a, b, Resp, N)
            For i = 0 To 419
                H(num, i) += 20 * Math.Log10(mabs(Resp(i)))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Handles both echo filter lists, and the tag tells them apart. List indices run in reverse:
    ''' the value sent is Count−1−SelectedIndex. The curve frequency is FreqTable at that value plus
    ''' 35 for high pass, or plus 333 for low pass. A cleared selection (−1) is ignored.
    ''' </summary>
    Private Sub EchoHLpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Dim FreqNow As Double
        If sender.tag = 0 Then   '回声高通
            ' The marker X is (value+offset+6)*2+20, which uses the same FreqTable index plus 6.
            Rect(3).X = ((EchoHpf.Items.Count - 1) - EchoHpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(3).Y = 125
            FreqNow = FreqTable((EchoHpf.Items.Count - 1) - EchoHpf.SelectedIndex + 35)
            SetCrossOver(0, 1, FreqNow, 1, 1, H, 3)
            ' Index 205 is drawn as no filter: the row computed above is flattened after the fact.
            If EchoHpf.SelectedIndex = 205 Then
                For i = 0 To 419
                    H(3, i) = 0
                Next
            End If
            EQno = 3
            CommandSend(7, 175, (EchoHpf.Items.Count - 1) - EchoHpf.SelectedIndex)
        Else  '回声低通
            Rect(4).X = ((EchoLpf.Items.Count - 1) - EchoLpf.SelectedIndex + 333 + 6) * 2 + 20
            Rect(4).Y = 125
            FreqNow = FreqTable((EchoLpf.Items.Count - 1) - EchoLpf.SelectedIndex + 333)
            SetCrossOver(1, 1, FreqNow, 1, 1, H, 4)
            EQno = 4
            CommandSend(7, 176, (EchoLpf.Items.Count - 1) - EchoLpf.SelectedIndex)
        End If
        DrawFreqResponse()
    End Sub
    ''' <summary>
    ''' Mirrors the echo handler with parameters 187/188, sharing H rows 3 and 4 and Rect(3)/(4)
    ''' with it.
    ''' </summary>
    Private Sub RevHLpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If
        Dim FreqNow As Double
        If sender.tag = 0 Then   '混响高通
            Rect(3).X = ((RevHpf.Items.Count - 1) - RevHpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(3).Y = 125
            FreqNow = FreqTable((RevHpf.Items.Count - 1) - RevHpf.SelectedIndex + 35)
            SetCrossOver(0, 1, FreqNow, 1, 1, H, 3)
            If RevHpf.SelectedIndex = 205 Then
                For i = 0 To 419
                    H(3, i) = 0
                Next
            End If
            EQno = 3
            CommandSend(7, 187, (RevHpf.Items.Count - 1) - RevHpf.SelectedIndex)
        Else  '混响低通
            Rect(4).X = ((RevLpf.Items.Count - 1) - RevLpf.SelectedIndex + 333 + 6) * 2 + 20
            Rect(4).Y = 125
            FreqNow = FreqTable((RevLpf.Items.Count - 1) - RevLpf.SelectedIndex + 333)
            SetCrossOver(1, 1, FreqNow, 1, 1, H, 4)
            EQno = 4
            CommandSend(7, 188, (RevLpf.Items.Count - 1) - RevLpf.SelectedIndex)
        End If

        ' Markers 20 and 21 are parked at (−10,−10), left of and above the drawing origin.
        Rect(20).X = -10
        Rect(21).X = -10
        Rect(20).Y = -10
        Rect(21).Y = -10

        DrawFreqResponse()
    End Sub
    ''' <summary>
    ''' The slope list chooses order 2 (index 0) or order 4 (any other index). The same handler
    ''' serves both lists: a sender tag of 0 sends the frequency, any other tag sends the slope
    ''' index to parameter N+2.
    ''' </summary>
    Private Sub MusicHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If

        Rect(7).X = ((MusicHpf.Items.Count - 1) - MusicHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125

        Dim FreqNow As Single
        FreqNow = FreqTable((MusicHpf.Items.Count - 1) - MusicHpf.SelectedIndex + 35)
        Dim MSlope As Integer
        Dim N As Byte
        If MusicHpfSlope.SelectedIndex <> 0 Then
            MSlope = 3
        Else
            MSlope = 1
        End If
        SetCrossOver(0, 1, FreqNow, MSlope, 1, H, 7)
        ' Index 143 is treated as off and flattens row 7.
        If MusicHpf.SelectedIndex = 143 Then
            For i = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()


        ' &H48 in normal mode, &H49 in mode 1; the slope parameter is then &H4A or &H4B.
        N = &H48
        If WorkMode = 1 Then
            N = &H49
        End If
        If sender.tag = 0 Then
            CommandSend(&H7, N, (MusicHpf.Items.Count - 1) - MusicHpf.SelectedIndex)
        Else
            CommandSend(&H7, N + 2, MusicHpfSlope.SelectedIndex)
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the music high pass, also drawing into H row 7 and Rect(7), but it uses group 8
    ''' and parameters &amp;HF9/&amp;HFA with slope at +2.
    ''' </summary>
    Private Sub MainHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If

        Rect(7).X = ((MainHpf.Items.Count - 1) - MainHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125

        Dim FreqNow As Single
        FreqNow = FreqTable((MainHpf.Items.Count - 1) - MainHpf.SelectedIndex + 35)
        Dim MSlope As Integer
        Dim N As Byte
        If MainHpfSlope.SelectedIndex <> 0 Then
            MSlope = 3
        Else
            MSlope = 1
        End If
        SetCrossOver(0, 1, FreqNow, MSlope, 1, H, 7)
        If MainHpf.SelectedIndex = 143 Then
            For i = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()


        N = &HF9
        If WorkMode = 1 Then
            N = &HFA
        End If
        If sender.tag = 0 Then
            CommandSend(8, N, (MainHpf.Items.Count - 1) - MainHpf.SelectedIndex)
        Else
            CommandSend(8, N + 2, MainHpfSlope.SelectedIndex)
        End If


    End Sub
    ''' <summary>
    ''' Same pattern again, with explicit frequency/slope parameter pairs &amp;H3A/&amp;H3C in
    ''' normal mode and &amp;H3B/&amp;H3D in mode 1.
    ''' </summary>
    Private Sub CenHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If

        Rect(7).X = ((CenHpf.Items.Count - 1) - CenHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125

        Dim FreqNow As Single
        FreqNow = FreqTable((CenHpf.Items.Count - 1) - CenHpf.SelectedIndex + 35)
        Dim MSlope, N1, N2 As Integer
        If CenHpfSlope.SelectedIndex <> 0 Then
            MSlope = 3
        Else
            MSlope = 1
        End If
        SetCrossOver(0, 1, FreqNow, MSlope, 1, H, 7)
        If CenHpf.SelectedIndex = 143 Then
            For i = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()


        If WorkMode = 1 Then
            N1 = &H3B
            N2 = &H3D
        Else
            N1 = &H3A
            N2 = &H3C
        End If
        If sender.tag = 0 Then
            CommandSend(8, N1, CenHpf.Items.Count - 1 - CenHpf.SelectedIndex)
        Else
            CommandSend(8, N2, CenHpfSlope.SelectedIndex)
        End If

    End Sub
    ''' <summary>
    ''' TabIndex 0 selects the high pass branch; otherwise the low pass branch runs. Within a
    ''' branch, the tag picks frequency (0), slope (1) or Q (2) for the command. Both tooltips are
    ''' refreshed on every call, whichever list changed.
    ''' </summary>
    Private Sub SubHLpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If

        ' Rect(5) and FreqNow are set from the high pass list before branching; the low pass
        ' branch recomputes its own frequency.
        Rect(5).X = ((SubHpf.Items.Count - 1) - SubHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(5).Y = 125

        Dim FreqNow As Single
        FreqNow = FreqTable((SubHpf.Items.Count - 1) - SubHpf.SelectedIndex + 35)
        '设置高低通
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

        If sender.tabindex = 0 Then   '高通
            Dim Qbx, Qbb As Double
            Dim MSlope, i1, i2, i3 As Integer
            ' MSlope is passed as SetCrossOver's type and Qbb as its slope index. Indices 0–2 give
            ' types 0–2 at order 4, with Q from Qbuf rows 2, 8 or 14, so Qbx is ignored and the Q
            ' list is disabled.
            If SubHpfSlope.SelectedIndex <= 2 Then
                MSlope = SubHpfSlope.SelectedIndex
                Qbb = 3
                SubHpfQ.Enabled = False
            ElseIf SubHpfSlope.SelectedIndex = 3 Then
                MSlope = 3
                Qbb = 1
                ' The Q list is reversed like the frequency lists: index 0 reads EQ_QTab(23) and
                ' sends 23.
                Qbx = EQ_QTab(23 - SubHpfQ.SelectedIndex)
                SubHpfQ.Enabled = True
            Else
                MSlope = 3
                Qbb = 3
                Qbx = EQ_QTab(23 - SubHpfQ.SelectedIndex)
                SubHpfQ.Enabled = True
            End If
            SetCrossOver(0, MSlope, FreqNow, Qbb, Qbx, H, 5)
            If SubHpf.SelectedIndex = 143 Then
                For i = 0 To 419
                    H(5, i) = 0
                Next
            End If
            EQno = 5
            If WorkMode = 1 Then
                i1 = &H70
                i2 = &H78
                i3 = &H74
            Else
                i1 = &H6E
                i2 = &H76
                i3 = &H72
            End If
            If sender.tag = 0 Then
                CommandSend(8, i1, SubHpf.Items.Count - 1 - SubHpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, i2, SubHpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, i3, (23) - (SubHpfQ.SelectedIndex))
            End If
        Else   '低通
            Rect(6).X = ((SubLpf.Items.Count - 1) - SubLpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(6).Y = 125

            FreqNow = FreqTable((SubLpf.Items.Count - 1) - SubLpf.SelectedIndex + 35)

            Dim Qbx, Qbb As Double
            Dim MSlope, i1, i2, i3 As Integer
            If SubLpfSlope.SelectedIndex <= 2 Then
                MSlope = SubLpfSlope.SelectedIndex
                Qbb = 3
                SubLpfQ.Enabled = False
            ElseIf SubLpfSlope.SelectedIndex = 3 Then
                MSlope = 3
                Qbb = 1
                Qbx = EQ_QTab(23 - SubLpfQ.SelectedIndex)
                SubLpfQ.Enabled = True
            Else
                MSlope = 3
                Qbb = 3
                Qbx = EQ_QTab(23 - SubLpfQ.SelectedIndex)
                SubLpfQ.Enabled = True
            End If

            ' Unlike the high pass branch, no index flattens row 6.
            SetCrossOver(1, MSlope, FreqNow, Qbb, Qbx, H, 6)
            EQno = 6
            If WorkMode = 1 Then
                i1 = &H71
                i2 = &H79
                i3 = &H75
            Else
                i1 = &H6F
                i2 = &H77
                i3 = &H73
            End If

            If sender.tag = 0 Then
                CommandSend(8, i1, SubLpf.Items.Count - 1 - SubLpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, i2, SubLpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, i3, (23) - (SubLpfQ.SelectedIndex))
            End If
        End If
        DrawFreqResponse()
    End Sub
    ''' <summary>
    ''' Same as the other high pass handlers with parameters &amp;HBE/&amp;HBF. The slope goes to
    ''' &amp;HB8/&amp;HBA in group 7, not group 8.
    ''' </summary>
    Private Sub surHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then
            Exit Sub
        End If

        Rect(7).X = ((SurHpf.Items.Count - 1) - SurHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125

        Dim FreqNow As Single
        FreqNow = FreqTable((SurHpf.Items.Count - 1) - SurHpf.SelectedIndex + 35)
        Dim MSlope, N1, N2 As Integer
        If SurHpfSlope.SelectedIndex <> 0 Then
            MSlope = 3
        Else
            MSlope = 1
        End If
        SetCrossOver(0, 1, FreqNow, MSlope, 1, H, 7)
        If SurHpf.SelectedIndex = 143 Then
            For i = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()


        If WorkMode = 1 Then
            N1 = &HBF
            N2 = &HBA
        Else
            N1 = &HBE
            N2 = &HB8
        End If
        If sender.tag = 0 Then
            CommandSend(8, N1, SurHpf.Items.Count - 1 - SurHpf.SelectedIndex)
        Else
            CommandSend(7, N2, SurHpfSlope.SelectedIndex)
        End If

    End Sub


    ''' <summary>
    ''' Each phase button toggles its own text between "+" and "−" and sends 1 for "−" and 0 for
    ''' "+", so the text stores the state.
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
        ' While the lock button reads "LR Unlock", the right channel is forced to match the left.
        ' The right channel's own command (&HE2) follows after a 10 ms pause, which blocks the UI
        ' thread between the two sends.
        If EchoLRLock.Text = "LR Unlock" Then
            Thread.Sleep(10)
            EchoPhaseR.Text = EchoPhaseL.Text
            If EchoPhaseR.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
            Else
                HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
            End If
            Dim N As Integer
            If EchoPhaseR.Text <> "-" Then
                N = 0
            Else
                N = 1
            End If
            CommandSend(8, &HE2, N)
        End If
    End Sub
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
        ' Mirror image of the left handler: the left channel follows the right, and &HE1 is sent
        ' after the pause.
        If EchoLRLock.Text = "LR Unlock" Then
            Thread.Sleep(10)
            EchoPhaseL.Text = EchoPhaseR.Text
            If EchoPhaseL.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
            Else
                HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
            End If
            Dim N As Integer
            If EchoPhaseL.Text <> "-" Then
                N = 0
            Else
                N = 1
            End If
            CommandSend(8, &HE1, N)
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
    ''' <summary>
    ''' The parameter number comes from N2, which is not declared in this method.
    ''' </summary>
    Private Sub RevDirectVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevDirectVolPhase.Click
        If RevDirectVolPhase.Text = "+" Then
            RevDirectVolPhase.Text = "-"
            CommandSend(8, N2, 1)
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RevDirectVolPhase.Text = "+"
            CommandSend(8, N2, 0)
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub
End Class
