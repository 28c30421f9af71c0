' Loads the form's controls from the byte buffer RxBuf, reading each setting at a fixed address or
' at one chosen by WorkMode. List values are bounds-checked and are mostly stored reversed, so a
' byte b becomes SelectedIndex Count-1-b. Mute and phase bytes are also handed to CommandSend as
' they are applied. When InitSecond is set, the matching change handlers run right after each
' value lands, with PageIndex, Limiteroffset or EQoffset set for them first. Lock bytes choose
' admin, user or guest rights, and a nonzero admin lock ends the fill early in guest mode.
Imports System.Timers

Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ReadWorkMode lets the byte at SysOffset replace WorkMode; otherwise the mode already held is
    ''' kept, and it drives every mode-dependent address below. ModifyKey reloads the user lock and
    ''' both keys from the buffer. Controls are written directly, so the routine expects to run
    ''' where the form's controls may be touched.
    ''' </summary>
    Public Sub InitControlData(ByVal ReadWorkMode As Boolean, ByVal ModifyKey As Boolean)
        Dim MusicHpfOffset, MusicHpfSlopeOffset As Integer
        Dim BassOffset As Integer

        ' InitControl and InitIng are raised before any control is touched and lowered only at the
        ' two exits, the guest return and the end of the method, so they stay True while every
        ' handler call below runs.
        InitControl = True

        InitIng = True
        ' A nonzero byte 713 takes away admin and user rights. The keys are still rebuilt, the
        ' form switches to guest mode, and the method returns before any other control is loaded
        ' from the buffer.
        AdminLock = RxBuf(713)
        If (AdminLock <> 0) Then
            Dim lo, hi, lo1, hi1, lo2, hi2 As Byte
            ' Each key byte yields two hex digits, low nibble first. RxBuf(OtherOffset)=&H34 and
            ' byte 709=&H12 give UserKey "4321". AdminKey takes six digits the same way from bytes
            ' 710 to 712.
            lo = RxBuf(OtherOffset) And &HF : hi = RxBuf(OtherOffset) >> 4
            lo1 = RxBuf(709) And &HF : hi1 = RxBuf(709) >> 4
            UserKey = Hex(lo) & Hex(hi) & Hex(lo1) & Hex(hi1)
            lo = RxBuf(710) And &HF : hi = RxBuf(710) >> 4
            lo1 = RxBuf(711) And &HF : hi1 = RxBuf(711) >> 4
            lo2 = RxBuf(712) And &HF : hi2 = RxBuf(712) >> 4
            AdminKey = Hex(lo) & Hex(hi) & Hex(lo1) & Hex(hi1) & Hex(lo2) & Hex(hi2)
            ' Both unlock and general controls are switched off before the radio button and colors
            ' mark guest mode; UserAdminMode 2 is the value this method sets whenever it chooses
            ' guest.
            UserAdminUnlockEnable(False)
            EnableAllControl(False)
            adminUserStr = "Guest mode, can control three main volume!"
            CustomerMode.Checked = True
            UserAdminMode = 2

            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black
            ' Connection flags are tested in the order USB, UART, WiFi, so the first one set
            ' decides the text. With none set, the rights text is blanked and EnableKeyControl is
            ' not called.
            If (USB_OK = True) Then
                uartWifiStr = "USB Connect，"
                EnableKeyControl(True)
            ElseIf Uart_OK = True Then
                uartWifiStr = "Uart Connect，"
                EnableKeyControl(True)
            ElseIf WIFI_OK = True Then
                uartWifiStr = "WIFI Connect，"
                EnableKeyControl(True)
            Else
                uartWifiStr = "DisConnect"
                adminUserStr = ""
            End If
            MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
            ' The tab handler is called with Nothing for both sender and e, so it must not depend
            ' on either argument.
            TabControl1_SelectedIndexChanged(Nothing, Nothing)
            InitIng = False
            SendEnable = True
            InitControl = False
            Exit Sub
        End If

        ' The mode byte is used only when asked for and only if it names an existing MainWorkMode
        ' entry. The same index is copied into five combos, so WorkModeArray must hold at least
        ' five.
        If ReadWorkMode = True AndAlso RxBuf(SysOffset) <= MainWorkMode.Items.Count - 1 Then
            WorkMode = RxBuf(SysOffset)
            For i = 0 To 4
                WorkModeArray(i).SelectedIndex = WorkMode
            Next
        End If

        ' Byte 0 is the mic mute: any nonzero value shows the mute image and locks the slider. The
        ' raw byte is then passed to CommandSend whatever its value.
        If RxBuf(0) <> &H0 Then
            MicVolLbMute.Image = My.Resources.mute
            MicVolTrack.Enabled = False
        Else
            MicVolLbMute.Image = My.Resources.unmute
            MicVolTrack.Enabled = True
        End If
        CommandSend(8, &HE4, RxBuf(0))
        ' Each value is applied only if it fits the control's range. An out-of-range byte leaves
        ' the earlier selection or slider position in place rather than throwing.
        If RxBuf(1) <= FeedBack.Items.Count - 1 Then
            FeedBack.SelectedIndex = RxBuf(1)
        End If
        If RxBuf(2) <= FeedBack2.Items.Count - 1 Then
            FeedBack2.SelectedIndex = RxBuf(2)
        End If
        If RxBuf(3) <= MicHpfTrabar.Maximum Then
            MicHpfTrabar.Value = RxBuf(3)
        End If
        If RxBuf(4) <= Mic2HpfTrabar.Maximum Then
            Mic2HpfTrabar.Value = RxBuf(4)
        End If
        If RxBuf(5) <= MicBassTrabar.Maximum Then
            MicBassTrabar.Value = RxBuf(5)
        End If

        ' PageArray maps limiter i to the PageIndex its handler sees. LimiterThredholdArray may
        ' therefore hold at most six entries, because a seventh would index past PageArray.
        Dim PageArray() As Byte = {1, 4, 3, 6, 5, 7}
        Dim num As Byte
        For i = 0 To LimiterThredholdArray.Count - 1
            PageIndex = PageArray(i)
            Limiteroffset = i
            ' The five limiter fields sit two bytes apart from AttTimeIndex(i): LimiterAttTime at
            ' +0, LimiterDecTime at +2, LimiterKneeTime at +4, LimiterRatioTime at +6 and
            ' LimiterThredhold at +8.
            num = 2
            Dim timeIndex As Integer = AttTimeIndex(i)
            ' In WorkMode 1, limiters 1 to 4 read from the byte after each of those addresses.
            ' Limiters 0 and 5 use the same addresses in both modes.
            If WorkMode = 1 And i <> 0 And i <> 5 Then
                timeIndex = timeIndex + 1
            End If
            ' An oversized byte is clamped in RxBuf itself, so later reads of it see the clamped
            ' value. The index is then reversed: byte 3 gives SelectedIndex 15-3=12, and byte 20
            ' is cut to 15 and gives 0. Nothing checks Items.Count, so the combo needs 16 entries.
            If RxBuf(timeIndex) > 15 Then
                RxBuf(timeIndex) = 15
            End If
            LimiterAttTimeArray(i).SelectedIndex = 15 - RxBuf(timeIndex + 0 * num)
            ' The handler runs after each single assignment rather than after the whole loop, so
            ' it sees the PageIndex and Limiteroffset of this limiter.
            If InitSecond = True Then
                Limiter_Changed(LimiterAttTimeArray(i), Nothing)
            End If
            If RxBuf(timeIndex + 1 * num) > 7 Then
                RxBuf(timeIndex + 1 * num) = 7
            End If
            LimiterDecTimeArray(i).SelectedIndex = 7 - RxBuf(timeIndex + 1 * num)
            If InitSecond = True Then
                Limiter_Changed(LimiterDecTimeArray(i), Nothing)
            End If
            ' Knee, ratio and threshold follow the same clamp-and-reverse rule with limits 98, 40
            ' and 34, so their combos need 99, 41 and 35 entries. The threshold test uses >=,
            ' which gives the same result.
            If RxBuf(timeIndex + 2 * num) > 98 Then
                RxBuf(timeIndex + 2 * num) = 98
            End If
            LimiterKneeTimeArray(i).SelectedIndex = 98 - RxBuf(timeIndex + 2 * num)
            If InitSecond = True Then
                Limiter_Changed(LimiterKneeTimeArray(i), Nothing)
            End If
            If RxBuf(timeIndex + 3 * num) > 40 Then
                RxBuf(timeIndex + 3 * num) = 40
            End If
            LimiterRatioTimeArray(i).SelectedIndex = 40 - RxBuf(timeIndex + 3 * num)
            If InitSecond = True Then
                Limiter_Changed(LimiterRatioTimeArray(i), Nothing)
            End If
            If RxBuf(timeIndex + 4 * num) >= 34 Then
                RxBuf(timeIndex + 4 * num) = 34
            End If
            LimiterThredholdArray(i).SelectedIndex = 34 - RxBuf(timeIndex + 4 * num)
            If InitSecond = True Then
                Limiter_Changed(LimiterThredholdArray(i), Nothing)
            End If
        Next
        ' Only page 0's bypass and frequency bases change with the mode here. Other pages keep
        ' whatever BypassIndex and FreqIndex already hold.
        If WorkMode = 1 Then
            BypassIndex(0) = 277
            FreqIndex(0) = 326
        Else
            BypassIndex(0) = 270
            FreqIndex(0) = 312
        End If

        ' Band i is placed on one of ten pages whose sizes, by the thresholds below, are 7, 15, 3,
        ' 7, 7, 5, 7, 15, 3 and 3, with the last page taking every i from 69 up. perOffset is the
        ' band within its page and num1 is the page's band count.
        For i = 0 To BypassArray.Count - 1
            Dim num1 As Integer
            Dim perOffset As Integer
            Dim num4 As Byte = 1
            If (i < 7) Then
                perOffset = i
                num1 = 7
                PageIndex = 0
            ElseIf (i < 22) Then
                perOffset = (i - 7)
                num1 = 15
                PageIndex = 1
            ElseIf (i < 25) Then
                perOffset = (i - 22)
                num1 = 3
                PageIndex = 2
            ElseIf (i < 32) Then
                perOffset = (i - 25)
                num1 = 7
                PageIndex = 3
            ElseIf (i < 39) Then
                perOffset = (i - 32)
                num1 = 7
                PageIndex = 4
            ElseIf (i < 44) Then
                perOffset = (i - 39)
                num1 = 5
                PageIndex = 5
            ElseIf (i < 51) Then
                perOffset = (i - 44)
                num1 = 7
                PageIndex = 6
            ElseIf (i < 66) Then
                perOffset = (i - 51)
                num1 = 15
                PageIndex = 7
            ElseIf (i < 69) Then
                perOffset = (i - 66)
                num1 = 3
                PageIndex = 8
            Else
                perOffset = (i - 69)
                num1 = 3
                PageIndex = 9
            End If
            ' Pages 0, 1 and 7 use num4 2, which doubles the gap between the bypass, type and gain
            ' blocks. Page 1 band 3 (i=10): bypass at BypassIndex(1)+3, type at +15*2+3=+33, gain
            ' at +60+3=+63. Page 2 band 1 (i=23): bypass at +1, type at +3+1=+4, gain at +6+1=+7.
            If (((PageIndex = 0) Or (PageIndex = 1)) Or (PageIndex = 7)) Then
                num4 = 2
            End If
            ' On the second pass only page 0 is refreshed. The loop stops at i=7, before EQoffset
            ' or any control of page 1 changes, and PageIndex is left at 1.
            If InitSecond = True And PageIndex >= 1 Then
                Exit For
            End If
            EQoffset = EQoffsetTbl(PageIndex)

            ' Each band first has Checked cleared and its parameters loaded, and its stored bypass
            ' byte is applied only at the end of the band. With InitSecond set, the EQ handlers in
            ' between therefore run while Checked is False.
            BypassArray(i).Checked = False
            If InitSecond = True Then
                EQBypass_Changed(BypassArray(i), Nothing)
            End If

            If RxBuf(BypassIndex(PageIndex) + num1 * num4 + perOffset) <= TypeArray(i).Items.Count - 1 Then
                TypeArray(i).SelectedIndex = RxBuf(BypassIndex(PageIndex) + num1 * num4 + perOffset)
            End If
            If InitSecond = True Then
                EQ_Changed(TypeArray(i), Nothing)
            End If

            ' The gain check compares the raw byte with the list size but stores 180 minus it, so
            ' GainArray lists are expected to hold 181 entries. Byte 180 gives index 0, and byte 0
            ' gives index 180.
            If RxBuf(BypassIndex(PageIndex) + num1 * num4 * 2 + perOffset) <= GainArray(i).Items.Count - 1 Then
                GainArray(i).SelectedIndex = 180 - RxBuf(BypassIndex(PageIndex) + num1 * num4 * 2 + perOffset)
            End If
            If InitSecond = True Then
                EQ_Changed(GainArray(i), Nothing)
            End If

            ' Frequencies are 16-bit little-endian pairs at FreqIndex plus twice perOffset; order
            ' is 0, so num1*order adds nothing. A low byte &H2C and a high byte &H01 give 300,
            ' which on a list of 301 entries becomes index 0.
            Dim order As Integer = 0
            Dim num3 As Integer = RxBuf(FreqIndex(PageIndex) + num1 * order + perOffset * 2 + 1)
            Dim num2 As Integer = RxBuf(FreqIndex(PageIndex) + num1 * order + perOffset * 2) Or num3 << 8
            If num2 <= (FreqArray(i).Items.Count - 1) Then
                FreqArray(i).SelectedIndex = ((FreqArray(i).Items.Count - 1) - num2)
            End If
            If InitSecond = True Then
                EQ_Changed(FreqArray(i), Nothing)
            End If

            Dim OffsetTmp As Byte
            ' The Q block's distance from FreqIndex is num1*num4*2 by default, for example 6 on
            ' page 2. Page 0 uses 21 in mode 1 or 28 otherwise, and page 7 drops from 60 to 45.
            ' Every result fits the Byte.
            OffsetTmp = num1 * num4 * 2
            If PageIndex = 0 Then
                If WorkMode = 1 Then
                    OffsetTmp = 21
                Else
                    OffsetTmp = 28
                End If
            End If
            If PageIndex >= 1 Then
                If PageIndex = 7 Then
                    OffsetTmp = OffsetTmp - 15
                End If
            End If
            ' Q is bounded by QArray's size but reversed against EQ_QTab's length, so the two
            ' sizes are expected to match.
            If RxBuf(FreqIndex(PageIndex) + OffsetTmp + perOffset) <= QArray(i).Items.Count - 1 Then
                QArray(i).SelectedIndex = EQ_QTab.Length - 1 - RxBuf(FreqIndex(PageIndex) + OffsetTmp + perOffset)
            End If
            If InitSecond = True Then
                EQ_Changed(QArray(i), Nothing)
            End If

            ' IIf yields 0 or 1, which becomes False or True on assignment, so any nonzero bypass
            ' byte sets Checked.
            BypassArray(i).Checked = IIf(RxBuf(BypassIndex(PageIndex) + perOffset) = 0, 0, 1)
            If InitSecond = True Then
                EQBypass_Changed(BypassArray(i), Nothing)
            End If

        Next
        ' Bypass buttons for pages 0 to 9 are reset to their default text, flag and enabled reset
        ' button before the count below.
        For index = 0 To 9
            Dim btn As Button = BypassEQArray(index)
            btn.Text = "bypass all EQ"
            BypassEQFlag(index) = False
            HelpTool.SetToolTip(btn, "点击直通每段均衡器的频率响应")
            ResetEQArray(index).enabled = True
        Next

        ' Counts nonzero bypass bytes page by page. At a page's last band, a full count switches
        ' that page's button to "Open all EQ", sets its flag and disables its reset, and the
        ' counter restarts. For example, page 2's bytes at BypassIndex(2)+0 to +2 all nonzero give
        ' 3 of 3; one zero leaves the page as the loop above set it.
        Dim BypassNum As Integer
        BypassNum = 0
        For i = 0 To BypassArray.Count - 1
            Dim perOffset As Integer
            If (i < 7) Then
                perOffset = i
                PageIndex = 0
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 6 Then
                    If BypassNum = 7 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 22) Then
                perOffset = (i - 7)
                PageIndex = 1
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 21 Then
                    If BypassNum = 15 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 25) Then
                perOffset = (i - 22)
                PageIndex = 2
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 24 Then
                    If BypassNum = 3 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 32) Then
                perOffset = (i - 25)
                PageIndex = 3
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 31 Then
                    If BypassNum = 7 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 39) Then
                perOffset = (i - 32)
                PageIndex = 4
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 38 Then
                    If BypassNum = 7 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 44) Then
                perOffset = (i - 39)
                PageIndex = 5
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 43 Then
                    If BypassNum = 5 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 51) Then
                perOffset = (i - 44)
                PageIndex = 6
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 50 Then
                    If BypassNum = 7 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 66) Then
                perOffset = (i - 51)
                PageIndex = 7
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 65 Then
                    If BypassNum = 15 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            ElseIf (i < 69) Then
                perOffset = (i - 66)
                PageIndex = 8
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                If i = 68 Then
                    If BypassNum = 3 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If
            Else
                perOffset = (i - 69)
                PageIndex = 9
                If RxBuf(BypassIndex(PageIndex) + perOffset) <> 0 Then
                    BypassNum = BypassNum + 1
                End If
                ' Page 9 is judged only when i reaches 71, so BypassArray needs at least 72
                ' entries for its button ever to switch.
                If i = 71 Then
                    If BypassNum = 3 Then
                        Dim btn As Button = BypassEQArray(PageIndex)
                        btn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(btn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassNum = 0
                End If

            End If
        Next

        ' Six delay values are 16-bit little-endian at DelayIndex1(i), two bytes later in mode 1,
        ' and are reversed against each list. Bytes &H0A and &H00 give 10 and index Count-11; a
        ' value past the list keeps the old selection.
        For i = 0 To 5
            Dim CalIndex As Integer
            Dim num2 As Integer
            If WorkMode = 1 Then
                CalIndex = DelayIndex1(i) + 2
            Else
                CalIndex = DelayIndex1(i)
            End If
            num2 = RxBuf(CalIndex) Or (CInt(RxBuf(CalIndex + 1)) << 8)
            If num2 <= DelayArray(i).Items.Count - 1 Then
                DelayArray(i).SelectedIndex = DelayArray(i).Items.Count - 1 - num2
            End If
            If InitSecond = True Then
                Delay_Changed(DelayArray(i), Nothing)
            End If
        Next

        ' The music mute byte at MusicOffset works like the mic mute: nonzero shows the mute image
        ' and locks the slider, and the byte goes to CommandSend either way.
        If RxBuf(MusicOffset) <> 0 Then
            MusicVolLbMute.Image = My.Resources.mute
            MusicVolTrack.Enabled = False
        Else
            MusicVolLbMute.Image = My.Resources.unmute
            MusicVolTrack.Enabled = True
        End If
        CommandSend(8, &HE3, RxBuf(MusicOffset))
        ' MusicHpf takes the byte at MusicHpfSlopeOffset (268, or 269 in mode 1), reversed.
        ' MusicHpfSlope takes the byte at MusicHpfOffset (266, or 267), as stored.
        If (WorkMode = 1) Then
            MusicHpfSlopeOffset = 269
            MusicHpfOffset = 267
        Else
            MusicHpfSlopeOffset = 268
            MusicHpfOffset = 266
        End If
        If RxBuf(MusicHpfSlopeOffset) <= MusicHpf.Items.Count - 1 Then
            MusicHpf.SelectedIndex = (MusicHpf.Items.Count - 1 - RxBuf(MusicHpfSlopeOffset))
        End If
        If RxBuf(MusicHpfOffset) <= MusicHpfSlope.Items.Count - 1 Then
            MusicHpfSlope.SelectedIndex = (RxBuf(MusicHpfOffset))
        End If

        If (WorkMode = 1) Then
            BassOffset = 355
        Else
            BassOffset = 354
        End If

        If RxBuf(BassOffset) <= MusicBassTrabar.Maximum Then
            MusicBassTrabar.Value = RxBuf(BassOffset)
        End If

        ' The music handlers run only after the filter and bass values are both set.
        ' MusicHpf_SelectedItemChanged is called once with each combo as sender.
        If InitSecond = True Then
            MusicHpf_SelectedItemChanged(MusicHpf, Nothing)
            MusicHpf_SelectedItemChanged(MusicHpfSlope, Nothing)
            MusicBassTrabar_Scroll(MusicBassTrabar, Nothing)
        End If

        ' The main block is four volume and phase pairs two bytes apart: music at +0/+2, mic at
        ' +4/+6, Echo at +8/+10 and Rev at +12/+14. Mode 1 uses base 357 instead of MainOffset.
        ' The center and surround blocks below use the same layout.
        Dim icount As Integer
        If WorkMode = 1 Then
            icount = 357
        Else
            icount = MainOffset
        End If
        If RxBuf(icount) <= MainMusicVolTrabar.Maximum Then
            MainMusicVolTrabar.Value = RxBuf(icount)
        End If
        ' A nonzero phase byte shows "-" and zero shows "+". The tooltip follows the same test,
        ' and the raw byte goes to CommandSend under a code that depends on the mode.
        MainMusicVolPhase.Text = IIf(RxBuf(icount + 2) <> 0, "-", "+")
        If RxBuf(icount + 2) <> 0 Then
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(7, &HEE, RxBuf(icount + 2))
        Else
            CommandSend(7, &HEA, RxBuf(icount + 2))
        End If

        If RxBuf(icount + 4) <= MainMicVolTrabar.Maximum Then
            MainMicVolTrabar.Value = RxBuf(icount + 4)
        End If
        MainMicVolPhase.Text = IIf(RxBuf(icount + 6) <> 0, "-", "+")
        If RxBuf(icount + 6) <> 0 Then
            HelpTool.SetToolTip(MainMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(7, RevOffset, RxBuf(icount + 6))
        Else
            CommandSend(7, &HEB, RxBuf(icount + 6))
        End If

        If RxBuf(icount + 8) <= MainEchoVolTrabar.Maximum Then
            MainEchoVolTrabar.Value = RxBuf(icount + 8)
        End If
        MainEchoVolPhase.Text = IIf(RxBuf(icount + 10) <> 0, "-", "+")
        If RxBuf(icount + 10) <> 0 Then
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(7, &HF0, RxBuf(icount + 10))
        Else
            CommandSend(7, &HEC, RxBuf(icount + 10))
        End If

        If RxBuf(icount + 12) <= MainRevVolTrabar.Maximum Then
            MainRevVolTrabar.Value = RxBuf(icount + 12)
        End If
        MainRevVolPhase.Text = IIf(RxBuf(icount + 14) <> 0, "-", "+")
        If RxBuf(icount + 14) <> 0 Then
            HelpTool.SetToolTip(MainRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(7, &HF1, RxBuf(icount + 14))
        Else
            CommandSend(7, &HED, RxBuf(icount + 14))
        End If

        ' The main volume handlers run only once all four sliders hold their new values, not after
        ' each one.
        If InitSecond = True Then
            MainMusicVolTrabar_Scroll(MainMusicVolTrabar, Nothing)
            MainMicVolTrabar_Scroll(MainMicVolTrabar, Nothing)
            MainEchoVolTrabar_Scroll(MainEchoVolTrabar, Nothing)
            MainRevVolTrabar_Scroll(MainRevVolTrabar, Nothing)
        End If

        Dim MainHpfOffset, MainHpfSlopeOffset As Integer
        ' Main high-pass and slope bytes are 372 and 374, or 373 and 375 in mode 1. The high-pass
        ' index is reversed and the slope is used as stored.
        If WorkMode = 1 Then
            MainHpfOffset = 373
            MainHpfSlopeOffset = 375
        Else
            MainHpfOffset = 372
            MainHpfSlopeOffset = 374
        End If
        If RxBuf(MainHpfOffset) <= MainHpf.Items.Count - 1 Then
            MainHpf.SelectedIndex = (MainHpf.Items.Count - 1 - RxBuf(MainHpfOffset))
        End If
        If RxBuf(MainHpfSlopeOffset) <= MainHpfSlope.Items.Count - 1 Then
            MainHpfSlope.SelectedIndex = (RxBuf(MainHpfSlopeOffset))
        End If
        If InitSecond = True Then
            MainHpf_SelectedItemChanged(MainHpf, Nothing)
            MainHpf_SelectedItemChanged(MainHpfSlope, Nothing)
        End If

        ' The main left and right mute bytes sit just before limiter 2's attack byte, at
        ' AttTimeIndex(2)-2 and -1, and these addresses do not change with WorkMode.
        MainMuteL.BackColor = IIf(RxBuf(AttTimeIndex(2) - 2) <> 0, Color.Red, Color.Transparent)
        If RxBuf(AttTimeIndex(2) - 2) <> 0 Then
            HelpTool.SetToolTip(MainMuteL, "现在是静音状态")
        Else
            HelpTool.SetToolTip(MainMuteL, "现在是取消静音状态")
        End If
        CommandSend(7, &HF6, RxBuf(AttTimeIndex(2) - 2))
        MainMuteR.BackColor = IIf(RxBuf(AttTimeIndex(2) - 1) <> 0, Color.Red, Color.Transparent)
        If RxBuf(AttTimeIndex(2) - 1) <> 0 Then
            HelpTool.SetToolTip(MainMuteR, "现在是静音状态")
        Else
            HelpTool.SetToolTip(MainMuteR, "现在是取消静音状态")
        End If
        CommandSend(7, &HF7, RxBuf(AttTimeIndex(2) - 1))

        Dim CenOffset1 As Integer
        ' The center block starts at CenOffset, or at 506 in mode 1, with the same pair layout as
        ' the main block.
        If WorkMode = 1 Then
            CenOffset1 = 506
        Else
            CenOffset1 = CenOffset
        End If
        If RxBuf(CenOffset1) <= CenMusicVolTrabar.Maximum Then
            CenMusicVolTrabar.Value = RxBuf(CenOffset1)
        End If
        CenMusicVolPhase.Text = IIf(RxBuf(CenOffset1 + 2) <> 0, "-", "+")
        If RxBuf(CenOffset1 + 2) <> 0 Then
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &H34, RxBuf(CenOffset1 + 2))
        Else
            CommandSend(8, &H30, RxBuf(CenOffset1 + 2))
        End If

        If RxBuf(CenOffset1 + 4) <= CenMicVolTrabar.Maximum Then
            CenMicVolTrabar.Value = RxBuf(CenOffset1 + 4)
        End If
        CenMicVolPhase.Text = IIf(RxBuf(CenOffset1 + 6) <> 0, "-", "+")
        If RxBuf(CenOffset1 + 6) <> 0 Then
            HelpTool.SetToolTip(CenMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &H35, RxBuf(CenOffset1 + 6))
        Else
            CommandSend(8, &H31, RxBuf(CenOffset1 + 6))
        End If

        If RxBuf(CenOffset1 + 8) <= CenEchoVolTrabar.Maximum Then
            CenEchoVolTrabar.Value = RxBuf(CenOffset1 + 8)
        End If
        CenEchoVolPhase.Text = IIf(RxBuf(CenOffset1 + 10) <> 0, "-", "+")
        If RxBuf(CenOffset1 + 10) <> 0 Then
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &H36, RxBuf(CenOffset1 + 10))
        Else
            CommandSend(8, &H32, RxBuf(CenOffset1 + 10))
        End If

        If RxBuf(CenOffset1 + 12) <= CenRevVolTrabar.Maximum Then
            CenRevVolTrabar.Value = RxBuf(CenOffset1 + 12)
        End If
        CenRevVolPhase.Text = IIf(RxBuf(CenOffset1 + 14) <> 0, "-", "+")
        If RxBuf(CenOffset1 + 14) <> 0 Then
            HelpTool.SetToolTip(CenRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &H37, RxBuf(CenOffset1 + 14))
        Else
            CommandSend(8, &H33, RxBuf(CenOffset1 + 14))
        End If

        If InitSecond = True Then
            CenMusicVolTrabar_Scroll(CenMusicVolTrabar, Nothing)
            CenMicVolTrabar_Scroll(CenMicVolTrabar, Nothing)
            CenEchoVolTrabar_Scroll(CenEchoVolTrabar, Nothing)
            CenRevVolTrabar_Scroll(CenRevVolTrabar, Nothing)
        End If

        ' The center mute uses byte 521 in both modes.
        CenMute.BackColor = IIf(RxBuf(521) <> 0, Color.Red, Color.Transparent)
        If RxBuf(521) <> 0 Then
            HelpTool.SetToolTip(CenMute, "现在是静音状态")
        Else
            HelpTool.SetToolTip(CenMute, "现在是取消静音状态")
        End If
        CommandSend(8, &H3E, RxBuf(521))

        Dim CenHpfOffset, CenHpfoffSlope As Integer
        ' Center high-pass and slope sit four and two bytes before limiter 1's attack byte, or
        ' three and one before it in mode 1.
        If WorkMode = 1 Then
            CenHpfOffset = AttTimeIndex(1) - 3
            CenHpfoffSlope = AttTimeIndex(1) - 1
        Else
            CenHpfOffset = AttTimeIndex(1) - 4
            CenHpfoffSlope = AttTimeIndex(1) - 2
        End If
        If RxBuf(CenHpfOffset) <= CenHpf.Items.Count - 1 Then
            CenHpf.SelectedIndex = (CenHpf.Items.Count - 1 - RxBuf(CenHpfOffset))
        End If
        If RxBuf(CenHpfoffSlope) <= CenHpfSlope.Items.Count - 1 Then
            CenHpfSlope.SelectedIndex = RxBuf(CenHpfoffSlope)
        End If
        If InitSecond = True Then
            CenHpf_SelectedItemChanged(CenHpf, Nothing)
            CenHpf_SelectedItemChanged(CenHpfSlope, Nothing)
        End If

        Dim SubOffsetOld As Integer
        ' The sub block has only music and mic pairs, at +0/+2 and +4/+6 from SubOffset, or from
        ' 440 in mode 1.
        If WorkMode = 1 Then
            SubOffsetOld = 440
        Else
            SubOffsetOld = SubOffset
        End If
        If RxBuf(SubOffsetOld) <= SubMusicVolTrabar.Maximum Then
            SubMusicVolTrabar.Value = RxBuf(SubOffsetOld)
        End If
        SubMusicVolPhase.Text = IIf(RxBuf(SubOffsetOld + 2) <> 0, "-", "+")
        If RxBuf(SubOffsetOld + 2) <> 0 Then
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, 104, RxBuf(SubOffsetOld + 2))
        Else
            CommandSend(8, 102, RxBuf(SubOffsetOld + 2))
        End If

        If RxBuf(SubOffsetOld + 4) <= SubMicVolTrabar.Maximum Then
            SubMicVolTrabar.Value = RxBuf(SubOffsetOld + 4)
        End If
        SubMicVolPhase.Text = IIf(RxBuf(SubOffsetOld + 6) <> 0, "-", "+")
        If RxBuf(SubOffsetOld + 6) <> 0 Then
            HelpTool.SetToolTip(SubMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SubMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &H69, RxBuf(SubOffsetOld + 6))
        Else
            CommandSend(8, &H67, RxBuf(SubOffsetOld + 6))
        End If

        If InitSecond = True Then
            SubMusicVolTrabar_Scroll(SubMusicVolTrabar, Nothing)
            SubMicVolTrabar_Scroll(SubMicVolTrabar, Nothing)
        End If

        SubMute.BackColor = IIf(RxBuf(SubMuteAddr) <> 0, Color.Red, Color.Transparent)
        If RxBuf(SubMuteAddr) <> 0 Then
            HelpTool.SetToolTip(SubMute, "现在是静音状态")
        Else
            HelpTool.SetToolTip(SubMute, "现在是取消静音状态")
        End If
        CommandSend(8, &H7A, RxBuf(SubMuteAddr))

        Dim SubLpfOffset, SubLpfQOffset, SubLpfSlopeOffset As Integer
        ' Low-pass fields follow SubMuteAddr at steps 1, 3 and 5, and high-pass fields at 7, 9 and
        ' 11. Mode 1 moves each one byte on, to 2 through 12.
        If WorkMode = 1 Then
            SubLpfOffset = SubMuteAddr + 2
            SubLpfQOffset = SubMuteAddr + 4
            SubLpfSlopeOffset = SubMuteAddr + 6
        Else
            SubLpfOffset = SubMuteAddr + 1
            SubLpfQOffset = SubMuteAddr + 3
            SubLpfSlopeOffset = SubMuteAddr + 5
        End If
        If RxBuf(SubLpfOffset) <= SubLpf.Items.Count - 1 Then
            SubLpf.SelectedIndex = (SubLpf.Items.Count - 1 - RxBuf(SubLpfOffset))
        End If
        ' The Q lists are reversed against a fixed 23, so they need 24 entries; byte 5 gives index
        ' 18.
        If RxBuf(SubLpfQOffset) <= 23 Then
            SubLpfQ.SelectedIndex = 23 - RxBuf(SubLpfQOffset)
        End If
        If RxBuf(SubLpfSlopeOffset) <= SubLpfSlope.Items.Count - 1 Then
            SubLpfSlope.SelectedIndex = RxBuf(SubLpfSlopeOffset)
            ' Q stays enabled only when the slope byte is 3 or more and WorkMode is not 2. An
            ' out-of-range slope byte leaves the Q combo's Enabled state untouched.
            If RxBuf(SubLpfSlopeOffset) <= 2 Or WorkMode = 2 Then
                SubLpfQ.Enabled = False
            Else
                SubLpfQ.Enabled = True
            End If
        End If

        Dim SubHpfOffset, SubHpfQOffset, SubHpfSlopeOffset As Integer
        If WorkMode = 1 Then
            SubHpfOffset = SubMuteAddr + 8
            SubHpfQOffset = SubMuteAddr + 10
            SubHpfSlopeOffset = SubMuteAddr + 12
        Else
            SubHpfOffset = SubMuteAddr + 7
            SubHpfQOffset = SubMuteAddr + 9
            SubHpfSlopeOffset = SubMuteAddr + 11
        End If
        If RxBuf(SubHpfOffset) <= SubHpf.Items.Count - 1 Then
            SubHpf.SelectedIndex = (SubHpf.Items.Count - 1 - RxBuf(SubHpfOffset))
        End If
        If RxBuf(SubHpfQOffset) <= 23 Then
            SubHpfQ.SelectedIndex = 23 - RxBuf(SubHpfQOffset)
        End If
        If RxBuf(SubHpfSlopeOffset) <= SubHpfSlope.Items.Count - 1 Then
            SubHpfSlope.SelectedIndex = RxBuf(SubHpfSlopeOffset)
            If RxBuf(SubHpfSlopeOffset) <= 2 Or WorkMode = 2 Then
                SubHpfQ.Enabled = False
            Else
                SubHpfQ.Enabled = True
            End If
        End If
        ' Both slope handlers run on every fill that reaches this point, unlike the other sub
        ' handlers, which wait for InitSecond.
        SubHLpf_SelectedItemChanged(SubLpfSlope, Nothing)
        SubHLpf_SelectedItemChanged(SubHpfSlope, Nothing)
        If InitSecond = True Then
            SubHLpf_SelectedItemChanged(SubLpf, Nothing)
            SubHLpf_SelectedItemChanged(SubLpfQ, Nothing)
            SubHLpf_SelectedItemChanged(SubHpf, Nothing)
            SubHLpf_SelectedItemChanged(SubHpfQ, Nothing)
        End If

        Dim SurOffsetOld As Integer
        ' The surround block starts at SurOffset, or at 584 in mode 1, with the same four-pair
        ' layout as the main block.
        If WorkMode = 1 Then
            SurOffsetOld = 584
        Else
            SurOffsetOld = SurOffset
        End If
        If RxBuf(SurOffsetOld) <= SurMusicVolTrabar.Maximum Then
            SurMusicVolTrabar.Value = RxBuf(SurOffsetOld)
        End If
        SurMusicVolPhase.Text = IIf(RxBuf(SurOffsetOld + 2) <> 0, "-", "+")
        If RxBuf(SurOffsetOld + 2) = 0 Then
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &HB6, RxBuf(SurOffsetOld + 2))
        Else
            CommandSend(8, &HB2, RxBuf(SurOffsetOld + 2))
        End If

        If RxBuf(SurOffsetOld + 4) <= SurMicVolTrabar.Maximum Then
            SurMicVolTrabar.Value = RxBuf(SurOffsetOld + 4)
        End If
        SurMicVolPhase.Text = IIf(RxBuf(SurOffsetOld + 6) <> 0, "-", "+")
        If RxBuf(SurOffsetOld + 6) = 0 Then
            HelpTool.SetToolTip(SurMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &HB7, RxBuf(SurOffsetOld + 6))
        Else
            CommandSend(8, &HB3, RxBuf(SurOffsetOld + 6))
        End If


        If RxBuf(SurOffsetOld + 8) <= SurEchoVolTrabar.Maximum Then
            SurEchoVolTrabar.Value = RxBuf(SurOffsetOld + 8)
        End If
        SurEchoVolPhase.Text = IIf(RxBuf(SurOffsetOld + 10) <> 0, "-", "+")
        If RxBuf(SurOffsetOld + 10) = 0 Then
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &HB8, RxBuf(SurOffsetOld + 10))
        Else
            CommandSend(8, &HB4, RxBuf(SurOffsetOld + 10))
        End If

        If RxBuf(SurOffsetOld + 12) <= SurRevVolTrabar.Maximum Then
            SurRevVolTrabar.Value = RxBuf(SurOffsetOld + 12)
        End If
        SurRevVolPhase.Text = IIf(RxBuf(SurOffsetOld + 14) <> 0, "-", "+")
        If RxBuf(SurOffsetOld + 14) = 0 Then
            HelpTool.SetToolTip(SurRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        If WorkMode = 1 Then
            CommandSend(8, &HB9, RxBuf(SurOffsetOld + 14))
        Else
            CommandSend(8, &HB5, RxBuf(SurOffsetOld + 14))
        End If

        If InitSecond = True Then
            SurMusicVolTrabar_Scroll(SurMusicVolTrabar, Nothing)
            SurMicVolTrabar_Scroll(SurMicVolTrabar, Nothing)
            SurEchoVolTrabar_Scroll(SurEchoVolTrabar, Nothing)
            SurRevVolTrabar_Scroll(SurRevVolTrabar, Nothing)
        End If

        Dim SurHpfOffset1, SurHpfSlopeoffset As Integer
        ' Surround high-pass and slope sit six and four bytes before limiter 3's attack byte, or
        ' five and three in mode 1. The left and right mutes take the two bytes just before it in
        ' either mode.
        If WorkMode = 1 Then
            SurHpfOffset1 = AttTimeIndex(3) - 5
            SurHpfSlopeoffset = AttTimeIndex(3) - 3
        Else
            SurHpfOffset1 = AttTimeIndex(3) - 6
            SurHpfSlopeoffset = AttTimeIndex(3) - 4
        End If
        If RxBuf(SurHpfOffset1) <= SurHpf.Items.Count - 1 Then
            SurHpf.SelectedIndex = (SurHpf.Items.Count - 1 - RxBuf(SurHpfOffset1))
        End If
        If RxBuf(SurHpfSlopeoffset) <= SurHpfSlope.Items.Count - 1 Then
            SurHpfSlope.SelectedIndex = RxBuf(SurHpfSlopeoffset)
        End If
        If InitSecond = True Then
            surHpf_SelectedItemChanged(SurHpf, Nothing)
            surHpf_SelectedItemChanged(SurHpfSlope, Nothing)
        End If

        SurMuteL.BackColor = IIf(RxBuf(AttTimeIndex(3) - 2) <> 0, Color.Red, Color.Transparent)
        If RxBuf(AttTimeIndex(3) - 2) <> 0 Then
            HelpTool.SetToolTip(SurMuteL, "现在是静音状态")
        Else
            HelpTool.SetToolTip(SurMuteL, "现在是取消静音状态")
        End If
        CommandSend(8, &HC0, RxBuf(AttTimeIndex(3) - 2))
        SurMuteR.BackColor = IIf(RxBuf(AttTimeIndex(3) - 1) <> 0, Color.Red, Color.Transparent)
        If RxBuf(AttTimeIndex(3) - 1) <> 0 Then
            HelpTool.SetToolTip(SurMuteR, "现在是静音状态")
        Else
            HelpTool.SetToolTip(SurMuteR, "现在是取消静音状态")
        End If
        CommandSend(8, &HC1, RxBuf(AttTimeIndex(3) - 1))

        ' The effect mute byte at EchoOffset follows the same rule as the mic and music mutes.
        If RxBuf(EchoOffset) <> 0 Then
            EffectVolLbMute.Image = My.Resources.mute
            EffectVolTrack.Enabled = False
        Else
            EffectVolLbMute.Image = My.Resources.unmute
            EffectVolTrack.Enabled = True
        End If
        CommandSend(7, &HFE, RxBuf(EchoOffset))

        ' Echo settings use addresses 199 to 207 in every mode: volume and phase, direct volume
        ' and phase, the lock byte, left and right repeat, then left and right phase.
        If RxBuf(199) <= EchoVolTrabar.Maximum Then
            EchoVolTrabar.Value = RxBuf(199)
        End If
        EchoVolPhase.Text = IIf(RxBuf(200) <> 0, "-", "+")
        If RxBuf(200) <> 0 Then
            HelpTool.SetToolTip(EchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(7, &HAE, RxBuf(200))

        If RxBuf(201) <= EchoDirectVolTrabar.Maximum Then
            EchoDirectVolTrabar.Value = RxBuf(201)
        End If
        EchoDirectVolPhase.Text = IIf(RxBuf(202) <> 0, "-", "+")
        If RxBuf(202) <> 0 Then
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, &HE6, RxBuf(202))

        ' Only the value 2 is treated apart: it sets the "LR Unlock" text, shows the lock line and
        ' rectangle, and passes 1. Every other value, zero included, passes 0.
        EchoLRLock.Text = IIf(RxBuf(203) = 2, "LR Unlock", "LR Lock")
        EchoLockLine.Visible = IIf(RxBuf(203) = 2, 1, 0)
        EchoLockRect.Visible = IIf(RxBuf(203) = 2, 1, 0)
        If RxBuf(203) <> 2 Then
            CommandSend(8, &HE0, 0)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右解锁状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")
        Else
            CommandSend(8, &HE0, 1)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数可以单独调整")
        End If

        If RxBuf(204) <= EchoRepeatL.Items.Count - 1 Then
            EchoRepeatL.SelectedIndex = EchoRepeatL.Items.Count - 1 - RxBuf(204)
        End If
        If RxBuf(205) <= EchoRepeatR.Items.Count - 1 Then
            EchoRepeatR.SelectedIndex = EchoRepeatR.Items.Count - 1 - RxBuf(205)
        End If
        EchoPhaseL.Text = IIf(RxBuf(206) <> 0, "-", "+")
        If RxBuf(206) <> 0 Then
            HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, &HE1, RxBuf(206))
        EchoPhaseR.Text = IIf(RxBuf(207) <> 0, "-", "+")
        If RxBuf(207) <> 0 Then
            HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, &HE2, RxBuf(207))

        Dim echoDelay As Integer
        ' The left delay is 16-bit little-endian at EchoDelayAddr and the right one at +4. Values
        ' over 500 are cut to 500 and reversed with no list check, so each list needs at least 501
        ' entries. Bytes &HF4 and &H01 give 500 and index Count-501.
        echoDelay = RxBuf(EchoDelayAddr) Or (CInt(RxBuf(EchoDelayAddr + 1)) << 8)
        If echoDelay > 500 Then
            echoDelay = 500
        End If
        EchoDelayL.SelectedIndex = EchoDelayL.Items.Count - 1 - echoDelay
        echoDelay = RxBuf(EchoDelayAddr + 4) Or (CInt(RxBuf(EchoDelayAddr + 5)) << 8)
        If echoDelay > 500 Then
            echoDelay = 500
        End If
        EchoDelayR.SelectedIndex = EchoDelayR.Items.Count - 1 - echoDelay

        ' Pre-delay bytes follow at +8 and +9, then low-pass at +10 and high-pass at +11, each
        ' reversed against its own list.
        If RxBuf(EchoDelayAddr + 8) <= EchoPreDelayL.Items.Count - 1 Then
            EchoPreDelayL.SelectedIndex = EchoPreDelayL.Items.Count - 1 - RxBuf(EchoDelayAddr + 8)
        End If
        If RxBuf(EchoDelayAddr + 9) <= EchoPreDelayR.Items.Count - 1 Then
            EchoPreDelayR.SelectedIndex = EchoPreDelayR.Items.Count - 1 - RxBuf(EchoDelayAddr + 9)
        End If
        If RxBuf(EchoDelayAddr + 11) <= EchoHpf.Items.Count - 1 Then
            EchoHpf.SelectedIndex = EchoHpf.Items.Count - 1 - RxBuf(EchoDelayAddr + 11)
        End If
        If RxBuf(EchoDelayAddr + 10) <= EchoLpf.Items.Count - 1 Then
            EchoLpf.SelectedIndex = EchoLpf.Items.Count - 1 - RxBuf(EchoDelayAddr + 10)
        End If

        ' The Rev volume is at RevOffset, then addresses 240 to 246 hold phase, direct volume,
        ' direct phase, high-pass, low-pass, pre-delay and time, with the last four reversed.
        If RxBuf(RevOffset) <= RevVolTrabar.Maximum Then
            RevVolTrabar.Value = RxBuf(RevOffset)
        End If
        RevVolPhase.Text = IIf(RxBuf(240) <> 0, "-", "+")
        If RxBuf(240) <> 0 Then
            HelpTool.SetToolTip(RevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(7, &HB9, RxBuf(240))
        If RxBuf(241) <= RevDirectVolTrabar.Maximum Then
            RevDirectVolTrabar.Value = RxBuf(241)
        End If
        RevDirectVolPhase.Text = IIf(RxBuf(242) <> 0, "-", "+")
        If RxBuf(242) <> 0 Then
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, N2, RxBuf(242))

        If RxBuf(243) <= RevHpf.Items.Count - 1 Then
            RevHpf.SelectedIndex = RevHpf.Items.Count - 1 - RxBuf(243)
        End If
        If RxBuf(244) <= RevLpf.Items.Count - 1 Then
            RevLpf.SelectedIndex = RevLpf.Items.Count - 1 - RxBuf(244)
        End If
        If RxBuf(245) <= RevPreDelay.Items.Count - 1 Then
            RevPreDelay.SelectedIndex = RevPreDelay.Items.Count - 1 - RxBuf(245)
        End If
        If RxBuf(246) <= RevTime.Items.Count - 1 Then
            RevTime.SelectedIndex = RevTime.Items.Count - 1 - RxBuf(246)
        End If

        '录音卡
        If RxBuf(RecOffset) <= RecTrab.Maximum Then
            RecTrab.Value = RxBuf(RecOffset)
        End If

        ' Bytes 681 to 688 hold four volume and phase pairs for the Rec sliders, and each phase
        ' byte is passed to CommandSend with second argument 5 to 8.
        If RxBuf(681) <= RecMusicVolTrabar.Maximum Then
            RecMusicVolTrabar.Value = RxBuf(681)
        End If
        RecMusicVolPhase.Text = IIf(RxBuf(682) <> 0, "-", "+")
        If RxBuf(682) = 0 Then
            HelpTool.SetToolTip(RecMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RecMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(9, 5, RxBuf(682))

        If RxBuf(683) <= RecMicVolTrabar.Maximum Then
            RecMicVolTrabar.Value = RxBuf(683)
        End If
        RecMicVolPhase.Text = IIf(RxBuf(684) <> 0, "-", "+")
        If RxBuf(684) = 0 Then
            HelpTool.SetToolTip(RecMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RecMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(9, 6, RxBuf(684))

        If RxBuf(685) <= RecEchoVolTrabar.Maximum Then
            RecEchoVolTrabar.Value = RxBuf(685)
        End If
        RecEchoVolPhase.Text = IIf(RxBuf(686) <> 0, "-", "+")
        If RxBuf(686) = 0 Then
            HelpTool.SetToolTip(RecEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RecEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(9, 7, RxBuf(686))

        If RxBuf(687) <= RecRevVolTrabar.Maximum Then
            RecRevVolTrabar.Value = RxBuf(687)
        End If
        RecRevVolPhase.Text = IIf(RxBuf(688) <> 0, "-", "+")
        If RxBuf(688) = 0 Then
            HelpTool.SetToolTip(RecRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RecRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(9, 8, RxBuf(688))

        ' Start volumes at 668 to 670 and maximum volumes at 671 to 673 are each bounded by their
        ' own slider.
        If RxBuf(668) <= MusicStVolTb.Maximum Then
            MusicStVolTb.Value = RxBuf(668)
        End If
        If RxBuf(669) <= MicStVolTb.Maximum Then
            MicStVolTb.Value = RxBuf(669)
        End If
        If RxBuf(670) <= EffectStVolTb.Maximum Then
            EffectStVolTb.Value = RxBuf(670)
        End If
        If RxBuf(671) <= MusicMaxVolTb.Maximum Then
            MusicMaxVolTb.Value = RxBuf(671)
        End If
        If RxBuf(672) <= MicMaxVolTb.Maximum Then
            MicMaxVolTb.Value = RxBuf(672)
        End If
        If RxBuf(673) <= EffectMaxVolTb.Maximum Then
            EffectMaxVolTb.Value = RxBuf(673)
        End If
        ' Byte 674 picks the music input: 0 and 1 select the first two buttons, and every other
        ' value falls to MusicInput3.
        If RxBuf(674) = 0 Then
            MusicInput1.Checked = True
        ElseIf RxBuf(674) = 1 Then
            MusicInput2.Checked = True
        Else
            MusicInput3.Checked = True
        End If
        If RxBuf(675) <= MusicInputGain.Items.Count - 1 Then
            MusicInputGain.SelectedIndex = RxBuf(675)
        End If
        If RxBuf(676) <= MicEffVol.Maximum Then
            MicEffVol.Value = RxBuf(676)
        End If
        If RxBuf(677) <= Mic2EffVol.Maximum Then
            Mic2EffVol.Value = RxBuf(677)
        End If

        ' With ModifyKey, the lock bytes and keys are read again and the admin key becomes the one
        ' under edit. Otherwise UserLock keeps its earlier value, while AdminLock was already read
        ' at the top.
        If ModifyKey = True Then
            UserLock = RxBuf(707)
            Dim lo, hi, lo1, hi1, lo2, hi2 As Byte
            lo = RxBuf(OtherOffset) And &HF : hi = RxBuf(OtherOffset) >> 4

            lo1 = RxBuf(709) And &HF : hi1 = RxBuf(709) >> 4
            UserKey = Hex(lo) & Hex(hi) & Hex(lo1) & Hex(hi1)

            lo = RxBuf(710) And &HF : hi = RxBuf(710) >> 4
            lo1 = RxBuf(711) And &HF : hi1 = RxBuf(711) >> 4
            lo2 = RxBuf(712) And &HF : hi2 = RxBuf(712) >> 4
            AdminKey = Hex(lo) & Hex(hi) & Hex(lo1) & Hex(hi1) & Hex(lo2) & Hex(hi2)
            AdminLock = RxBuf(713)
            KeyStr = "Admin"
            key = AdminKey
        End If

        ' Admin rights need both locks at 0, and UserLock 1 with no admin lock gives user rights.
        ' Every other pair falls to guest mode. The key boxes' MaxLength matches each key's digit
        ' count: six hex digits for AdminKey and four for UserKey.
        If AdminLock = 0 And UserLock = 0 Then
            EnableAllControl(True)
            UserAdminUnlockEnable(True)
            adminUserStr = "The administrator mode, can control all parameters!"

            AdminMode.Checked = True
            OldKeyLb.Text = "The admin key"
            NewKeyLb.Text = "The new admin key"
            NewKeySureLb.Text = "password confirmation"
            KeySureDialog.PasswordTextBox.MaxLength = 6
            OldKey.MaxLength = 6
            NewKey.MaxLength = 6
            NewKeySure.MaxLength = 6
            ' In admin mode, WorkMode 2 disables the disco controls while modes 0 and 1 enable
            ' them. Any other mode value changes neither those controls nor the tooltip.
            If WorkMode = 2 Then
                HelpTool.SetToolTip(MusicWorkMode, "自动模式：当话筒有信号输入时，效果器自动切到‘唱歌模式’，无信号时则切到‘的士高模式’")
                EnableDiscoControl(False)
            ElseIf WorkMode = 0 Then
                HelpTool.SetToolTip(MusicWorkMode, "唱歌模式：此套参数适合唱歌用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            ElseIf WorkMode = 1 Then
                HelpTool.SetToolTip(MusicWorkMode, "的士高模式：此套参数适合的士高或热舞用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            End If
        ElseIf AdminLock = 0 And UserLock = 1 Then
            EnableAllControl(True)
            UserAdminUnlockEnable(False)
            adminUserStr = "User mode, pressure limit, delay, delete and save function can not be used!"
            UserMode.Checked = True
            OldKeyLb.Text = "Old user key"
            NewKeyLb.Text = "New user key"
            NewKeySureLb.Text = "key confirmation"
            KeySureDialog.PasswordTextBox.MaxLength = 4
            OldKey.MaxLength = 4
            NewKey.MaxLength = 4
            NewKeySure.MaxLength = 4
        Else
            UserAdminUnlockEnable(False)
            EnableAllControl(False)
            adminUserStr = "Guest mode, can control three main volume!"
            CustomerMode.Checked = True
            UserAdminMode = 2

            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black
        End If

        ' Byte 714 is the boot preset's row, 0 to 14; a byte past the list marks no row. The
        ' column-2 marker is cleared on all 15 rows first, so only the boot preset shows it.
        StartPreset = RxBuf(714)

        ' ListView2 must hold at least 15 rows for this clear to run without an index error.
        For i = 0 To 14
            ListView2.Items(i).SubItems.Item(2).Text = ""
        Next
        If StartPreset <= 14 Then ListView2.Items(StartPreset).SubItems.Item(2).Text = "Boot call"

        ' SendEnable takes Recall's value for the rest of the fill, until the closing statements
        ' set it True.
        SendEnable = Recall

        Dim b(11) As Byte
        Dim str(16) As String
        Dim loBytes(4), hiBytes(4), lo3(4) As Byte
        ' Preset names are rebuilt only outside a recall. There are 14 names of 12 bytes each,
        ' name i at 718+12*i, so the last one ends at byte 885. Zero bytes become spaces (32) so
        ' the ASCII text can be trimmed, and row 14 keeps its text.
        If Recall = False Then
            '预设值名称
            For i = 0 To 13
                For j = 0 To 11
                    b(j) = RxBuf(718 + j + i * 12)
                    If b(j) = 0 Then
                        b(j) = 32
                    End If
                Next
                str(i) = System.Text.Encoding.ASCII.GetString(b)
                ListView2.Items(i).SubItems.Item(1).Text = Trim(str(i))
            Next
        End If

        ' A start volume from bytes 715 to 717 replaces a slider only when its On box is checked.
        ' Either way, the slider's present value is passed to CommandSend.
        If MusicStVolOn.Checked = True Then
            If RxBuf(715) <= MusicVolTrack.Maximum Then
                MusicVolTrack.Value = RxBuf(715)
            End If
        End If
        CommandSend(8, &HD3, MusicVolTrack.Value)
        If MicStVolOn.Checked = True Then
            If RxBuf(716) <= MicVolTrack.Maximum Then
                MicVolTrack.Value = RxBuf(716)
            End If
        End If
        CommandSend(8, &HD4, MicVolTrack.Value)
        If EffectStVolOn.Checked = True Then
            If RxBuf(717) <= EffectVolTrack.Maximum Then
                EffectVolTrack.Value = RxBuf(717)
            End If
        End If
        CommandSend(8, &HD5, EffectVolTrack.Value)
        CommandSend(8, &HE9, StartPreset)
        ' The connection text is chosen in the same order as in the guest branch, but the window
        ' title changes only outside a recall.
        If (USB_OK = True) Then
            uartWifiStr = "USB Connect，"
            EnableKeyControl(True)
        ElseIf Uart_OK = True Then
            uartWifiStr = "Uart Connect，"
            EnableKeyControl(True)
        ElseIf WIFI_OK = True Then
            uartWifiStr = "WIFI Connect,"
            EnableKeyControl(True)
        Else
            uartWifiStr = "DisConnect"
            adminUserStr = ""
        End If
        If Recall = False Then
            MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
        End If

        TabControl1_SelectedIndexChanged(Nothing, Nothing)

        ' A new one-second timer is created on each fill while WiFi is connected, the one before
        ' it stopped. A new timer starts disabled, so the Enabled test always passes here.
        ' Elapsed fires on a thread-pool thread because no SynchronizingObject is set.
        If WIFI_OK = True Then
            WiFiHeartBeatTimer.Dispose()
            WiFiHeartBeatTimer = New System.Timers.Timer(1000)
            AddHandler WiFiHeartBeatTimer.Elapsed, New ElapsedEventHandler(AddressOf Me.WiFiHeartBeatTimer_Tick)
            '开始计时器
            If (WiFiHeartBeatTimer.Enabled = False) Then
                WiFiHeartBeatTimer.Start()
                ' The tick counter is zeroed right after Start; the first Elapsed event comes a
                ' second later.
                WiFiHeartBeatTimer_Cnt = 0
            End If
        End If

        ' The flags are cleared only after the heartbeat timer is set up, so the whole fill, timer
        ' included, runs with InitIng and InitControl True.
        InitIng = False
        SendEnable = True
        InitControl = False
    End Sub

End Class
