' Loads a device parameter block from RxBuf into the form's controls and sends some of the loaded
' values back out through CommandSend. On entry it tests the admin lock byte. If that byte is set,
' it rebuilds the key strings, drops to guest mode, updates the title and returns early. Otherwise
' it walks the buffer in a fixed order: work mode, limiters, EQ bands, bypass-all state, channel
' delays, the volume, phase, filter and mute groups of each output, echo and reverb, then start
' and max volumes. It then sets the access mode, preset names and startup volumes, the connection
' text and the WiFi heartbeat timer. When WorkMode is 1, many addresses shift by one or more
' bytes, and when InitSecond is set, each loaded control's change handler is called directly.
Imports System.IO.Ports
Imports System.Timers
Imports System.Threading
Imports System.Text
Imports System.Net.Sockets
Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ReadWorkMode decides whether RxBuf(SysOffset) replaces WorkMode before any mode-dependent
    ''' address is chosen. ModifyKey decides whether UserLock, AdminLock and both key strings are
    ''' read again from bytes 680 to 687 near the end. Without it, UserLock keeps whatever value it
    ''' held before the call.
    ''' </summary>
    Public Sub InitControlData(ByVal ReadWorkMode As Boolean, ByVal ModifyKey As Boolean)
        Dim i, j, bul, bul2, bul3, DelayValue, FreqValue As Integer
        Dim bur, bur2, bur3 As Byte
        Dim [Type] As Integer
        ' bVal5 is reused as a byte stride, first between limiter parameters and then as the band
        ' count of an EQ page. bVal6 holds a limiter's attack-time address.
        Dim bVal As Byte, bVal2, bVal3, bVal4, bVal5, bVal6 As Integer
        Dim bypassRecordCnt As Integer

        Dim arryData() As Byte


        ' InitControl and InitIng stay True for the whole load and are cleared at both exits, the
        ' guest-mode return and the end. Any new exit path must clear them as well.
        InitControl = True
        InitIng = True
        ' A nonzero byte 687 means admin access is locked. In that case nothing else in RxBuf is
        ' copied into controls.
        AdminLock = RxBuf(687)
        If (AdminLock <> 0) Then
            ' Each key byte is split into its low nibble and then its high nibble, and each nibble
            ' is printed as one hex digit, so the low nibble comes first. For example, byte &H21
            ' gives "12". Two bytes make the 4-digit user key and three bytes (684 to 686) make
            ' the 6-digit admin key.
            bul = (RxBuf(OtherOffset) And 15)
            bur = (RxBuf(OtherOffset) >> 4)
            bul2 = (RxBuf(683) And 15)
            bur2 = (RxBuf(683) >> 4)
            UserKey = Hex(bul) & Hex(bur) & Hex(bul2) & Hex(bur2)
            bul = (RxBuf(684) And 15)
            bur = (RxBuf(684) >> 4)
            bul2 = (RxBuf(685) And 15)
            bur2 = (RxBuf(685) >> 4)
            bul3 = (RxBuf(686) And 15)
            bur3 = (RxBuf(686) >> 4)
            AdminKey = Hex(bul) & Hex(bur) & Hex(bul2) & Hex(bur2) & Hex(bul3) & Hex(bur3)

            ' Guest mode disables the unlock options and all controls, checks CustomerMode, sets
            ' UserAdminMode to 2 and greys out the other two mode labels.
            UserAdminUnlockEnable(False)
            EnableAllControl(False)
            adminUserStr = "Guest mode, can control three main volume!"
            CustomerMode.Checked = True : UserAdminMode = 2
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray : CustomerMode.ForeColor = Color.Black
            ' The links are tested in the order USB, UART, WiFi, and the first one found wins.
            ' With no link, adminUserStr is emptied so the title shows only the disconnected
            ' state.
            If (USB_OK) Then
                uartWifiStr = "USB Connect，"


                EnableKeyControl(True)
            ElseIf (Uart_OK) Then
                uartWifiStr = "Uart Connect，"


                EnableKeyControl(True)
            ElseIf (WIFI_OK) Then
                uartWifiStr = "WIFI Connect，"


                EnableKeyControl(True)
            Else
                uartWifiStr = "DisConnect"
                adminUserStr = ""
            End If

            MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
            ' The tab handler is called with Nothing for both arguments, the same way it is called
            ' at the end of the full load.
            TabControl1_SelectedIndexChanged(Nothing, Nothing)
            InitIng = False
            ' SendEnable is left True on the early exit as well.
            SendEnable = True
            InitControl = False

            Exit Sub
        End If

        If (ReadWorkMode) Then
            ' A work mode is taken only if it fits MainWorkMode's list. An out-of-range byte
            ' leaves WorkMode as it was. The same index is pushed into five WorkModeArray combos,
            ' so that array needs at least five entries.
            If (RxBuf(SysOffset) <= MainWorkMode.Items.Count - 1) Then
                WorkMode = RxBuf(SysOffset)
                For j = 0 To 4
                    WorkModeArray(j).SelectedIndex = WorkMode
                Next
            End If
        End If

        ' A nonzero RxBuf(0) means the mic is muted: it shows the mute image and disables the
        ' slider, because the If result 0 converts to False. The raw mute byte is also sent with
        ' command 8, 228.
        MicVolLbMute.Image = If(RxBuf(0), My.Resources.mute, My.Resources.unmute)
        MicVolTrack.Enabled = If(RxBuf(0), 0, 1)
        CommandSend(8, 228, RxBuf(0))
        ' Here and throughout the method, a list or slider is set only when the byte fits its
        ' range. A byte out of range leaves the control unchanged instead of throwing.
        If (RxBuf(1) <= FeedBack.Items.Count - 1) Then FeedBack.SelectedIndex = RxBuf(1)
        If (RxBuf(2) <= FeedBack2.Items.Count - 1) Then FeedBack2.SelectedIndex = RxBuf(2)
        If (RxBuf(3) <= MicHpfTrabar.Maximum) Then MicHpfTrabar.Value = RxBuf(3)
        If (RxBuf(4) <= Mic2HpfTrabar.Maximum) Then Mic2HpfTrabar.Value = RxBuf(4)
        If (RxBuf(5) <= MicBassTrabar.Maximum) Then MicBassTrabar.Value = RxBuf(5)


        ' LimiterBass maps limiter number i to the PageIndex used while that limiter loads. It has
        ' six entries, so LimiterThredholdArray must not grow beyond six items or LimiterBass(i)
        ' will throw.
        Dim LimiterBass() As Byte = New Byte() {1, 4, 3, 6, 5, 7}
        For i = 0 To LimiterThredholdArray.Count - 1
            PageIndex = LimiterBass(i)
            Limiteroffset = i
            ' A limiter's five parameters sit two bytes apart, starting at AttTimeIndex(i). For
            ' example, with AttTimeIndex(i) = 100 the bytes are attack 100, decay 102, knee 104,
            ' ratio 106 and threshold 108.
            bVal5 = 2
            bVal6 = AttTimeIndex(i)

            ' In WorkMode 1, limiters other than 0 and 5 read each parameter one byte later, from
            ' the odd bytes between the ones above.
            If (WorkMode = 1 And i <> 0 And i <> 5) Then

                bVal6 = bVal6 + 1

            End If


            ' Each parameter is clamped in RxBuf itself before use, so the buffer is modified. The
            ' index is then the limit minus the byte, which keeps it at zero or above. For
            ' example, attack byte 3 selects index 12 and the maximum 15 selects index 0.
            If (RxBuf(bVal6) > 15) Then RxBuf(bVal6) = 15
            LimiterAttTimeArray(i).SelectedIndex = 15 - RxBuf(bVal6 + 0 * bVal5)
            ' When InitSecond is set, the change handler runs as if the user had picked the value.
            ' Limiteroffset and PageIndex were set above for it to use.
            If (InitSecond) Then Limiter_Changed(LimiterAttTimeArray(i), Nothing)

            If (RxBuf(bVal6 + bVal5) > 7) Then RxBuf(bVal6 + bVal5) = 7
            LimiterDecTimeArray(i).SelectedIndex = 7 - RxBuf(bVal6 + 1 * bVal5)
            If (InitSecond) Then Limiter_Changed(LimiterDecTimeArray(i), Nothing)

            If (RxBuf(bVal6 + 2 * bVal5) > 98) Then RxBuf(bVal6 + 2 * bVal5) = 98
            LimiterKneeTimeArray(i).SelectedIndex = 98 - RxBuf(bVal6 + 2 * bVal5)
            If (InitSecond) Then Limiter_Changed(LimiterKneeTimeArray(i), Nothing)

            If (RxBuf(bVal6 + 3 * bVal5) > 40) Then RxBuf(bVal6 + 3 * bVal5) = 40
            LimiterRatioTimeArray(i).SelectedIndex = 40 - RxBuf(bVal6 + 3 * bVal5)
            If (InitSecond) Then Limiter_Changed(LimiterRatioTimeArray(i), Nothing)

            ' The threshold uses the same clamp as the others. Testing >= 34 instead of > 34 gives
            ' the same index.
            If (RxBuf(bVal6 + 4 * bVal5) >= 34) Then RxBuf(bVal6 + 4 * bVal5) = 34
            LimiterThredholdArray(i).SelectedIndex = 34 - RxBuf(bVal6 + 4 * bVal5)
            If (InitSecond) Then Limiter_Changed(LimiterThredholdArray(i), Nothing)
        Next
        ' Only page 0's bypass and frequency base addresses depend on WorkMode. The other pages
        ' keep their table values.
        If (WorkMode = 1) Then
            BypassIndex(0) = 277
            FreqIndex(0) = 326
        Else
            BypassIndex(0) = 270
            FreqIndex(0) = 312
        End If

        ' The 69 bands form nine pages of 7, 15, 3, 7, 7, 5, 7, 15 and 3 bands. Each band index i
        ' is split into a page and a band j within that page. For example, i = 30 falls in the
        ' fourth range, giving page 3 and j = 5.
        For i = 0 To BypassArray.Count - 1

            If (i < 7) Then
                j = i
                bVal5 = 7 : PageIndex = 0
            ElseIf (i < 22) Then
                j = i - 7
                bVal5 = 15 : PageIndex = 1
            ElseIf (i < 25) Then
                j = i - 22
                bVal5 = 3 : PageIndex = 2
            ElseIf (i < 32) Then
                j = i - 25
                bVal5 = 7 : PageIndex = 3
            ElseIf (i < 39) Then
                j = i - 32
                bVal5 = 7 : PageIndex = 4
            ElseIf (i < 44) Then
                j = i - 39
                bVal5 = 5 : PageIndex = 5
            ElseIf (i < 51) Then
                j = i - 44
                bVal5 = 7 : PageIndex = 6
            ElseIf (i < 66) Then
                j = i - 51
                bVal5 = 15 : PageIndex = 7
            Else
                j = i - 66
                bVal5 = 3 : PageIndex = 8
            End If
            [Type] = 1
            ' Pages 0, 1 and 7 use Type 2, which doubles the spacing between their bypass, type
            ' and gain blocks.
            If (PageIndex = 0 Or PageIndex = 1 Or PageIndex = 7) Then [Type] = 2


            ' When InitSecond is set, only page 0's seven bands are reloaded. The first band of
            ' page 1 ends the loop.
            If (InitSecond And PageIndex >= 1) Then Exit For


            ' EQoffset is set per page before any handler is called, so that handler sees the
            ' right page.
            EQoffset = EQoffsetTbl(PageIndex)

            ' Bypass is cleared before the band's other values are loaded and set from the buffer
            ' at the end of the same pass.
            BypassArray(i).Checked = False
            If (InitSecond) Then EQBypass_Changed(BypassArray(i), Nothing)

            ' Within a page, the bypass byte is at base + j, the type byte at base + bVal5*Type +
            ' j and the gain byte at base + 2*bVal5*Type + j. For example, on page 0 in WorkMode
            ' 0, with base 270, stride 7 and Type 2, band j has bypass 270+j, type 284+j and gain
            ' 298+j.
            If (RxBuf(BypassIndex(PageIndex) + bVal5 * [Type] + j) <= TypeArray(i).Items.Count - 1) Then
                TypeArray(i).SelectedIndex = RxBuf(BypassIndex(PageIndex) + bVal5 * [Type] + j)
            End If
            If (InitSecond) Then
                EQ_Changed(TypeArray(i), Nothing)
            End If


            If (RxBuf(BypassIndex(PageIndex) + bVal5 * [Type] * 2 + j) <= GainArray(i).Items.Count - 1) Then
                ' Gain is stored in reverse from 180: byte 180 selects index 0 and byte 0 selects
                ' index 180.
                GainArray(i).SelectedIndex = 180 - RxBuf(BypassIndex(PageIndex) + bVal5 * [Type] * 2 + j)
            End If

            If (InitSecond) Then EQ_Changed(GainArray(i), Nothing)

            ' Frequency is a little-endian 16-bit value at FreqIndex(page) + 2*j. Because bVal3 is
            ' 0, the bVal5 term adds nothing. For example, bytes &H2C and &H01 give 300, which
            ' selects index Count-1-300.
            bVal3 = 0 : bVal2 = RxBuf(FreqIndex(PageIndex) + bVal5 * bVal3 + j * 2 + 1)
            FreqValue = RxBuf(FreqIndex(PageIndex) + bVal5 * bVal3 + j * 2) Or (bVal2 << 8)
            If (FreqValue <= FreqArray(i).Items.Count - 1) Then
                FreqArray(i).SelectedIndex = FreqArray(i).Items.Count - 1 - FreqValue
            End If
            If (InitSecond) Then EQ_Changed(FreqArray(i), Nothing)

            ' The Q block normally starts 2*bVal5*Type bytes past the frequency base. Page 0 uses
            ' a fixed 21 (WorkMode 1) or 28 (other modes), and page 7 subtracts 15, so 60 becomes
            ' 45. For example, on page 0 in WorkMode 0, Q for band j is at 312+28+j.
            bVal4 = bVal5 * [Type] * 2
            If (PageIndex = 0) Then
                If (WorkMode = 1) Then
                    bVal4 = 21
                Else
                    bVal4 = 28
                End If
            ElseIf (PageIndex = 7) Then
                bVal4 = bVal4 - 15
            End If

            If (RxBuf(FreqIndex(PageIndex) + bVal4 + j) <= QArray(i).Items.Count - 1) Then
                ' Q is stored in reverse against the EQ_QTab length: the last table entry is byte
                ' 0.
                QArray(i).SelectedIndex = EQ_QTab.Length - 1 - RxBuf(FreqIndex(PageIndex) + bVal4 + j)
            End If
            If (InitSecond) Then EQ_Changed(QArray(i), Nothing)

            ' Any nonzero bypass byte checks the box.
            BypassArray(i).Checked = IIf(RxBuf(BypassIndex(PageIndex) + j) = 0, False, True)
            If (InitSecond) Then EQBypass_Changed(BypassArray(i), Nothing)

        Next

        ' All nine pages' bypass-all buttons are first put back to their default state with reset
        ' enabled. The next loop flips only the pages whose bands are all bypassed.
        For i = 0 To 8
            BypassEQArray(i).Text = "bypass all EQ"
            BypassEQFlag(i) = False
            HelpTool.SetToolTip(BypassEQArray(i), "点击直通每段均衡器的频率响应")
            ResetEQArray(i).enabled = True
        Next
        bypassRecordCnt = 0


        ' This second pass counts the nonzero bypass bytes on each page. At a page's last band, if
        ' the count equals the page's band count, that page's button switches to "Open all EQ",
        ' its flag is set and reset is disabled. The counter then starts again at zero. For
        ' example, on page 2, bands 22 to 24 all bypassed give a count of 3 at i = 24.
        For i = 0 To BypassArray.Count - 1

            If (i < 7) Then
                j = i
                PageIndex = 0
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1

                End If
                If (i = 6) Then

                    If (bypassRecordCnt = 7) Then
                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True

                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0

                End If

            ElseIf (i < 22) Then
                j = i - 7
                PageIndex = 1
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1

                End If


                If (i = 21) Then
                    If (bypassRecordCnt = 15) Then

                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0

                End If


            ElseIf (i < 25) Then
                j = i - 22
                PageIndex = 2
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1

                End If


                If (i = 24) Then
                    If (bypassRecordCnt = 3) Then

                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0

                End If

            ElseIf (i < 32) Then
                j = i - 25
                PageIndex = 3
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1

                End If


                If (i = 31) Then
                    If (bypassRecordCnt = 7) Then
                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0

                End If

            ElseIf (i < 39) Then
                j = i - 32
                PageIndex = 4
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1

                End If


                If (i = 38) Then

                    If (bypassRecordCnt = 7) Then

                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0

                End If

            ElseIf (i < 44) Then
                j = i - 39
                PageIndex = 5
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1

                End If

                If (i = 43) Then

                    If (bypassRecordCnt = 5) Then

                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0
                End If

            ElseIf (i < 51) Then
                j = i - 44
                PageIndex = 6
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1
                End If


                If (i = N4) Then

                    If (bypassRecordCnt = 7) Then

                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0
                End If

            ElseIf (i < 66) Then
                j = i - 51
                PageIndex = 7
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1
                End If


                If (i = 65) Then

                    If (bypassRecordCnt = 15) Then

                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0
                End If

            Else
                j = i - 66
                PageIndex = 8
                If (RxBuf(BypassIndex(PageIndex) + j) <> 0) Then

                    bypassRecordCnt = bypassRecordCnt + 1

                End If

                If (i = 68) Then

                    If (bypassRecordCnt = 3) Then

                        BypassEQArray(PageIndex).Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(BypassEQArray(PageIndex), "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False

                    End If
                    bypassRecordCnt = 0
                End If
            End If
        Next

        ' Six channel delays are read as little-endian 16-bit values at DelayIndex1(i), or two
        ' bytes later in WorkMode 1. They are stored in reverse: value 0 selects the last list
        ' entry.
        For i = 0 To 5
            Dim delayAddr As Integer
            delayAddr = If(WorkMode = 1, DelayIndex1(i) + 2, DelayIndex1(i))
            DelayValue = RxBuf(delayAddr) Or (CInt(RxBuf(delayAddr + 1)) << 8)
            If (DelayValue <= DelayArray(i).Items.Count - 1) Then

                DelayArray(i).SelectedIndex = DelayArray(i).Items.Count - 1 - DelayValue

            End If
            If (InitSecond) Then Delay_Changed(DelayArray(i), Nothing)

        Next

        ' Music mute works like the mic mute: a nonzero byte at MusicOffset disables the slider,
        ' and the byte is sent with command 8, 227.
        MusicVolLbMute.Image = If(RxBuf(MusicOffset), My.Resources.mute, My.Resources.unmute)
        MusicVolTrack.Enabled = If(RxBuf(MusicOffset), 0, 1)
        CommandSend(8, 227, RxBuf(MusicOffset))
        Dim HpfIdx, HpfSlopeIdx, BassIdx As Integer
        ' Each of the music HPF, slope and bass addresses is one byte higher in WorkMode 1. The
        ' HPF index is stored in reverse, while slope and bass are used directly.
        HpfIdx = If(WorkMode = 1, 269, 268)
        HpfSlopeIdx = If(WorkMode = 1, 267, 266)

        If (RxBuf(HpfIdx) <= MusicHpf.Items.Count - 1) Then MusicHpf.SelectedIndex = MusicHpf.Items.Count - 1 - CType(RxBuf(HpfIdx), Integer)
        If (RxBuf(HpfSlopeIdx) <= MusicHpfSlope.Items.Count - 1) Then MusicHpfSlope.SelectedIndex = RxBuf(HpfSlopeIdx)
        BassIdx = If(WorkMode = 1, 355, 354)
        If (RxBuf(BassIdx) <= MusicBassTrabar.Maximum) Then MusicBassTrabar.Value = RxBuf(BassIdx)
        If (InitSecond) Then
            MusicHpf_SelectedItemChanged(MusicHpf, Nothing)
            MusicHpf_SelectedItemChanged(MusicHpfSlope, Nothing)
            MusicBassTrabar_Scroll(MusicBassTrabar, Nothing)
        End If

        ' The main output group starts at 357 in WorkMode 1, otherwise at MainOffset. Its pairs
        ' sit two bytes apart: music volume and phase at j and j+2, mic at j+4 and j+6, echo at
        ' j+8 and j+10, reverb at j+12 and j+14. A nonzero phase byte shows "-". Each phase byte
        ' is sent under a command code that also depends on WorkMode.
        j = If(WorkMode = 1, 357, MainOffset)
        If (RxBuf(j) <= MainMusicVolTrabar.Maximum) Then MainMusicVolTrabar.Value = RxBuf(j)
        MainMusicVolPhase.Text = If(RxBuf(j + 2) <> 0, "-", "+")
        If (RxBuf(j + 2) <> 0) Then
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(MainMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If

        bVal = If(WorkMode = 1, 238, 234)
        CommandSend(7, bVal, RxBuf(j + 2))
        If (RxBuf(j + 4) <= MainMicVolTrabar.Maximum) Then MainMicVolTrabar.Value = RxBuf(j + 4)
        MainMicVolPhase.Text = If(RxBuf(j + 6) <> 0, "-", "+")
        If (RxBuf(j + 6) <> 0) Then
            HelpTool.SetToolTip(MainMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(MainMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, RevOffset, 235)
        CommandSend(7, bVal, RxBuf(j + 6))


        If (RxBuf(j + 8) <= MainEchoVolTrabar.Maximum) Then MainEchoVolTrabar.Value = (RxBuf(j + 8))
        MainEchoVolPhase.Text = If(RxBuf(j + 10) <> 0, "-", "+")
        If (RxBuf(j + 10) <> 0) Then
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(MainEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 240, 236)
        CommandSend(7, bVal, RxBuf(j + 10))

        If (RxBuf(j + 12) <= MainRevVolTrabar.Maximum) Then MainRevVolTrabar.Value = (RxBuf(j + 12))
        MainRevVolPhase.Text = If(RxBuf(j + 14) <> 0, "-", "+")
        If (RxBuf(j + 14) <> 0) Then
            HelpTool.SetToolTip(MainRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(MainRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 241, 237)
        CommandSend(7, bVal, RxBuf(j + 14))

        ' The scroll handlers run only after all four main sliders hold their loaded values.
        If (InitSecond) Then
            MainMusicVolTrabar_Scroll(MainMusicVolTrabar, Nothing)
            MainMicVolTrabar_Scroll(MainMicVolTrabar, Nothing)
            MainEchoVolTrabar_Scroll(MainEchoVolTrabar, Nothing)
            MainRevVolTrabar_Scroll(MainRevVolTrabar, Nothing)
        End If

        ' The main HPF and slope addresses also shift by one in WorkMode 1. The HPF index is
        ' stored in reverse.
        HpfIdx = If(WorkMode = 1, 373, 372)
        HpfSlopeIdx = If(WorkMode = 1, 375, 374)
        If (RxBuf(HpfIdx) <= MainHpf.Items.Count - 1) Then MainHpf.SelectedIndex = MainHpf.Items.Count - 1 - CType(RxBuf(HpfIdx), Integer)
        If (RxBuf(HpfSlopeIdx) <= MainHpfSlope.Items.Count - 1) Then MainHpfSlope.SelectedIndex = RxBuf(HpfSlopeIdx)



        If (InitSecond) Then
            MainHpf_SelectedItemChanged(MainHpf, Nothing)
            MainHpf_SelectedItemChanged(MainHpfSlope, Nothing)
        End If

        ' Left and right main mutes are the two bytes just before the third limiter's attack
        ' address. Any nonzero byte paints the button red and is sent with command 7 (&HF6 for
        ' left, &HF7 for right).
        MainMuteL.BackColor = If(RxBuf(AttTimeIndex(2) - 2), Color.Red, Color.Transparent)
        If (RxBuf(AttTimeIndex(2) - 2)) Then
            HelpTool.SetToolTip(MainMuteL, "现在是静音状态")
        Else : HelpTool.SetToolTip(MainMuteL, "现在是取消静音状态")
        End If
        CommandSend(7, &HF6, RxBuf(AttTimeIndex(2) - 2))
        MainMuteR.BackColor = If(RxBuf(AttTimeIndex(2) - 1), Color.Red, Color.Transparent)
        If (RxBuf(AttTimeIndex(2) - 1)) Then
            HelpTool.SetToolTip(MainMuteR, "现在是静音状态")
        Else : HelpTool.SetToolTip(MainMuteR, "现在是取消静音状态")
        End If
        CommandSend(7, &HF7, RxBuf(AttTimeIndex(2) - 1))

        ' The centre group uses the same two-byte pair layout as the main group, starting at 506
        ' in WorkMode 1, otherwise at CenOffset. Its phases are sent with command 8.
        j = If(WorkMode = 1, 506, CenOffset)

        If (RxBuf(j) <= CenMusicVolTrabar.Maximum) Then CenMusicVolTrabar.Value = RxBuf(j)
        CenMusicVolPhase.Text = If(RxBuf(j + 2) <> 0, "-", "+")
        If (RxBuf(j + 2) <> 0) Then
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(CenMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 52, 48)
        CommandSend(8, bVal, RxBuf(j + 2))
        If (RxBuf(j + 4) <= CenMicVolTrabar.Maximum) Then CenMicVolTrabar.Value = RxBuf(j + 4)
        CenMicVolPhase.Text = If(RxBuf(j + 6) <> 0, "-", "+")
        If (RxBuf(j + 6) <> 0) Then
            HelpTool.SetToolTip(CenMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(CenMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 53, 49)
        CommandSend(8, bVal, RxBuf(j + 6))

        If (RxBuf(j + 8) <= CenEchoVolTrabar.Maximum) Then CenEchoVolTrabar.Value = RxBuf(j + 8)
        CenEchoVolPhase.Text = If(RxBuf(j + 10) <> 0, "-", "+")
        If (RxBuf(j + 10) <> 0) Then
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(CenEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 54, N4)
        CommandSend(8, bVal, RxBuf(j + 10))


        If (RxBuf(j + 12) <= CenRevVolTrabar.Maximum) Then CenRevVolTrabar.Value = RxBuf(j + 12)
        CenRevVolPhase.Text = If(RxBuf(j + 14) <> 0, "-", "+")
        If (RxBuf(j + 14) <> 0) Then
            HelpTool.SetToolTip(CenRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(CenRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 55, 51)
        CommandSend(8, bVal, RxBuf(j + 14))

        If (InitSecond) Then
            CenMusicVolTrabar_Scroll(CenMusicVolTrabar, Nothing)
            CenMicVolTrabar_Scroll(CenMicVolTrabar, Nothing)
            CenEchoVolTrabar_Scroll(CenEchoVolTrabar, Nothing)
            CenRevVolTrabar_Scroll(CenRevVolTrabar, Nothing)
        End If

        ' Centre mute has a fixed address, 521, in both modes.
        CenMute.BackColor = If(RxBuf(521), Color.Red, Color.Transparent)
        If (RxBuf(521) <> 0) Then
            HelpTool.SetToolTip(CenMute, "现在是静音状态")
        Else : HelpTool.SetToolTip(CenMute, "现在是取消静音状态")
        End If
        CommandSend(8, &H3E, RxBuf(521))
        ' The centre HPF and slope are found backwards from the second limiter's attack address: 4
        ' and 2 bytes before it, or 3 and 1 before it in WorkMode 1.
        HpfIdx = If(WorkMode = 1, AttTimeIndex(1) - 3, AttTimeIndex(1) - 4)
        HpfSlopeIdx = If(WorkMode = 1, AttTimeIndex(1) - 1, AttTimeIndex(1) - 2)
        If (RxBuf(HpfIdx) <= CenHpf.Items.Count - 1) Then CenHpf.SelectedIndex = CenHpf.Items.Count - 1 - CType(RxBuf(HpfIdx), Integer)
        If (RxBuf(HpfSlopeIdx) <= CenHpfSlope.Items.Count - 1) Then CenHpfSlope.SelectedIndex = RxBuf(HpfSlopeIdx)


        If (InitSecond) Then
            CenHpf_SelectedItemChanged(CenHpf, Nothing)
            CenHpf_SelectedItemChanged(CenHpfSlope, Nothing)
        End If


        ' The sub group has only music and mic pairs, at 440 in WorkMode 1, otherwise at
        ' SubOffset.
        j = If(WorkMode = 1, 440, SubOffset)

        If (RxBuf(j) <= SubMusicVolTrabar.Maximum) Then SubMusicVolTrabar.Value = RxBuf(j)
        SubMusicVolPhase.Text = If(RxBuf(j + 2) <> 0, "-", "+")
        If (RxBuf(j + 2) <> 0) Then
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(SubMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 104, 102)
        CommandSend(8, bVal, RxBuf(j + 2))
        If (RxBuf(j + 4) <= SubMicVolTrabar.Maximum) Then SubMicVolTrabar.Value = RxBuf(j + 4)
        SubMicVolPhase.Text = If(RxBuf(j + 6) <> 0, "-", "+")
        If (RxBuf(j + 6) <> 0) Then
            HelpTool.SetToolTip(SubMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(SubMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If

        bVal = If(WorkMode = 1, 105, 103)
        CommandSend(8, bVal, RxBuf(j + 6))

        If (InitSecond) Then
            SubMusicVolTrabar_Scroll(SubMusicVolTrabar, Nothing)
            SubMicVolTrabar_Scroll(SubMicVolTrabar, Nothing)
        End If


        SubMute.BackColor = If(RxBuf(SubMuteAddr), Color.Red, Color.Transparent)
        If (RxBuf(SubMuteAddr) <> 0) Then
            HelpTool.SetToolTip(SubMute, "现在是静音状态")
        Else : HelpTool.SetToolTip(SubMute, "现在是取消静音状态")
        End If
        CommandSend(8, &H7A, RxBuf(SubMuteAddr))

        ' The sub filters are laid out after SubMuteAddr: LPF, Q and slope at +1, +3 and +5, then
        ' HPF, Q and slope at +7, +9 and +11. In WorkMode 1 each of these is one byte higher.
        HpfIdx = If(WorkMode = 1, (SubMuteAddr + 2), SubMuteAddr + 1)
        HpfSlopeIdx = If(WorkMode = 1, (SubMuteAddr + 4), SubMuteAddr + 3)
        BassIdx = If(WorkMode = 1, (SubMuteAddr + 6), SubMuteAddr + 5)

        If (RxBuf(HpfIdx) <= SubLpf.Items.Count - 1) Then SubLpf.SelectedIndex = SubLpf.Items.Count - 1 - CType(RxBuf(HpfIdx), Integer)
        ' Q is stored in reverse from 23: byte 23 selects index 0, and bytes above 23 are ignored.
        If (RxBuf(HpfSlopeIdx) <= 23) Then SubLpfQ.SelectedIndex = 23 - RxBuf(HpfSlopeIdx)
        If (RxBuf(BassIdx) <= SubLpfSlope.Items.Count - 1) Then
            SubLpfSlope.SelectedIndex = RxBuf(BassIdx)
            ' Q is editable only for slope indexes above 2, and never in WorkMode 2.
            If (RxBuf(BassIdx) <= 2 Or WorkMode = 2) Then SubLpfQ.Enabled = False Else SubLpfQ.Enabled = True
        End If

        '--------------------------------------------------------------------------------------------------------------

        HpfIdx = If(WorkMode = 1, SubMuteAddr + 8, SubMuteAddr + 7)
        HpfSlopeIdx = If(WorkMode = 1, SubMuteAddr + 10, SubMuteAddr + 9)
        BassIdx = If(WorkMode = 1, SubMuteAddr + 12, SubMuteAddr + 11)

        If (RxBuf(HpfIdx) <= SubHpf.Items.Count - 1) Then SubHpf.SelectedIndex = SubHpf.Items.Count - 1 - CType(RxBuf(HpfIdx), Integer)
        If (RxBuf(HpfSlopeIdx) <= 23) Then SubHpfQ.SelectedIndex = 23 - RxBuf(HpfSlopeIdx)
        If (RxBuf(BassIdx) <= SubHpfSlope.Items.Count - 1) Then
            SubHpfSlope.SelectedIndex = RxBuf(BassIdx)
            If (RxBuf(BassIdx) <= 2 Or WorkMode = 2) Then SubHpfQ.Enabled = False Else SubHpfQ.Enabled = True
        End If
        ' The two slope handlers run on every load, not only when InitSecond is set, so the Q
        ' enable state and the other filter controls follow the loaded slope.
        SubHLpf_SelectedItemChanged(SubLpfSlope, Nothing)
        SubHLpf_SelectedItemChanged(SubHpfSlope, Nothing)
        If (InitSecond) Then

            SubHLpf_SelectedItemChanged(SubLpf, Nothing)
            SubHLpf_SelectedItemChanged(SubLpfQ, Nothing)
            SubHLpf_SelectedItemChanged(SubHpf, Nothing)
            SubHLpf_SelectedItemChanged(SubHpfQ, Nothing)

        End If

        ' The surround group uses the four-pair layout again, at 584 in WorkMode 1, otherwise at
        ' SurOffset, with command 8 codes that depend on the mode.
        j = If(WorkMode = 1, 584, SurOffset)

        If (RxBuf(j) <= SurMusicVolTrabar.Maximum) Then SurMusicVolTrabar.Value = RxBuf(j)
        SurMusicVolPhase.Text = If(RxBuf(j + 2) <> 0, "-", "+")
        If (RxBuf(j + 2) <> 0) Then
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(SurMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 182, 178)
        CommandSend(8, bVal, RxBuf(j + 2))
        If (RxBuf(j + 4) <= SurMicVolTrabar.Maximum) Then SurMicVolTrabar.Value = RxBuf(j + 4)
        SurMicVolPhase.Text = If(RxBuf(j + 6) <> 0, "-", "+")
        If (RxBuf(j + 6) <> 0) Then
            HelpTool.SetToolTip(SurMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(SurMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 183, 179)
        CommandSend(8, bVal, RxBuf(j + 6))
        If (RxBuf(j + 8) <= SurEchoVolTrabar.Maximum) Then SurEchoVolTrabar.Value = (RxBuf(j + 8))
        SurEchoVolPhase.Text = If(RxBuf(j + 10) <> 0, "-", "+")
        If (RxBuf(j + 10) <> 0) Then
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(SurEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 184, 180)
        CommandSend(8, bVal, RxBuf(j + 10))
        If (RxBuf(j + 12) <= SurRevVolTrabar.Maximum) Then SurRevVolTrabar.Value = (RxBuf(j + 12))
        SurRevVolPhase.Text = If(RxBuf(j + 14) <> 0, "-", "+")
        If (RxBuf(j + 14) <> 0) Then
            HelpTool.SetToolTip(SurRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(SurRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        bVal = If(WorkMode = 1, 185, 181)
        CommandSend(8, bVal, RxBuf(j + 14))
        If (InitSecond) Then
            SurMusicVolTrabar_Scroll(SurMusicVolTrabar, Nothing)
            SurMicVolTrabar_Scroll(SurMicVolTrabar, Nothing)
            SurEchoVolTrabar_Scroll(SurEchoVolTrabar, Nothing)
            SurRevVolTrabar_Scroll(SurRevVolTrabar, Nothing)
        End If

        ' The surround HPF and slope are found backwards from the fourth limiter's attack address,
        ' one byte less far back in WorkMode 1.
        HpfIdx = If(WorkMode = 1, AttTimeIndex(3) - 5, AttTimeIndex(3) - 6)
        HpfSlopeIdx = If(WorkMode = 1, AttTimeIndex(3) - 3, AttTimeIndex(3) - 4)
        If (RxBuf(HpfIdx) <= SurHpf.Items.Count - 1) Then SurHpf.SelectedIndex = SurHpf.Items.Count - 1 - CType(RxBuf(HpfIdx), Integer)
        If (RxBuf(HpfSlopeIdx) <= SurHpfSlope.Items.Count - 1) Then SurHpfSlope.SelectedIndex = RxBuf(HpfSlopeIdx)

        If (InitSecond) Then
            surHpf_SelectedItemChanged(SurHpf, Nothing)
            surHpf_SelectedItemChanged(SurHpfSlope, Nothing)
        End If


        ' Surround left and right mutes are the two bytes just before that same attack address,
        ' sent as &HC0 and &HC1.
        SurMuteL.BackColor = If(RxBuf(AttTimeIndex(3) - 2), Color.Red, Color.Transparent)
        If (RxBuf(AttTimeIndex(3) - 2)) Then
            HelpTool.SetToolTip(SurMuteL, "现在是静音状态")
        Else : HelpTool.SetToolTip(SurMuteL, "现在是取消静音状态")
        End If
        CommandSend(8, &HC0, RxBuf(AttTimeIndex(3) - 2))
        SurMuteR.BackColor = If(RxBuf(AttTimeIndex(3) - 1), Color.Red, Color.Transparent)
        If (RxBuf(AttTimeIndex(3) - 1)) Then
            HelpTool.SetToolTip(SurMuteR, "现在是静音状态")
        Else : HelpTool.SetToolTip(SurMuteR, "现在是取消静音状态")
        End If
        CommandSend(8, &HC1, RxBuf(AttTimeIndex(3) - 1))

        ' Effect mute at EchoOffset follows the same mute pattern and is sent with command 7,
        ' &HFE.
        EffectVolLbMute.Image = If(RxBuf(EchoOffset), My.Resources.mute, My.Resources.unmute)
        EffectVolTrack.Enabled = If(RxBuf(EchoOffset), 0, 1)
        CommandSend(7, &HFE, RxBuf(EchoOffset))
        ' The echo parameters are at fixed addresses: volume 199, phase 200, direct volume 201,
        ' direct phase 202, LR lock 203, repeats 204 and 205, L/R phases 206 and 207.
        If (RxBuf(199) <= EchoVolTrabar.Maximum) Then EchoVolTrabar.Value = (RxBuf(199))
        EchoVolPhase.Text = If(RxBuf(200) <> 0, "-", "+")
        If (RxBuf(200) <> 0) Then
            HelpTool.SetToolTip(EchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(EchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(7, &HAE, RxBuf(200))

        If (RxBuf(201) <= EchoDirectVolTrabar.Maximum) Then EchoDirectVolTrabar.Value = (RxBuf(201))
        EchoDirectVolPhase.Text = If(RxBuf(202) <> 0, "-", "+")
        If (RxBuf(202) <> 0) Then
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(EchoDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, &HE6, RxBuf(202))


        ' Only the value 2 counts as the lock state here: it shows the lock line and rectangle and
        ' sends 1. Any other value hides them and sends 0.
        EchoLRLock.Text = IIf(RxBuf(203) = 2, "LR Unlock", "LR Lock")
        EchoLockLine.Visible = If(RxBuf(203) = 2, 1, 0)
        EchoLockRect.Visible = If(RxBuf(203) = 2, 1, 0)
        If (RxBuf(203) <> 2) Then
            CommandSend(8, &HE0, 0)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右解锁状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")
        Else
            CommandSend(8, &HE0, 1)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数可以单独调整")
        End If

        ' Echo repeats are stored in reverse, like the other list-backed values.
        If (RxBuf(204) <= EchoRepeatL.Items.Count - 1) Then EchoRepeatL.SelectedIndex = (EchoRepeatL.Items.Count - 1 - CType(RxBuf(204), Integer))
        If (RxBuf(205) <= EchoRepeatR.Items.Count - 1) Then EchoRepeatR.SelectedIndex = (EchoRepeatR.Items.Count - 1 - CType(RxBuf(205), Integer))
        EchoPhaseL.Text = If(RxBuf(206) <> 0, "-", "+")
        If (RxBuf(206) <> 0) Then
            HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, &HE1, RxBuf(206))
        EchoPhaseR.Text = If(RxBuf(207) <> 0, "-", "+")
        If (RxBuf(207) <> 0) Then
            HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, &HE2, RxBuf(207))

        ' The echo delays are little-endian 16-bit values at EchoDelayAddr (left) and +4 (right).
        ' Values above 500 are capped at 500, and the index is Count-1-value. For example, with
        ' 501 items, a delay of 120 selects index 380.
        DelayValue = RxBuf(EchoDelayAddr) Or (CInt(RxBuf(EchoDelayAddr + 1)) << 8)
        If (DelayValue > 500) Then DelayValue = 500
        EchoDelayL.SelectedIndex = (EchoDelayL.Items.Count - 1 - DelayValue)

        DelayValue = RxBuf(EchoDelayAddr + 4) Or (CInt(RxBuf(EchoDelayAddr + 5)) << 8)
        If (DelayValue > 500) Then DelayValue = 500
        EchoDelayR.SelectedIndex = (EchoDelayR.Items.Count - 1 - DelayValue)

        ' The echo pre-delays are at +8 and +9, the LPF at +10 and the HPF at +11, each stored in
        ' reverse.
        If (RxBuf(EchoDelayAddr + 8) <= EchoPreDelayL.Items.Count - 1) Then
            EchoPreDelayL.SelectedIndex = EchoPreDelayL.Items.Count - 1 - (RxBuf(EchoDelayAddr + 8))
        End If

        If (RxBuf(EchoDelayAddr + 9) <= EchoPreDelayR.Items.Count - 1) Then
            EchoPreDelayR.SelectedIndex = EchoPreDelayR.Items.Count - 1 - (RxBuf(EchoDelayAddr + 9))
        End If

        If (RxBuf(EchoDelayAddr + 11) <= EchoHpf.Items.Count - 1) Then
            EchoHpf.SelectedIndex = EchoHpf.Items.Count - 1 - CType(RxBuf(EchoDelayAddr + 11), Integer)
        End If
        If (RxBuf(EchoDelayAddr + 10) <= EchoLpf.Items.Count - 1) Then
            EchoLpf.SelectedIndex = EchoLpf.Items.Count - 1 - CType(RxBuf(EchoDelayAddr + 10), Integer)
        End If

        ' Reverb volume is at RevOffset, and the remaining reverb bytes are fixed at 240 to 246.
        ' The HPF, LPF, pre-delay and time indexes are all stored in reverse.
        If (RxBuf(RevOffset) <= RevVolTrabar.Maximum) Then RevVolTrabar.Value = (RxBuf(RevOffset))
        RevVolPhase.Text = If(RxBuf(240) <> 0, "-", "+")
        If (RxBuf(240) <> 0) Then
            HelpTool.SetToolTip(RevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(RevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(7, &HB9, RxBuf(240))

        If (RxBuf(241) <= RevDirectVolTrabar.Maximum) Then RevDirectVolTrabar.Value = (RxBuf(241))
        RevDirectVolPhase.Text = If(RxBuf(242) <> 0, "-", "+")
        If (RxBuf(242) <> 0) Then
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else : HelpTool.SetToolTip(RevDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, N2, RxBuf(242))

        If (RxBuf(243) <= RevHpf.Items.Count - 1) Then RevHpf.SelectedIndex = RevHpf.Items.Count - 1 - CType(RxBuf(243), Integer)
        If (RxBuf(244) <= RevLpf.Items.Count - 1) Then RevLpf.SelectedIndex = RevLpf.Items.Count - 1 - CType(RxBuf(244), Integer)
        If (RxBuf(245) <= RevPreDelay.Items.Count - 1) Then RevPreDelay.SelectedIndex = RevPreDelay.Items.Count - 1 - CType(RxBuf(245), Integer)
        If (RxBuf(246) <= RevTime.Items.Count - 1) Then RevTime.SelectedIndex = RevTime.Items.Count - 1 - CType(RxBuf(246), Integer)

        ' Bytes 668 to 673 hold the start and maximum volumes for music, mic and effect.
        If (RxBuf(668) <= MusicStVolTb.Maximum) Then MusicStVolTb.Value = (RxBuf(668))
        If (RxBuf(669) <= MicStVolTb.Maximum) Then MicStVolTb.Value = (RxBuf(669))
        If (RxBuf(670) <= EffectStVolTb.Maximum) Then EffectStVolTb.Value = (RxBuf(670))
        If (RxBuf(671) <= MusicMaxVolTb.Maximum) Then MusicMaxVolTb.Value = (RxBuf(671))
        If (RxBuf(672) <= MicMaxVolTb.Maximum) Then MicMaxVolTb.Value = (RxBuf(672))
        If (RxBuf(673) <= EffectMaxVolTb.Maximum) Then EffectMaxVolTb.Value = (RxBuf(673))


        ' Byte 674 equal to 1 selects input 1, and any other value selects input 2.
        If (RxBuf(674) = 1) Then
            MusicInput1.Checked = True
        Else
            MusicInput2.Checked = True
        End If
        If (RxBuf(675) <= MusicInputGain.Items.Count - 1) Then MusicInputGain.SelectedIndex = RxBuf(675)
        If (RxBuf(676) <= MicEffVol.Maximum) Then MicEffVol.Value = (RxBuf(676))
        If (RxBuf(677) <= Mic2EffVol.Maximum) Then Mic2EffVol.Value = (RxBuf(677))

        If (ModifyKey) Then
            ' UserLock is refreshed only in this branch. KeyStr and key are then set to admin, so
            ' key checks compare against the 6-digit admin key.
            UserLock = RxBuf(680)

            bul = (RxBuf(OtherOffset) And 15)
            bur = (RxBuf(OtherOffset) >> 4)
            bul2 = (RxBuf(683) And 15)
            bur2 = (RxBuf(683) >> 4)
            UserKey = Hex(bul) & Hex(bur) & Hex(bul2) & Hex(bur2)
            bul = (RxBuf(684) And 15)
            bur = (RxBuf(684) >> 4)
            bul2 = (RxBuf(685) And 15)
            bur2 = (RxBuf(685) >> 4)
            bul3 = (RxBuf(686) And 15)
            bur3 = (RxBuf(686) >> 4)
            AdminKey = Hex(bul) & Hex(bur) & Hex(bul2) & Hex(bur2) & Hex(bul3) & Hex(bur3)
            AdminLock = RxBuf(687)
            KeyStr = "Admin"
            key = AdminKey

        End If

        ' Both locks clear gives admin mode with 6-digit keys, AdminLock clear with UserLock 1
        ' gives user mode with 4-digit keys, and any other combination falls back to guest mode.
        ' The key fields' MaxLength matches the number of hex digits built for each key.
        If (AdminLock = 0 And UserLock = 0) Then
            EnableAllControl(True)
            UserAdminUnlockEnable(True)
            adminUserStr = "The administrator mode, can control all parameters!"
            AdminMode.Checked = True
            OldKeyLb.Text = "The admin key"
            NewKeyLb.Text = "The new admin key"
            NewKeySureLb.Text = "password confirmation"
            KeySureDialog.PasswordTextBox.MaxLength = 6
            OldKey.MaxLength = 6 : NewKey.MaxLength = 6 : NewKeySure.MaxLength = 6
            ' WorkMode 2 disables the disco controls. Modes 0 and 1 enable them and set the
            ' matching tooltip.
            If (WorkMode = 2) Then
                HelpTool.SetToolTip(MusicWorkMode, "自动模式：当话筒有信号输入时，效果器自动切到‘唱歌模式’，无信号时则切到‘的士高模式’")
                EnableDiscoControl(False)
            ElseIf (WorkMode = 0) Then
                HelpTool.SetToolTip(MusicWorkMode, "唱歌模式：此套参数适合唱歌用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            ElseIf (WorkMode = 1) Then
                HelpTool.SetToolTip(MusicWorkMode, "的士高模式：此套参数适合的士高或热舞用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            End If
        ElseIf (AdminLock = 0 And UserLock = 1) Then
            EnableAllControl(True)
            UserAdminUnlockEnable(False)
            adminUserStr = "User mode, pressure limit, delay, delete and save function can not be used!"
            UserMode.Checked = True
            OldKeyLb.Text = "Old user key"
            NewKeyLb.Text = "New user key"
            NewKeySureLb.Text = "key confirmation"
            KeySureDialog.PasswordTextBox.MaxLength = 4
            OldKey.MaxLength = 4 : NewKey.MaxLength = 4 : NewKeySure.MaxLength = 4
        Else
            UserAdminUnlockEnable(False)
            EnableAllControl(False)
            adminUserStr = "Guest mode, can control three main volume!"
            CustomerMode.Checked = True : UserAdminMode = 2
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray : CustomerMode.ForeColor = Color.Black
        End If

        ' RxBuf(688) is used directly as a ListView2 index; a byte past the list's 16 rows marks
        ' none.
        StartPreset = RxBuf(688)

        For i = 0 To 15
            ListView2.Items(i).SubItems(2).Text = ""
        Next
        If StartPreset <= 15 Then ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"


        ' While the rest loads, SendEnable takes the value of Recall. It is forced True at the
        ' end.
        SendEnable = Recall
        Dim PresetFileName(11) As Byte

        Dim datName(16) As String
        Dim readBuf(4) As Byte

        arryData = New Byte(4) {}

        Dim MusicEffVolStV(4) As Byte


        ' Fourteen preset names of 12 bytes each are read from byte 692 onward, so the last name
        ' ends at byte 859. Zero bytes become spaces before ASCII decoding so that Trim removes
        ' them. For example, a name followed by nine zeros is shown without padding. Names are
        ' refreshed only when Recall is False.
        If (Recall = False) Then
            For i = 0 To 13
                For j = 0 To 11
                    PresetFileName(j) = RxBuf(692 + j + i * 12)
                    If (PresetFileName(j) = 0) Then PresetFileName(j) = 32
                Next

                datName(i) = System.Text.Encoding.ASCII.GetString(PresetFileName)
                ListView2.Items(i).SubItems(1).Text = Trim(datName(i))

            Next
        End If

        ' A checked start-volume box lets bytes 689 to 691 overwrite the live slider. Either way,
        ' the slider's current value is then sent, with codes 211, 212 and 213.
        If (MusicStVolOn.Checked = True) Then
            If (RxBuf(689) <= MusicVolTrack.Maximum) Then MusicVolTrack.Value = (RxBuf(689))
        End If
        CommandSend(8, 211, MusicVolTrack.Value)
        If (MicStVolOn.Checked = True) Then
            If (RxBuf(690) <= MicVolTrack.Maximum) Then MicVolTrack.Value = (RxBuf(690))
        End If
        CommandSend(8, 212, MicVolTrack.Value)

        If (EffectStVolOn.Checked = True) Then
            If (RxBuf(691) <= EffectVolTrack.Maximum) Then EffectVolTrack.Value = (RxBuf(691))
        End If
        CommandSend(8, 213, EffectVolTrack.Value)


        ' The boot preset byte is sent back unchanged, including a value above 15 that marks no
        ' row.
        CommandSend(8, &HE9, StartPreset)

        If (USB_OK) Then
            uartWifiStr = "USB Connect，"

            EnableKeyControl(True)
        ElseIf (Uart_OK) Then
            uartWifiStr = "Uart Connect，"

            EnableKeyControl(True)
        ElseIf (WIFI_OK) Then
            uartWifiStr = "WIFI Connect,"

            EnableKeyControl(True)
        Else
            uartWifiStr = "DisConnect"
            adminUserStr = ""

        End If
        ' The title is rewritten only when Recall is False, but the connection strings and key
        ' controls are updated either way.
        If (Recall = False) Then MainForm.Text = SysName + "Current State：" + uartWifiStr + adminUserStr
        TabControl1_SelectedIndexChanged(Nothing, Nothing)
        If (WIFI_OK) Then
            ' A new timer is created on every call with WiFi connected, the one before it stopped,
            ' so the Enabled test is always true. System.Timers.Timer raises Elapsed on a
            ' thread-pool thread unless SynchronizingObject is set, so the handler cannot touch
            ' controls directly.
            WiFiHeartBeatTimer.Dispose()
            WiFiHeartBeatTimer = New System.Timers.Timer(1000)
            AddHandler WiFiHeartBeatTimer.Elapsed, AddressOf WiFiHeartBeatTimer_Tick

            If (WiFiHeartBeatTimer.Enabled = False) Then
                WiFiHeartBeatTimer.Start()
                ' The heartbeat count starts again from zero for each new timer.
                WiFiHeartBeatTimer_Cnt = 0
            End If

        End If
        ' Clearing these flags last means every handler called during the load saw them set.
        InitIng = False
        SendEnable = True
        InitControl = False

    End Sub

End Class
