' Handles the form's filter, bass, pitch, effect-volume and phase controls. Each handler updates
' its label, tooltip or plotted curve, then pushes the new value to the device through CommandSend
' with a command group (7 or 8) and a parameter address. Filter handlers turn a control position
' into a frequency through FreqTable. SetCrossOver then fills one row of the shared 420-point
' array H with the summed dB magnitude of cascaded first- and second-order sections, and the
' handler moves that filter's marker in Rect, sets EQno and redraws with DrawFreqResponse. Several
' controls share an H row and Rect slot, so the last handler to run decides that curve. When
' WorkMode is 1, many handlers send to a different address.
Imports System.Threading
Imports System.Math

Partial Public Class C8PROForm
    Inherits Form

    ''' <summary>
    ''' Fires on every value change, not only on scrolling, so setting the value from code also
    ''' sends a command and saves parameters.
    ''' </summary>
    Private Sub MicHpfTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicHpfTrabar.ValueChanged
        ' Position 0 turns the filter off: row 15 of H is zeroed so the plotted contribution is a
        ' flat 0 dB, and no frequency lookup happens.
        If MicHpfTrabar.Value = 0 Then
            MicHpfLable.Text = "0Hz"
            For i As Integer = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse()
        Else
            Dim tmp As Single
            ' FreqTable is indexed from 34 upward, so slider position 1 maps to table entry 35,
            ' the same start the combo-box high-pass handlers use.
            tmp = FreqTable(MicHpfTrabar.Value + 34)
            MicHpfLable.Text = tmp & "Hz"
            EQno = 15
            ' Arguments 0 and 1 give a high-pass with the Qbuf-driven family. A slope index of 1
            ' gives order 2, so exactly one second-order section is cascaded.
            SetCrossOver(0, 1, tmp, 1, 1, H, 15)
            DrawFreqResponse()
            ' Marker x is position*2+101, so each slider step moves the marker by 2 pixels; for
            ' example, position 10 puts it at 121.
            Rect(15).X = MicHpfTrabar.Value * 2 + 105 - 4
            Rect(15).Y = 125
        End If
        ' The raw slider position, including 0 for off, is what the device receives, not the
        ' frequency in Hz.
        CommandSend(7, 156, MicHpfTrabar.Value)
        SaveControlPara()
    End Sub
    ''' <summary>
    ''' Mirrors the first mic handler but shares H row 15 and Rect(15), so the plot shows whichever
    ''' mic filter changed last.
    ''' </summary>
    Private Sub Mic2HpfTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mic2HpfTrabar.ValueChanged
        If Mic2HpfTrabar.Value = 0 Then
            Mic2HpfLable.Text = "0Hz"
            For i As Integer = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse()
        Else
            Dim tmp As Single
            tmp = FreqTable(Mic2HpfTrabar.Value + 34)
            Mic2HpfLable.Text = tmp & "Hz"
            EQno = 15
            SetCrossOver(0, 1, tmp, 1, 1, H, 15)
            DrawFreqResponse()
            Rect(15).X = Mic2HpfTrabar.Value * 2 + 105 - 4
            Rect(15).Y = 125
        End If
        ' Same address 156 as the first mic, with bit 15 set (32768 Or value) to mark the second
        ' mic; for example, position 3 is sent as 32771.
        CommandSend(7, 156, (32768 Or Mic2HpfTrabar.Value))
        SaveControlPara()
    End Sub
    Private Sub MicBassTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicBassTrabar.ValueChanged
        ' Sends the raw bass value with no scaling.
        MicBassLable.Text = MicBassTrabar.Value
        CommandSend(8, 253, MicBassTrabar.Value)
    End Sub

    Private Sub MusicBassTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicBassTrabar.ValueChanged
        Dim tmp As Integer
        MusicBassLable.Text = (MusicBassTrabar.Value)
        ' The bass address depends on WorkMode: 255 in mode 1, 254 otherwise.
        tmp = If(WorkMode = 1, 255, 254)
        CommandSend(8, tmp, MusicBassTrabar.Value)
    End Sub
    Private Sub PitchShift_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PitchShift.ValueChanged
        ' The label shows the value offset by 5, so slider value 5 reads as 0 and 0 reads as -5,
        ' while the device gets the unshifted value.
        PitchShiftLable.Text = (PitchShift.Value - 5)
        CommandSend(8, 204, PitchShift.Value)
    End Sub
    Private Sub MicEffVol_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicEffVol.ValueChanged
        MicEffVolLable.Text = MicEffVol.Value
        CommandSend(8, 222, MicEffVol.Value)
    End Sub
    Private Sub Mic2EffVol_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mic2EffVol.ValueChanged
        Mic2EffVolLable.Text = Mic2EffVol.Value
        CommandSend(8, 223, Mic2EffVol.Value)
    End Sub
    ''' <summary>
    ''' Fills a and b with a first-order filter designed for a fixed 192 kHz sample rate by the
    ''' bilinear transform. Type 1 is a high-pass s/(s+wc) and type 2 a low-pass wc/(s+wc). Any
    ''' other type leaves both arrays untouched.
    ''' </summary>
    Public Sub first_coefgen(ByVal type As Integer, ByVal fc As Double, ByVal a() As Double, ByVal b() As Double)
        Dim fs As Integer = 192000
        Dim wc As Double = 2 * Math.PI * fc
        ' k = wc/tan(pi*fc/fs) prewarps the bilinear transform so the digital corner lands exactly
        ' at fc instead of drifting toward Nyquist.
        Dim k As Double = wc / Math.Tan(fc * PI / fs)
        Dim b0, b1, a0, a1 As Double

        If type = 1 Then
            b0 = k
            b1 = -k
            a0 = k + wc
            a1 = -k + wc
            ' Dividing every coefficient by a0 normalises a(0) to 1. The third taps are zeroed so
            ' the same three-element arrays used for second-order sections can go through freqz
            ' unchanged.
            b(0) = b0 / a0
            b(1) = b1 / a0
            b(2) = 0
            a(0) = 1
            a(1) = a1 / a0
            a(2) = 0
        ElseIf type = 2 Then
            b0 = wc
            b1 = wc
            a0 = k + wc
            a1 = -k + wc
            b(0) = b0 / a0
            b(1) = b1 / a0
            b(2) = 0
            a(0) = 1
            a(1) = a1 / a0
            a(2) = 0
        End If
    End Sub
    ''' <summary>
    ''' Builds the dB magnitude response of a crossover into row num of H. It clears the row, then
    ''' adds 20*log10|m| for each cascaded section, because adding dB values equals multiplying the
    ''' section gains. lowpass 0 designs high-pass sections and 1 low-pass ones.
    ''' </summary>
    Public Sub SetCrossOver(ByVal lowpass As Integer, ByVal type As Integer, ByVal freq As Double, ByVal slope As Double, ByVal Q As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim m(420) As complex
        Dim j, i, g As Integer
        ' Maps the slope index to a filter order: index 1 gives order 2 and index 3 gives order 4.
        ' The index must be 0 to 6 or the lookup throws.
        Dim o() As Byte = New Byte() {1, 2, 3, 4, 6, 8, 10}
        g = o(slope)
        ' clear response
        For j = 0 To 419
            H(num, j) = 0
        Next
        ' Runs one second-order section per pair of poles. With g = 2 that is one section and with
        ' g = 4 two, each with its own Q.
        For j = 0 To g / 2 - 1
            ' For every type except 3, Q comes from the Qbuf row type*6+slope-1 and column j,
            ' overriding the passed Q. Type 3 keeps the caller's Q for every section.
            If (type) <> 3 Then
                Q = Qbuf(type * 6 + slope - 1, j)
            End If
            second_coefgen(lowpass + 1, freq, Q, 0, A, B)
            ' freqz fills m at the 420 plot points. The array has 421 slots, but only indexes 0 to
            ' 419 are read.
            freqz(A, B, m, N)
            For i = 0 To 419
                H(num, i) += 20 * Log10(mabs(m(i)))
            Next
        Next
        ' An odd order adds one first-order section from first_coefgen on top of the second-order
        ' pairs.
        If g Mod 2 = 1 Then
            first_coefgen(lowpass + 1, freq, A, B)
            freqz(A, B, m, N)
            For i = 0 To 419
                H(num, i) += 20 * Log10(mabs(m(i)))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Handles both echo filter combos. A sender Tag of 0 selects the high-pass branch (H row 3,
    ''' Rect(3)); any other tag selects the low-pass branch (row 4, Rect(4)).
    ''' </summary>
    Private Sub EchoHLpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' SelectedIndex -1 occurs while the list is cleared or unselected; there is no frequency
        ' to look up then.
        If sender.selectedindex = -1 Then Exit Sub
        Dim tmp1 As Double
        If sender.tag = 0 Then
            ' Lists are in descending order, so Items.Count-1-SelectedIndex is the ascending
            ' position. Marker x is (position+35+6)*2+20; for example, position 0 gives 102.
            Rect(3).X = (EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(3).Y = 125
            tmp1 = FreqTable(EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex + 35)
            SetCrossOver(0, 1, tmp1, 1, 1, H, 3)
            ' Index 205 is treated as off, so the response computed just above is discarded and
            ' the row zeroed.
            If EchoHpf.SelectedIndex = 205 Then
                For i As Integer = 0 To 419
                    H(3, i) = 0
                Next
            End If
            EQno = 3
            ' The device gets the ascending position, not the list index or the frequency.
            CommandSend(7, 175, EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex)
        Else
            Rect(4).X = (EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex + 333 + 6) * 2 + 20
            Rect(4).Y = 125
            ' Low-pass frequencies start at FreqTable entry 333 instead of 35.
            tmp1 = FreqTable(EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex + 333)
            SetCrossOver(1, 1, tmp1, 1, 1, H, 4)
            EQno = 4
            CommandSend(7, 176, EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex)
        End If
        DrawFreqResponse()
    End Sub
    ''' <summary>
    ''' Same shape as the echo filter handler, but it writes the same H rows 3 and 4 and Rect slots,
    ''' and sends to reverb addresses 187 and 188.
    ''' </summary>
    Private Sub RevHLpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then Exit Sub
        Dim tmp1 As Double
        If sender.tag = 0 Then
            Rect(3).X = (RevHpf.Items.Count - 1 - RevHpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(3).Y = 125
            tmp1 = FreqTable(RevHpf.Items.Count - 1 - RevHpf.SelectedIndex + 35)
            SetCrossOver(0, 1, tmp1, 1, 1, H, 3)
            If RevHpf.SelectedIndex = 205 Then
                For i As Integer = 0 To 419
                    H(3, i) = 0
                Next
            End If
            EQno = 3
            CommandSend(7, 187, RevHpf.Items.Count - 1 - RevHpf.SelectedIndex)
        Else
            Rect(4).X = (RevLpf.Items.Count - 1 - RevLpf.SelectedIndex + 333 + 6) * 2 + 20
            Rect(4).Y = 125
            tmp1 = FreqTable(RevLpf.Items.Count - 1 - RevLpf.SelectedIndex + 333)
            SetCrossOver(1, 1, tmp1, 1, 1, H, 4)
            EQno = 4
            CommandSend(7, 188, RevLpf.Items.Count - 1 - RevLpf.SelectedIndex)
        End If
        ' Parks markers 20 and 21 at (-10,-10), outside the plot, before redrawing.
        Rect(20).X = -10
        Rect(21).X = -10
        Rect(20).Y = -10
        Rect(21).Y = -10
        DrawFreqResponse()
    End Sub
    ''' <summary>
    ''' Serves both the frequency combo and the slope combo. The curve is rebuilt from both each
    ''' time, and Tag then decides which single value is sent.
    ''' </summary>
    Private Sub MusicHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then Exit Sub
        Dim index As Byte
        Rect(7).X = (MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        Dim tmp As Double
        tmp = FreqTable(MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex + 35)
        ' Slope combo index 0 gives a second-order response and any other index a fourth-order
        ' one. The result goes to shared H row 7.
        SetCrossOver(0, 1, tmp, If(MusicHpfSlope.SelectedIndex = 0, 1, 3), 1, H, 7)
        ' Index 143 means off here, so the row is zeroed after computing.
        If MusicHpf.SelectedIndex = 143 Then
            For i As Integer = 0 To 419
                H(7, i) = 0
            Next
        End If

        EQno = 7
        DrawFreqResponse()
        index = If(WorkMode = 1, 73, 72)
        If sender.tag = 0 Then
            ' The slope is sent to the frequency address plus 2, so in mode 1 it goes to 75 and
            ' otherwise to 74.
            CommandSend(7, index, MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex)
        Else
            CommandSend(7, index + 2, MusicHpfSlope.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the music high-pass, but on command group 8 with frequency addresses 250 or
    ''' 249 and slope addresses 252 or 251.
    ''' </summary>
    Private Sub MainHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then Exit Sub
        Dim index As Byte
        Rect(7).X = (MainHpf.Items.Count - 1 - MainHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        Dim tmp As Double
        tmp = FreqTable(MainHpf.Items.Count - 1 - MainHpf.SelectedIndex + 35)
        SetCrossOver(0, 1, tmp, If(MainHpfSlope.SelectedIndex = 0, 1, 3), 1, H, 7)
        If MainHpf.SelectedIndex = 143 Then
            For i As Integer = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()
        index = If(WorkMode = 1, 250, 249)
        If sender.tag = 0 Then
            CommandSend(8, index, MainHpf.Items.Count - 1 - MainHpf.SelectedIndex)
        Else
            CommandSend(8, index + 2, MainHpfSlope.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the centre high-pass. Its frequency address is 59 or 58 and its slope
    ''' address 61 or 60, chosen by WorkMode.
    ''' </summary>
    Private Sub CenHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then Exit Sub
        Dim tmp As Double
        Rect(7).X = (CenHpf.Items.Count - 1 - CenHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        tmp = FreqTable(CenHpf.Items.Count - 1 - CenHpf.SelectedIndex + 35)

        SetCrossOver(0, 1, tmp, If(CenHpfSlope.SelectedIndex = 0, 1, 3), 1, H, 7)
        If CenHpf.SelectedIndex = 143 Then
            For i As Integer = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()
        Dim tmp1 As Integer = If(WorkMode = 1, 59, 58)
        Dim tmp2 As Integer = If(WorkMode = 1, 61, 60)
        If sender.tag = 0 Then
            CommandSend(8, tmp1, CenHpf.Items.Count - 1 - CenHpf.SelectedIndex)
        Else
            CommandSend(8, tmp2, CenHpfSlope.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Handles all six sub controls. TabIndex 0 on the sender selects the high-pass branch and any
    ''' other value the low-pass branch. Tag then selects which parameter is sent: 0 for frequency,
    ''' 1 for slope, 2 for Q.
    ''' </summary>
    Private Sub SubHLpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tmp, q, qValue As Double, slope As Integer
        If sender.selectedindex = -1 Then Exit Sub
        Rect(5).X = (SubHpf.Items.Count - 1 - SubHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(5).Y = 125
        tmp = FreqTable(SubHpf.Items.Count - 1 - SubHpf.SelectedIndex + 35)


        ' Both slope tooltips are refreshed on every call, whichever control changed, so they
        ' always describe the current selection.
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

        ' The slope choice is passed into SetCrossOver's type position. Choices 0 to 2 use Qbuf
        ' presets, while choice 3 becomes type 3, which uses qValue directly.
        If sender.tabindex = 0 Then
            If SubHpfSlope.SelectedIndex <= 2 Then
                slope = SubHpfSlope.SelectedIndex
                ' q is passed as SetCrossOver's slope index, so 3 means order 4 (two sections) and
                ' 1 means order 2 (one section).
                q = 3
                SubHpfQ.Enabled = False
            ElseIf SubHpfSlope.SelectedIndex = 3 Then
                slope = 3
                q = 1
                ' The Q list is reversed like the frequency list, so entry 23-SelectedIndex is
                ' used for both the plot and the value sent.
                qValue = EQ_QTab(23 - SubHpfQ.SelectedIndex)
                SubHpfQ.Enabled = True
            Else
                slope = 3
                q = 3
                qValue = EQ_QTab(23 - SubHpfQ.SelectedIndex)
                SubHpfQ.Enabled = True
            End If

            ' For example, slope choice 0 gives type 0 and slope index 3, so two sections use Q
            ' values from Qbuf row 2, columns 0 and 1.
            SetCrossOver(0, slope, tmp, q, qValue, H, 5)
            If SubHpf.SelectedIndex = 143 Then
                For i As Integer = 0 To 419
                    H(5, i) = 0
                Next
            End If
            EQno = 5
            Dim tmp1, tmp2, tmp3 As Integer
            ' In mode 1 each sub high-pass address is 2 higher than otherwise; the low-pass
            ' addresses below are the same values plus 1.
            tmp1 = If(WorkMode = 1, 112, 110)
            tmp2 = If(WorkMode = 1, 120, 118)
            tmp3 = If(WorkMode = 1, 116, 114)
            If sender.tag = 0 Then
                CommandSend(8, tmp1, SubHpf.Items.Count - 1 - SubHpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, tmp2, SubHpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, tmp3, 23 - SubHpfQ.SelectedIndex)
            End If
        Else
            Rect(6).X = (SubLpf.Items.Count - 1 - SubLpf.SelectedIndex + 35 + 6) * 2 + 20
            Rect(6).Y = 125
            ' The low-pass branch also starts its frequencies at FreqTable entry 35, unlike the
            ' echo and reverb low-pass lists.
            tmp = FreqTable(SubLpf.Items.Count - 1 - SubLpf.SelectedIndex + 35)
            If SubLpfSlope.SelectedIndex <= 2 Then
                slope = SubLpfSlope.SelectedIndex
                q = 3
                SubLpfQ.Enabled = False
            ElseIf SubLpfSlope.SelectedIndex = 3 Then
                slope = 3
                q = 1
                qValue = EQ_QTab(23 - SubLpfQ.SelectedIndex)
                SubLpfQ.Enabled = True
            Else
                slope = 3
                q = 3
                qValue = EQ_QTab(23 - SubLpfQ.SelectedIndex)
                SubLpfQ.Enabled = True
            End If
            SetCrossOver(1, slope, tmp, q, qValue, H, 6)

            EQno = 6
            Dim tmp1, tmp2, tmp3 As Integer
            tmp1 = If(WorkMode = 1, 113, 111)
            tmp2 = If(WorkMode = 1, 121, 119)
            tmp3 = If(WorkMode = 1, 117, 115)
            If sender.tag = 0 Then
                CommandSend(8, tmp1, SubLpf.Items.Count - 1 - SubLpf.SelectedIndex)
            ElseIf sender.tag = 1 Then
                CommandSend(8, tmp2, SubLpfSlope.SelectedIndex)
            ElseIf sender.tag = 2 Then
                CommandSend(8, tmp3, 23 - SubLpfQ.SelectedIndex)
            End If
        End If
        DrawFreqResponse()
    End Sub
    ''' <summary>
    ''' Same pattern for the surround high-pass. The frequency goes on command group 8 to 191 or
    ''' 190, but the slope goes on group 7 to 186 or 184.
    ''' </summary>
    Private Sub surHpf_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.selectedindex = -1 Then Exit Sub
        Dim tmp As Double
        Rect(7).X = (SurHpf.Items.Count - 1 - SurHpf.SelectedIndex + 35 + 6) * 2 + 20
        Rect(7).Y = 125
        tmp = FreqTable(SurHpf.Items.Count - 1 - SurHpf.SelectedIndex + 35)
        SetCrossOver(0, 1, tmp, If(SurHpfSlope.SelectedIndex = 0, 1, 3), 1, H, 7)
        If SurHpf.SelectedIndex = 143 Then
            For i As Integer = 0 To 419
                H(7, i) = 0
            Next
        End If
        EQno = 7
        DrawFreqResponse()
        Dim tmp1 As Integer = If(WorkMode = 1, 191, 190)
        Dim tmp2 As Integer = If(WorkMode = 1, 186, 184)
        If sender.tag = 0 Then
            CommandSend(8, tmp1, SurHpf.Items.Count - 1 - SurHpf.SelectedIndex)
        Else
            CommandSend(7, tmp2, SurHpfSlope.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Toggles the button between "+" and "-". It sends 1 for negative phase and 0 for positive,
    ''' then sets the tooltip to match.
    ''' </summary>
    Private Sub EchoVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoVolPhase.Click
        If EchoVolPhase.Text = "+" Then
            EchoVolPhase.Text = "-"
            CommandSend(7, 174, 1)
            HelpTool.SetToolTip(EchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoVolPhase.Text = "+"
            CommandSend(7, 174, 0)
            HelpTool.SetToolTip(EchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub
    Private Sub EchoDirectVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoDirectVolPhase.Click
        If EchoDirectVolPhase.Text = "+" Then
            EchoDirectVolPhase.Text = "-"
            CommandSend(8, 230, 1)
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoDirectVolPhase.Text = "+"
            CommandSend(8, 230, 0)
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub
    ''' <summary>
    ''' Toggles the left echo phase. When the lock button reads "LR Unlock", the right channel is
    ''' set to the same sign and its command is sent as well.
    ''' </summary>
    Private Sub EchoPhaseL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoPhaseL.Click
        Dim status As Integer
        If EchoPhaseL.Text = "+" Then
            EchoPhaseL.Text = "-"
            CommandSend(8, 225, 1)
            HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoPhaseL.Text = "+"
            CommandSend(8, 225, 0)
            HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
        End If

        If EchoLRLock.Text = "LR Unlock" Then
            ' Blocks the UI thread for 10 ms between the left command and the mirrored right
            ' command.
            Thread.Sleep(10)
            EchoPhaseR.Text = EchoPhaseL.Text

            If EchoPhaseR.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
                status = 1
            Else
                HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
                status = 0
            End If

            CommandSend(8, 226, status)
        End If


    End Sub
    ''' <summary>
    ''' Mirror image of the left handler: it toggles the right phase, then copies it to the left
    ''' when the lock text reads "LR Unlock".
    ''' </summary>
    Private Sub EchoPhaseR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EchoPhaseR.Click
        Dim status As Integer
        If EchoPhaseR.Text = "+" Then
            EchoPhaseR.Text = "-"
            CommandSend(8, 226, 1)
            HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
        Else
            EchoPhaseR.Text = "+"
            CommandSend(8, 226, 0)
            HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
        End If

        If EchoLRLock.Text = "LR Unlock" Then
            Thread.Sleep(10)
            EchoPhaseL.Text = EchoPhaseR.Text

            If EchoPhaseL.Text = "-" Then
                HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
                status = 1
            Else
                HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
                status = 0
            End If

            CommandSend(8, 225, status)
        End If
    End Sub
    ''' <summary>
    ''' Reverb effect phase toggle on group 7 address 185, using the same 1 for "-" and 0 for "+"
    ''' encoding.
    ''' </summary>
    Private Sub RevVolPhase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RevVolPhase.Click
        If RevVolPhase.Text = "+" Then
            RevVolPhase.Text = "-"
            CommandSend(7, 185, 1)
            HelpTool.SetToolTip(RevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            RevVolPhase.Text = "+"
            CommandSend(7, 185, 0)
            HelpTool.SetToolTip(RevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
    End Sub
    ''' <summary>
    ''' Direct reverb phase toggle. Its address comes from N2 instead of a literal.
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
