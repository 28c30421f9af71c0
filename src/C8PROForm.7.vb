' Copies the current settings on the form's controls into RxBuf, placing each value at a fixed
' byte address, so the buffer becomes a byte image of the whole parameter set. The form's state is
' read: WorkMode, which moves many addresses by one or two bytes; AttTimeIndex, BypassIndex,
' FreqIndex and DelayIndex1, which give section bases; and the Main, Cen, Sub, Sur, Rev, Rec and
' Sys offsets. SaveControlPara writes BypassIndex(0) and FreqIndex(0) before the EQ loop reads
' them. Most list settings are stored reversed, as Items.Count - 1 - SelectedIndex, so the first
' list entry gets the highest code.
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    Sub SaveControlPara()
        Dim mm, m, n, i, delayAddr As Integer
        ' While InitControl is True the method returns without touching RxBuf, so nothing in the
        ' buffer changes.
        If InitControl = True Then
            Exit Sub
        End If
        '----------------------Fbk------------------------------------------
        RxBuf(1) = FeedBack.SelectedIndex
        RxBuf(2) = FeedBack2.SelectedIndex
        '---------Mic-HPF---------
        RxBuf(3) = MicHpfTrabar.Value
        RxBuf(4) = Mic2HpfTrabar.Value
        '--------Mic-Bass--------------

        RxBuf(5) = MicBassTrabar.Value
        '----------------Limiter-----------------------

        For i = 0 To LimiterThredholdArray.Count - 1
            ' The five limiter fields of one channel sit two bytes apart: attack at offset, then
            ' decay, knee, ratio and threshold at +2, +4, +6 and +8.
            Dim times As Byte = &H2
            Dim offset As Integer = AttTimeIndex(i)
            ' In WorkMode 1, every limiter block except channels 0 and 5 moves up by one byte.
            If (WorkMode = &H1) And (i <> 0) And (i <> 5) Then offset = offset + 1
            ' Reversed list code: with 10 attack items and item 2 selected, 10 - 1 - 2 = 7 is
            ' stored.
            RxBuf(offset) = LimiterAttTimeArray(i).Items.Count - 1 - LimiterAttTimeArray(i).SelectedIndex
            RxBuf(offset + 1 * times) = LimiterDecTimeArray(i).Items.Count - 1 - LimiterDecTimeArray(i).SelectedIndex
            ' Knee is stored as &H62 minus the index, so index 0 gives &H62 and index 2 gives
            ' &H60.
            RxBuf(offset + 2 * times) = &H62 - LimiterKneeTimeArray(i).SelectedIndex
            RxBuf(offset + 3 * times) = LimiterRatioTimeArray(i).Items.Count - 1 - LimiterRatioTimeArray(i).SelectedIndex
            RxBuf(offset + 4 * times) = &H22 - LimiterThredholdArray(i).SelectedIndex
        Next
        '============Para Tab=========================================
        '++++++++++++++++BypassCon+++++++++++++++++++++++++++++++++++++++++++
        If WorkMode = &H1 Then
            ' Only group 0's bases depend on WorkMode here; the loop below reads BypassIndex(m)
            ' and FreqIndex(m) for every group m.
            BypassIndex(0) = &H115
            FreqIndex(0) = &H146
        Else
            BypassIndex(0) = &H10E
            FreqIndex(0) = &H138
        End If

        For i = 0 To BypassArray.Count - 1
            Dim num, id, times As Integer
            ' Each control index i is split into group m, position id within the group, and group
            ' size num. For example, i = 10 falls in group 1 with id = 3 and num = 15.
            If i < 7 Then
                id = i : num = 7 : m = 0
            ElseIf i < 22 Then
                id = i - 7 : num = 15 : m = 1
            ElseIf i < 25 Then
                id = i - 22 : num = 3 : m = 2
            ElseIf i < 32 Then
                id = i - 25 : num = 7 : m = 3
            ElseIf i < 39 Then
                id = i - 32 : num = 7 : m = 4
            ElseIf i < 44 Then
                id = i - 39 : num = 5 : m = 5
            ElseIf i < 51 Then
                id = i - 44 : num = 7 : m = 6
            ElseIf i < 66 Then
                id = i - 51 : num = 15 : m = 7
            ElseIf i < 69 Then
                id = i - 66 : num = 3 : m = 8
            Else
                id = i - 69 : num = 3 : m = 9
            End If
            times = &H1
            ' Groups 0, 1 and 7 keep their bypass, type and gain tables num*2 bytes apart; the
            ' other groups keep them num bytes apart.
            If (m = 0) Or (m = 1) Or (m = 7) Then times = &H2
            ' For i = 10: bypass goes to BypassIndex(1)+3, type to BypassIndex(1)+33 and gain to
            ' BypassIndex(1)+63.
            RxBuf(BypassIndex(m) + id) = IIf(BypassArray(i).Checked, 1, 0)
            RxBuf(BypassIndex(m) + num * times + id) = TypeArray(i).SelectedIndex
            ' Gain is stored as &HB4 minus the list index, so index 0 is &HB4.
            RxBuf(BypassIndex(m) + num * times * 2 + id) = &HB4 - GainArray(i).SelectedIndex
            Dim tmp As Integer = 0
            Dim freq As Integer = FreqArray(i).Items.Count - 1 - FreqArray(i).SelectedIndex
            ' Because tmp is 0, frequency words start at FreqIndex(m) and take two bytes per
            ' filter, low byte first.
            RxBuf(FreqIndex(m) + num * tmp + id * 2) = freq And &HFF
            RxBuf(FreqIndex(m) + num * tmp + id * 2 + 1) = (freq >> 8) And &HFF

            ' The Q table follows the frequency words. For group 2 it starts at 3*1*2 = 6 bytes
            ' past FreqIndex(2); the largest value, 60, still fits in a Byte.
            Dim index As Byte = num * times * 2
            If (m = 0) Then
                ' Group 0 uses fixed Q offsets instead of the formula: &H15 in WorkMode 1, &H1C
                ' otherwise.
                index = IIf(WorkMode = &H1, &H15, &H1C)
            ElseIf (m = 7) Then
                ' Group 7 would get 15*2*2 = 60; subtracting &HF puts its Q table at 45.
                index = index - &HF
            End If
            ' Q is reversed against the length of EQ_QTab, not the item count of the list.
            RxBuf(FreqIndex(m) + index + id) = EQ_QTab.Length - 1 - QArray(i).SelectedIndex
        Next
        '++++++++++++++++++++Delay++++++++++++++++++++++++++++++++++++++++++++++
        For i = 0 To 5
            ' Six delay channels; in WorkMode 1 each 16-bit delay word sits two bytes higher.
            Dim delayIndex As Integer = IIf(WorkMode = &H1, DelayIndex1(i) + 2, DelayIndex1(i))
            Dim value = DelayArray(i).Items.Count - 1 - DelayArray(i).SelectedIndex
            ' The reversed value is split low byte first: 300 is written as &H2C and then &H01.
            RxBuf(delayIndex) = value And &HFF
            RxBuf(delayIndex + 1) = (value >> 8) And &HFF
        Next
        '++++++++++++Main++++++++++++++++++++++++++
        m = IIf(WorkMode = 1, &H10D, &H10C)
        n = IIf(WorkMode = 1, &H10B, &H10A)
        ' Music HPF frequency and slope sit at &H10C/&H10A, each one byte higher in WorkMode 1.
        RxBuf(m) = MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex
        RxBuf(n) = MusicHpfSlope.SelectedIndex
        delayAddr = IIf(WorkMode = &H1, &H163, &H162)
        RxBuf(delayAddr) = MusicBassTrabar.Value
        '--------------Music--------------------------------

        delayAddr = IIf(WorkMode = &H1, &H165, MainOffset)
        ' delayAddr is reused here as the base of the main mix block. Music, mic, echo and rev
        ' levels go at base +0, +4, +8 and +12, each followed two bytes later by its phase flag.
        RxBuf(delayAddr) = MainMusicVolTrabar.Value
        ' A phase flag is 1 only when the button text is exactly "-"; any other text stores 0.
        RxBuf(delayAddr + 2) = IIf(MainMusicVolPhase.Text <> "-", 0, 1)
        '----------------Mic-------------------------------

        RxBuf(delayAddr + 4) = MainMicVolTrabar.Value
        RxBuf(delayAddr + 6) = IIf(MainMicVolPhase.Text <> "-", 0, 1)
        '--------------------Echo----------------------------------------------

        RxBuf(delayAddr + 8) = MainEchoVolTrabar.Value
        RxBuf(delayAddr + 10) = IIf(MainEchoVolPhase.Text <> "-", 0, 1)
        '------------------------------Rev-------------------------------

        RxBuf(delayAddr + 12) = MainRevVolTrabar.Value
        RxBuf(delayAddr + 14) = IIf(MainRevVolPhase.Text <> "-", 0, 1)
        m = IIf(WorkMode = &H1, &H175, &H174)
        n = IIf(WorkMode = &H1, &H177, &H176)
        RxBuf(m) = MainHpf.Items.Count - 1 - MainHpf.SelectedIndex
        RxBuf(n) = MainHpfSlope.SelectedIndex
        ' Mute flags are 1 only when the button's BackColor is Color.Red. The main L/R mutes take
        ' the two bytes just below AttTimeIndex(2).
        RxBuf(AttTimeIndex(2) - 2) = IIf(MainMuteL.BackColor = Color.Red, &H1, &H0)
        RxBuf(AttTimeIndex(2) - 1) = IIf(MainMuteR.BackColor = Color.Red, &H1, &H0)

        '++++++++++++++++++Center+++++++++++++++++++++++++++++++++
        mm = IIf(WorkMode = &H1, &H1FA, CenOffset)
        '--------------Music--------------------------------

        RxBuf(mm) = CenMusicVolTrabar.Value
        RxBuf(mm + 2) = IIf(CenMusicVolPhase.Text <> "-", 0, 1)
        '----------------Mic-------------------------------

        RxBuf(mm + 4) = CenMicVolTrabar.Value
        RxBuf(mm + 6) = IIf(CenMicVolPhase.Text <> "-", 0, 1)
        '--------------------Echo----------------------------------------------'

        RxBuf(mm + 8) = CenEchoVolTrabar.Value
        RxBuf(mm + 10) = IIf(CenEchoVolPhase.Text <> "-", 0, 1)
        '------------------------------Rev-------------------------------

        RxBuf(mm + 12) = CenRevVolTrabar.Value
        RxBuf(mm + 14) = IIf(CenRevVolPhase.Text <> "-", 0, 1)
        ' The centre mute goes to &H209 in both work modes, unlike the centre levels, whose base
        ' depends on WorkMode.
        RxBuf(&H200 + 9) = IIf(CenMute.BackColor = Color.Red, &H1, &H0)
        ' Centre HPF frequency and slope lie below AttTimeIndex(1), at -4/-2 normally and -3/-1 in
        ' WorkMode 1.
        m = IIf(WorkMode = &H1, AttTimeIndex(1) - 3, AttTimeIndex(1) - 4)
        n = IIf(WorkMode = &H1, AttTimeIndex(1) - 1, AttTimeIndex(1) - 2)
        RxBuf(m) = CenHpf.Items.Count - 1 - CenHpf.SelectedIndex
        RxBuf(n) = CenHpfSlope.SelectedIndex
        '++++++++++++++++++++Sub++++++++++++++++++++
        n = IIf(WorkMode = &H1, &H1B8, SubOffset)
        '------------------Music----------------------------

        RxBuf(n) = SubMusicVolTrabar.Value
        ' The Sub block holds only music and mic levels, so it ends at n + 6.
        RxBuf(n + 2) = IIf(SubMusicVolPhase.Text <> "-", 0, 1)
        '------------------Mic-----------------------------

        RxBuf(n + 4) = SubMicVolTrabar.Value
        RxBuf(n + 6) = IIf(SubMicVolPhase.Text <> "-", 0, 1)
        '--------------------------LPF--------------------

        RxBuf(SubMuteAddr) = IIf(SubMute.BackColor = Color.Red, &H1, &H0)
        ' i is reused as an address. After the mute byte, the six filter bytes take odd offsets
        ' from SubMuteAddr normally and even offsets in WorkMode 1.
        m = IIf(WorkMode = &H1, SubMuteAddr + 2, SubMuteAddr + 1)
        n = IIf(WorkMode = &H1, SubMuteAddr + 4, SubMuteAddr + 3)
        i = IIf(WorkMode = &H1, SubMuteAddr + 6, SubMuteAddr + 5)
        RxBuf(m) = SubLpf.Items.Count - 1 - SubLpf.SelectedIndex
        ' Filter Q is stored as &H17 minus the index.
        RxBuf(n) = &H17 - SubLpfQ.SelectedIndex
        RxBuf(i) = SubLpfSlope.SelectedIndex
        m = IIf(WorkMode = &H1, SubMuteAddr + 8, SubMuteAddr + 7)
        n = IIf(WorkMode = &H1, SubMuteAddr + 10, SubMuteAddr + 9)
        i = IIf(WorkMode = &H1, SubMuteAddr + 12, SubMuteAddr + 11)
        RxBuf(m) = SubHpf.Items.Count - 1 - SubHpf.SelectedIndex
        RxBuf(n) = &H17 - SubHpfQ.SelectedIndex
        RxBuf(i) = SubHpfSlope.SelectedIndex
        '+++++++++++++++++++Sur.++++++++++++++++++++++++++++++++++++++++

        n = IIf(WorkMode = &H1, &H248, SurOffset)
        '------------------Music----------------------------

        RxBuf(n) = SurMusicVolTrabar.Value
        RxBuf(n + 2) = IIf(SurMusicVolPhase.Text <> "-", 0, 1)
        '------------------Mic-----------------------------

        RxBuf(n + 4) = SurMicVolTrabar.Value
        RxBuf(n + 6) = IIf(SurMicVolPhase.Text <> "-", 0, 1)
        '--------------------Echo--------------------

        RxBuf(n + 8) = SurEchoVolTrabar.Value
        RxBuf(n + 10) = IIf(SurEchoVolPhase.Text <> "-", 0, 1)
        '------------------------------Rev-------------------------

        RxBuf(n + 12) = SurRevVolTrabar.Value
        RxBuf(n + 14) = IIf(SurRevVolPhase.Text <> "-", 0, 1)
        ' Surround HPF bytes sit at AttTimeIndex(3) -6/-4, or -5/-3 in WorkMode 1; the two mute
        ' bytes follow at -2 and -1.
        m = IIf(WorkMode = &H1, AttTimeIndex(3) - 5, AttTimeIndex(3) - 6)
        n = IIf(WorkMode = &H1, AttTimeIndex(3) - 3, AttTimeIndex(3) - 4)
        RxBuf(m) = SurHpf.Items.Count - 1 - SurHpf.SelectedIndex
        RxBuf(n) = SurHpfSlope.SelectedIndex
        '----------------------------------

        RxBuf(AttTimeIndex(3) - 2) = IIf(SurMuteL.BackColor = Color.Red, &H1, &H0)
        RxBuf(AttTimeIndex(3) - 1) = IIf(SurMuteR.BackColor = Color.Red, &H1, &H0)
        '-----------------------------EFFECT-----------------------------
        '-------------Echo----------------------------

        RxBuf(&HC7) = EchoVolTrabar.Value
        RxBuf(&HC8) = IIf(EchoVolPhase.Text <> "-", 0, 1)
        '------------Direct------------------------

        RxBuf(&HC9) = EchoDirectVolTrabar.Value
        RxBuf(&HCA) = IIf(EchoDirectVolPhase.Text <> "-", 0, 1)
        '---------------
        '----------------------------------

        RxBuf(&HCB) = IIf(EchoLRLock.Text = "LR Unlock", &H2, &H0)
        RxBuf(&HCC) = EchoRepeatL.Items.Count - 1 - EchoRepeatL.SelectedIndex
        RxBuf(&HCD) = EchoRepeatR.Items.Count - 1 - EchoRepeatR.SelectedIndex
        RxBuf(&HCE) = IIf(EchoPhaseL.Text <> "-", 0, 1)
        RxBuf(&HCF) = IIf(EchoPhaseR.Text <> "-", 0, 1)
        ' The left and right echo delays are 16-bit words, low byte first, at EchoDelayAddr and
        ' EchoDelayAddr+4.
        n = EchoDelayL.Items.Count - 1 - EchoDelayL.SelectedIndex
        RxBuf(EchoDelayAddr) = n And &HFF
        RxBuf(EchoDelayAddr + 1) = (n >> 8) And &HFF
        n = EchoDelayR.Items.Count - 1 - EchoDelayR.SelectedIndex
        RxBuf(EchoDelayAddr + 4) = n And &HFF
        RxBuf(EchoDelayAddr + 5) = (n >> 8) And &HFF
        RxBuf(EchoDelayAddr + 8) = EchoPreDelayL.Items.Count - 1 - EchoPreDelayL.SelectedIndex
        RxBuf(EchoDelayAddr + 9) = EchoPreDelayR.Items.Count - 1 - EchoPreDelayR.SelectedIndex
        ' HPF takes the higher address (+11) and LPF the lower (+10).
        RxBuf(EchoDelayAddr + 11) = EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex
        RxBuf(EchoDelayAddr + 10) = EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex
        '----------------------REV-------------------------------------

        RxBuf(RevOffset) = RevVolTrabar.Value
        ' The reverb volume uses RevOffset, but its phase and the following fields use fixed
        ' addresses &HF0 to &HF6.
        RxBuf(&HF0) = IIf(RevVolPhase.Text <> "-", 0, 1)
        '-------------Direct-------------------

        RxBuf(&HF1) = RevDirectVolTrabar.Value
        RxBuf(&HF2) = IIf(RevDirectVolPhase.Text <> "-", 0, 1)
        RxBuf(&HF3) = RevHpf.Items.Count - 1 - RevHpf.SelectedIndex
        RxBuf(&HF4) = RevLpf.Items.Count - 1 - RevLpf.SelectedIndex
        RxBuf(&HF5) = RevPreDelay.Items.Count - 1 - RevPreDelay.SelectedIndex
        RxBuf(&HF6) = RevTime.Items.Count - 1 - RevTime.SelectedIndex
        '-------------------------------------------------------------------------
        '******************************************
        RxBuf(RecOffset) = RecTrab.Value
        RxBuf(&H2A9) = RecMusicVolTrabar.Value
        RxBuf(&H2AA) = IIf(RecMusicVolPhase.Text <> "-", 0, 1)
        '----------------------------------

        RxBuf(&H2AB) = RecMicVolTrabar.Value
        RxBuf(&H2AC) = IIf(RecMicVolPhase.Text <> "-", 0, 1)
        '----------------------------------

        RxBuf(&H2AD) = RecEchoVolTrabar.Value
        RxBuf(&H2AE) = IIf(RecEchoVolPhase.Text <> "-", 0, 1)
        '----------------------------------

        RxBuf(&H2AF) = RecRevVolTrabar.Value
        RxBuf(&H2B0) = IIf(RecRevVolPhase.Text <> "-", 0, 1)
        ' The current WorkMode is saved at SysOffset, so the buffer records which address layout
        ' it uses.
        RxBuf(SysOffset) = WorkMode
        '--start vol -----
        RxBuf(&H29C) = MusicStVolTb.Value
        RxBuf(&H29D) = MicStVolTb.Value
        RxBuf(&H29E) = EffectStVolTb.Value
        '-------max vol -----
        RxBuf(&H29F) = MusicMaxVolTb.Value
        RxBuf(&H2A0) = MicMaxVolTb.Value
        RxBuf(&H2A1) = EffectMaxVolTb.Value
        ' If none of the three input buttons is checked, &H2A2 keeps the value it had before.
        If (MusicInput1.Checked = True) Then
            RxBuf(&H2A2) = &H0
        ElseIf (MusicInput2.Checked = True) Then
            RxBuf(&H2A2) = &H1
        ElseIf (MusicInput3.Checked = True) Then
            RxBuf(&H2A2) = &H2
        End If ' input gain ---
        RxBuf(&H2A3) = MusicInputGain.SelectedIndex
        '----------PRESET ---------------

        RxBuf(&H2CA) = StartPreset
        '----MCU UI volume track----
        RxBuf(&H2CB) = MusicVolTrack.Value
        RxBuf(&H2CC) = MicVolTrack.Value
        RxBuf(&H2CD) = EffectVolTrack.Value
    End Sub

End Class
