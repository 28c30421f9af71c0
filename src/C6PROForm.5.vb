' Copies the current state of the form's controls into the byte array RxBuf, one parameter per
' fixed or computed offset, so the buffer mirrors the on-screen settings. SaveControlPara writes
' nothing while InitControl is True. Many offsets depend on WorkMode: in mode 1 many blocks move
' up by one or two bytes, and some base addresses are replaced by constants. List selections are
' mostly stored reversed (Items.Count - 1 - SelectedIndex), phase buttons store 1 when their text
' is "-", and mute buttons store 1 when their back colour is red.
Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    Public Sub SaveControlPara()
        Dim i As Integer
        Dim k As Integer
        Dim low As Byte
        Dim index As Integer
        Dim addr As Integer
        Dim slopeAddr As Integer
        Dim M As Byte
        Dim j As Integer
        Dim buf As Byte
        Dim tmp As Object
        Dim tmpindex As Integer
        Dim i2 As Integer

        If InitControl = True Then Exit Sub

        ' The first five entries after index 0 take the two feedback selections and three
        ' track-bar values unchanged; RxBuf(0) is not written here.
        RxBuf(1) = FeedBack.SelectedIndex
        RxBuf(2) = FeedBack2.SelectedIndex
        RxBuf(3) = MicHpfTrabar.Value
        RxBuf(4) = Mic2HpfTrabar.Value
        RxBuf(5) = MicBassTrabar.Value

        'Limiter
        For i = 0 To LimiterThredholdArray.Count - 1
            ' Each limiter's five fields sit two bytes apart from its base: attack, decay, knee,
            ' ratio and threshold at +0, +2, +4, +6 and +8.
            low = 2
            index = AttTimeIndex(i)
            ' In WorkMode 1 every limiter except entries 0 and 5 moves up one byte; for example,
            ' AttTimeIndex(i) = 100 puts attack at 101 and threshold at 109.
            If (WorkMode = 1 And i <> 0 And i <> 5) Then index = index + 1
            RxBuf(index) = LimiterAttTimeArray(i).Items.Count - 1 - LimiterAttTimeArray(i).SelectedIndex
            RxBuf(index + 1 * low) = LimiterDecTimeArray(i).Items.Count - 1 - LimiterDecTimeArray(i).SelectedIndex
            ' Knee and threshold use fixed tops instead of the list count: SelectedIndex 0 stores
            ' 98 and 34, and each step down the list lowers the stored byte by one.
            RxBuf(index + 2 * low) = 98 - LimiterKneeTimeArray(i).SelectedIndex
            RxBuf(index + 3 * low) = LimiterRatioTimeArray(i).Items.Count - 1 - LimiterRatioTimeArray(i).SelectedIndex
            RxBuf(index + 4 * low) = 34 - LimiterThredholdArray(i).SelectedIndex
        Next i

        ' Only group 0's bypass and frequency bases are set here, so the other entries of
        ' BypassIndex and FreqIndex must already hold their addresses.
        If WorkMode = 1 Then
            BypassIndex(0) = 277
            FreqIndex(0) = 326
        Else
            BypassIndex(0) = 270
            FreqIndex(0) = 312
        End If
        ' Each EQ band i maps to a group j, its position i2 inside that group and the group's band
        ' count k. Groups hold 7, 15, 3, 7, 7, 5, 7, 15 and 3 bands, and every band from 69 on
        ' falls into group 9 with k = 3. For example, i = 10 gives j = 1, i2 = 3 and k = 15.
        For i = 0 To BypassArray.Count - 1
            If i < 7 Then
                i2 = i
                k = 7
                j = 0
            ElseIf i < 22 Then
                i2 = i - 7
                k = 15
                j = 1
            ElseIf i < 25 Then
                i2 = i - 22
                k = 3
                j = 2
            ElseIf i < 32 Then
                i2 = i - 25
                k = 7
                j = 3
            ElseIf i < 39 Then
                i2 = i - 32
                k = 7
                j = 4
            ElseIf i < 44 Then
                i2 = i - 39
                k = 5
                j = 5
            ElseIf i < 51 Then
                i2 = i - 44
                k = 7
                j = 6
            ElseIf i < 66 Then
                i2 = i - 51
                k = 15
                j = 7
            ElseIf i < 69 Then
                i2 = i - 66
                k = 3
                j = 8
            Else
                i2 = i - 69
                k = 3
                j = 9
            End If
            M = 1
            ' Groups 0, 1 and 7 use double spacing, so their type block starts 2k bytes after the
            ' bypass block instead of k.
            If j = 0 Or j = 1 Or j = 7 Then M = 2
            RxBuf(BypassIndex(j) + i2) = IIf(BypassArray(i).Checked = True, 1, 0)

            ' Bypass, type and gain form consecutive blocks of k*M bytes; for i = 10 they land at
            ' BypassIndex(1) + 3, + 33 and + 63. Gain is stored as 180 - SelectedIndex.
            RxBuf(BypassIndex(j) + k * M + i2) = TypeArray(i).SelectedIndex
            RxBuf(BypassIndex(j) + k * M * 2 + i2) = 180 - GainArray(i).SelectedIndex

            ' buf is 0, so the k*buf term adds nothing and each band's frequency takes two bytes
            ' at FreqIndex(j) + 2*i2, low byte first.
            buf = 0
            tmpindex = FreqArray(i).Items.Count - 1 - FreqArray(i).SelectedIndex
            RxBuf(FreqIndex(j) + k * buf + i2 * 2) = tmpindex And &HFF
            RxBuf(FreqIndex(j) + k * buf + i2 * 2 + 1) = (tmpindex >> 8) And &HFF

            ' The Q byte lies x bytes past FreqIndex(j). x is normally 2*k*M, but group 0 uses 21
            ' in WorkMode 1 and 28 otherwise, and group 7 uses 60 - 15 = 45. For i = 10, Q goes to
            ' FreqIndex(1) + 60 + 3.
            Dim x As Byte = k * M * 2
            If j = 0 Then
                x = IIf(WorkMode = 1, 21, 28)
            ElseIf j = 7 Then
                x = x - 15
            End If
            RxBuf(FreqIndex(j) + x + i2) = EQ_QTab.Length - 1 - QArray(i).SelectedIndex
        Next i

        'Delay
        For i = 0 To 5
            ' Six delays, each a 16-bit pair at DelayIndex1(i) with the low byte first, moved two
            ' bytes up in WorkMode 1.
            index = IIf(WorkMode = 1, DelayIndex1(i) + 2, DelayIndex1(i))
            tmp = DelayArray(i).Items.Count - 1 - DelayArray(i).SelectedIndex
            RxBuf(index) = tmp And &HFF
            RxBuf(index + 1) = (tmp >> 8) And &HFF
        Next i

        'Main 
        If WorkMode = 1 Then
            ' Main HPF frequency and slope sit at 268 and 266, one byte higher in WorkMode 1; the
            ' bass value at 354 or 355 follows the same rule.
            tmpindex = 269
            addr = 267
        Else
            tmpindex = 268
            addr = 266
        End If
        RxBuf(tmpindex) = MusicHpf.Items.Count - 1 - MusicHpf.SelectedIndex
        RxBuf(addr) = MusicHpfSlope.SelectedIndex
        If WorkMode = 1 Then
            addr = 355
        Else
            addr = 354
        End If
        RxBuf(addr) = MusicBassTrabar.Value

        If WorkMode = 1 Then
            addr = 357
        Else
            ' The mix block stores four level/phase pairs at even offsets: music, mic, echo and
            ' reverb levels at +0, +4, +8 and +C, each phase byte two after its level.
            addr = MainOffset
        End If
        RxBuf(addr) = MainMusicVolTrabar.Value                                              'main music vol
        RxBuf(addr + 2) = IIf(MainMusicVolPhase.Text <> "-", 0, 1)
        RxBuf(addr + &H4) = MainMicVolTrabar.Value                                      'main mic vol
        RxBuf(addr + &H6) = IIf(MainMicVolPhase.Text <> "-", 0, 1)
        RxBuf(addr + &H8) = MainEchoVolTrabar.Value                                    'main echo vol
        RxBuf(addr + &HA) = IIf(MainEchoVolPhase.Text <> "-", 0, 1)
        RxBuf(addr + &HC) = MainRevVolTrabar.Value                                        'main rev vol
        RxBuf(addr + &HE) = IIf(MainRevVolPhase.Text <> "-", 0, 1)

        If WorkMode = 1 Then
            tmpindex = 373
            addr = 375
        Else
            tmpindex = 372
            addr = 374
        End If
        RxBuf(tmpindex) = MainHpf.Items.Count - 1 - MainHpf.SelectedIndex
        RxBuf(addr) = MainHpfSlope.SelectedIndex

        ' Left and right mute flags occupy the two bytes directly below AttTimeIndex(2) in both
        ' modes.
        RxBuf(AttTimeIndex(2) - 2) = IIf(MainMuteL.BackColor = Color.Red, 1, 0)
        RxBuf(AttTimeIndex(2) - 1) = IIf(MainMuteR.BackColor = Color.Red, 1, 0)

        'center
        If WorkMode = 1 Then
            ' The centre block base is 506 in WorkMode 1 and CenOffset otherwise; its layout
            ' matches the main block.
            addr = 541 - 35
        Else
            addr = CenOffset
        End If
        RxBuf(addr) = CenMusicVolTrabar.Value                                                 'cen music vol
        RxBuf(addr + 2) = IIf(CenMusicVolPhase.Text <> "-", 0, 1)                    'cen music vol phase
        RxBuf(addr + &H4) = CenMicVolTrabar.Value                                          'cen mic vol
        RxBuf(addr + &H6) = IIf(CenMicVolPhase.Text <> "-", 0, 1)                      'cen mic vol phase
        RxBuf(addr + &H8) = CenEchoVolTrabar.Value                                      'cen echo vol
        RxBuf(addr + &HA) = IIf(CenEchoVolPhase.Text <> "-", 0, 1)                   'cen echo vol phase
        RxBuf(addr + &HC) = CenRevVolTrabar.Value                                          'cen rev vol
        RxBuf(addr + &HE) = IIf(CenRevVolPhase.Text <> "-", 0, 1)                       'cen rev vol phase

        ' Centre mute uses address 521 in both modes.
        RxBuf(521) = IIf(CenMute.BackColor = Color.Red, 1, 0)

        If WorkMode = 1 Then
            ' Centre HPF frequency and slope sit just below AttTimeIndex(1), two bytes apart, one
            ' byte higher in WorkMode 1.
            tmpindex = AttTimeIndex(1) - 3
            addr = AttTimeIndex(1) - 1
        Else
            tmpindex = AttTimeIndex(1) - 4
            addr = AttTimeIndex(1) - 2
        End If
        RxBuf(tmpindex) = CenHpf.Items.Count - 1 - CenHpf.SelectedIndex
        RxBuf(addr) = CenHpfSlope.SelectedIndex

        'sub
        If WorkMode = 1 Then
            ' The sub block base is 440 in WorkMode 1; only music and mic level/phase pairs are
            ' written for it.
            addr = 589 - 149
        Else
            addr = SubOffset
        End If
        RxBuf(addr) = SubMusicVolTrabar.Value                 'sub music vol
        RxBuf(addr + &H2) = IIf(SubMusicVolPhase.Text <> "-", 0, 1)
        RxBuf(addr + &H4) = SubMicVolTrabar.Value                    'sub mic vol
        RxBuf(addr + &H6) = IIf(SubMicVolPhase.Text <> "-", 0, 1)

        RxBuf(SubMuteAddr) = IIf(SubMute.BackColor = Color.Red, 1, 0)

        'sub lpf
        If WorkMode = 1 Then
            ' Sub filters are addressed from SubMuteAddr: frequency, Q and slope two bytes apart,
            ' starting at +1 for the LPF and +7 for the HPF, each one byte higher in WorkMode 1.
            tmpindex = SubMuteAddr + 2
            addr = SubMuteAddr + 4
            slopeAddr = SubMuteAddr + 6
        Else
            tmpindex = SubMuteAddr + 1
            addr = SubMuteAddr + 3
            slopeAddr = SubMuteAddr + 5
        End If
        RxBuf(tmpindex) = SubLpf.Items.Count - 1 - SubLpf.SelectedIndex
        ' Q is stored as 23 - SelectedIndex, so the first list entry gives 23.
        RxBuf(addr) = 23 - SubLpfQ.SelectedIndex
        RxBuf(slopeAddr) = SubLpfSlope.SelectedIndex

        'sub hpf
        If WorkMode = 1 Then
            tmpindex = SubMuteAddr + 8
            addr = SubMuteAddr + 10
            slopeAddr = SubMuteAddr + 12
        Else
            tmpindex = SubMuteAddr + 7
            addr = SubMuteAddr + 9
            slopeAddr = SubMuteAddr + 11
        End If
        RxBuf(tmpindex) = SubHpf.Items.Count - 1 - SubHpf.SelectedIndex
        RxBuf(addr) = 23 - SubHpfQ.SelectedIndex
        RxBuf(slopeAddr) = SubHpfSlope.SelectedIndex

        'sur
        If WorkMode = 1 Then
            ' The surround base is 584 in WorkMode 1; four level/phase pairs follow as in the main
            ' block, then HPF and left/right mutes relative to AttTimeIndex(3).
            addr = 725 - 141
        Else
            addr = SurOffset
        End If

        RxBuf(addr) = SurMusicVolTrabar.Value
        RxBuf(addr + &H2) = IIf(SurMusicVolPhase.Text <> "-", 0, 1)
        RxBuf(addr + &H4) = SurMicVolTrabar.Value
        RxBuf(addr + &H6) = IIf(SurMicVolPhase.Text <> "-", 0, 1)
        RxBuf(addr + &H8) = SurEchoVolTrabar.Value
        RxBuf(addr + &HA) = IIf(SurEchoVolPhase.Text <> "-", 0, 1)
        RxBuf(addr + &HC) = SurRevVolTrabar.Value
        RxBuf(addr + &HE) = IIf(SurRevVolPhase.Text <> "-", 0, 1)

        If WorkMode = 1 Then
            tmpindex = AttTimeIndex(3) - 5
            addr = AttTimeIndex(3) - 3
        Else
            tmpindex = AttTimeIndex(3) - 6
            addr = AttTimeIndex(3) - 4
        End If
        RxBuf(tmpindex) = SurHpf.Items.Count - 1 - SurHpf.SelectedIndex
        RxBuf(addr) = SurHpfSlope.SelectedIndex

        RxBuf(AttTimeIndex(3) - 2) = IIf(SurMuteL.BackColor = Color.Red, 1, 0)
        RxBuf(AttTimeIndex(3) - 1) = IIf(SurMuteR.BackColor = Color.Red, 1, 0)

        'echo
        RxBuf(199) = EchoVolTrabar.Value
        RxBuf(200) = IIf(EchoVolPhase.Text <> "-", 0, 1)
        RxBuf(201) = EchoDirectVolTrabar.Value
        RxBuf(202) = IIf(EchoDirectVolPhase.Text <> "-", 0, 1)

        ' The lock byte is 2 only when the button reads "LR Unlock", otherwise 0.
        RxBuf(203) = IIf(EchoLRLock.Text = "LR Unlock", 2, 0)
        RxBuf(204) = EchoRepeatL.Items.Count - 1 - EchoRepeatL.SelectedIndex
        RxBuf(205) = EchoRepeatR.Items.Count - 1 - EchoRepeatR.SelectedIndex
        RxBuf(206) = IIf(EchoPhaseL.Text <> "-", 0, 1)
        RxBuf(207) = IIf(EchoPhaseR.Text <> "-", 0, 1)
        ' Left and right echo delays are 16-bit pairs, low byte first, four bytes apart from
        ' EchoDelayAddr; pre-delays, LPF and HPF follow at +8 to +11, with the LPF at the lower
        ' address.
        index = EchoDelayL.Items.Count - 1 - EchoDelayL.SelectedIndex
        RxBuf(EchoDelayAddr) = index And &HFF
        RxBuf(EchoDelayAddr + 1) = (index >> 8) And &HFF

        index = EchoDelayR.Items.Count - 1 - EchoDelayR.SelectedIndex
        RxBuf(EchoDelayAddr + 4) = index And &HFF
        RxBuf(EchoDelayAddr + 5) = (index >> 8) And &HFF

        RxBuf(EchoDelayAddr + 8) = EchoPreDelayL.Items.Count - 1 - EchoPreDelayL.SelectedIndex
        RxBuf(EchoDelayAddr + 9) = EchoPreDelayR.Items.Count - 1 - EchoPreDelayR.SelectedIndex

        RxBuf(EchoDelayAddr + 11) = EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex
        RxBuf(EchoDelayAddr + 10) = EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex

        'rev
        RxBuf(RevOffset) = RevVolTrabar.Value
        RxBuf(240) = IIf(RevVolPhase.Text <> "-", 0, 1)

        RxBuf(241) = RevDirectVolTrabar.Value
        RxBuf(242) = IIf(RevDirectVolPhase.Text <> "-", 0, 1)

        RxBuf(243) = RevHpf.Items.Count - 1 - RevHpf.SelectedIndex
        RxBuf(244) = RevLpf.Items.Count - 1 - RevLpf.SelectedIndex
        RxBuf(245) = RevPreDelay.Items.Count - 1 - RevPreDelay.SelectedIndex
        RxBuf(246) = RevTime.Items.Count - 1 - RevTime.SelectedIndex

        'rec
        RxBuf(RecOffset) = RecTrab.Value
        RxBuf(681) = RecMusicVolTrabar.Value
        RxBuf(682) = IIf(RecMusicVolPhase.Text <> "-", 0, 1)
        RxBuf(683) = RecMicVolTrabar.Value
        RxBuf(684) = IIf(RecMicVolPhase.Text <> "-", 0, 1)
        RxBuf(685) = RecEchoVolTrabar.Value
        RxBuf(686) = IIf(RecEchoVolPhase.Text <> "-", 0, 1)
        RxBuf(687) = RecRevVolTrabar.Value
        RxBuf(688) = IIf(RecRevVolPhase.Text <> "-", 0, 1)
        'sys
        RxBuf(SysOffset) = WorkMode
        RxBuf(668) = MusicStVolTb.Value
        RxBuf(669) = MicStVolTb.Value
        RxBuf(670) = EffectStVolTb.Value
        RxBuf(671) = MusicMaxVolTb.Value
        RxBuf(672) = MicMaxVolTb.Value
        RxBuf(673) = EffectMaxVolTb.Value
        ' The music input source becomes 0, 1 or 2 from the first checked option; if none is
        ' checked, byte 674 keeps its previous value.
        If MusicInput1.Checked = True Then
            RxBuf(674) = 0
        ElseIf MusicInput2.Checked = True Then
            RxBuf(674) = 1
        ElseIf MusicInput3.Checked = True Then
            RxBuf(674) = 2
        End If
        RxBuf(675) = MusicInputGain.SelectedIndex

        ' The startup preset and three track-bar values fill addresses 714 to 717.
        RxBuf(714) = StartPreset
        RxBuf(715) = MusicVolTrack.Value
        RxBuf(716) = MicVolTrack.Value
        RxBuf(717) = EffectVolTrack.Value
    End Sub
End Class
