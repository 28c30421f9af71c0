' Turns edits on the form's audio controls into device commands and computes the filter curves the
' form draws. Each handler reads a DomainUpDown, TrackBar, button or radio value, picks a command
' code from the sender's Tag, WorkMode and PageIndex, and passes group 7 or 8, that code and a
' value to CommandSend. Several handlers then call SaveControlPara. For the parametric EQ display,
' SetPEQ calls second_coefgen to fill the shared a and b coefficient arrays, then freqz to
' evaluate them at the first 420 FreqTable frequencies, and stores the result in decibels in one
' row of H.
Imports System.Threading
Imports System.IO.Ports
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

#Region "latency"
    ''' <summary>
    ''' Maps a delay selector to a command: the reversed list position is the value, and the
    ''' control's Tag picks the base code. SelectedIndex -1 (no selection) sends nothing.
    ''' </summary>
    Private Sub Delay_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = -1 Then Exit Sub

        Dim index As Integer
        Dim delay As Integer
        ' The list runs top-down, so position 0 gives the largest value: with 5 items and
        ' SelectedIndex 1 the delay is 5-1-1 = 3.
        index = CType(DelayArray.Item(sender.tag), DomainUpDown).Items.Count - 1 - CType(DelayArray.Item(sender.tag), DomainUpDown).SelectedIndex
        delay = index

        ' Base codes indexed by Tag 0 to 5; a Tag outside that range throws on the lookup below.
        Dim source(5) As Integer
        source(0) = 242
        source(1) = 243
        source(2) = 56
        source(3) = 123
        source(4) = 186
        source(5) = 187

        Dim comm As Integer
        comm = source(sender.tag)

        ' In WorkMode 1, tags 2 and 3 shift by one and the others by two; for example Tag 4 gives
        ' 186+2 = 188, sent in group 8.
        If WorkMode = 1 Then
            If sender.tag = 2 Or sender.tag = 3 Then
                comm = comm + 1
            Else
                comm = comm + 2
            End If
        End If

        ' Tags 0 and 1 go in group 7 and the rest in group 8.
        If sender.tag < 2 Then
            CommandSend(7, CByte(comm), delay)

        Else
            CommandSend(8, CByte(comm), delay)
        End If

        SaveControlPara()

    End Sub
#End Region

#Region "limiter"
    ''' <summary>
    ''' Rebuilds the whole limiter state from all five controls at Limiteroffset, whichever one
    ''' changed. It redraws the curve, then sends only the value of the control that changed, chosen
    ''' by its TabIndex.
    ''' </summary>
    Private Sub Limiter_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = -1 Then Exit Sub

        Dim index As Integer
        Dim Thred, AT, DT As Double
        With LimiterThredholdArray.Item(Limiteroffset)
            Thred = CType(LimiterThredholdArray.Item(Limiteroffset), DomainUpDown).SelectedIndex
            ' Threshold step counts down from 14, so SelectedIndex 4 gives 10.
            Thred = 14 - Thred
        End With

        With LimiterAttTimeArray.Item(Limiteroffset)
            ' Attack, release and ratio use the reversed position (Count-1-SelectedIndex), like
            ' the delay selectors.
            index = CType(LimiterAttTimeArray.Item(Limiteroffset), DomainUpDown).Items.Count - 1 - CType(LimiterAttTimeArray.Item(Limiteroffset), DomainUpDown).SelectedIndex
            AT = index
        End With

        With LimiterDecTimeArray.Item(Limiteroffset)
            index = CType(LimiterDecTimeArray.Item(Limiteroffset), DomainUpDown).Items.Count - 1 - CType(LimiterDecTimeArray.Item(Limiteroffset), DomainUpDown).SelectedIndex
            DT = index
        End With

        Dim Ratio As Double
        With LimiterRatioTimeArray.Item(Limiteroffset)
            index = CType(LimiterRatioTimeArray.Item(Limiteroffset), DomainUpDown).Items.Count - 1 - CType(LimiterRatioTimeArray.Item(Limiteroffset), DomainUpDown).SelectedIndex
            ' The reversed index looks up the actual ratio in the LimiterRatio table.
            Ratio = LimiterRatio(index)
        End With

        Dim Knee As Double
        With LimiterKneeTimeArray.Item(Limiteroffset)
            index = CType(LimiterKneeTimeArray.Item(Limiteroffset), DomainUpDown).SelectedIndex
            ' Knee is (100 - SelectedIndex) * 0.1, so SelectedIndex 0 gives 10.0 and SelectedIndex
            ' 100 gives 0.0.
            index = 100 - index
            Knee = index * 0.1
        End With

        ' Plot coordinates of the knee point and the curve end. Thred 10 gives Y = -(12)*2.2+44 =
        ' 17.6 and X = 130-17.6 = 112.4. With Ratio 2 the end Y is 17.6 - (20-12)/2*2.2 = 8.8.
        LimRect(0).Y = -(Thred + 2) * 2.2 + 44
        LimRect(0).X = 130 - LimRect(0).Y
        LimRect(1).X = 130
        LimRect(1).Y = LimRect(0).Y - (20 - (Thred + 2)) / Ratio * 2.2
        ' Limiter_compute receives the same threshold offset (Thred+2) the drawing uses.
        Limiter_compute(Thred + 2, Ratio, Knee)
        index = 0
        ' The value sent depends on which field changed: the threshold is offset by 20 (Thred 10
        ' sends 30), and the knee is sent as Knee*10-2 (Knee 10.0 sends 98).
        If sender.tabindex = 0 Then
            index = Thred + 20
        ElseIf sender.tabindex = 1 Then
            index = AT
        ElseIf sender.tabindex = 2 Then
            index = DT
        ElseIf sender.tabindex = 3 Then
            index = CType(LimiterRatioTimeArray.Item(Limiteroffset), DomainUpDown).Items.Count - 1 - CType(LimiterRatioTimeArray.Item(Limiteroffset), DomainUpDown).SelectedIndex
        ElseIf sender.tabindex = 4 Then
            index = Knee * 10 - 2
        End If


        Dim comm As Integer
        ' PageIndex selects the code base: pages 1 and 7 use Tag+151 in group 7, and page 7 also
        ' sets bit 15 (32768) of the value. Any other page sends nothing, but the settings are
        ' still saved.
        If PageIndex = 1 Or PageIndex = 7 Then
            comm = sender.tag + 151
            If PageIndex = 7 Then
                index = index Or 32768
            End If
            CommandSend(7, CByte(comm), index)
        ElseIf PageIndex = 3 Then
            ' CByte needs the sum to stay within 0 to 255, which holds here for tags 0 through 7.
            ' In WorkMode 1 this page switches to code Tag+0 in group 8.
            comm = sender.tag + 248
            If WorkMode = 1 Then
                comm = sender.tag + 0
                CommandSend(8, CByte(comm), index)
            Else
                CommandSend(7, CByte(comm), index)
            End If
        ElseIf PageIndex = 4 Then
            ' Pages 4, 5 and 6 always use group 8, and WorkMode 1 adds five to each base: 63 to
            ' 68, 125 to 130, 194 to 199.
            comm = sender.tag + 63
            If WorkMode = 1 Then
                comm = sender.tag + 68
            End If
            CommandSend(8, CByte(comm), index)
        ElseIf PageIndex = 5 Then
            comm = sender.tag + 125
            If WorkMode = 1 Then
                comm = sender.tag + 130
            End If
            CommandSend(8, CByte(comm), index)
        ElseIf PageIndex = 6 Then
            comm = sender.tag + 194
            If WorkMode = 1 Then
                comm = sender.tag + 199
            End If
            CommandSend(8, CByte(comm), index)


        End If
        SaveControlPara()
    End Sub
#End Region

#Region "EQ"

    ''' <summary>
    ''' Fills the six crossover frequency selectors and four gain selectors, tags each control with
    ''' its position, and attaches keyboard and focus handlers. It is meant to run once: calling it
    ''' again would add the controls and items a second time.
    ''' </summary>
    Public Sub InitFirEQ()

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

        Dim i As Integer
        Dim j As Integer
        Dim count As Integer
        ' Each frequency selector covers its own slice of FreqTable: indices 176 down to 93,
        ' RevOffset down to 120, 311 down to 228, or 394 down to 296.
        With CType(FirEQFreqArray.Item(0), DomainUpDown)
            For i = 0 To FirEQFreqArray.Count - 1 Step 1
                With CType(FirEQFreqArray.Item(i), DomainUpDown)
                    .Tag = i
                    If i = 0 Then
                        j = 93
                        count = 176
                    ElseIf i < 3 Then
                        j = 120
                        count = RevOffset
                    ElseIf i < 5 Then
                        j = 228
                        count = 311
                    Else
                        j = 296
                        count = 394
                    End If

                    ' Inserting at count-k places FreqTable(count) at position 0 and FreqTable(j)
                    ' last. Values from 1000 up are shown in kHz.
                    For k As Integer = count To j Step -1
                        If FreqTable(k) < 1000.0 Then
                            .Items.Insert(count - k, CType(FreqTable(k), String) + "Hz")
                        Else
                            .Items.Insert(count - k, CType(FreqTable(k) / 1000.0F, String) + "kHz")
                        End If

                    Next
                    .TextAlign = System.Windows.Forms.HorizontalAlignment.Center

                    ' Selecting Count-2 before removing the last item keeps the selection valid
                    ' and lands it on FreqTable(j+1). For example, the first control gets 84
                    ' items, selects 82, drops FreqTable(93) and shows FreqTable(94).
                    .SelectedIndex = .Items.Count - 2
                    .Items.RemoveAt(.Items.Count - 1)
                    AddHandler .KeyPress, AddressOf EQFreq_KeyPress
                    AddHandler .GotFocus, AddressOf EQ_GetFocus
                    AddHandler .LostFocus, AddressOf EQ_LostFocus


                    ' The tooltip says the value can be entered with the Enter key, the up/down
                    ' arrow keys or the mouse wheel.
                    HelpTool.SetToolTip(FirEQFreqArray.Item(i), "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
                End With
            Next

        End With

        With FirEQGainArray.Item(0)
            For i = 0 To FirEQGainArray.Count - 1 Step 1
                With CType(FirEQGainArray.Item(i), DomainUpDown)
                    .Tag = i
                    ' Position 180-j holds -24+0.2j dB, so position 0 is +12.0 dB and position 180
                    ' is -24.0 dB.
                    For j = 180 To 0 Step -1
                        .Items.Insert(180 - j, (-24.0 + j * 0.2).ToString("0.0") + "dB")
                    Next
                    ' Position 60 corresponds to j = 120, which is 0.0 dB. The removal that
                    ' follows drops -24.0 dB, leaving +12.0 to -23.8 dB.
                    .SelectedIndex = 60
                    .TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                    .Items.RemoveAt(.Items.Count - 1)
                    AddHandler .KeyPress, AddressOf EQGain_KeyPress
                    AddHandler .GotFocus, AddressOf EQ_GetFocus
                    AddHandler .LostFocus, AddressOf EQ_LostFocus
                    HelpTool.SetToolTip(FirEQGainArray.Item(i), "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
                End With
            Next
        End With

    End Sub


#End Region

#Region "main"
    ''' <summary>
    ''' The handler listens to both Scroll and ValueChanged, so a user drag sends the command for
    ''' both events, while setting Value in code sends it once.
    ''' </summary>
    Private Sub EchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoVolTrabar.Scroll, EchoVolTrabar.ValueChanged
        EchoVolLable.Text = CType(EchoVolTrabar.Value, String) + "%"
        CommandSend(7, 173, EchoVolTrabar.Value)
    End Sub
    Private Sub EchoDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDirectVolTrabar.Scroll, EchoDirectVolTrabar.ValueChanged
        EchoDirectVolLable.Text = CType(EchoDirectVolTrabar.Value, String) + "%"
        CommandSend(8, 229, EchoDirectVolTrabar.Value)
        ' Direct echo level also changes the drawn echo curve, so the curve is redrawn after
        ' sending.
        DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' Reverb handlers listen only to ValueChanged, so each change sends one command.
    ''' </summary>
    Private Sub RevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevVolTrabar.ValueChanged
        RevVolLable.Text = CType(RevVolTrabar.Value, String) + "%"
        CommandSend(7, 183, RevVolTrabar.Value)
    End Sub
    Private Sub RevDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevDirectVolTrabar.ValueChanged
        RevDirectVolLable.Text = CType(RevDirectVolTrabar.Value, String) + "%"
        CommandSend(8, 231, RevDirectVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' The main output codes are 226 to 229 for music, mic, echo and reverb in group 7, or 230 to
    ''' 233 in WorkMode 1.
    ''' </summary>
    Private Sub MainMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMusicVolTrabar.Scroll, MainMusicVolTrabar.ValueChanged
        MainMusicVolLable.Text = CType(MainMusicVolTrabar.Value, String) + "%"
        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 230
        Else
            comm = 226
        End If
        CommandSend(7, CByte(comm), MainMusicVolTrabar.Value)
    End Sub

    Private Sub MainMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMicVolTrabar.Scroll, MainMicVolTrabar.ValueChanged
        MainMicVolLable.Text = CType(MainMicVolTrabar.Value, String) + "%"
        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 231
        Else
            comm = 227
        End If
        CommandSend(7, CByte(comm), MainMicVolTrabar.Value)
    End Sub

    Private Sub MainEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainEchoVolTrabar.Scroll, MainEchoVolTrabar.ValueChanged
        MainEchoVolLable.Text = CType(MainEchoVolTrabar.Value, String) + "%"
        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 232
        Else
            comm = 228
        End If
        CommandSend(7, CByte(comm), MainEchoVolTrabar.Value)
    End Sub

    Private Sub MainRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainRevVolTrabar.Scroll, MainRevVolTrabar.ValueChanged
        MainRevVolLable.Text = CType(MainRevVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 233
        Else
            comm = 229
        End If
        CommandSend(7, CByte(comm), MainRevVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' The centre output codes are 40 to 43 in group 8, or 44 to 47 in WorkMode 1.
    ''' </summary>
    Private Sub CenMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMusicVolTrabar.Scroll, CenMusicVolTrabar.ValueChanged
        CenMusicVolLable.Text = CType(CenMusicVolTrabar.Value, String) + "%"
        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 44
        Else
            comm = 40
        End If
        CommandSend(8, CByte(comm), CenMusicVolTrabar.Value)
    End Sub

    Private Sub CenMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMicVolTrabar.Scroll, CenMicVolTrabar.ValueChanged
        CenMicVolLable.Text = CType(CenMicVolTrabar.Value, String) + "%"
        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 45
        Else
            comm = 41
        End If
        CommandSend(8, CByte(comm), CenMicVolTrabar.Value)
    End Sub

    Private Sub CenEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenEchoVolTrabar.Scroll, CenEchoVolTrabar.ValueChanged
        CenEchoVolLable.Text = CType(CenEchoVolTrabar.Value, String) + "%"
        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 46
        Else
            comm = 42
        End If
        CommandSend(8, CByte(comm), CenEchoVolTrabar.Value)
    End Sub
    Private Sub CenRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenRevVolTrabar.Scroll, CenRevVolTrabar.ValueChanged
        CenRevVolLable.Text = CType(CenRevVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 47
        Else
            comm = 43
        End If
        CommandSend(8, CByte(comm), CenRevVolTrabar.Value)
    End Sub
    ''' <summary>
    ''' The sub output codes are 98 and 99 in group 8, or 100 and 101 in WorkMode 1.
    ''' </summary>
    Private Sub SubMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMusicVolTrabar.Scroll, SubMusicVolTrabar.ValueChanged
        SubMusicVolLable.Text = CType(SubMusicVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 100
        Else
            comm = 98
        End If
        CommandSend(8, CByte(comm), SubMusicVolTrabar.Value)
    End Sub
    Private Sub SubMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMicVolTrabar.Scroll, SubMicVolTrabar.ValueChanged
        SubMicVolLable.Text = CType(SubMicVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 101
        Else
            comm = 99
        End If
        CommandSend(8, CByte(comm), SubMicVolTrabar.Value)
    End Sub
    ''' <summary>
    ''' The surround output codes are 170 to 173 in group 8, or 174 to 177 in WorkMode 1.
    ''' </summary>
    Private Sub SurMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMusicVolTrabar.Scroll, SurMusicVolTrabar.ValueChanged
        SurMusicVolLable.Text = CType(SurMusicVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 174
        Else
            comm = 170
        End If
        CommandSend(8, CByte(comm), SurMusicVolTrabar.Value)
    End Sub
    Private Sub SurMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMicVolTrabar.Scroll, SurMicVolTrabar.ValueChanged
        SurMicVolLable.Text = CType(SurMicVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 175
        Else
            comm = 171
        End If
        CommandSend(8, CByte(comm), SurMicVolTrabar.Value)
    End Sub
    Private Sub SurEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurEchoVolTrabar.Scroll, SurEchoVolTrabar.ValueChanged
        SurEchoVolLable.Text = CType(SurEchoVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 176
        Else
            comm = 172
        End If
        CommandSend(8, CByte(comm), SurEchoVolTrabar.Value)
    End Sub
    Private Sub SurRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurRevVolTrabar.Scroll, SurRevVolTrabar.ValueChanged
        SurRevVolLable.Text = CType(SurRevVolTrabar.Value, String) + "%"

        Dim comm As Integer
        If WorkMode = 1 Then
            comm = 177
        Else
            comm = 173
        End If
        CommandSend(8, CByte(comm), SurRevVolTrabar.Value)
    End Sub
#End Region

#Region "PEQ"
    ''' <summary>
    ''' Magnitude of a complex value, sqrt(re²+im²); SetPEQ takes its log for the dB curve.
    ''' </summary>
    Public Function mabs(ByVal sum As complex)
        Dim n As Double
        n = sum.real * sum.real + sum.imag * sum.imag
        mabs = Math.Sqrt(n)
    End Function

    ''' <summary>
    ''' Computes one EQ band's response into row num of H, one dB value per FreqTable point 0 to
    ''' 419. It writes through the shared a and b arrays, so calls must not overlap.
    ''' </summary>
    Public Sub SetPEQ(ByVal type As Integer, ByVal freq As Double, ByVal Q As Double, ByVal gain As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim i As Integer = 0
        Dim idx As Integer = 0
        Dim H1(420) As complex
        ' Type is shifted by 3, so band types 0, 1 and 2 select the peaking, low-shelf and
        ' high-shelf cases of second_coefgen.
        second_coefgen(type + 3, freq, Q, gain, a, b)
        freqz(a, b, H1, N)
        idx = 0
        While idx < 420
            ' 20·log10 of the magnitude: a magnitude of 2 gives about 6.02 dB, and a zero
            ' magnitude gives negative infinity.
            H(num, idx) = 20.0 * Math.Log10(mabs(H1(idx)))
            idx = idx + 1
        End While
    End Sub
    ''' <summary>
    ''' Evaluates B(e^-jω)/A(e^-jω) for each of the first 420 FreqTable entries. ω is
    ''' PI*(frequency*10)/n, and the sums run over b(0..lb) and 1 + a(1..la).
    ''' </summary>
    Public Sub freqz(ByRef a As Double(), ByRef b As Double(), ByRef h As complex(), ByVal n As Integer)
        Dim i, k, m As Integer
        Dim x1, x2 As Double
        Dim mu As Double
        Dim y As complex
        Dim y1 As complex
        Dim yout As complex
        Dim den As Double
        mu = PI / n
        k = 0
        For i = 0 To 419

            ' The frequency is scaled by 10 and truncated to an integer before it becomes an
            ' angle. With n set to the sample rate divided by 2 in tenths of a hertz, ω equals
            ' 2π·f/fs.
            m = FreqTable(i) * 10.0F
            mu = PI / n
            y.real = b(0)
            y.imag = 0.0

            x1 = mu * m
            For k = 1 To lb
                x2 = x1 * k
                y1.real = Math.Cos(x2)
                y1.imag = 0.0 - Math.Sin(x2)
                y.real = y.real + b(k) * y1.real
                y.imag = y.imag + b(k) * y1.imag
            Next

            ' Starting at 1.0 stands in for a(0), which second_coefgen always normalises to 1.
            yout.real = 1.0
            yout.imag = 0.0
            For k = 1 To la
                x2 = x1 * k
                y1.real = Math.Cos(x2)
                y1.imag = 0.0 - Math.Sin(x2)
                yout.real = yout.real + a(k) * y1.real
                yout.imag = yout.imag + a(k) * y1.imag
            Next
            den = yout.real * yout.real + yout.imag * yout.imag

            ' Complex division done as B times the conjugate of A, divided by |A|². A zero
            ' denominator yields Infinity or NaN rather than an exception.
            h(i).real = (y.real * yout.real + y.imag * yout.imag) / den
            h(i).imag = (y.imag * yout.real - y.real * yout.imag) / den
        Next
    End Sub

    ''' <summary>
    ''' Builds normalised second-order coefficients at 192 kHz. Arrays are reference types, so
    ''' writing aa and bb changes the caller's arrays even though they are passed ByVal.
    ''' </summary>
    Sub second_coefgen(ByVal type As Integer, ByVal f0 As Double, ByVal Q As Double, ByVal dBgain As Double, ByVal aa As Double(), ByVal bb As Double())
        Dim b0 As Double
        Dim b1 As Double
        Dim b2 As Double
        Dim a0 As Double
        Dim a1 As Double
        Dim a2 As Double
        Dim w0 As Double
        Dim alpha As Double
        Dim amp As Double

        w0 = 2 * Math.PI * f0 / 192000.0
        alpha = Math.Sin(w0) / (2.0 * Q)
        ' amp is 10^(gain/40), the square root of the linear gain: +6 dB gives about 1.41.
        amp = 10.0 ^ (dBgain / 40.0)
        ' The cases are allpass, high-pass, low-pass, peaking, low-shelf and high-shelf. Any other
        ' type leaves every coefficient 0, and dividing by a0 = 0 then fills the arrays with NaN.
        Select Case type
            Case 0
                b0 = 1.0 - alpha
                b1 = -2.0 * Math.Cos(w0)
                b2 = 1.0 + alpha
                a0 = 1.0 + alpha
                a1 = -2.0 * Math.Cos(w0)
                a2 = 1.0 - alpha
            Case 1
                b0 = (1.0 + Math.Cos(w0)) / 2.0
                b1 = -(1.0 + Math.Cos(w0))
                b2 = (1.0 + Math.Cos(w0)) / 2.0
                a0 = 1.0 + alpha
                a1 = -2.0 * Math.Cos(w0)
                a2 = 1.0 - alpha

            Case 2
                b0 = (1.0 - Math.Cos(w0)) / 2.0
                b1 = 1.0 - Math.Cos(w0)
                b2 = (1.0 - Math.Cos(w0)) / 2.0
                a0 = 1.0 + alpha
                a1 = -2.0 * Math.Cos(w0)
                a2 = 1.0 - alpha
            Case 3
                b0 = 1.0 + alpha * amp
                b1 = -2.0 * Math.Cos(w0)
                b2 = 1.0 - alpha * amp
                a0 = 1.0 + alpha / amp
                a1 = -2.0 * Math.Cos(w0)
                a2 = 1.0 - alpha / amp
            Case 4
                b0 = amp * ((amp + 1.0) - (amp - 1.0) * Math.Cos(w0) + 2.0 * Math.Sqrt(amp) * alpha)
                b1 = 2.0 * amp * ((amp - 1.0) - (amp + 1.0) * Math.Cos(w0))
                b2 = amp * ((amp + 1.0) - (amp - 1.0) * Math.Cos(w0) - 2.0 * Math.Sqrt(amp) * alpha)
                a0 = (amp + 1.0) + (amp - 1.0) * Math.Cos(w0) + 2.0 * Math.Sqrt(amp) * alpha
                a1 = -2.0 * ((amp - 1.0) + (amp + 1.0) * Math.Cos(w0))
                a2 = (amp + 1.0) + (amp - 1.0) * Math.Cos(w0) - 2.0 * Math.Sqrt(amp) * alpha
            Case 5
                b0 = amp * ((amp + 1.0) + (amp - 1.0) * Math.Cos(w0) + 2.0 * Math.Sqrt(amp) * alpha)
                b1 = -2.0 * amp * ((amp - 1.0) + (amp + 1.0) * Math.Cos(w0))
                b2 = amp * ((amp + 1.0) + (amp - 1.0) * Math.Cos(w0) - 2.0 * Math.Sqrt(amp) * alpha)
                a0 = (amp + 1.0) - (amp - 1.0) * Math.Cos(w0) + 2.0 * Math.Sqrt(amp) * alpha
                a1 = 2.0 * ((amp - 1.0) - (amp + 1.0) * Math.Cos(w0))
                a2 = (amp + 1.0) - (amp - 1.0) * Math.Cos(w0) - 2.0 * Math.Sqrt(amp) * alpha
        End Select

        ' Dividing everything by a0 makes aa(0) exactly 1, which freqz relies on.
        aa(0) = 1.0
        aa(1) = a1 / a0
        aa(2) = a2 / a0
        bb(0) = b0 / a0
        bb(1) = b1 / a0
        bb(2) = b2 / a0

    End Sub


    ''' <summary>
    ''' Toggles bypass for one EQ group (the button's Tag), updates the button's caption, tooltip
    ''' and reset button, then sets every bypass checkbox in the range EQoffset to EQoffset+EQcnt-1.
    ''' </summary>
    Private Sub BypassEQ_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s As Button = CType(BypassEQArray(sender.tag), Button)
        Dim cb As CheckBox
        If BypassEQFlag(sender.tag) = True Then
            BypassEQFlag(sender.tag) = False
            s.Text = "Bypass all EQ"
            ' The tooltips read "flatten the frequency response of each EQ band" and "restore the
            ' frequency response of each EQ band".
            HelpTool.SetToolTip(s, "拉平每段均衡器的频率响应")
            ResetEQArray(sender.tag).enabled = True
        Else
            BypassEQFlag(sender.tag) = True
            s.Text = "Open all EQ"
            HelpTool.SetToolTip(s, "恢复每段均衡器的频率响应")
            ResetEQArray(sender.tag).enabled = False
        End If
        For k As Integer = 0 To EQcnt - 1 Step 1
            cb = BypassArray.Item(k + EQoffset)
            ' Sleeps N4 ms before each checkbox, and again after each one for Tag 8, on the UI
            ' thread, so the form freezes for at least EQcnt×N4 ms.
            Thread.Sleep(N4)
            ' Setting Checked to the value it already has raises no CheckedChanged event.
            cb.Checked = BypassEQFlag(sender.tag)
            If sender.tag = 8 Then
                Thread.Sleep(N4)
            End If
        Next
    End Sub


#End Region

#Region "music"


    ''' <summary>
    ''' Both radio buttons share this handler, and CheckedChanged fires for the one turning off as
    ''' well as the one turning on, so each switch sends code 70 twice, once with each button's Tag.
    ''' </summary>
    Private Sub MusicInput1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicInput1.CheckedChanged, MusicInput2.CheckedChanged
        CommandSend(7, 70, sender.tag)
    End Sub

    Private Sub MusicInputGain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicInputGain.SelectedIndexChanged
        CommandSend(7, 71, MusicInputGain.SelectedIndex)
        ' Keeps RxBuf(675) equal to the gain index just sent.
        RxBuf(675) = CByte(MusicInputGain.SelectedIndex)
    End Sub


    ''' <summary>
    ''' Only counts ticks; the count is never reset here.
    ''' </summary>
    Private Sub MouseDragTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.MouseDragTimer_cnt = Me.MouseDragTimer_cnt + 1
    End Sub
#End Region


End Class
