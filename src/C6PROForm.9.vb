' Turns the form's limiter, delay, EQ and mix controls into device commands and computes the
' curves the form draws for them. Each change handler reads a control and maps its selection to a
' number. It then picks a command group (7, 8 or 9) and a register index and passes them to
' CommandSend; many indexes shift when WorkMode is 1, and the limiter handler also depends on
' PageIndex and Limiteroffset. Limiter_compute fills the shared lim array for DrawLimiterCurve.
' SetPEQ chains second_coefgen, which writes biquad coefficients into the shared a and b arrays,
' with freqz, which evaluates them at the first 420 FreqTable frequencies to give one dB row per
' filter. InitFirEQ must run before the EQ spin boxes are used, because it fills their item lists,
' selections and key and focus handlers.
Imports System.IO.Ports

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a soft-knee gain curve. Input level i - 30 is shifted by the threshold and divided by
    ''' kneeDepth, so the knee spans x from -1 to 1. Below the knee output equals input, and above
    ''' it the excess is scaled by 1/ratio. Between them, D1·x² + DC·x + D2 meets both lines with
    ''' matching value and slope: at x = -1 it gives -1 with slope 1, and at x = 1 it gives 1/ratio
    ''' with slope 1/ratio. Multiplying by kneeDepth and adding the threshold brings the result back
    ''' to dB.
    ''' </summary>
    Public Sub Limiter_compute(ByVal threshold As Double, ByVal ratio As Double, ByVal kneeDepth As Double)
        Dim Slope, DC, D1, D2, temp, KneeScale As Double
        KneeScale = 1.0# / kneeDepth
        Slope = 1.0# / ratio
        temp = Slope
        D1 = (temp - 1.0#) / 4.0#
        DC = (temp + 1.0#) / 2.0#
        D2 = (temp - 1.0#) / 4.0#
        ' Worked example with threshold -10, ratio 4, kneeDepth 2 and i = 50: x = (20 + 10) / 2 =
        ' 15 is above the knee, so 15 × 0.25 = 3.75, and 3.75 × 2 - 10 = -2.5 is stored.
        For i As Integer = 0 To N4
            lim(i) = i - 30
            lim(i) = lim(i) - threshold
            lim(i) = lim(i) * KneeScale
            If (lim(i) < -1.0#) Then
                lim(i) = lim(i)
            Else
                If (lim(i) > 1.0#) Then
                    lim(i) = lim(i) * Slope
                Else
                    lim(i) = D1 * lim(i) * lim(i) + DC * lim(i) + D2
                End If
            End If
            lim(i) = lim(i) * kneeDepth + threshold
        Next
        ' Redraws only after every point up to N4 has been recomputed, so the drawing never sees a
        ' half-updated lim.
        DrawLimiterCurve()
    End Sub
    ''' <summary>
    ''' Handles the six delay spin boxes. Tag (0 to 5) selects both the DelayArray entry and the
    ''' base register in Index. SelectedIndex -1 means nothing is selected yet, so nothing is sent.
    ''' </summary>
    Private Sub Delay_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = -1) Then Exit Sub
        Dim Obj As DomainUpDown
        Obj = DelayArray.Item(sender.tag)
        ' Items run from largest to smallest, so the value sent is the distance from the bottom:
        ' the last item sends 0.
        Dim DelaySel As Integer = Obj.Items.Count() - 1 - Obj.SelectedIndex
        Dim Index() As Integer = {242, 243, 56, 123, 186, 187}
        Dim indexTemp As Integer = Index(sender.tag)
        ' In WorkMode 1 the register moves up by one for tags 2 and 3 and by two for the rest; for
        ' example, tag 4 gives 186 + 2 = 188.
        If WorkMode = 1 Then
            If (sender.tag = 2 Or sender.tag = 3) Then
                indexTemp += 1
            Else
                indexTemp += 2
            End If
        End If
        ' Tags 0 and 1 go to command group 7, tags 2 to 5 to group 8.
        If sender.tag < 2 Then
            CommandSend(7, indexTemp, DelaySel)
        Else
            CommandSend(8, indexTemp, DelaySel)
        End If
        SaveControlPara()
    End Sub
    ''' <summary>
    ''' Shared by the five limiter spin boxes. Whichever one changed, all five values for the
    ''' current Limiteroffset are read again, so the curve and rectangle reflect the whole set while
    ''' only the sender's own value is sent.
    ''' </summary>
    Private Sub Limiter_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = -1) Then Exit Sub
        Dim Obj As DomainUpDown
        Obj = LimiterThredholdArray.Item(Limiteroffset)
        ' Threshold counts down from 14 as the index grows. Attack and release use the reversed
        ' index, and the ratio is looked up in LimiterRatio by reversed index. The knee is (100 -
        ' index) × 0.1, so index 0 gives 10.0 and index 95 gives 0.5.
        Dim Thresh As Double = 14 - (Obj.SelectedIndex)
        Obj = LimiterAttTimeArray.Item(Limiteroffset)
        Dim AttTime As Double = Obj.Items.Count() - 1 - (Obj.SelectedIndex)
        Obj = LimiterDecTimeArray.Item(Limiteroffset)
        Dim ReleaseTime As Double = Obj.Items.Count() - 1 - (Obj.SelectedIndex)
        Obj = LimiterRatioTimeArray.Item(Limiteroffset)
        Dim RatioTime As Double = LimiterRatio(Obj.Items.Count() - 1 - (Obj.SelectedIndex))
        Obj = LimiterKneeTimeArray.Item(Limiteroffset)
        Dim KneeTime As Double = (100 - (Obj.SelectedIndex)) * 0.1

        ' Both rectangle corners scale dB by 2.2 pixels. With Thresh 0 the first corner is Y =
        ' CInt(-2 × 2.2 + 44) = 40 and X = 130 - 40 = 90. With ratio 4 the second corner rises by
        ' (20 - 2) / 4 × 2.2 = 9.9, giving Y = CInt(30.1) = 30.
        LimRect(0).Y = CInt(-(Thresh + 2) * 2.2 + 44)
        LimRect(0).X = 130 - LimRect(0).Y
        LimRect(1).X = 130
        Obj = LimiterRatioTimeArray.Item(Limiteroffset)
        LimRect(1).Y = CInt(LimRect(0).Y - (20 - (Thresh + 2)) / RatioTime * 2.2)

        ' The curve uses the same effective threshold, Thresh + 2, as the rectangle.
        Limiter_compute(Thresh + 2, RatioTime, KneeTime)
        Dim ValueTemp As Integer
        ' TabIndex, not Tag, decides which value is sent. 0 sends the threshold plus 20 (index 0
        ' sends 34), 1 and 2 send attack and release, and 3 sends the reversed ratio index rather
        ' than the ratio. 4 sends the knee back as an integer, so knee 9.5 sends 93. Any other
        ' TabIndex leaves ValueTemp at 0.
        If (sender.tabindex = 0) Then
            ValueTemp = CInt(Thresh + 20)
        ElseIf (sender.tabindex = 1) Then
            ValueTemp = CInt(AttTime)
        ElseIf (sender.tabindex = 2) Then
            ValueTemp = CInt(ReleaseTime)
        ElseIf (sender.tabindex = 3) Then
            Obj = LimiterRatioTimeArray.Item(Limiteroffset)
            ValueTemp = Obj.Items.Count() - 1 - (Obj.SelectedIndex)
        ElseIf (sender.tabindex = 4) Then
            ValueTemp = CInt(KneeTime * 10 - 2)
        End If
        Dim IndexTemp As Integer
        ' PageIndex selects the register block and Tag adds the offset within it. Pages 1 and 7
        ' share registers from 151 in group 7, and page 7 marks its values with bit 15 (&H8000).
        If PageIndex = 1 Or PageIndex = 7 Then
            IndexTemp = sender.tag + 151
            If (PageIndex = 7) Then
                ValueTemp = ValueTemp Or &H8000
            End If
            CommandSend(7, IndexTemp, ValueTemp)
        ElseIf PageIndex = 3 Then
            ' Page 3 normally writes group 7 from register 248, but in WorkMode 1 it switches to
            ' group 8 from register 0.
            IndexTemp = sender.tag + 248
            If (WorkMode = 1) Then
                IndexTemp = sender.tag + 0
                CommandSend(8, IndexTemp, ValueTemp)
            Else
                CommandSend(7, IndexTemp, ValueTemp)
            End If


        ElseIf PageIndex = 4 Then
            ' Pages 4, 5 and 6 always use group 8. WorkMode 1 moves each block up by five
            ' registers: 63 to 68, 125 to 130 and 194 to 199.
            IndexTemp = sender.tag + 63
            If (WorkMode = 1) Then
                IndexTemp = sender.tag + 68
            End If
            CommandSend(8, IndexTemp, ValueTemp)
        ElseIf PageIndex = 5 Then
            IndexTemp = sender.tag + 125
            If (WorkMode = 1) Then
                IndexTemp = sender.tag + 130
            End If
            CommandSend(8, IndexTemp, ValueTemp)
        ElseIf PageIndex = 6 Then
            IndexTemp = sender.tag + 194
            If (WorkMode = 1) Then
                IndexTemp = sender.tag + 199
            End If
            CommandSend(8, IndexTemp, ValueTemp)
        End If
        ' Reached for every page, including pages that send nothing.
        SaveControlPara()
    End Sub

    ''' <summary>
    ''' Appends the six frequency and four gain spin boxes to FirEQFreqArray and FirEQGainArray,
    ''' then fills them. A second call would add the controls, their items and their handlers again.
    ''' </summary>
    Public Sub InitFirEQ()
        Dim j As Integer
        Dim i As Integer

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

        ' i is still 0 here, so this reads the first frequency box; the loop below reassigns item
        ' before using it.
        Dim item As DomainUpDown = FirEQFreqArray.Item(i)
        For i = 0 To FirEQFreqArray.Count - 1
            item = FirEQFreqArray.Item(i)
            With item
                .Tag = i
                Dim minvalue_, maxvalue_ As Integer
                ' Each box gets its own FreqTable index range: box 0 uses 93 to 176, boxes 1 and 2
                ' use 120 to RevOffset, boxes 3 and 4 use 228 to 311, and box 5 uses 296 to 394.
                If (i = 0) Then
                    minvalue_ = 93
                    maxvalue_ = 176
                ElseIf (i < 3) Then
                    minvalue_ = 120
                    maxvalue_ = RevOffset
                ElseIf (i < 5) Then
                    minvalue_ = 228
                    maxvalue_ = 311
                Else
                    minvalue_ = 296
                    maxvalue_ = 394
                End If

                ' Inserting at maxvalue_ - j puts the highest frequency at position 0 and the
                ' lowest at the end.
                For j = maxvalue_ To minvalue_ Step -1
                    ' Frequencies below 1000 are shown in Hz; larger ones are divided by 1000 and
                    ' shown in kHz.
                    If (FreqTable(j) < 1000) Then
                        .Items.Insert(maxvalue_ - j, CStr(FreqTable(j)) + "Hz")
                    Else
                        .Items.Insert(maxvalue_ - j, CStr(FreqTable(j) / 1000) + "kHz")
                    End If
                Next
                .TextAlign = HorizontalAlignment.Center
                ' The second-to-last item is selected before the last is removed. The selection
                ' therefore ends on the new last item, so each box starts at FreqTable(minvalue_ +
                ' 1) and never offers FreqTable(minvalue_).
                .SelectedIndex = .Items.Count - 2
                .Items.RemoveAt(.Items.Count - 1)
                AddHandler .KeyPress, AddressOf EQFreq_KeyPress
                AddHandler .GotFocus, AddressOf EQ_GetFocus
                AddHandler .LostFocus, AddressOf EQ_LostFocus
                ' The tooltip tells the user that values can be typed and confirmed with Enter,
                ' stepped with the arrow keys, or scrolled with the mouse wheel.
                HelpTool.SetToolTip(item, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            End With
        Next

        For i = 0 To FirEQGainArray.Count - 1
            item = FirEQGainArray.Item(i)
            With item
                .Tag = i
                ' The gain list runs from j = 180 (+12.0 dB) down to j = 0 (-24.0 dB) in 0.2 dB
                ' steps. Index 60 is j = 120, which is 0.0 dB. Removing the last item drops -24.0
                ' dB, so the list ends at -23.8 dB.
                For j = 180 To 0 Step -1
                    .Items.Insert(180 - j, String.Format("{0:0.0}", j * 0.2 - 24) + "dB")
                Next
                .SelectedIndex = 60
                .TextAlign = HorizontalAlignment.Center
                .Items.RemoveAt(.Items.Count - 1)
                AddHandler .KeyPress, AddressOf EQGain_KeyPress
                AddHandler .GotFocus, AddressOf EQ_GetFocus
                AddHandler .LostFocus, AddressOf EQ_LostFocus
                HelpTool.SetToolTip(item, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            End With
        Next
    End Sub

    Private Sub EchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoVolTrabar.ValueChanged, EchoVolTrabar.Scroll
        EchoVolLable.Text = CStr(EchoVolTrabar.Value) + "%"
        CommandSend(7, 173, EchoVolTrabar.Value)
    End Sub

    Private Sub EchoDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDirectVolTrabar.ValueChanged, EchoDirectVolTrabar.Scroll
        EchoDirectVolLable.Text = CStr(EchoDirectVolTrabar.Value) + "%"
        CommandSend(8, 229, EchoDirectVolTrabar.Value)
        ' Unlike the other level handlers, this one also redraws the echo curve after sending.
        DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' The reverb and record handlers listen only to ValueChanged; the others also react to Scroll.
    ''' </summary>
    Private Sub RevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevVolTrabar.ValueChanged
        RevVolLable.Text = CStr(RevVolTrabar.Value) + "%"
        CommandSend(7, 183, RevVolTrabar.Value)
    End Sub

    Private Sub RevDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevDirectVolTrabar.ValueChanged
        RevDirectVolLable.Text = CStr(RevDirectVolTrabar.Value) + "%"
        CommandSend(8, 231, RevDirectVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Group 9 carries the record settings: register 0 here, and 1 to 4 for the record music, mic,
    ''' echo and reverb levels below. This label shows the bare value without a percent sign.
    ''' </summary>
    Private Sub RecVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecTrab.ValueChanged
        RecText.Text = CStr(RecTrab.Value)
        CommandSend(9, 0, RecTrab.Value)
    End Sub
    ''' <summary>
    ''' Main mix levels go to group 7. Music, mic, echo and reverb use registers 226 to 229
    ''' normally, and 230, 231, N2 and 233 in WorkMode 1.
    ''' </summary>
    Private Sub MainMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMusicVolTrabar.ValueChanged, MainMusicVolTrabar.Scroll
        MainMusicVolLable.Text = CStr(MainMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 230
        Else
            temp = 226
        End If
        CommandSend(7, temp, MainMusicVolTrabar.Value)
    End Sub

    Private Sub MainMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMicVolTrabar.ValueChanged, MainMicVolTrabar.Scroll
        MainMicVolLable.Text = CStr(MainMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 231
        Else
            temp = 227
        End If
        CommandSend(7, temp, MainMicVolTrabar.Value)
    End Sub

    Private Sub MainEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainEchoVolTrabar.ValueChanged, MainEchoVolTrabar.Scroll
        MainEchoVolLable.Text = CStr(MainEchoVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = N2
        Else
            temp = 228
        End If
        CommandSend(7, temp, MainEchoVolTrabar.Value)
    End Sub

    Private Sub MainRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainRevVolTrabar.ValueChanged, MainRevVolTrabar.Scroll
        MainRevVolLable.Text = CStr(MainRevVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 233
        Else
            temp = 229

        End If
        CommandSend(7, temp, MainRevVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Center levels use group 8 registers 40 to 43, or 44 to 47 in WorkMode 1.
    ''' </summary>
    Private Sub CenMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMusicVolTrabar.ValueChanged, CenMusicVolTrabar.Scroll
        CenMusicVolLable.Text = CStr(CenMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 44
        Else
            temp = 40
        End If
        CommandSend(8, temp, CenMusicVolTrabar.Value)
    End Sub

    Private Sub CenMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMicVolTrabar.ValueChanged, CenMicVolTrabar.Scroll
        CenMicVolLable.Text = CStr(CenMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 45
        Else
            temp = 41
        End If
        CommandSend(8, temp, CenMicVolTrabar.Value)
    End Sub

    Private Sub CenEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenEchoVolTrabar.ValueChanged, CenEchoVolTrabar.Scroll
        CenEchoVolLable.Text = CStr(CenEchoVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 46
        Else
            temp = 42
        End If
        CommandSend(8, temp, CenEchoVolTrabar.Value)
    End Sub

    Private Sub CenRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenRevVolTrabar.ValueChanged, CenRevVolTrabar.Scroll
        CenRevVolLable.Text = CStr(CenRevVolTrabar.Value) + "%"

        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 47
        Else
            temp = 43
        End If
        CommandSend(8, temp, CenRevVolTrabar.Value)
    End Sub
    ''' <summary>
    ''' Sub levels use group 8 registers 98 and 99, or 100 and 101 in WorkMode 1.
    ''' </summary>
    Private Sub SubMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMusicVolTrabar.ValueChanged, SubMusicVolTrabar.Scroll
        SubMusicVolLable.Text = CStr(SubMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 100
        Else
            temp = 98

        End If
        CommandSend(8, temp, SubMusicVolTrabar.Value)
    End Sub

    Private Sub SubMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMicVolTrabar.ValueChanged, SubMicVolTrabar.Scroll
        SubMicVolLable.Text = CStr(SubMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 101
        Else
            temp = 99
        End If
        CommandSend(8, temp, SubMicVolTrabar.Value)
    End Sub
    ''' <summary>
    ''' Surround levels use group 8 registers 170 to 173, or 174 to 177 in WorkMode 1.
    ''' </summary>
    Private Sub SurMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMusicVolTrabar.ValueChanged, SurMusicVolTrabar.Scroll
        SurMusicVolLable.Text = CStr(SurMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 174
        Else
            temp = 170
        End If
        CommandSend(8, temp, SurMusicVolTrabar.Value)
    End Sub

    Private Sub SurMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMicVolTrabar.ValueChanged, SurMicVolTrabar.Scroll
        SurMicVolLable.Text = CStr(SurMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 175
        Else
            temp = 171
        End If
        CommandSend(8, temp, SurMicVolTrabar.Value)
    End Sub

    Private Sub SurEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurEchoVolTrabar.ValueChanged, SurEchoVolTrabar.Scroll
        SurEchoVolLable.Text = CStr(SurEchoVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 176
        Else
            temp = 172
        End If
        CommandSend(8, temp, SurEchoVolTrabar.Value)
    End Sub

    Private Sub SurRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurRevVolTrabar.ValueChanged, SurRevVolTrabar.Scroll
        SurRevVolLable.Text = CStr(SurRevVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 1 Then
            temp = 177
        Else
            temp = 173
        End If
        CommandSend(8, temp, SurRevVolTrabar.Value)
    End Sub

    Private Sub RecMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecMusicVolTrabar.ValueChanged
        RecMusicVolLable.Text = CStr(RecMusicVolTrabar.Value) + "%"
        CommandSend(9, 1, RecMusicVolTrabar.Value)
    End Sub

    Private Sub RecMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecMicVolTrabar.ValueChanged
        RecMicVolLable.Text = CStr(RecMicVolTrabar.Value) + "%"
        CommandSend(9, 2, RecMicVolTrabar.Value)
    End Sub

    Private Sub RecEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecEchoVolTrabar.ValueChanged
        RecEchoVolLable.Text = CStr(RecEchoVolTrabar.Value) + "%"
        CommandSend(9, 3, RecEchoVolTrabar.Value)
    End Sub

    Private Sub RecRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecRevVolTrabar.ValueChanged
        RecRevVolLable.Text = CStr(RecRevVolTrabar.Value) + "%"
        CommandSend(9, 4, RecRevVolTrabar.Value)
    End Sub


    ''' <summary>
    ''' Returns the magnitude sqrt(real² + imag²); for 3 + 4i it gives 5. No return type is
    ''' declared, so the result comes back as Object.
    ''' </summary>
    Public Function mabs(ByVal sum As complex)
        Dim f As Double = sum.real * sum.real + sum.imag * sum.imag
        mabs = Math.Sqrt(f)
    End Function
    ''' <summary>
    ''' Type is offset by 3, so 0, 1 and 2 select peaking, low-shelf and high-shelf in
    ''' second_coefgen. Its coefficients land in the shared a and b arrays, which freqz then reads.
    ''' Row num of H receives 20·log10 of the magnitude at 420 points. A gain of 0 dB gives a row of
    ''' zeros, and a magnitude of exactly 0 gives negative infinity.
    ''' </summary>
    Public Sub SetPEQ(ByVal type As Integer, ByVal freq As Double, ByVal Q As Double, ByVal gain As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim j As Integer = 0
        Dim f(420) As complex
        Dim k As Integer = 0
        second_coefgen(type + 3, freq, Q, gain, a, b)
        freqz(a, b, f, N)
        For j = 0 To 419
            H(num, j) = 20 * Math.Log10(mabs(f(j)))
        Next
    End Sub

    ''' <summary>
    ''' Evaluates B(e^-jω)/A(e^-jω) at each of the first 420 FreqTable entries, with ω = (π / n) ×
    ''' (10 × FreqTable(i)). lb and la set how many b and a terms follow the first. a(0) is taken as
    ''' 1, matching the normalisation in second_coefgen.
    ''' </summary>
    Public Sub freqz(ByRef a() As Double, ByRef b() As Double, ByRef h() As complex, ByVal n As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim w0, w1, w2, sum As Double
        Dim N1, N2, D As complex
        Dim z As Integer
        Dim freqPoint As Integer
        Dim wr As Double
        wr = PI / n
        z = 0
        For i = 0 To 419
            ' Assigning to an Integer rounds 10 × FreqTable(i) to a whole number before ω is
            ' formed.
            freqPoint = FreqTable(i) * 10
            w0 = wr * freqPoint
            ' The numerator sums b(j)·e^(-iωj) as cos minus i·sin; at ω = 0 it reduces to b0 + b1
            ' + b2.
            N2.real = b(0) : N2.imag = 0
            For j = 1 To lb
                w1 = w0 * j
                N1.real = Math.Cos(w1)
                N1.imag = -Math.Sin(w1)
                N2.real = N2.real + b(j) * N1.real
                N2.imag = N2.imag + b(j) * N1.imag
            Next j

            D.real = 1 : D.imag = 0
            For j = 1 To la
                w2 = w0 * j
                N1.real = Math.Cos(w2)
                N1.imag = -Math.Sin(w2)
                D.real = D.real + a(j) * N1.real
                D.imag = D.imag + a(j) * N1.imag
            Next j
            ' Divides by multiplying with the conjugate: N/D = N·conj(D) / |D|².
            sum = D.real * D.real + D.imag * D.imag
            h(i).real = (N2.real * D.real + N2.imag * D.imag) / sum
            h(i).imag = (N2.imag * D.real - N2.real * D.imag) / sum
        Next i
    End Sub

    ''' <summary>
    ''' Writes normalised second-order coefficients into aa and bb; arrays are reference types, so
    ''' the caller's arrays change even though they are passed ByVal. The sample rate is fixed at
    ''' 192000 Hz, so f0 = 48000 gives w0 = π/2. A = 10^(dBgain/40), so 6 dB gives about 1.41. At 0
    ''' dB A is 1, and the peaking and shelf types reduce to b = a, a flat response.
    ''' </summary>
    Public Sub second_coefgen(ByVal type As Integer, ByVal f0 As Double, ByVal Q As Double, ByVal dBgain As Double, ByVal aa() As Double, ByVal bb() As Double)
        Dim w0 As Double
        Dim alpha As Double
        Dim A As Double
        Dim b0, b1, b2, a0, a1, a2 As Double

        w0 = 2 * PI * f0 / 192000
        alpha = Math.Sin(w0) / (2 * Q)
        A = 10 ^ (dBgain / 40)
        ' Types 0–5 are all-pass, high-pass, low-pass, peaking, low-shelf and high-shelf. Any
        ' other value leaves every coefficient 0, so the divisions by a0 below give NaN.
        Select Case type
            Case 0
                b0 = 1 - alpha
                b1 = -2 * Math.Cos(w0)
                b2 = 1 + alpha
                a0 = 1 + alpha
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha
            Case 1
                b0 = (1 + Math.Cos(w0)) / 2
                b1 = -(1 + Math.Cos(w0))
                b2 = (1 + Math.Cos(w0)) / 2
                a0 = 1 + alpha
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha
            Case 2
                b0 = (1 - Math.Cos(w0)) / 2
                b1 = 1 - Math.Cos(w0)
                b2 = (1 - Math.Cos(w0)) / 2
                a0 = 1 + alpha
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha
            Case 3
                b0 = 1 + alpha * A
                b1 = -2 * Math.Cos(w0)
                b2 = 1 - alpha * A
                a0 = 1 + alpha / A
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha / A
            Case 4
                b0 = A * ((A + 1) - (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha)
                b1 = 2 * A * ((A - 1) - (A + 1) * Math.Cos(w0))
                b2 = A * ((A + 1) - (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha)
                a0 = (A + 1) + (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha
                a1 = -2 * ((A - 1) + (A + 1) * Math.Cos(w0))
                a2 = (A + 1) + (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha
            Case 5
                b0 = A * ((A + 1) + (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha)
                b1 = -2 * A * ((A - 1) + (A + 1) * Math.Cos(w0))
                b2 = A * ((A + 1) + (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha)
                a0 = (A + 1) - (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha
                a1 = 2 * ((A - 1) - (A + 1) * Math.Cos(w0))
                a2 = (A + 1) - (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha
        End Select

        ' Dividing by a0 makes aa(0) exactly 1, which freqz relies on when it starts the
        ' denominator at 1.
        aa(0) = 1
        aa(1) = a1 / a0
        aa(2) = a2 / a0
        bb(0) = b0 / a0
        bb(1) = b1 / a0
        bb(2) = b2 / a0
    End Sub
End Class
