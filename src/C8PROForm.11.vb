' Turns edits on this form's delay, limiter, EQ and volume controls into device commands, and
' computes the limiter curve and biquad EQ responses. Each change handler reads a control's
' selected index (often reversed) or slider value. It picks an address from page, Tag and
' WorkMode, where WorkMode 1 moves most addresses to a shifted block, and passes command, address
' and value to CommandSend, sometimes followed by SaveControlPara. Limiter_Changed feeds
' Limiter_compute, which fills lim and then redraws. SetPEQ must run second_coefgen before freqz,
' because freqz evaluates the coefficient arrays that second_coefgen fills.
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a soft-knee gain curve in lim, with one dB output for each integer step n from 0 to
    ''' N4 and an input level of n - 30. Below the knee the output equals the input. Above it, the
    ''' excess over threshold is divided by ratio. Inside the knee a quadratic joins the two: at x =
    ''' 1 it gives s with slope s, and at x = -1 it gives -1 with slope 1, so the curve has no jump
    ''' or kink.
    ''' </summary>
    Public Sub Limiter_compute(ByVal threshold As Double, ByVal ratio As Double, ByVal kneeDepth As Double)
        Dim kneeDepthR As Double = 1.0 / kneeDepth
        Dim ratioR As Double = 1.0 / ratio
        Dim s As Double = ratioR
        ' With s = 1/ratio the knee is a x² + b x + c. For ratio 4, s = 0.25, a = c = -0.1875 and
        ' b = 0.625, so an input exactly at threshold (x = 0) comes out 0.1875 knee widths below
        ' threshold.
        Dim a As Double = (s - 1.0) / 4.0
        Dim b As Double = (s + 1.0) / 2.0
        Dim c As Double = (s - 1.0) / 4.0
        Dim n As Integer
        For n = 0 To N4
            ' x is the input's distance from threshold measured in knee widths; -1 and 1 mark the
            ' knee edges.
            lim(n) = n - 30 - threshold
            lim(n) = lim(n) * kneeDepthR
            If (lim(n) < -1.0) Then
                ' Below the knee the level passes unchanged, so after rescaling the output is
                ' simply n - 30.
                lim(n) = lim(n)
            ElseIf (lim(n) > 1.0) Then
                lim(n) = lim(n) * ratioR
            Else
                lim(n) = a * lim(n) * lim(n) + b * lim(n) + c
            End If
            ' Undo the knee scaling and shift back so the curve is in absolute dB again.
            lim(n) = lim(n) * kneeDepth + threshold
        Next
        DrawLimiterCurve()
    End Sub

    ''' <summary>
    ''' sender.Tag (0 to 5) picks both the control in DelayArray and a base address from para. The
    ''' value sent is the reversed selected index, so the top item sends Count - 1 and the bottom
    ''' sends 0. Tags 0 and 1 go out with command 7, and tags 2 to 5 with command 8. Example: tag 2
    ''' in WorkMode 1 sends command 8 to address 56 + 1 = 57.
    ''' </summary>
    Private Sub Delay_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim tb As DomainUpDown
        Dim samples As Integer
        ' sender is late-bound, so SelectedIndex and Tag are resolved at run time; -1 means no
        ' item is selected, and nothing is sent.
        If sender.SelectedIndex = -1 Then Exit Sub
        tb = DelayArray(sender.tag)
        index = tb.Items.Count - 1 - tb.SelectedIndex
        Dim para() As Integer = {242, 243, 56, 123, 186, 187}
        samples = para(sender.tag)
        ' WorkMode 1 uses a shifted address block: +1 for tags 2 and 3, +2 for every other tag.
        If WorkMode = 1 Then
            If sender.tag = 2 Or sender.tag = 3 Then
                samples = samples + 1
            Else
                samples = samples + 2
            End If
        End If
        If sender.tag < 2 Then
            CommandSend(7, samples, index)
        Else
            CommandSend(8, samples, index)
        End If
        SaveControlPara()
    End Sub

    ''' <summary>
    ''' Rebuilds every limiter parameter from the control set chosen by Limiteroffset and redraws
    ''' the curve. It then sends only the parameter of the control that changed, identified by its
    ''' TabIndex. Attack, release and ratio read their lists in reverse (Count - 1 - SelectedIndex),
    ''' while threshold and knee are derived directly from SelectedIndex.
    ''' </summary>
    Private Sub Limiter_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = -1 Then Exit Sub
        Dim attack, release, knee As Double
        Dim tb As DomainUpDown = LimiterThredholdArray(Limiteroffset)
        Dim ratio As Double
        Dim value, address As Integer
        ' The top item gives 14, and each step down lowers threshold by 1.
        Dim threshold As Double = 14 - tb.SelectedIndex
        tb = LimiterAttTimeArray(Limiteroffset)
        attack = tb.Items.Count - 1 - tb.SelectedIndex
        tb = LimiterDecTimeArray(Limiteroffset)
        release = tb.Items.Count - 1 - tb.SelectedIndex
        tb = LimiterRatioTimeArray(Limiteroffset)
        ' ratio comes from the LimiterRatio table, indexed by the reversed position.
        ratio = LimiterRatio(tb.Items.Count - 1 - tb.SelectedIndex)
        tb = LimiterKneeTimeArray(Limiteroffset)
        ' knee = (100 - SelectedIndex) / 10, so the top item gives 10.0 and each step down takes
        ' off 0.1.
        knee = (100 - tb.SelectedIndex) * 0.1
        ' Places the LimRect points on a 2.2-units-per-dB scale. Example: threshold 14 gives Y =
        ' CInt(-16 * 2.2 + 44) = CInt(8.8) = 9 and X = 121. With ratio 4 the second point is Y =
        ' CInt(9 - 4 / 4 * 2.2) = 7 at X = 130.
        LimRect(0).Y = CInt(-(threshold + 2.0) * 2.2 + 44.0)
        LimRect(0).X = 130 - LimRect(0).Y
        LimRect(1).X = 130
        tb = LimiterRatioTimeArray(Limiteroffset)
        LimRect(1).Y = CInt(LimRect(0).Y - (20.0 - (threshold + 2.0)) / ratio * 2.2)
        ' The curve is computed with threshold + 2, matching the +2 offset used for LimRect above.
        Limiter_compute(threshold + 2.0, ratio, knee)
        ' Only one value goes out per change, and a sender with a TabIndex outside 0 to 4 sends 0.
        ' Threshold is offset by 20 (threshold 14 sends 34), and knee is encoded as knee * 10 - 2
        ' (knee 10.0 sends 98).
        If sender.tabindex = 0 Then
            value = CInt(threshold + 20.0)
        ElseIf sender.tabindex = 1 Then
            value = CInt(attack)
        ElseIf sender.tabindex = 2 Then
            value = CInt(release)
        ElseIf sender.tabindex = 3 Then
            tb = LimiterRatioTimeArray(Limiteroffset)
            value = tb.Items.Count - 1 - tb.SelectedIndex
        ElseIf sender.tabindex = 4 Then
            value = CInt(knee * 10.0 - 2.0)
        End If
        ' The address base depends on the page: 151 for pages 1 and 7, and 248 for page 3 (tag + 0
        ' with command 8 in WorkMode 1). Pages 4, 5 and 6 use 63, 125 and 194, each raised by 5 in
        ' WorkMode 1. Any other page sends nothing but still saves.
        If PageIndex = 1 Or PageIndex = 7 Then
            address = sender.tag + 151
            If PageIndex = 7 Then
                ' Page 7 shares page 1's addresses and marks its values by setting bit 15.
                value = value Or &H8000
            End If
            CommandSend(7, address, value)
        ElseIf PageIndex = 3 Then
            address = sender.tag + 248
            If WorkMode = 1 Then
                address = sender.tag + 0
                CommandSend(8, address, value)
            Else
                CommandSend(7, address, value)
            End If
        ElseIf PageIndex = 4 Then
            address = sender.tag + 63
            If WorkMode = 1 Then
                address = sender.tag + 68
            End If
            CommandSend(8, address, value)
        ElseIf PageIndex = 5 Then
            address = sender.tag + 125
            If WorkMode = 1 Then
                address = sender.tag + 130
            End If
            CommandSend(8, address, value)
        ElseIf PageIndex = 6 Then
            address = sender.tag + 194
            If WorkMode = 1 Then
                address = sender.tag + 199
            End If
            CommandSend(8, address, value)
        End If
        SaveControlPara()
    End Sub

    ''' <summary>
    ''' Registers the six FIR EQ frequency controls and four gain controls, fills their item lists,
    ''' and wires up their keyboard and focus handlers. Each call appends the controls and inserts
    ''' the items again.
    ''' </summary>
    Public Sub InitFirEQ()
        Dim tb As DomainUpDown
        Dim i, index2, index1 As Integer
        Dim index As Integer
        FirEQFreqArray.Add(FirLowEndfreq)
        FirEQFreqArray.Add(FirMidlowStartfreq)
        FirEQFreqArray.Add(FirMidlowEndfreq)
        FirEQFreqArray.Add(FirMidHighStartFreq)
        FirEQFreqArray.Add(FirMidHighEndFreq)
        FirEQFreqArray.Add(FirHighStartFreq)

        FirEQGainArray.Add(FirLowGain)
        FirEQGainArray.Add(FirMidlowGain)
        FirEQGainArray.Add(FirMidHighGain)
        FirEQGainArray.Add(FirHighGain)

        tb = FirEQFreqArray(index)
        ' Each frequency control gets Tag = its position and a FreqTable index range: 93 to 176
        ' for the first, 120 to RevOffset for the next two, 228 to 311 for the next two, and 296
        ' to 394 for the last.
        For index = 0 To FirEQFreqArray.Count - 1
            tb = FirEQFreqArray(index)
            tb.Tag = index
            If index = 0 Then
                index1 = 93
                index2 = 176
            ElseIf index < 3 Then
                index1 = 120
                index2 = RevOffset
            ElseIf index < 5 Then
                index1 = 228
                index2 = 311
            Else
                index1 = 296
                index2 = 394
            End If
            ' Items are inserted from the high table index down, so the top item is
            ' FreqTable(index2) and the list descends. Values of 1000 or more are shown in kHz.
            For i = index2 To index1 Step -1
                If FreqTable(i) < 1000.0 Then
                    tb.Items.Insert(index2 - i, FreqTable(i) & "Hz")
                Else
                    tb.Items.Insert(index2 - i, (FreqTable(i) / 1000) & "kHz")
                End If
            Next
            tb.TextAlign = HorizontalAlignment.Center
            ' Selecting Count - 2 and then removing the last item leaves FreqTable(index1 + 1)
            ' selected as the new last item. For the first control that is FreqTable(94), in a
            ' list of 83 items.
            tb.SelectedIndex = tb.Items.Count - 2
            tb.Items.RemoveAt(tb.Items.Count - 1)
            AddHandler tb.KeyPress, AddressOf EQFreq_KeyPress
            AddHandler tb.GotFocus, AddressOf EQ_GetFocus
            AddHandler tb.LostFocus, AddressOf EQ_LostFocus
            ' The tooltip tells the user that a value can be typed and confirmed with Enter,
            ' stepped with the arrow keys, or scrolled with the mouse wheel.
            HelpTool.SetToolTip(tb, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
        Next
        For index = 0 To FirEQGainArray.Count - 1
            tb = FirEQGainArray(index)
            tb.Tag = index
            ' Item k shows (180 - k) * 0.2 - 24 dB, so the list runs down from 12.0 dB in 0.2 dB
            ' steps.
            For i = 180 To 0 Step -1
                tb.Items.Insert(180 - i, String.Format("{0:0.0}", i * 0.2 - 24.0) + "dB")
            Next
            ' Index 60 is i = 120, which is 0.0 dB. Removing the last item drops -24.0 dB, leaving
            ' 180 items from 12.0 to -23.8 dB.
            tb.SelectedIndex = 60
            tb.TextAlign = HorizontalAlignment.Center
            tb.Items.RemoveAt(tb.Items.Count - 1)
            AddHandler tb.KeyPress, AddressOf EQGain_KeyPress
            AddHandler tb.GotFocus, AddressOf EQ_GetFocus
            AddHandler tb.LostFocus, AddressOf EQ_LostFocus
            HelpTool.SetToolTip(tb, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
        Next

    End Sub

    ''' <summary>
    ''' Because ValueChanged is handled as well as Scroll, a value set from code, not only a user
    ''' drag, also updates the label and sends the command.
    ''' </summary>
    Private Sub EchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        EchoVolTrabar.Scroll, EchoVolTrabar.ValueChanged
        EchoVolLable.Text = EchoVolTrabar.Value & "%"
        CommandSend(7, &HAD, EchoVolTrabar.Value)
    End Sub

    Private Sub EchoDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        EchoDirectVolTrabar.Scroll, EchoDirectVolTrabar.ValueChanged
        EchoDirectVolLable.Text = EchoDirectVolTrabar.Value & "%"
        CommandSend(8, &HE5, EchoDirectVolTrabar.Value)
        DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' Only ValueChanged is handled here, so each change sends one command to address 183.
    ''' </summary>
    Private Sub RevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevVolTrabar.ValueChanged
        RevVolLable.Text = RevVolTrabar.Value & "%"
        CommandSend(7, 183, RevVolTrabar.Value)
    End Sub

    Private Sub RevDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevDirectVolTrabar.ValueChanged
        RevDirectVolLable.Text = RevDirectVolTrabar.Value & "%"
        CommandSend(8, &HE7, RevDirectVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' The recording group uses command 9 with addresses 0 to 4; this level uses address 0.
    ''' </summary>
    Private Sub RecVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecTrab.ValueChanged
        RecText.Text = RecTrab.Value
        CommandSend(9, 0, RecTrab.Value)
    End Sub

    ''' <summary>
    ''' Main levels use command 7 at addresses 226 to 229, shifted by 4 in WorkMode 1 (230, 231,
    ''' 233), except that the echo level then uses N2.
    ''' </summary>
    Private Sub MainMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMusicVolTrabar.Scroll, MainMusicVolTrabar.ValueChanged
        Dim index As Integer
        MainMusicVolLable.Text = MainMusicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 230
        Else
            index = 226
        End If
        CommandSend(7, index, MainMusicVolTrabar.Value)
    End Sub

    Private Sub MainMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMicVolTrabar.Scroll, MainMicVolTrabar.ValueChanged
        Dim index As Integer
        MainMicVolLable.Text = MainMicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 231
        Else
            index = 227
        End If
        CommandSend(7, index, MainMicVolTrabar.Value)
    End Sub

    Private Sub MainEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainEchoVolTrabar.Scroll, MainEchoVolTrabar.ValueChanged
        Dim index As Integer
        MainEchoVolLable.Text = MainEchoVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = N2
        Else
            index = 228
        End If
        CommandSend(7, index, MainEchoVolTrabar.Value)
    End Sub

    Private Sub MainRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainRevVolTrabar.Scroll, MainRevVolTrabar.ValueChanged
        Dim index As Integer
        MainRevVolLable.Text = MainRevVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 233
        Else
            index = 229
        End If
        CommandSend(7, index, MainRevVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Centre levels use command 8 at addresses 40 to 43, or 44 to 47 in WorkMode 1.
    ''' </summary>
    Private Sub CenMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMusicVolTrabar.Scroll, CenMusicVolTrabar.ValueChanged
        Dim index As Integer
        CenMusicVolLable.Text = CenMusicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 44
        Else
            index = 40
        End If
        CommandSend(8, index, CenMusicVolTrabar.Value)
    End Sub

    Private Sub CenMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMicVolTrabar.Scroll, CenMicVolTrabar.ValueChanged
        Dim index As Integer
        CenMicVolLable.Text = CenMicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 45
        Else
            index = 41
        End If
        CommandSend(8, index, CenMicVolTrabar.Value)
    End Sub

    Private Sub CenEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenEchoVolTrabar.Scroll, CenEchoVolTrabar.ValueChanged
        Dim index As Integer
        CenEchoVolLable.Text = CenEchoVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 46
        Else
            index = 42
        End If
        CommandSend(8, index, CenEchoVolTrabar.Value)
    End Sub

    Private Sub CenRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenRevVolTrabar.Scroll, CenRevVolTrabar.ValueChanged
        Dim index As Integer
        CenRevVolLable.Text = CenRevVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 47
        Else
            index = 43
        End If
        CommandSend(8, index, CenRevVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Sub levels shift by only 2 in WorkMode 1: 98 becomes 100 and 99 becomes 101.
    ''' </summary>
    Private Sub SubMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMusicVolTrabar.Scroll, SubMusicVolTrabar.ValueChanged
        Dim index As Integer
        SubMusicVolLable.Text = SubMusicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 100
        Else
            index = 98
        End If
        CommandSend(8, index, SubMusicVolTrabar.Value)
    End Sub

    Private Sub SubMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMicVolTrabar.Scroll, SubMicVolTrabar.ValueChanged
        Dim index As Integer
        SubMicVolLable.Text = SubMicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 101
        Else
            index = 99
        End If
        CommandSend(8, index, SubMicVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Surround levels use command 8 at addresses 170 to 173, or 174 to 177 in WorkMode 1.
    ''' </summary>
    Private Sub SurMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMusicVolTrabar.Scroll, SurMusicVolTrabar.ValueChanged
        Dim index As Integer
        SurMusicVolLable.Text = SurMusicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 174
        Else
            index = 170
        End If
        CommandSend(8, index, SurMusicVolTrabar.Value)

    End Sub

    Private Sub SurMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMicVolTrabar.Scroll, SurMicVolTrabar.ValueChanged
        Dim index As Integer
        SurMicVolLable.Text = SurMicVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 175
        Else
            index = 171
        End If
        CommandSend(8, index, SurMicVolTrabar.Value)

    End Sub

    Private Sub SurEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurEchoVolTrabar.Scroll, SurEchoVolTrabar.ValueChanged
        Dim index As Integer
        SurEchoVolLable.Text = SurEchoVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 176
        Else
            index = 172
        End If
        CommandSend(8, index, SurEchoVolTrabar.Value)

    End Sub

    Private Sub SurRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurRevVolTrabar.Scroll, SurRevVolTrabar.ValueChanged
        Dim index As Integer
        SurRevVolLable.Text = SurRevVolTrabar.Value & "%"
        If WorkMode = 1 Then
            index = 177
        Else
            index = 173
        End If
        CommandSend(8, index, SurRevVolTrabar.Value)

    End Sub

    Private Sub RecMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecMusicVolTrabar.ValueChanged
        RecMusicVolLable.Text = RecMusicVolTrabar.Value & "%"
        CommandSend(9, 1, RecMusicVolTrabar.Value)
    End Sub

    Private Sub RecMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecMicVolTrabar.ValueChanged
        RecMicVolLable.Text = RecMicVolTrabar.Value & "%"
        CommandSend(9, 2, RecMicVolTrabar.Value)
    End Sub

    Private Sub RecEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecEchoVolTrabar.ValueChanged
        RecEchoVolLable.Text = RecEchoVolTrabar.Value & "%"
        CommandSend(9, 3, RecEchoVolTrabar.Value)
    End Sub

    Private Sub RecRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecRevVolTrabar.ValueChanged
        RecRevVolLable.Text = RecRevVolTrabar.Value & "%"
        CommandSend(9, 4, RecRevVolTrabar.Value)
    End Sub


    ''' <summary>
    ''' Returns the magnitude sqrt(real² + imag²) of a complex value. With no declared return type,
    ''' the result comes back as an Object holding a Double.
    ''' </summary>
    Public Function mabs(ByVal sum As complex)
        Dim h As Double
        h = sum.real * sum.real + sum.imag * sum.imag
        mabs = Math.Sqrt(h)
    End Function

    ''' <summary>
    ''' Computes one dB response curve into row num of H. type + 3 maps 0, 1 and 2 to the PEQ,
    ''' low-shelf and high-shelf cases of second_coefgen. That call fills the arrays passed as a and
    ''' b before freqz evaluates them at 420 FreqTable points. Each entry is 20 * log10 of the
    ''' magnitude, so unity gain is 0 dB and a zero magnitude gives negative infinity.
    ''' </summary>
    Public Sub SetPEQ(ByVal type As Integer, ByVal freq As Double, ByVal Q As Double, ByVal gain As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim index As Integer = 0
        ' RealZ has 421 slots, but only 0 to 419 are filled and read.
        Dim RealZ(420) As complex
        Dim ii As Integer = 0
        second_coefgen(type + 3, freq, Q, gain, a, b)
        freqz(a, b, RealZ, N)
        For index = 0 To 419
            H(num, index) = 20.0 * Math.Log10(mabs(RealZ(index)))
        Next
    End Sub

    ''' <summary>
    ''' Evaluates B/A at each of the first 420 FreqTable frequencies. B = b(0) + the sum of b(i)
    ''' e^(-jwi) for i up to lb, and A = 1 + the sum of a(i) e^(-jwi) for i up to la. a(0) is never
    ''' read and is taken as 1, which matches the normalised arrays from second_coefgen.
    ''' </summary>
    Public Sub freqz(ByRef a() As Double, ByRef b() As Double, ByRef h() As complex, ByVal n As Integer)
        Dim deno, numo, eternt As complex
        Dim aw As Double
        Dim index, i As Integer
        Dim sum, accum, dennum As Double
        Dim nint As Integer
        Dim index1 As Integer
        ' w = PI / n * nint, where nint is the table frequency times 10 rounded to an Integer, so
        ' tenths of a hertz are kept.
        aw = PI / n
        index1 = 0
        For index = 0 To 419
            nint = FreqTable(index) * 10
            accum = aw * nint
            numo.real = b(0)
            numo.imag = 0.0
            For i = 1 To lb
                sum = accum * i
                eternt.real = Math.Cos(sum)
                ' e^(-jwi) = cos(wi) - j sin(wi).
                eternt.imag = -Math.Sin(sum)
                numo.real = numo.real + b(i) * eternt.real
                numo.imag = numo.imag + b(i) * eternt.imag
            Next
            deno.real = 1.0
            deno.imag = 0.0
            For i = 1 To la
                sum = accum * i
                eternt.real = Math.Cos(sum)
                eternt.imag = -Math.Sin(sum)
                deno.real = deno.real + a(i) * eternt.real
                deno.imag = deno.imag + a(i) * eternt.imag
            Next
            ' Divides the numerator by the denominator by multiplying with the conjugate of deno
            ' and dividing by |deno|².
            dennum = deno.real * deno.real + deno.imag * deno.imag
            h(index).real = (numo.real * deno.real + numo.imag * deno.imag) / dennum
            h(index).imag = (numo.imag * deno.real - numo.real * deno.imag) / dennum
        Next
    End Sub

    ''' <summary>
    ''' Naming is shifted: b1 and a1 are the z^0 terms, b0 and a0 the z^-1 terms, and b2 and a2 the
    ''' z^-2 terms. Every coefficient is divided by a1, so aa(0) becomes 1. The arrays are passed
    ''' ByVal, but only the reference is copied, so the writes reach the caller's arrays.
    ''' </summary>
    Public Sub second_coefgen(ByVal type As Integer, ByVal f0 As Double, ByVal Q As Double, ByVal dBgain As Double, ByVal aa() As Double, ByVal bb() As Double)
        '该函数生成二阶系统的差分方程系数，即一般传递函数的分子分母多项式的系数
        Dim Amp, b0, b1, b2, a0, a1, a2, alpha As Double
        Dim Omega As Double
        ' Omega is normalised to a fixed 192000 Hz sample rate, alpha sets the bandwidth from Q,
        ' and Amp is 10^(dBgain / 40). Example: f0 = 1000 gives Omega ≈ 0.0327 rad.
        Omega = 2.0 * Math.PI * f0 / 192000
        alpha = Math.Sin(Omega) / (2.0 * Q)
        Amp = 10 ^ (dBgain / 40.0)
        ' A type outside 0 to 5 leaves every coefficient at 0, so each division below is 0/0 and
        ' yields NaN.
        Select Case (type)
            Case 0  'All Pass
                b1 = 1.0 - alpha
                b0 = -2.0 * Math.Cos(Omega)
                b2 = 1.0 + alpha
                a1 = 1.0 + alpha
                a0 = -2.0 * Math.Cos(Omega)
                a2 = 1.0 - alpha
            Case 1  'High Pass
                b1 = (1.0 + Math.Cos(Omega)) / 2.0
                b0 = -(1.0 + Math.Cos(Omega))
                b2 = (1.0 + Math.Cos(Omega)) / 2.0
                a1 = 1.0 + alpha
                a0 = -2.0 * Math.Cos(Omega)
                a2 = 1.0 - alpha
            Case 2 ' Low Pass
                b1 = (1.0 - Math.Cos(Omega)) / 2.0
                b0 = (1.0 - Math.Cos(Omega))
                b2 = (1.0 - Math.Cos(Omega)) / 2.0
                a1 = 1.0 + alpha
                a0 = -2.0 * Math.Cos(Omega)
                a2 = 1.0 - alpha
            ' With dBgain 0, Amp is 1, so the numerator and denominator match term for term and
            ' the filter is flat at 0 dB.
            Case 3 ' PEQ
                b1 = 1.0 + alpha * Amp
                b0 = -2.0 * Math.Cos(Omega)
                b2 = 1.0 - alpha * Amp
                a1 = 1.0 + alpha / Amp
                a0 = -2.0 * Math.Cos(Omega)
                a2 = 1.0 - alpha / Amp
            Case 4 ' Low Shelving Filters
                b1 = Amp * (Amp + 1.0 - (Amp - 1.0) * Math.Cos(Omega) + 2.0 * Math.Sqrt(Amp) * alpha)
                b0 = 2.0 * Amp * (Amp - 1.0 - (Amp + 1.0) * Math.Cos(Omega))
                b2 = Amp * (Amp + 1.0 - (Amp - 1.0) * Math.Cos(Omega) - 2.0 * Math.Sqrt(Amp) * alpha)
                a1 = Amp + 1.0 + (Amp - 1.0) * Math.Cos(Omega) + 2.0 * Math.Sqrt(Amp) * alpha
                a0 = -2.0 * (Amp - 1.0 + (Amp + 1.0) * Math.Cos(Omega))
                a2 = Amp + 1.0 + (Amp - 1.0) * Math.Cos(Omega) - 2.0 * Math.Sqrt(Amp) * alpha
            Case 5 ' High Shelving Filters
                b1 = Amp * (Amp + 1.0 + (Amp - 1.0) * Math.Cos(Omega) + 2.0 * Math.Sqrt(Amp) * alpha)
                b0 = -2.0 * Amp * (Amp - 1.0 + (Amp + 1.0) * Math.Cos(Omega))
                b2 = Amp * (Amp + 1.0 + (Amp - 1.0) * Math.Cos(Omega) - 2.0 * Math.Sqrt(Amp) * alpha)
                a1 = Amp + 1.0 - (Amp - 1.0) * Math.Cos(Omega) + 2.0 * Math.Sqrt(Amp) * alpha
                a0 = 2.0 * (Amp - 1.0 - (Amp + 1.0) * Math.Cos(Omega))
                a2 = Amp + 1.0 - (Amp - 1.0) * Math.Cos(Omega) - 2.0 * Math.Sqrt(Amp) * alpha
        End Select
        ' The leading denominator term is normalised to 1; aa(1), aa(2) and bb(0) to bb(2) follow
        ' in z^0, z^-1, z^-2 order.
        aa(0) = 1.0
        aa(1) = a0 / a1
        aa(2) = a2 / a1
        bb(0) = b1 / a1
        bb(1) = b0 / a1
        bb(2) = b2 / a1
        Return
    End Sub
End Class
