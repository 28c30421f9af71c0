' SaveControlPara reads the current state of the form's controls and writes each setting into the
' shared RxBuf buffer at a fixed address, returning early while InitControl is set. WorkMode
' switches between two address layouts: mode 1 uses literal addresses or shifts a base by one or
' two, and other modes use bases such as MainOffset, CenOffset, SubOffset, SurOffset and
' SubMuteAddr. Parallel control collections (limiter, bypass/type/gain/frequency/Q, delay) are
' walked by index, and their base addresses come from AttTimeIndex, BypassIndex, FreqIndex and
' DelayIndex1, so those tables and offsets must be filled before the call. Many list selections
' are stored reversed as Items.Count - 1 - SelectedIndex, 16-bit values are split low byte then
' high byte, and on/off or phase states become 1 or 0.
Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    Public Sub SaveControlPara()
        ' Nothing is written while InitControl is true, so RxBuf keeps whatever it held before.
        If InitControl Then Exit Sub
        ' These first five slots take the raw feedback selections and mic trackbar values without
        ' any reversal.
        RxBuf(1) = FeedBack.SelectedIndex
        RxBuf(2) = FeedBack2.SelectedIndex
        RxBuf(3) = MicHpfTrabar.Value
        RxBuf(4) = Mic2HpfTrabar.Value
        RxBuf(5) = MicBassTrabar.Value

        Dim I0, I1, I2, start, index1, bodyIndex, I As Integer
        Dim freqSel, qAddr As Integer
        Dim CenAddr, SubAddr, SurAddr, MainAddr As Integer
        Dim strLen, temp As Integer
        '<<<<<<<<<<<<<<<<<<<<Compressor>>>>>>>>>>>>>>>>>>>>>>
        I0 = 0
        ' Each limiter stores five fields spaced strLen (2) apart from its AttTimeIndex base:
        ' attack, decay, knee, ratio and threshold. In mode 1, every limiter except 0 and 5 is
        ' shifted up by one.
        For I = I0 To LimiterThredholdArray.Count - 1
            strLen = 2
            start = AttTimeIndex(I)
            If WorkMode = 1 And I <> 0 And I <> 5 Then start = start + 1
            ' Reversed index: with 10 attack items and index 0 selected, the stored value is 9.
            RxBuf(start) = LimiterAttTimeArray(I).Items.Count - 1 - LimiterAttTimeArray(I).SelectedIndex
            RxBuf(start + 1 * strLen) = LimiterDecTimeArray(I).Items.Count - 1 - LimiterDecTimeArray(I).SelectedIndex
            ' Knee and threshold are reversed against fixed constants rather than the item count,
            ' so selected index 0 stores 98 and 34 respectively.
            RxBuf(start + 2 * strLen) = 98 - LimiterKneeTimeArray(I).SelectedIndex
            RxBuf(start + 3 * strLen) = LimiterRatioTimeArray(I).Items.Count - 1 - LimiterRatioTimeArray(I).SelectedIndex
            RxBuf(start + 4 * strLen) = 34 - LimiterThredholdArray(I).SelectedIndex
        Next I
        '<<<<<<<<<<<<<<<<<<<<<<Limiter Bypass>>>>>>>>>>>>>>>>>>>>
        If WorkMode = 1 Then
            ' Only entry 0 of BypassIndex and FreqIndex depends on the mode. The other group bases
            ' are used as already set.
            BypassIndex(0) = &H115
            FreqIndex(0) = &H146
        Else
            BypassIndex(0) = &H10E
            FreqIndex(0) = &H138
        End If
        I0 = 0
        ' The flat band index I1 is split into nine consecutive groups of 7, 15, 3, 7, 7, 5, 7, 15
        ' and 3 bands. I2 is the position within the group, bodyIndex is the group size, and
        ' index1 selects the group's base addresses. For example, I1 = 10 gives I2 = 3, bodyIndex
        ' = 15 and index1 = 1.
        For I1 = I0 To BypassArray.Count - 1
            If I1 < 7 Then
                I2 = I1
                bodyIndex = 7
                index1 = 0
            ElseIf I1 < 22 Then
                I2 = I1 - 7
                bodyIndex = 15
                index1 = 1
            ElseIf I1 < 25 Then
                I2 = I1 - 22
                bodyIndex = 3
                index1 = 2
            ElseIf I1 < 32 Then
                I2 = I1 - 25
                bodyIndex = 7
                index1 = 3
            ElseIf I1 < 39 Then
                I2 = I1 - 32
                bodyIndex = 7
                index1 = 4
            ElseIf I1 < 44 Then
                I2 = I1 - 39
                bodyIndex = 5
                index1 = 5
            ElseIf I1 < 51 Then
                I2 = I1 - 44
                bodyIndex = 7
                index1 = 6
            ElseIf I1 < 66 Then
                I2 = I1 - 51
                bodyIndex = 15
                index1 = 7
            Else
                I2 = I1 - 66
                bodyIndex = 3
                index1 = 8
            End If
            strLen = 1
            If index1 = 0 Or index1 = 1 Or index1 = 7 Then strLen = 2 ' 2 Bit
            ' Each group holds its bypass flags, then its types, then its gains in blocks of
            ' bodyIndex*strLen. For I1 = 10 with strLen 2, this gives BypassIndex(1)+3, +33 and
            ' +63.
            RxBuf(BypassIndex(index1) + I2) = If(BypassArray.Item(I1).Checked, 1, 0)
            RxBuf(BypassIndex(index1) + bodyIndex * strLen + I2) = TypeArray(I1).SelectedIndex
            ' Gain is reversed against 180, so index 0 stores 180.
            RxBuf(BypassIndex(index1) + bodyIndex * strLen * 2 + I2) = 180 - GainArray(I1).SelectedIndex
            ' With freqSel at 0, the frequency address reduces to FreqIndex(index1) + I2*2, giving
            ' each band a two-byte slot.
            freqSel = 0
            temp = FreqArray(I1).Items.Count - 1 - FreqArray(I1).SelectedIndex
            RxBuf(FreqIndex(index1) + bodyIndex * freqSel + I2 * 2) = temp And &HFF
            RxBuf(FreqIndex(index1) + bodyIndex * freqSel + I2 * 2 + 1) = (temp >> 8) And &HFF ' Hi Byte
            ' The default Q block follows two bodyIndex*strLen blocks, for example 60 for group 1.
            ' Group 0 uses a fixed mode-dependent offset, and group 7 takes 15 off its 60 to land
            ' at 45.
            qAddr = bodyIndex * strLen * 2 ' Q address
            If index1 = 0 Then
                If WorkMode = 1 Then qAddr = &H15 Else qAddr = &H1C ' Music HPF Q
            ElseIf index1 = 7 Then
                qAddr = qAddr - 15
            End If
            ' Q is reversed against the length of EQ_QTab instead of the combo's item count.
            RxBuf(FreqIndex(index1) + qAddr + I2) = EQ_QTab.Length - 1 - QArray(I1).SelectedIndex
        Next I1
        '<<<<<<<<<<<<<<<<<<<<<<< ^ DELAY Time address >>>>>>>>>>>>>>>>>>>>>>
        For I0 = 0 To 5
            ' Six channel delays are each stored as a two-byte value at DelayIndex1, and mode 1
            ' moves each one up by two.
            start = DelayIndex1(I0)
            If WorkMode = 1 Then start = start + 2
            temp = DelayArray(I0).Items.Count - 1 - DelayArray(I0).SelectedIndex
            RxBuf(start) = temp And &HFF              'Delay Lo Byte
            RxBuf(start + 1) = (temp >> 8) And &HFF   'Delay Hi Byte
        Next I0
        '<<<<<<<<<<<<<<<<<<<<< ^ Channel Address >>>>>>>>>>>>>>>>>>>>
        ' Music HPF, HPF slope address
        If WorkMode = 1 Then index1 = &H10D Else index1 = &H10C
        If WorkMode = 1 Then I2 = &H10B Else I2 = &H10A

        ' Crossover frequency combos (music, main, centre, sub, surround, echo and reverb filters)
        ' are stored reversed, while slope selections are stored as the raw index.
        RxBuf(index1) = MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex
        RxBuf(I2) = MusicHpfSlope.SelectedIndex

        ' Music Bass address
        If WorkMode = 1 Then index1 = &H163 Else index1 = &H162
        RxBuf(index1) = MusicBassTrabar.Value
        ' Main Music Volume address
        If WorkMode = 1 Then MainAddr = &H165 Else MainAddr = MainOffset
        ' Each output channel uses a block of value/phase pairs on even offsets: music, mic, echo
        ' and reverb. A phase byte is 1 only when the phase control shows "-".
        RxBuf(MainAddr) = MainMusicVolTrabar.Value
        RxBuf(MainAddr + 2) = If(MainMusicVolPhase.Text = "-", 1, 0)  'Music phase address
        RxBuf(MainAddr + 4) = MainMicVolTrabar.Value                    ' Mic Volume
        RxBuf(MainAddr + 6) = If(MainMicVolPhase.Text = "-", 1, 0)    ' Mic phase address
        RxBuf(MainAddr + 8) = MainEchoVolTrabar.Value                'Echo volume address
        RxBuf(MainAddr + 10) = If(MainEchoVolPhase.Text = "-", 1, 0)         ' Echo ph address
        RxBuf(MainAddr + 12) = MainRevVolTrabar.Value                  'Rev Volume address
        RxBuf(MainAddr + 14) = If(MainRevVolPhase.Text = "-", 1, 0)         ' Rev ph address

        ' main Hpf Hpf slope address
        If WorkMode = 1 Then index1 = &H175 Else index1 = &H174
        If WorkMode = 1 Then I2 = &H177 Else I2 = &H176
        RxBuf(index1) = MainHpf.Items.Count - 1 - MainHpf.SelectedIndex
        RxBuf(I2) = MainHpfSlope.SelectedIndex

        '<<<<<<<<<<<<<<<<<<<<<<< Mute Flag >>>>>>>>>>>>>>>>>>>>>>>>
        RxBuf(AttTimeIndex(2) - 2) = If(MainMuteL.BackColor = Color.Red, 1, 0)
        RxBuf(AttTimeIndex(2) - 1) = If(MainMuteR.BackColor = Color.Red, 1, 0)

        ' cen Music Volume
        If WorkMode = 1 Then CenAddr = &H1FA Else CenAddr = CenOffset
        RxBuf(CenAddr) = CenMusicVolTrabar.Value
        RxBuf(CenAddr + 2) = If(CenMusicVolPhase.Text = "-", 1, 0)    ' music
        RxBuf(CenAddr + 4) = CenMicVolTrabar.Value                    ' Mic Volume
        RxBuf(CenAddr + 6) = If(CenMicVolPhase.Text = "-", 1, 0)      ' mic
        RxBuf(CenAddr + 8) = CenEchoVolTrabar.Value                ' Echo volume
        RxBuf(CenAddr + 10) = If(CenEchoVolPhase.Text = "-", 1, 0)    ' Echo ph 
        RxBuf(CenAddr + 12) = CenRevVolTrabar.Value                  ' Rev Volume
        RxBuf(CenAddr + 14) = If(CenRevVolPhase.Text = "-", 1, 0)    ' Rev ph 

        ' The centre mute uses this address in both modes, unlike the rest of the centre block.
        RxBuf(&H209) = If(CenMute.BackColor = Color.Red, 1, 0)

        ' Cen Hpf Hpf slope address
        If WorkMode = 1 Then
            ' Centre HPF and slope are placed a few bytes below limiter 1's base. Mode 1 puts them
            ' one byte higher than the other mode, which matches limiter 1's own shift by one.
            index1 = AttTimeIndex(1) - 3
            I2 = AttTimeIndex(1) - 1
        Else
            index1 = AttTimeIndex(1) - 4
            I2 = AttTimeIndex(1) - 2
        End If
        RxBuf(index1) = CenHpf.Items.Count - 1 - CenHpf.SelectedIndex
        RxBuf(I2) = CenHpfSlope.SelectedIndex


        ' Sub Music Volume
        If WorkMode = 1 Then SubAddr = &H1B8 Else SubAddr = SubOffset
        RxBuf(SubAddr) = SubMusicVolTrabar.Value
        RxBuf(SubAddr + 2) = If(SubMusicVolPhase.Text = "-", 1, 0)    ' music
        RxBuf(SubAddr + 4) = SubMicVolTrabar.Value                    ' Mic Volume
        RxBuf(SubAddr + 6) = If(SubMicVolPhase.Text = "-", 1, 0)      ' mic
        ' The sub mute flag has its own address, and the sub filter fields after it are all placed
        ' relative to that address.
        RxBuf(SubMuteAddr) = If(SubMute.BackColor = Color.Red, 1, 0)

        ' Sub LPF Lpf address
        If WorkMode = 1 Then
            ' In mode 1 the sub LPF fields step by 2 from the mute address; in the other mode they
            ' step by 2 starting one byte lower, for example +1, +3, +5 instead of +2, +4, +6.
            index1 = SubMuteAddr + 2
            I2 = SubMuteAddr + 4
            bodyIndex = SubMuteAddr + 6
        Else
            index1 = SubMuteAddr + 1
            I2 = SubMuteAddr + 3
            bodyIndex = SubMuteAddr + 5
        End If
        RxBuf(index1) = SubLpf.Items.Count - 1 - SubLpf.SelectedIndex
        ' Sub filter Q is reversed against 23, so index 0 stores 23.
        RxBuf(I2) = 23 - SubLpfQ.SelectedIndex
        RxBuf(bodyIndex) = SubLpfSlope.SelectedIndex  ' LPF Slope

        ' Sub Hpf address
        If WorkMode = 1 Then
            index1 = SubMuteAddr + 8
            I2 = SubMuteAddr + 10
            bodyIndex = SubMuteAddr + 12
        Else
            index1 = SubMuteAddr + 7
            I2 = SubMuteAddr + 9
            bodyIndex = SubMuteAddr + 11
        End If
        RxBuf(index1) = SubHpf.Items.Count - 1 - SubHpf.SelectedIndex
        RxBuf(I2) = 23 - SubHpfQ.SelectedIndex
        RxBuf(bodyIndex) = SubHpfSlope.SelectedIndex  ' HPF Slope

        ' Sur Music Volume
        If WorkMode = 1 Then SurAddr = &H248 Else SurAddr = SurOffset
        RxBuf(SurAddr) = SurMusicVolTrabar.Value
        RxBuf(SurAddr + 2) = If(SurMusicVolPhase.Text = "-", 1, 0)    ' music
        RxBuf(SurAddr + 4) = SurMicVolTrabar.Value                    ' Mic Volume
        RxBuf(SurAddr + 6) = If(SurMicVolPhase.Text = "-", 1, 0)      ' mic
        RxBuf(SurAddr + 8) = SurEchoVolTrabar.Value                 'Echo volume
        RxBuf(SurAddr + 10) = If(SurEchoVolPhase.Text = "-", 1, 0)    ' Echo ph
        RxBuf(SurAddr + 12) = SurRevVolTrabar.Value                  ' Rev Volume
        RxBuf(SurAddr + 14) = If(SurRevVolPhase.Text = "-", 1, 0)    ' Rev ph

        ' Sur Hpf Hpf slope address
        If WorkMode = 1 Then
            ' Surround HPF, its slope and both surround mute flags are placed just below limiter
            ' 3's base address.
            index1 = AttTimeIndex(3) - 5
            I2 = AttTimeIndex(3) - 3
        Else
            index1 = AttTimeIndex(3) - 6
            I2 = AttTimeIndex(3) - 4
        End If
        RxBuf(index1) = SurHpf.Items.Count - 1 - SurHpf.SelectedIndex
        RxBuf(I2) = SurHpfSlope.SelectedIndex  ' HPF Slope
        RxBuf(AttTimeIndex(3) - 2) = If(SurMuteL.BackColor = Color.Red, 1, 0)
        RxBuf(AttTimeIndex(3) - 1) = If(SurMuteR.BackColor = Color.Red, 1, 0)

        '<<<<<<<<<<<<<<<<<<<<<<<< Echo >>>>>>>>>>>>>>>>>>>>>>>>
        RxBuf(199) = EchoVolTrabar.Value
        RxBuf(200) = If(EchoVolPhase.Text = "-", 1, 0)  ' Echo Phase
        RxBuf(201) = EchoDirectVolTrabar.Value
        RxBuf(202) = If(EchoDirectVolPhase.Text = "-", 1, 0)  ' Echo Direct Phase

        ' The lock byte is 2 when the button reads "LR Unlock" and 0 for any other text.
        RxBuf(203) = If(EchoLRLock.Text = "LR Unlock", 2, 0)
        RxBuf(204) = EchoRepeatL.Items.Count - 1 - EchoRepeatL.SelectedIndex
        RxBuf(205) = EchoRepeatR.Items.Count - 1 - EchoRepeatR.SelectedIndex

        RxBuf(206) = If(EchoPhaseL.Text = "-", 1, 0)    ' L Phase
        RxBuf(207) = If(EchoPhaseR.Text = "-", 1, 0)    ' R Phase

        ' The left and right echo delays are two-byte values four bytes apart. Pre-delay and the
        ' filters then follow as single bytes from EchoDelayAddr+8.
        temp = EchoDelayL.Items.Count - 1 - EchoDelayL.SelectedIndex
        RxBuf(EchoDelayAddr) = temp And &HFF
        RxBuf(EchoDelayAddr + 1) = (temp >> 8) And &HFF
        temp = EchoDelayR.Items.Count - 1 - EchoDelayR.SelectedIndex
        RxBuf(EchoDelayAddr + 4) = temp And &HFF
        RxBuf(EchoDelayAddr + 5) = (temp >> 8) And &HFF

        RxBuf(EchoDelayAddr + 8) = EchoPreDelayL.Items.Count - 1 - EchoPreDelayL.SelectedIndex
        RxBuf(EchoDelayAddr + 9) = EchoPreDelayR.Items.Count - 1 - EchoPreDelayR.SelectedIndex

        RxBuf(EchoDelayAddr + 11) = EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex
        RxBuf(EchoDelayAddr + 10) = EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex

        '<<<<<<<<<<<<<<<<<<<<< Reverb Input >>>>>>>>>>>>>>>>>>>>
        RxBuf(RevOffset) = RevVolTrabar.Value      ' Rev Volume
        RxBuf(240) = If(RevVolPhase.Text = "-", 1, 0)    'Rev Phase
        RxBuf(241) = RevDirectVolTrabar.Value      'Rev Direct volume
        RxBuf(242) = If(RevDirectVolPhase.Text = "-", 1, 0)   'Rev Direct Phase

        RxBuf(243) = RevHpf.Items.Count - 1 - RevHpf.SelectedIndex
        RxBuf(244) = RevLpf.Items.Count - 1 - RevLpf.SelectedIndex
        RxBuf(245) = RevPreDelay.Items.Count - 1 - RevPreDelay.SelectedIndex
        RxBuf(246) = RevTime.Items.Count - 1 - RevTime.SelectedIndex

        '<<<<<<<<<<<<<<<<<<<<<< System >>>>>>>>>>>>>>>>>>>>>>>>
        RxBuf(SysOffset) = WorkMode
        RxBuf(668) = MusicStVolTb.Value
        RxBuf(669) = MicStVolTb.Value
        RxBuf(670) = EffectStVolTb.Value
        RxBuf(671) = MusicMaxVolTb.Value
        RxBuf(672) = MicMaxVolTb.Value
        RxBuf(673) = EffectMaxVolTb.Value
        RxBuf(674) = If(MusicInput1.Checked, 1, 0)
        ' The input gain is stored as the raw selected index.
        RxBuf(675) = MusicInputGain.SelectedIndex
        ' StartPreset is copied as it stands rather than read from a control.
        RxBuf(688) = StartPreset
        RxBuf(689) = MusicVolTrack.Value     ' Music Tracking
        RxBuf(690) = MicVolTrack.Value      ' MIc Tracking
        RxBuf(691) = EffectVolTrack.Value   ' Effect Tracking
    End Sub

End Class
