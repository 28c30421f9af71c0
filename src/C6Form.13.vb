Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the controls back into RxBuf in C6's byte map, the inverse of InitControlData, so a
    ''' preset saved from RxBuf holds what the form shows.
    ''' </summary>
    Public Sub SaveControlPara()
        Dim i, j, k, Base, Offset, Temp As Integer
        ' Base byte of each limiter block, in LimiterAttTimeArray order (index 0 is the mic
        ' limiter). Attack, decay, knee and ratio take Base to Base + 3, and the threshold goes to
        ' Base + 4 unless WorkMode is 2.
        Dim MicLimiterAddressTbl() As Integer = {2, 430, 288, 510, 365}
        Dim ClipperAddressTbl() As Integer = {0, SurOffset, SubOffset, SysOffset, 374}
        ' Start byte of each EQ page. Only the first page moves with WorkMode: 197 in mode 2, 155
        ' otherwise.
        Dim EqAddressTbl() As Integer = {If(WorkMode = 2, 197, 155), 7, 125, 297, 439, 375, 519}
        ' Number of bands on each EQ page. It is the stride between that page's bypass, type,
        ' gain, frequency and Q blocks.
        Dim PageBands() As Integer = {7, 15, 3, 7, 7, 5, 7}

        ' Skipped while the controls are being filled, as in the siblings.
        If InitControl = True Then Exit Sub

        RxBuf(0) = FeedBack.SelectedIndex
        RxBuf(1) = MicHpfTrabar.Value
        For i = 0 To 4
            Base = MicLimiterAddressTbl(i)
            Offset = Base + 4
            ' In WorkMode 2, limiters 1 to 4 move up 5 bytes and their threshold goes to the
            ' ClipperAddressTbl entry. For example, i = 1 writes from 435 and puts the threshold
            ' at SurOffset. ClipperAddressTbl(0) is never read.
            If (WorkMode = 2) And (i >= 1) Then
                Base += 5
                Offset = ClipperAddressTbl(i)
            End If
            ' Bytes are stored reversed against the list index, so index 0 writes the top value.
            ' An attack index of 3 stores 12.
            RxBuf(Base) = 15 - LimiterAttTimeArray(i).SelectedIndex
            RxBuf(Base + 1) = 7 - LimiterDecTimeArray(i).SelectedIndex
            RxBuf(Base + 2) = 98 - LimiterKneeTimeArray(i).SelectedIndex
            RxBuf(Base + 3) = 40 - LimiterRatioTimeArray(i).SelectedIndex
            RxBuf(Offset) = 34 - LimiterThredholdArray(i).SelectedIndex
        Next

        ' Bypass, type, gain, frequency (two bytes, low first) and Q blocks of each EQ page.
        For i = 0 To EQnumber - 1
            ' After this search, k is the highest page whose start EQoffsetTbl(k) is not greater
            ' than the global band index i.
            For k = 6 To 0 Step -1
                If i >= EQoffsetTbl(k) Then Exit For
            Next
            j = PageBands(k)
            Base = EqAddressTbl(k)
            ' m is the band's position within its page.
            Dim m As Integer = i - EQoffsetTbl(k)
            ' For j = 7 and m = 2, bypass goes to Base + 2, type to Base + 9, gain to Base + 16,
            ' frequency to Base + 25 and 26, and Q to Base + 37. The frequency block takes 2j
            ' bytes, which is why Q starts at 5j.
            RxBuf(Base + m) = If(BypassArray(i).Checked, 1, 0)
            RxBuf(Base + j + m) = TypeArray(i).SelectedIndex
            RxBuf(Base + j * 2 + m) = 180 - GainArray(i).SelectedIndex
            ' A reversed frequency index of 300 (0x12C) is stored as low byte 44 and high byte 1.
            Temp = FreqArray(i).Items.Count - 1 - FreqArray(i).SelectedIndex
            RxBuf(Base + j * 3 + m * 2) = Temp And &HFF
            RxBuf(Base + j * 3 + m * 2 + 1) = (Temp >> 8) And &HFF
            RxBuf(Base + j * 5 + m) = (EQ_QTab.Length - 1) - QArray(i).SelectedIndex
        Next
        RxBuf(EchoOffset) = MicBassTrabar.Value

        ' In WorkMode 2 each output's mixer uses a fixed address. Otherwise it uses the output's
        ' offset variable.
        Offset = If(WorkMode = 2, 275, MainOffset)
        SaveMix(Offset, MainMusicVolTrabar, MainMusicVolPhase, MainMicVolTrabar, MainMicVolPhase, MainEchoVolTrabar, MainEchoVolPhase, MainRevVolTrabar, MainRevVolPhase, "-")
        ' Start bytes of the six output delays, in DelayArray order. Each delay takes two bytes,
        ' low byte first.
        Dim TrimAddressTbl() As Integer = If(WorkMode = 2, New Integer() {284, 286, 424, 350, 506, 508}, New Integer() {270, 272, 414, 344, 490, 492})
        For i = 0 To 5
            Temp = DelayArray(i).Items.Count - 1 - DelayArray(i).SelectedIndex
            RxBuf(TrimAddressTbl(i)) = Temp And &HFF
            RxBuf(TrimAddressTbl(i) + 1) = (Temp >> 8) And &HFF
        Next
        RxBuf(If(WorkMode = 2, 239, 153)) = MainHpf.Items.Count - 1 - MainHpf.SelectedIndex
        RxBuf(If(WorkMode = 2, 154, 152)) = MainHpfSlope.SelectedIndex
        ' A red mute button is stored as 1, the same colour test OutMute_Click toggles.
        RxBuf(274) = If(MainMuteL.BackColor = Color.Red, 1, 0)
        RxBuf(275) = If(MainMuteR.BackColor = Color.Red, 1, 0)

        Offset = If(WorkMode = 2, 415, CenOffset)
        SaveMix(Offset, CenMusicVolTrabar, CenMusicVolPhase, CenMicVolTrabar, CenMicVolPhase, CenEchoVolTrabar, CenEchoVolPhase, CenRevVolTrabar, CenRevVolPhase, "-")
        RxBuf(413) = If(CenMute.BackColor = Color.Red, 1, 0)
        RxBuf(If(WorkMode = 2, 428, 426)) = CenHpf.Items.Count - 1 - CenHpf.SelectedIndex
        RxBuf(If(WorkMode = 2, 429, 427)) = CenHpfSlope.SelectedIndex

        Offset = If(WorkMode = 2, 346, SubOffset)
        ' The sub block has no echo or reverb sends. Its mic phase sits at Offset + 6 rather than
        ' Offset + 4.
        RxBuf(Offset + 1) = SubMusicVolTrabar.Value
        RxBuf(Offset + 2) = If(SubMusicVolPhase.Text = "-", 1, 0)
        RxBuf(Offset + 3) = SubMicVolTrabar.Value
        RxBuf(Offset + 6) = If(SubMicVolPhase.Text = "-", 1, 0)
        RxBuf(346) = If(SubMute.BackColor = Color.Red, 1, 0)
        ' LPF frequency, Q and slope go to Offset to Offset + 2, and the HPF set goes to Offset +
        ' 6 to Offset + 8. Q is stored as 23 minus the index.
        Offset = If(WorkMode = 2, 356, 353)
        RxBuf(Offset) = SubLpf.Items.Count - 1 - SubLpf.SelectedIndex
        RxBuf(Offset + 1) = 23 - SubLpfQ.SelectedIndex
        RxBuf(Offset + 2) = SubLpfSlope.SelectedIndex
        RxBuf(Offset + 6) = SubHpf.Items.Count - 1 - SubHpf.SelectedIndex
        RxBuf(Offset + 7) = 23 - SubHpfQ.SelectedIndex
        RxBuf(Offset + 8) = SubHpfSlope.SelectedIndex

        ' The surround phase bytes read the other way round: nonzero shows "+".
        Offset = If(WorkMode = 2, 496, SurOffset)
        ' Passing "+" makes SaveMix write 1 when a surround phase button shows "+".
        SaveMix(Offset, SurMusicVolTrabar, SurMusicVolPhase, SurMicVolTrabar, SurMicVolPhase, SurEchoVolTrabar, SurEchoVolPhase, SurRevVolTrabar, SurRevVolPhase, "+")
        RxBuf(If(WorkMode = 2, 505, 494)) = SurHpf.Items.Count - 1 - SurHpf.SelectedIndex
        RxBuf(If(WorkMode = 2, 147, 146)) = SurHpfSlope.SelectedIndex
        RxBuf(495) = If(SurMuteL.BackColor = Color.Red, 1, 0)
        RxBuf(496) = If(SurMuteR.BackColor = Color.Red, 1, 0)

        ' The lock byte is 2 when the button reads "LR Unlock", and 0 for any other text.
        RxBuf(112) = If(EchoLRLock.Text = "LR Unlock", 2, 0)
        RxBuf(98) = EchoVolTrabar.Value
        RxBuf(99) = If(EchoVolPhase.Text = "-", 1, 0)
        RxBuf(106) = EchoDirectVolTrabar.Value
        RxBuf(107) = If(EchoDirectVolPhase.Text = "-", 1, 0)
        RxBuf(120) = EchoRepeatL.Items.Count - 1 - EchoRepeatL.SelectedIndex
        RxBuf(121) = EchoRepeatR.Items.Count - 1 - EchoRepeatR.SelectedIndex
        ' Echo delays, like output delays, are two bytes with the low byte first.
        Temp = EchoDelayL.Items.Count - 1 - EchoDelayL.SelectedIndex
        RxBuf(116) = Temp And &HFF
        RxBuf(117) = (Temp >> 8) And &HFF
        Temp = EchoDelayR.Items.Count - 1 - EchoDelayR.SelectedIndex
        RxBuf(118) = Temp And &HFF
        RxBuf(119) = (Temp >> 8) And &HFF
        RxBuf(108) = EchoPreDelayL.Items.Count - 1 - EchoPreDelayL.SelectedIndex
        RxBuf(110) = EchoPreDelayR.Items.Count - 1 - EchoPreDelayR.SelectedIndex
        RxBuf(122) = If(EchoPhaseL.Text = "-", 1, 0)
        RxBuf(123) = If(EchoPhaseR.Text = "-", 1, 0)
        RxBuf(RevOffset) = EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex
        RxBuf(124) = EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex
        RxBuf(144) = RevVolTrabar.Value
        RxBuf(145) = If(RevVolPhase.Text = "-", 1, 0)
        RxBuf(240) = RevDirectVolTrabar.Value
        RxBuf(241) = If(RevDirectVolPhase.Text = "-", 1, 0)
        RxBuf(148) = RevHpf.Items.Count - 1 - RevHpf.SelectedIndex
        RxBuf(149) = RevLpf.Items.Count - 1 - RevLpf.SelectedIndex
        RxBuf(163) = RevPreDelay.Items.Count - 1 - RevPreDelay.SelectedIndex
        RxBuf(167) = RevTime.Items.Count - 1 - RevTime.SelectedIndex

        ' The system block starts at 562: mode, start volumes, maximum volumes, then the music
        ' input.
        RxBuf(562) = WorkMode
        RxBuf(563) = MusicStVolTb.Value
        RxBuf(564) = MicStVolTb.Value
        RxBuf(565) = EffectStVolTb.Value
        RxBuf(566) = MusicMaxVolTb.Value
        RxBuf(567) = MicMaxVolTb.Value
        RxBuf(568) = EffectMaxVolTb.Value
        ' Input 1 is stored as 1 and any other state as 2, never 0.
        RxBuf(569) = If(MusicInput1.Checked, 1, 2)
        RxBuf(OtherOffset) = MusicInputGain.SelectedIndex
        RxBuf(578) = StartPreset
        RxBuf(579) = MusicVolTrack.Value
        RxBuf(580) = MicVolTrack.Value
        RxBuf(581) = EffectVolTrack.Value
    End Sub

    ''' <summary>
    ''' One output's mixer block from Offset: +1 music, +2 its phase, +3 mic, +4 phase, +5 echo, +6
    ''' phase, +7 reverb, +8 phase. A phase byte is 1 when the button shows OnText.
    ''' </summary>
    Private Sub SaveMix(ByVal Offset As Integer, ByVal Music As TrackBar, ByVal MusicPh As Button, ByVal Mic As TrackBar, ByVal MicPh As Button, ByVal Echo As TrackBar, ByVal EchoPh As Button, ByVal Rev As TrackBar, ByVal RevPh As Button, ByVal OnText As String)
        ' The byte at Offset itself is left unchanged. The sub and surround callers store mute or
        ' other values next to this block.
        RxBuf(Offset + 1) = Music.Value
        RxBuf(Offset + 2) = If(MusicPh.Text = OnText, 1, 0)
        RxBuf(Offset + 3) = Mic.Value
        RxBuf(Offset + 4) = If(MicPh.Text = OnText, 1, 0)
        RxBuf(Offset + 5) = Echo.Value
        RxBuf(Offset + 6) = If(EchoPh.Text = OnText, 1, 0)
        RxBuf(Offset + 7) = Rev.Value
        RxBuf(Offset + 8) = If(RevPh.Text = OnText, 1, 0)
    End Sub

End Class
