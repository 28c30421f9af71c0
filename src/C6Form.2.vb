' Loads a parameter image that has already been received into RxBuf onto the form's controls, and
' re-sends some of the loaded states to the device through CommandSend. InitControlData reads
' fixed byte offsets, and most offsets switch to an alternate set when WorkMode is 2. Many list
' controls keep their values reversed, so the index is the list's last index minus the stored
' byte. When InitSecond is set, each control's change handler is also called after the control is
' set. The method ends by choosing the admin, user or guest mode, refreshing preset names, the
' title and the current tab, and restarting the Wi-Fi heartbeat timer.
Imports System.IO.Ports
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports TrackBarEx
Imports System.Text
Imports System.Net.Sockets

Partial Public Class C6Form

    ''' <summary>
    ''' ReadWorkMode lets byte 562 replace WorkMode before any offset is chosen. ModifyKey re-reads
    ''' the lock bytes and both keys before the access mode is picked. The method runs to the end
    ''' unless the admin-lock byte is nonzero, in which case it takes the guest path and returns
    ''' early.
    ''' </summary>
    Sub InitControlData(ByVal ReadWorkMode As Boolean, ByVal ModifyKey As Boolean)
        Dim i, j, k, Offset, Temp, Temp8 As Integer
        Dim BypassCnt, Cmd, FreqAddr, QAddr, SlopeAddr As Integer
        ' Trim1 to Trim6 hold single 4-bit digits while the user and admin key strings are built.
        Dim Trim1, Trim2, Trim3, Trim4, Trim5, Trim6 As Byte

        ' These flags are raised before any control is changed, and are lowered when the load ends.
        InitControl = True
        InitIng = True
        ' WorkMode is taken from the buffer only when the byte is a valid MainWorkMode index.
        ' Otherwise the earlier WorkMode stays, and it still picks the address set (2 or other)
        ' for every later section.
        If ReadWorkMode = True Then
            ' If MainWorkMode has no items, Count - 1 is -1, so no byte passes this test and the
            ' selection is left unchanged.
            If RxBuf(562) <= (MainWorkMode.Items.Count - 1) Then
                WorkMode = RxBuf(562)
                MainWorkMode.SelectedIndex = WorkMode
            End If
        End If


        ' AdminLock is read first because it decides whether any parameter below is loaded at all.
        AdminLock = RxBuf(577)
        ' Any nonzero admin lock shows guest mode only. The keys are decoded, every control is
        ' disabled, and the method returns before any parameter is loaded.
        If AdminLock <> 0 Then
            ' Each key byte is split low nibble first, then high nibble, and each nibble becomes
            ' one hex digit. For example, byte 572 = &H21 and byte 573 = &H43 give UserKey "1234".
            ' The admin key uses bytes 574 to 576 the same way, for six digits.
            Trim1 = RxBuf(572) And 15
            Trim2 = RxBuf(572) >> 4
            Trim3 = RxBuf(573) And 15
            Trim4 = RxBuf(573) >> 4

            UserKey = Hex(Trim1) & Hex(Trim2) & Hex(Trim3) & Hex(Trim4)

            Trim1 = RxBuf(574) And 15
            Trim2 = RxBuf(574) >> 4
            Trim3 = RxBuf(575) And 15
            Trim4 = RxBuf(575) >> 4
            Trim5 = RxBuf(576) And 15
            Trim6 = RxBuf(576) >> 4
            AdminKey = Hex(Trim1) & Hex(Trim2) & Hex(Trim3) & Hex(Trim4) & Hex(Trim5) & Hex(Trim6)

            ' Guest mode disables the unlock controls and every control, and marks the customer
            ' radio as the checked, dark entry.
            UserAdminUnlockEnable(False)
            EnableAllControl(False)
            adminUserStr = "Guest mode, can control three main volume!"
            CustomerMode.Checked = True
            UserAdminMode = 2
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black

            ' While connected over UART or Wi-Fi, the key controls are re-enabled even in guest
            ' mode. With no connection, the mode text is dropped from the title.
            If Uart_OK Then
                uartWifiStr = "Uart Connect,"
                EnableKeyControl(True)
            ElseIf WIFI_OK Then
                uartWifiStr = "WIFI Connect,"
                EnableKeyControl(True)
            Else
                uartWifiStr = "DisConnect"
                adminUserStr = ""
            End If
            MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr

            ' The current tab is refreshed here just as at the end of a full load.
            TabControl1_SelectedIndexChanged(Nothing, Nothing)
            ' The early return skips the flag reset at the end of the method, so the flags are
            ' lowered and sending is re-enabled here instead.
            InitIng = False
            SendEnable = True
            InitControl = False
            Exit Sub
        End If

        ' The feedback handler is called whether or not InitSecond is set, unlike most handlers
        ' below.
        If RxBuf(0) <= FeedBack.Items.Count - 1 Then
            FeedBack.SelectedIndex = RxBuf(0)
            FeedBack_SelectedIndexChanged(FeedBack, Nothing)
        End If

        If RxBuf(1) <= MicHpfTrabar.Maximum Then
            MicHpfTrabar.Value = RxBuf(1)
        End If


        ' The three tables run in parallel and are indexed by the limiter number i.
        ' MicLimiterAddressTbl gives the base of a five-byte limiter record, ClipperAddressTbl
        ' gives the disco-mode threshold address, and launchOrder gives the page number that is
        ' stored in PageIndex. They have five entries, so the loop relies on LimiterThredholdArray
        ' having at most five items.
        Dim MicLimiterAddressTbl() As Integer = {2, 430, 288, 510, 365}
        Dim ClipperAddressTbl() As Integer = {0, SurOffset, SubOffset, SysOffset, 374}

        Dim launchOrder() As Byte = {1, 4, 3, 6, 5}

        For i = 0 To LimiterThredholdArray.Count - 1
            ' PageIndex and Limiteroffset are shared fields, assigned at the start of each pass
            ' before any Limiter_Changed call in that pass.
            PageIndex = launchOrder(i)
            Limiteroffset = i
            ' In the normal layout the record is attack, release, knee and ratio at base+0 to
            ' base+3, and the threshold at base+4.
            Offset = MicLimiterAddressTbl(i) + 4

            ' In work mode 2, limiters 1 to 4 read their first four bytes five bytes later, and
            ' their threshold from the clipper table. For example, i = 1 reads 435 to 438 and the
            ' threshold at SurOffset. Limiter 0 keeps base 2 and its threshold at 6.
            If (WorkMode = 2) And (i >= 1) Then
                MicLimiterAddressTbl(i) += 5
                Offset = ClipperAddressTbl(i)
            End If

            ' Each byte is capped and then reversed into an index, and the cap is written back
            ' into RxBuf. For example, attack byte 15 gives index 0, byte 0 gives index 15, and
            ' byte 20 is stored back as 15, giving index 0.
            If RxBuf(MicLimiterAddressTbl(i)) > 15 Then RxBuf(MicLimiterAddressTbl(i)) = 15
            LimiterAttTimeArray(i).SelectedIndex = 15 - RxBuf(MicLimiterAddressTbl(i))
            ' Each handler runs right after its own control is set, so the remaining fields of the
            ' same limiter are still the old values when it runs.
            If InitSecond Then Limiter_Changed(LimiterAttTimeArray(i), Nothing)

            If RxBuf(MicLimiterAddressTbl(i) + 1) > 7 Then RxBuf(MicLimiterAddressTbl(i) + 1) = 7
            LimiterDecTimeArray(i).SelectedIndex = 7 - RxBuf(MicLimiterAddressTbl(i) + 1)
            If InitSecond Then Limiter_Changed(LimiterDecTimeArray(i), Nothing)

            If RxBuf(MicLimiterAddressTbl(i) + 2) > 98 Then RxBuf(MicLimiterAddressTbl(i) + 2) = 98
            LimiterKneeTimeArray(i).SelectedIndex = 98 - RxBuf(MicLimiterAddressTbl(i) + 2)
            If InitSecond Then Limiter_Changed(LimiterKneeTimeArray(i), Nothing)

            If RxBuf(MicLimiterAddressTbl(i) + 3) > 40 Then RxBuf(MicLimiterAddressTbl(i) + 3) = 40
            LimiterRatioTimeArray(i).SelectedIndex = 40 - RxBuf(MicLimiterAddressTbl(i) + 3)
            If InitSecond Then Limiter_Changed(LimiterRatioTimeArray(i), Nothing)

            ' Using >= here has the same effect as the > caps above: any threshold byte of 34 or
            ' more maps to index 0.
            If RxBuf(Offset) >= 34 Then RxBuf(Offset) = 34
            LimiterThredholdArray(i).SelectedIndex = 34 - RxBuf(Offset)
            If InitSecond Then Limiter_Changed(LimiterThredholdArray(i), Nothing)

        Next

        ' There is one base address per EQ page, in page order 0 to 6. Only page 0 moves in work
        ' mode 2: it uses &HC5 (197) instead of 155.
        Dim EqAddressTbl() As Integer = {155, 7, 125, 297, 439, 375, 519}

        If WorkMode = 2 Then
            EqAddressTbl(0) = &HC5
        Else
            EqAddressTbl(0) = 155
        End If
        'Bypass,Type,Gain,Freq,Q
        For i = 0 To BypassArray.Count - 1
            ' The flat band index i is split into a page number, a band count j for that page and
            ' a band number k within the page. The pages hold 7, 15, 3, 7, 7 and 5 bands, and page
            ' 6 holds the rest, with j = 7. For example, i = 23 falls on page 2 with j = 3 and k =
            ' 1.
            If i < 7 Then
                k = i
                j = 7
                PageIndex = 0
            ElseIf i < 22 Then
                k = i - 7
                j = 15
                PageIndex = 1
            ElseIf i < 25 Then
                k = i - 22
                j = 3
                PageIndex = 2
            ElseIf i < 32 Then
                k = i - 25
                j = 7
                PageIndex = 3
            ElseIf i < 39 Then
                k = i - 32
                j = 7
                PageIndex = 4
            ElseIf i < 44 Then
                k = i - 39
                j = 5
                PageIndex = 5
            Else
                k = i - 44
                j = 7
                PageIndex = 6
            End If
            ' When InitSecond is set, only the seven page-0 bands are reloaded: the loop leaves at
            ' the first band of page 1.
            If InitSecond And (PageIndex >= 1) Then
                Exit For
            End If

            ' EQOffset is set for the page before any EQ handler is called for this band.
            EQOffset = EQoffsetTbl(PageIndex)

            ' The band is un-bypassed while its type, gain, frequency and Q are loaded, and the
            ' stored bypass byte is applied last.
            BypassArray(i).Checked = False
            If InitSecond Then
                EQBypass_Changed(BypassArray(i), Nothing)
            End If

            ' A page record is laid out by field, then by band: bypass at base+k, type at
            ' base+j+k, gain at base+2j+k, a two-byte frequency at base+3j+2k, and Q at base+5j+k.
            ' For example, page 0 in the normal mode with k = 2 uses 157, 164, 171, 180/181 and
            ' 192.
            If RxBuf(EqAddressTbl(PageIndex) + j + k) <= (TypeArray(i).Items.Count - 1) Then
                TypeArray(i).SelectedIndex = RxBuf(EqAddressTbl(PageIndex) + j + k)
            End If
            If InitSecond Then EQ_Changed(TypeArray(i), Nothing)

            If RxBuf(EqAddressTbl(PageIndex) + j * 2 + k) <= (GainArray(i).Items.Count - 1) Then 'Gain
                ' The range test uses the item count, but the index is 180 minus the byte. So byte
                ' 180 gives index 0 and byte 0 gives index 180.
                GainArray(i).SelectedIndex = 180 - RxBuf(EqAddressTbl(PageIndex) + j * 2 + k)
            End If
            If InitSecond Then EQ_Changed(GainArray(i), Nothing)

            ' The frequency is little-endian. A low byte of &H2C and a high byte of &H01 give 300,
            ' which becomes index Count - 1 - 300.
            Temp8 = RxBuf(EqAddressTbl(PageIndex) + j * 3 + k * 2 + 1)
            Temp = RxBuf(EqAddressTbl(PageIndex) + j * 3 + k * 2) Or (Temp8 << 8)

            If Temp <= (FreqArray(i).Items.Count - 1) Then 'Freq
                FreqArray(i).SelectedIndex = (FreqArray(i).Items.Count - 1) - Temp
            End If
            If InitSecond Then EQ_Changed(FreqArray(i), Nothing)

            If RxBuf(EqAddressTbl(PageIndex) + j * 5 + k) <= (QArray(i).Items.Count - 1) Then 'Q
                ' The Q index counts back from the last entry of EQ_QTab, while the range test
                ' uses the QArray item count.
                QArray(i).SelectedIndex = (EQ_QTab.Length - 1) - RxBuf(EqAddressTbl(PageIndex) + j * 5 + k)
            End If
            If InitSecond Then EQ_Changed(QArray(i), Nothing)

            ' Any nonzero bypass byte counts as bypassed.
            BypassArray(i).Checked = If(RxBuf(EqAddressTbl(PageIndex) + k) = 0, False, True) 'Bypass
            If InitSecond Then
                EQBypass_Changed(BypassArray(i), Nothing)
            End If
        Next i

        If RxBuf(EchoOffset) <= MicBassTrabar.Maximum Then
            MicBassTrabar.Value = RxBuf(EchoOffset)
        End If

        ' All seven page buttons are first put back into the "bypass all" state with the reset
        ' button enabled. The loop below switches only those pages whose every band is bypassed.
        For i = 0 To 6
            Dim Resetbtn As System.Windows.Forms.Button
            Resetbtn = BypassEQArray(i)
            Resetbtn.Text = "bypass all the equalizer"
            BypassEQFlag(i) = False
            HelpTool.SetToolTip(Resetbtn, "点击直通每段均衡器的频率响应")
            ResetEQArray(i).enabled = True
        Next

        ' BypassCnt counts the nonzero bypass bytes of one page and is cleared at that page's last
        ' band. A page flips to "Open all" only when the count equals its band count. For example,
        ' page 2 needs all three bytes at 22 to 24 of its record nonzero by i = 24.
        BypassCnt = 0

        For i = 0 To BypassArray.Count - 1

            ' This pass reads only the bypass bytes at base+k. It does not depend on InitSecond,
            ' so it runs for every page even when the loop above stopped after page 0.
            If i < 7 Then
                k = i
                PageIndex = 0
                If RxBuf(EqAddressTbl(PageIndex) + k) <> 0 Then BypassCnt += 1

                If i = 6 Then
                    If BypassCnt = 7 Then
                        Dim Resetbtn As System.Windows.Forms.Button
                        Resetbtn = BypassEQArray(PageIndex)
                        Resetbtn.Text = "Open all the equalizer"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(Resetbtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassCnt = 0
                End If


            ElseIf i < 22 Then
                k = i - 7
                PageIndex = 1
                If RxBuf(EqAddressTbl(PageIndex) + k) <> 0 Then BypassCnt += 1

                If i = 21 Then
                    If BypassCnt = 15 Then
                        Dim Resetbtn As System.Windows.Forms.Button
                        Resetbtn = BypassEQArray(PageIndex)
                        Resetbtn.Text = "Open all the equalizer"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(Resetbtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassCnt = 0
                End If

            ElseIf i < 25 Then
                k = i - 22
                PageIndex = 2
                If RxBuf(EqAddressTbl(PageIndex) + k) <> 0 Then BypassCnt += 1

                If i = 24 Then
                    If BypassCnt = 3 Then
                        Dim Resetbtn As System.Windows.Forms.Button
                        Resetbtn = BypassEQArray(PageIndex)
                        Resetbtn.Text = "Open all the equalizer"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(Resetbtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassCnt = 0
                End If

            ElseIf i < 32 Then
                k = i - 25
                PageIndex = 3
                If RxBuf(EqAddressTbl(PageIndex) + k) <> 0 Then BypassCnt += 1
                If i = 31 Then
                    If BypassCnt = 7 Then
                        Dim Resetbtn As System.Windows.Forms.Button
                        Resetbtn = BypassEQArray(PageIndex)
                        Resetbtn.Text = "Open all the equalizer"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(Resetbtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassCnt = 0
                End If

            ElseIf i < 39 Then
                k = i - 32
                PageIndex = 4
                If RxBuf(EqAddressTbl(PageIndex) + k) <> 0 Then BypassCnt += 1
                If i = 38 Then
                    If BypassCnt = 7 Then
                        Dim Resetbtn As System.Windows.Forms.Button
                        Resetbtn = BypassEQArray(PageIndex)
                        Resetbtn.Text = "Open all the equalizer"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(Resetbtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassCnt = 0
                End If

            ElseIf i < 44 Then
                k = i - 39
                PageIndex = 5
                If RxBuf(EqAddressTbl(PageIndex) + k) <> 0 Then BypassCnt += 1
                If i = 43 Then
                    If BypassCnt = 5 Then
                        Dim Resetbtn As System.Windows.Forms.Button
                        Resetbtn = BypassEQArray(PageIndex)
                        Resetbtn.Text = "Open all the equalizer"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(Resetbtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassCnt = 0
                End If

            Else
                k = i - 44
                PageIndex = 6
                If RxBuf(EqAddressTbl(PageIndex) + k) <> 0 Then BypassCnt += 1
                ' Page 6 closes on EQnumber - 1 rather than a fixed index, so its count of 7 is
                ' met only if that last index is the seventh band of the page.
                If i = EQnumber - 1 Then
                    If BypassCnt = 7 Then
                        Dim Resetbtn As System.Windows.Forms.Button
                        Resetbtn = BypassEQArray(PageIndex)
                        Resetbtn.Text = "Open all the equalizer"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(Resetbtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    BypassCnt = 0
                End If

            End If

        Next

        ' The main channel block is eight bytes after its base: music volume at +1, music phase at
        ' +2, mic at +3/+4, echo at +5/+6 and reverb at +7/+8. The base is 275 in work mode 2,
        ' otherwise MainOffset.
        Offset = If(WorkMode = 2, 275, MainOffset)

        If RxBuf(Offset + 1) <= MainMusicVolTrabar.Maximum Then
            MainMusicVolTrabar.Value = RxBuf(Offset + 1)
        End If

        ' A nonzero phase byte shows "-" with the 180° tooltip, and zero shows "+".
        MainMusicVolPhase.Text = If(RxBuf(Offset + 2) <> 0, "-", "+")
        If RxBuf(Offset + 2) <> 0 Then
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 238, 234)
        ' Each phase byte is sent to the device on every full load, not only when InitSecond is
        ' set. The command number is four higher in work mode 2 (238 versus 234).
        CommandSend(7, Cmd, RxBuf(Offset + 2))

        If RxBuf(Offset + 3) <= MainMicVolTrabar.Maximum Then
            MainMicVolTrabar.Value = RxBuf(Offset + 3)
        End If

        MainMicVolPhase.Text = If(RxBuf(Offset + 4) <> 0, "-", "+")
        If RxBuf(Offset + 4) <> 0 Then
            HelpTool.SetToolTip(MainMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 239, 235)
        CommandSend(7, Cmd, RxBuf(Offset + 4))

        If RxBuf(Offset + 5) <= MainEchoVolTrabar.Maximum Then
            MainEchoVolTrabar.Value = RxBuf(Offset + 5)
        End If

        MainEchoVolPhase.Text = If(RxBuf(Offset + 6) <> 0, "-", "+")
        If RxBuf(Offset + 6) <> 0 Then
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 240, 236)
        CommandSend(7, Cmd, RxBuf(Offset + 6))

        If RxBuf(Offset + 7) <= MainRevVolTrabar.Maximum Then
            MainRevVolTrabar.Value = RxBuf(Offset + 7)
        End If

        MainRevVolPhase.Text = If(RxBuf(Offset + 8) <> 0, "-", "+")
        If RxBuf(Offset + 8) <> 0 Then
            HelpTool.SetToolTip(MainRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(MainRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 241, 237)
        CommandSend(7, Cmd, RxBuf(Offset + 8))


        ' The volume scroll handlers run only when InitSecond is set, after all four main volumes
        ' and phases are in place.
        If InitSecond Then
            MainMusicVolTrabar_Scroll(MainMusicVolTrabar, Nothing)
            MainMicVolTrabar_Scroll(MainMicVolTrabar, Nothing)
            MainEchoVolTrabar_Scroll(MainEchoVolTrabar, Nothing)
            MainRevVolTrabar_Scroll(MainRevVolTrabar, Nothing)

        End If


        ' There are six delay channels, each with a two-byte little-endian value. Work mode 2
        ' takes them from the second table. For example, normal-mode channel 0 reads 270 and 271.
        Dim TrimAddressTbl1() As Integer = {270, 272, 414, 344, 490, 492}
        Dim TrimAddressTblSing1() As Integer = {284, 286, 424, 350, 506, 508}

        For i = 0 To 5
            If WorkMode = 2 Then
                Offset = TrimAddressTblSing1(i)
            Else
                Offset = TrimAddressTbl1(i)
            End If
            ' The high byte is widened with CInt before the shift, so it lands in bits 8 to 15.
            ' The delay index is then counted back from the last item.
            Temp = RxBuf(Offset) Or (CInt(RxBuf(Offset + 1)) << 8)
            If Temp <= (DelayArray(i).Items.Count - 1) Then
                DelayArray(i).SelectedIndex = (DelayArray(i).Items.Count - 1) - Temp
            End If
            If InitSecond Then Delay_Changed(DelayArray(i), Nothing)

        Next

        ' The main high-pass frequency is stored reversed and its slope is a direct index. Both
        ' addresses change with the work mode.
        FreqAddr = If(WorkMode = 2, 239, 153)
        SlopeAddr = If(WorkMode = 2, 154, 152)
        If RxBuf(FreqAddr) <= MainHpf.Items.Count - 1 Then
            MainHpf.SelectedIndex = MainHpf.Items.Count - 1 - RxBuf(FreqAddr)
        End If
        If RxBuf(SlopeAddr) <= MainHpfSlope.Items.Count - 1 Then
            MainHpfSlope.SelectedIndex = RxBuf(SlopeAddr)
        End If

        If InitSecond Then
            MainHpf_SelectedItemChanged(MainHpf, Nothing)
            MainHpf_SelectedItemChanged(MainHpfSlope, Nothing)
        End If


        ' The main left and right mute bytes (274, 275) do not move with the work mode. Nonzero
        ' paints the button red, and the byte is re-sent on each full load.
        MainMuteL.BackColor = If(RxBuf(274) <> 0, Color.Red, Color.Transparent)
        If RxBuf(274) <> 0 Then
            HelpTool.SetToolTip(MainMuteL, "现在是静音状态")
        Else
            HelpTool.SetToolTip(MainMuteL, "现在是取消静音状态")
        End If
        CommandSend(7, 246, RxBuf(274))

        MainMuteR.BackColor = If(RxBuf(275) <> 0, Color.Red, Color.Transparent)
        If RxBuf(275) <> 0 Then
            HelpTool.SetToolTip(MainMuteR, "现在是静音状态")
        Else
            HelpTool.SetToolTip(MainMuteR, "现在是取消静音状态")
        End If
        CommandSend(7, 247, RxBuf(275))

        ' The center block uses the same eight-byte layout as the main block. Its phases go out as
        ' command group 8, with command numbers four higher in work mode 2.
        Offset = If(WorkMode = 2, 415, CenOffset)
        If RxBuf(Offset + 1) <= CenMusicVolTrabar.Maximum Then
            CenMusicVolTrabar.Value = RxBuf(Offset + 1)
        End If

        CenMusicVolPhase.Text = If(RxBuf(Offset + 2) <> 0, "-", "+")
        If RxBuf(Offset + 2) <> 0 Then
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 52, 48)
        CommandSend(8, Cmd, RxBuf(Offset + 2))

        If RxBuf(Offset + 3) <= CenMicVolTrabar.Maximum Then
            CenMicVolTrabar.Value = RxBuf(Offset + 3)
        End If

        CenMicVolPhase.Text = If(RxBuf(Offset + 4) <> 0, "-", "+")
        If RxBuf(Offset + 4) <> 0 Then
            HelpTool.SetToolTip(CenMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 53, 49)
        CommandSend(8, Cmd, RxBuf(Offset + 4))

        If RxBuf(Offset + 5) <= CenEchoVolTrabar.Maximum Then
            CenEchoVolTrabar.Value = RxBuf(Offset + 5)
        End If

        CenEchoVolPhase.Text = If(RxBuf(Offset + 6) <> 0, "-", "+")
        If RxBuf(Offset + 6) <> 0 Then
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 54, 50)
        CommandSend(8, Cmd, RxBuf(Offset + 6))

        If RxBuf(Offset + 7) <= CenRevVolTrabar.Maximum Then
            CenRevVolTrabar.Value = RxBuf(Offset + 7)
        End If

        CenRevVolPhase.Text = If(RxBuf(Offset + 8) <> 0, "-", "+")
        If RxBuf(Offset + 8) <> 0 Then
            HelpTool.SetToolTip(CenRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(CenRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 55, 51)
        CommandSend(8, Cmd, RxBuf(Offset + 8))

        If InitSecond Then

            CenMusicVolTrabar_Scroll(CenMusicVolTrabar, Nothing)
            CenMicVolTrabar_Scroll(CenMicVolTrabar, Nothing)
            CenEchoVolTrabar_Scroll(CenEchoVolTrabar, Nothing)
            CenRevVolTrabar_Scroll(CenRevVolTrabar, Nothing)

        End If


        ' The center mute byte at 413 is fixed for both work modes.
        CenMute.BackColor = If(RxBuf(413) <> 0, Color.Red, Color.Transparent)
        If RxBuf(413) <> 0 Then
            HelpTool.SetToolTip(CenMute, "现在是静音状态")
        Else
            HelpTool.SetToolTip(CenMute, "现在是取消静音状态")
        End If
        CommandSend(8, 62, RxBuf(413))

        ' The center high-pass frequency is reversed and its slope is direct, read from 426/427 or
        ' 428/429 in work mode 2.
        FreqAddr = If(WorkMode = 2, 428, 426)
        SlopeAddr = If(WorkMode = 2, 429, 427)
        If RxBuf(FreqAddr) <= CenHpf.Items.Count - 1 Then
            CenHpf.SelectedIndex = CenHpf.Items.Count - 1 - RxBuf(FreqAddr)
        End If
        If RxBuf(SlopeAddr) <= CenHpfSlope.Items.Count - 1 Then
            CenHpfSlope.SelectedIndex = RxBuf(SlopeAddr)
        End If

        If InitSecond Then
            CenHpf_SelectedItemChanged(CenHpf, Nothing)
            CenHpf_SelectedItemChanged(CenHpfSlope, Nothing)
        End If

        ' The sub block loads only music and mic. The music phase is at base+2, and the mic phase
        ' is read from base+6.
        Offset = If(WorkMode = 2, 346, SubOffset)

        If RxBuf(Offset + 1) <= SubMusicVolTrabar.Maximum Then
            SubMusicVolTrabar.Value = RxBuf(Offset + 1)
        End If
        SubMusicVolPhase.Text = If(RxBuf(Offset + 2) <> 0, "-", "+")
        If RxBuf(Offset + 2) <> 0 Then
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SubMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 104, 102)
        CommandSend(8, Cmd, RxBuf(Offset + 2))

        If RxBuf(Offset + 3) <= SubMicVolTrabar.Maximum Then
            SubMicVolTrabar.Value = RxBuf(Offset + 3)
        End If

        SubMicVolPhase.Text = If(RxBuf(Offset + 6) <> 0, "-", "+")
        If RxBuf(Offset + 6) <> 0 Then
            HelpTool.SetToolTip(SubMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SubMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 105, 103)
        CommandSend(8, Cmd, RxBuf(Offset + 6))

        If InitSecond Then
            SubMusicVolTrabar_Scroll(SubMusicVolTrabar, Nothing)
            SubMicVolTrabar_Scroll(SubMicVolTrabar, Nothing)
        End If

        ' The sub mute is read from fixed byte 346.
        SubMute.BackColor = If(RxBuf(346) <> 0, Color.Red, Color.Transparent)
        If RxBuf(346) <> 0 Then
            HelpTool.SetToolTip(SubMute, "现在是静音状态")
        Else
            HelpTool.SetToolTip(SubMute, "现在是取消静音状态")
        End If
        CommandSend(8, 122, RxBuf(346))

        ' The sub low-pass and high-pass filters each have a frequency, a Q and a slope. The
        ' frequency is reversed from the last item, and Q is reversed from a fixed 23, so Q byte 0
        ' gives index 23 and byte 23 gives index 0. The slope is a direct index.
        FreqAddr = If(WorkMode = 2, 356, 353)
        QAddr = If(WorkMode = 2, 357, 354)
        SlopeAddr = If(WorkMode = 2, 358, 355)
        If RxBuf(FreqAddr) <= SubLpf.Items.Count - 1 Then
            SubLpf.SelectedIndex = SubLpf.Items.Count - 1 - RxBuf(FreqAddr)
        End If
        If RxBuf(QAddr) <= 23 Then
            SubLpfQ.SelectedIndex = 23 - RxBuf(QAddr)
        End If
        If RxBuf(SlopeAddr) <= SubLpfSlope.Items.Count - 1 Then
            SubLpfSlope.SelectedIndex = RxBuf(SlopeAddr)
        End If

        FreqAddr = If(WorkMode = 2, 362, 359)
        QAddr = If(WorkMode = 2, 363, 360)
        SlopeAddr = If(WorkMode = 2, 364, 361)
        If RxBuf(FreqAddr) <= SubHpf.Items.Count - 1 Then
            SubHpf.SelectedIndex = SubHpf.Items.Count - 1 - RxBuf(FreqAddr)
        End If
        If RxBuf(QAddr) <= 23 Then
            SubHpfQ.SelectedIndex = 23 - RxBuf(QAddr)
        End If
        If RxBuf(SlopeAddr) <= SubHpfSlope.Items.Count - 1 Then
            SubHpfSlope.SelectedIndex = RxBuf(SlopeAddr)
        End If

        ' Both slope handlers run on every full load. The frequency and Q handlers below run only
        ' when InitSecond is set.
        SubHLpf_SelectedItemChanged(SubLpfSlope, Nothing)
        SubHLpf_SelectedItemChanged(SubHpfSlope, Nothing)

        If InitSecond Then
            SubHLpf_SelectedItemChanged(SubLpf, Nothing)
            SubHLpf_SelectedItemChanged(SubLpfQ, Nothing)
            SubHLpf_SelectedItemChanged(SubHpf, Nothing)
            SubHLpf_SelectedItemChanged(SubHpfQ, Nothing)

        End If
        ' In the surround block, a nonzero phase byte shows "+" and a zero byte shows "-" with the
        ' 180° tooltip, the reverse of the main, center and sub blocks. The raw byte is still sent
        ' unchanged.
        Offset = If(WorkMode = 2, 496, SurOffset)
        If RxBuf(Offset + 1) <= SurMusicVolTrabar.Maximum Then
            SurMusicVolTrabar.Value = RxBuf(Offset + 1)
        End If
        SurMusicVolPhase.Text = If(RxBuf(Offset + 2) <> 0, "+", "-")
        If RxBuf(Offset + 2) = 0 Then
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurMusicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 182, 178)
        CommandSend(8, Cmd, RxBuf(Offset + 2))

        If RxBuf(Offset + 3) <= SurMicVolTrabar.Maximum Then
            SurMicVolTrabar.Value = RxBuf(Offset + 3)
        End If
        SurMicVolPhase.Text = If(RxBuf(Offset + 4) <> 0, "+", "-")
        If RxBuf(Offset + 4) = 0 Then
            HelpTool.SetToolTip(SurMicVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurMicVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 183, 179)
        CommandSend(8, Cmd, RxBuf(Offset + 4))

        If RxBuf(Offset + 5) <= SurEchoVolTrabar.Maximum Then
            SurEchoVolTrabar.Value = RxBuf(Offset + 5)
        End If
        SurEchoVolPhase.Text = If(RxBuf(Offset + 6) <> 0, "+", "-")
        If RxBuf(Offset + 6) = 0 Then
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurEchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 184, 180)
        CommandSend(8, Cmd, RxBuf(Offset + 6))

        If RxBuf(Offset + 7) <= SurRevVolTrabar.Maximum Then
            SurRevVolTrabar.Value = RxBuf(Offset + 7)
        End If
        SurRevVolPhase.Text = If(RxBuf(Offset + 8) <> 0, "+", "-")
        If RxBuf(Offset + 8) = 0 Then
            HelpTool.SetToolTip(SurRevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(SurRevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        Cmd = If(WorkMode = 2, 185, 181)
        CommandSend(8, Cmd, RxBuf(Offset + 8))

        If InitSecond Then
            SurMusicVolTrabar_Scroll(SurMusicVolTrabar, Nothing)
            SurMicVolTrabar_Scroll(SurMicVolTrabar, Nothing)
            SurEchoVolTrabar_Scroll(SurEchoVolTrabar, Nothing)
            SurRevVolTrabar_Scroll(SurRevVolTrabar, Nothing)
        End If

        ' The surround high-pass frequency comes from 494 or 505, and its slope from 146 or 147.
        FreqAddr = If(WorkMode = 2, 505, 494)
        SlopeAddr = If(WorkMode = 2, 147, 146)
        If RxBuf(FreqAddr) <= SurHpf.Items.Count - 1 Then
            SurHpf.SelectedIndex = SurHpf.Items.Count - 1 - RxBuf(FreqAddr)
        End If
        If RxBuf(SlopeAddr) <= SurHpfSlope.Items.Count - 1 Then
            SurHpfSlope.SelectedIndex = RxBuf(SlopeAddr)
        End If

        If InitSecond Then
            surHpf_SelectedItemChanged(SurHpf, Nothing)
            surHpf_SelectedItemChanged(SurHpfSlope, Nothing)
        End If

        ' The surround left and right mutes are at fixed bytes 495 and 496.
        SurMuteL.BackColor = If(RxBuf(495) <> 0, Color.Red, Color.Transparent)
        If RxBuf(495) <> 0 Then
            HelpTool.SetToolTip(SurMuteL, "现在是静音状态")
        Else
            HelpTool.SetToolTip(SurMuteL, "现在是取消静音状态")
        End If
        CommandSend(8, 192, RxBuf(495))

        SurMuteR.BackColor = If(RxBuf(496) <> 0, Color.Red, Color.Transparent)
        If RxBuf(496) <> 0 Then
            HelpTool.SetToolTip(SurMuteR, "现在是静音状态")
        Else
            HelpTool.SetToolTip(SurMuteR, "现在是取消静音状态")
        End If
        CommandSend(8, 193, RxBuf(496))

        ' Only the value 2 in byte 112 shows "LR Unlock", reveals the lock line and rectangle, and
        ' sends 1. Any other value shows "LR Lock" and sends 0.
        EchoLRLock.Text = If(RxBuf(112) = 2, "LR Unlock", "LR Lock")

        EchoLockLine.Visible = If(RxBuf(112) = 2, True, False)
        EchoLockRect.Visible = If(RxBuf(112) = 2, True, False)
        If RxBuf(112) = 2 Then
            CommandSend(8, 224, 1)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右解锁状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")
        Else
            CommandSend(8, 224, 0)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数可以单独调整")
        End If

        ' The echo volume is at byte 98, with its phase at 99.
        If RxBuf(98) <= EchoVolTrabar.Maximum Then
            EchoVolTrabar.Value = RxBuf(98)
        End If
        EchoVolPhase.Text = If(RxBuf(99) <> 0, "-", "+")
        If RxBuf(99) <> 0 Then
            HelpTool.SetToolTip(EchoVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(7, 174, RxBuf(99))

        ' A nonzero music-mute byte shows the mute image and disables the music volume track. The
        ' mic mute at 101 below works the same way.
        MusicVolLbMute.Image = If(RxBuf(100) <> 0, My.Resources.mute, My.Resources.unmute)
        MusicVolTrack.Enabled = If(RxBuf(100) <> 0, False, True)
        CommandSend(8, 227, RxBuf(100))


        MicVolLbMute.Image = If(RxBuf(101) <> 0, My.Resources.mute, My.Resources.unmute)
        MicVolTrack.Enabled = If(RxBuf(101) <> 0, False, True)
        CommandSend(8, 228, RxBuf(101))

        If RxBuf(106) <= EchoDirectVolTrabar.Maximum Then
            EchoDirectVolTrabar.Value = RxBuf(106)
        End If

        EchoDirectVolPhase.Text = If(RxBuf(107) <> 0, "-", "+")

        If RxBuf(107) <> 0 Then
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, 230, RxBuf(107))

        If RxBuf(120) <= EchoRepeatL.Items.Count - 1 Then
            EchoRepeatL.SelectedIndex = EchoRepeatL.Items.Count - 1 - RxBuf(120)
        End If
        If RxBuf(121) <= EchoRepeatR.Items.Count - 1 Then
            EchoRepeatR.SelectedIndex = EchoRepeatR.Items.Count - 1 - RxBuf(121)
        End If

        ' Each echo delay is a two-byte little-endian value capped at 500, with no item-count
        ' test. For example, bytes &HF4 and &H01 give 500, which maps to index Count - 501, so
        ' each delay list needs at least 501 items.
        Temp = RxBuf(116) Or (CInt(RxBuf(117)) << 8)
        If Temp > 500 Then Temp = 500

        EchoDelayL.SelectedIndex = EchoDelayL.Items.Count - 1 - Temp

        Temp = RxBuf(118) Or (CInt(RxBuf(119)) << 8)
        If Temp > 500 Then Temp = 500

        EchoDelayR.SelectedIndex = EchoDelayR.Items.Count - 1 - Temp


        ' The left and right echo pre-delays are at bytes 108 and 110, both reversed from the last
        ' item.
        If RxBuf(108) <= EchoPreDelayL.Items.Count - 1 Then
            EchoPreDelayL.SelectedIndex = EchoPreDelayL.Items.Count - 1 - RxBuf(108)
        End If
        If RxBuf(110) <= EchoPreDelayR.Items.Count - 1 Then
            EchoPreDelayR.SelectedIndex = EchoPreDelayR.Items.Count - 1 - RxBuf(110)
        End If


        ' The left and right echo phases (122, 123) are sent as commands 225 and 226 on each full
        ' load.
        EchoPhaseL.Text = If(RxBuf(122) <> 0, "-", "+")
        If RxBuf(122) <> 0 Then
            HelpTool.SetToolTip(EchoPhaseL, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoPhaseL, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, 225, RxBuf(122))

        EchoPhaseR.Text = If(RxBuf(123) <> 0, "-", "+")
        If RxBuf(123) <> 0 Then
            HelpTool.SetToolTip(EchoPhaseR, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(EchoPhaseR, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, 226, RxBuf(123))

        ' The echo high-pass frequency is read at RevOffset and the echo low-pass at 124, both
        ' reversed.
        If RxBuf(RevOffset) <= EchoHpf.Items.Count - 1 Then
            EchoHpf.SelectedIndex = EchoHpf.Items.Count - 1 - RxBuf(RevOffset)
        End If

        If RxBuf(124) <= EchoLpf.Items.Count - 1 Then
            EchoLpf.SelectedIndex = EchoLpf.Items.Count - 1 - RxBuf(124)
        End If

        ' The reverb volume and phase are at 144 and 145. The phase goes out in command group 7.
        If RxBuf(144) <= RevVolTrabar.Maximum Then
            RevVolTrabar.Value = RxBuf(144)
        End If

        RevVolPhase.Text = If(RxBuf(145) <> 0, "-", "+")
        If RxBuf(145) <> 0 Then
            HelpTool.SetToolTip(RevVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RevVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(7, 185, RxBuf(145))

        ' The reverb direct volume and phase are at 240 and 241.
        If RxBuf(240) <= RevDirectVolTrabar.Maximum Then
            RevDirectVolTrabar.Value = RxBuf(240)
        End If

        RevDirectVolPhase.Text = If(RxBuf(241) <> 0, "-", "+")
        If RxBuf(241) <> 0 Then
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是负相位，跟原信号有180°相位差")
        Else
            HelpTool.SetToolTip(RevDirectVolPhase, "现在是正相位，跟原信号没有相位差")
        End If
        CommandSend(8, 242, RxBuf(241))

        ' The reverb high-pass, low-pass, pre-delay and time (148, 149, 163, 167) are all stored
        ' reversed from the last item.
        If RxBuf(148) <= RevHpf.Items.Count - 1 Then
            RevHpf.SelectedIndex = RevHpf.Items.Count - 1 - RxBuf(148)
        End If

        If RxBuf(149) <= RevLpf.Items.Count - 1 Then
            RevLpf.SelectedIndex = RevLpf.Items.Count - 1 - RxBuf(149)
        End If

        If RxBuf(163) <= RevPreDelay.Items.Count - 1 Then
            RevPreDelay.SelectedIndex = RevPreDelay.Items.Count - 1 - RxBuf(163)
        End If

        If RxBuf(167) <= RevTime.Items.Count - 1 Then
            RevTime.SelectedIndex = RevTime.Items.Count - 1 - RxBuf(167)
        End If

        ' The start volumes (563 to 565) and maximum volumes (566 to 568) are direct track values,
        ' each kept only if within the track's Maximum.
        If RxBuf(563) <= MusicStVolTb.Maximum Then MusicStVolTb.Value = RxBuf(563)

        If RxBuf(564) <= MicStVolTb.Maximum Then MicStVolTb.Value = RxBuf(564)

        If RxBuf(565) <= EffectStVolTb.Maximum Then EffectStVolTb.Value = RxBuf(565)

        If RxBuf(566) <= MusicMaxVolTb.Maximum Then MusicMaxVolTb.Value = RxBuf(566)

        If RxBuf(567) <= MicMaxVolTb.Maximum Then MicMaxVolTb.Value = RxBuf(567)

        If RxBuf(568) <= EffectMaxVolTb.Maximum Then EffectMaxVolTb.Value = RxBuf(568)

        ' Only the value 1 selects input 1. Every other byte selects input 2.
        If RxBuf(569) = &H1 Then MusicInput1.Checked = True Else MusicInput2.Checked = True

        If RxBuf(OtherOffset) <= MusicInputGain.Items.Count - 1 Then
            MusicInputGain.SelectedIndex = RxBuf(OtherOffset)
        End If
        ' With ModifyKey, the user lock and both keys are reloaded and the admin key becomes the
        ' current key. Without it, UserLock keeps whatever value it had before this load.
        If ModifyKey = True Then
            UserLock = RxBuf(571)
            Trim1 = RxBuf(572) And 15
            Trim2 = RxBuf(572) >> 4
            Trim3 = RxBuf(573) And 15
            Trim4 = RxBuf(573) >> 4

            UserKey = Hex(Trim1) & Hex(Trim2) & Hex(Trim3) & Hex(Trim4)

            Trim1 = RxBuf(574) And 15
            Trim2 = RxBuf(574) >> 4
            Trim3 = RxBuf(575) And 15
            Trim4 = RxBuf(575) >> 4
            Trim5 = RxBuf(576) And 15
            Trim6 = RxBuf(576) >> 4
            AdminKey = Hex(Trim1) & Hex(Trim2) & Hex(Trim3) & Hex(Trim4) & Hex(Trim5) & Hex(Trim6)
            AdminLock = RxBuf(577)
            KeyStr = "Admin"
            key = AdminKey
        End If

        ' AdminLock is zero whenever this point is reached, because a nonzero value returned
        ' early. So admin mode means UserLock 0, user mode means UserLock 1, and any other
        ' UserLock value falls through to guest mode.
        If AdminLock = 0 And UserLock = 0 Then '<administrator mode >
            EnableAllControl(True)
            UserAdminUnlockEnable(True)
            adminUserStr = "The administrator mode, can control all parameters!"
            AdminMode.Checked = True
            OldKeyLb.Text = "The admin key"
            NewKeyLb.Text = "The new admin key"
            NewKeySureLb.Text = "password confirmation"
            ' The admin key fields take six characters and the user key fields take four, matching
            ' the six and four hex digits decoded from the key bytes.
            KeySureDialog.PasswordTextBox.MaxLength = 6
            OldKey.MaxLength = 6
            NewKey.MaxLength = 6
            NewKeySure.MaxLength = 6

            ' Work mode 0 disables the disco controls. Modes 1 and 2 enable them.
            If WorkMode = 0 Then
                HelpTool.SetToolTip(MusicWorkMode, "自动模式：当话筒有信号输入时，效果器自动切到‘唱歌模式’，无信号时则切到‘的士高模式’")
                EnableDiscoControl(False)
            ElseIf WorkMode = 1 Then
                HelpTool.SetToolTip(MusicWorkMode, "唱歌模式：此套参数适合唱歌用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            ElseIf WorkMode = 2 Then
                HelpTool.SetToolTip(MusicWorkMode, "的士高模式：此套参数适合的士高或热舞用，现在调节的所有参数都是唱歌模式的参数")
                EnableDiscoControl(True)
            End If

        ElseIf AdminLock = 0 And UserLock = 1 Then '<User mode >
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
            ' UserAdminMode is set only in the guest branch. The admin and user branches leave it
            ' as it was.
            UserAdminMode = 2
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black
        End If
        ' Byte 578 is used directly as the ListView2 row index; a byte past the 16 rows marks none.
        ' All 16 rows are cleared first so that only one row shows "Boot call".
        StartPreset = RxBuf(578)

        For k = 0 To 15
            ListView2.Items(k).SubItems(2).Text = ""
        Next
        If StartPreset <= 15 Then ListView2.Items(StartPreset).SubItems(2).Text = "Boot call"

        ' PresetNameBuf holds one 12-byte name, and Hbmp, Mbmp and Lbmp have five slots each, of
        ' which only the first four are filled below.
        Dim PresetNameBuf(11) As Byte
        Dim PresetNameAll(16) As String
        Dim Hbmp(4), Mbmp(4), Lbmp(4) As Byte

        ' Unless a single preset was just recalled, all 16 names are reloaded. Preset i is read
        ' from 582 + 12i, so preset 3 uses 618 to 629. Zero bytes become spaces, so Trim strips
        ' the padding after ASCII decoding.
        If Recall = False Then
            For i = 0 To 15
                For j = 0 To 11
                    PresetNameBuf(j) = RxBuf(582 + j + i * 12)
                    If PresetNameBuf(j) = 0 Then PresetNameBuf(j) = &H20
                Next j
                PresetNameAll(i) = Encoding.ASCII.GetString(PresetNameBuf)
                ListView2.Items(i).SubItems(1).Text = Trim(PresetNameAll(i))
            Next i
        End If

        EffectVolLbMute.Image = My.Resources.unmute

        ' When a start volume is enabled, the track takes its stored value from 579 to 581.
        ' Otherwise the track's current value is sent to the device instead.
        If MusicStVolOn.Checked = True Then
            If RxBuf(579) <= MusicVolTrack.Maximum Then
                MusicVolTrack.Value = RxBuf(579)
            End If
        Else
            CommandSend(8, 211, MusicVolTrack.Value)
        End If
        If MicStVolOn.Checked = True Then
            If RxBuf(580) <= MicVolTrack.Maximum Then
                MicVolTrack.Value = RxBuf(580)
            End If
        Else
            CommandSend(8, 212, MicVolTrack.Value)
        End If
        If EffectStVolOn.Checked = True Then
            If RxBuf(581) <= EffectVolTrack.Maximum Then
                EffectVolTrack.Value = RxBuf(581)
            End If
        Else
            CommandSend(8, 213, EffectVolTrack.Value)
        End If
        ' The boot preset number is sent on every full load, including a value past 15.
        CommandSend(8, 233, StartPreset)

        ' During RecallAll, only the recalled preset's name is refreshed. When InitSecond is also
        ' set, the name is resent as three four-byte parts.
        If RecallAll = True Then
            For j = 0 To 11
                PresetNameBuf(j) = RxBuf(582 + j + RecallPresetNo * 12)
                If PresetNameBuf(j) = 0 Then PresetNameBuf(j) = &H20
            Next j
            PresetNameAll(RecallPresetNo) = Encoding.ASCII.GetString(PresetNameBuf)
            ListView2.Items(RecallPresetNo).SubItems(1).Text = Trim(PresetNameAll(RecallPresetNo))

            If InitSecond Then
                Hbmp(0) = PresetNameBuf(0)
                Hbmp(1) = PresetNameBuf(1)
                Hbmp(2) = PresetNameBuf(2)
                Hbmp(3) = PresetNameBuf(3)
                Mbmp(0) = PresetNameBuf(4)
                Mbmp(1) = PresetNameBuf(5)
                Mbmp(2) = PresetNameBuf(6)
                Mbmp(3) = PresetNameBuf(7)
                Lbmp(0) = PresetNameBuf(8)
                Lbmp(1) = PresetNameBuf(9)
                Lbmp(2) = PresetNameBuf(10)
                Lbmp(3) = PresetNameBuf(11)

                ' The part number goes in the high nibble and the preset in the low nibble. For
                ' preset 5 this gives &H15, &H25 and &H35. The sleeps block the calling thread for
                ' seven seconds in all.
                CommandSend_ModifyModeName(&H10 Or RecallPresetNo, Hbmp)
                Threading.Thread.Sleep(1000) '每条指令间隔1秒
                CommandSend_ModifyModeName(&H20 Or RecallPresetNo, Mbmp)
                Threading.Thread.Sleep(1000)
                CommandSend_ModifyModeName(&H30 Or RecallPresetNo, Lbmp)
                Threading.Thread.Sleep(2000)

                CommandSend(8, 220, RecallPresetNo)

                Threading.Thread.Sleep(3000)

            End If

        End If

        ' The connection text is chosen again here because the access-mode branch above replaced
        ' adminUserStr.
        If Uart_OK Then
            uartWifiStr = "Uart Connect,"
            EnableKeyControl(True)
        ElseIf WIFI_OK Then
            uartWifiStr = "WIFI Connect,"
            EnableKeyControl(True)
        Else
            uartWifiStr = "DisConnect"
            adminUserStr = ""
        End If

        ' Recall takes precedence over RecallAll. The preset is shown one-based, so preset 0
        ' appears as "1-" followed by its name.
        If Recall = True Then
            MainForm.Text = SysName & "The effect is called the default " & (RecallPresetNo + 1) & "-" & ListView2.Items(RecallPresetNo).SubItems(1).Text & " success！"
        ElseIf RecallAll = True Then
            MainForm.Text = SysName & "The effect is to save a preset " & (RecallPresetNo + 1) & "-" & ListView2.Items(RecallPresetNo).SubItems(1).Text & " success！Is preparing to save next preset..."
        Else
            MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
        End If

        ' The current tab is refreshed after every control has its loaded value.
        TabControl1_SelectedIndexChanged(Nothing, Nothing)

        If WIFI_OK = True Then
            ' A new timer is built on every load while Wi-Fi is up, and the one before it is
            ' stopped, so one heartbeat timer runs. A new System.Timers.Timer starts disabled, so
            ' the start branch always runs and the count restarts at zero. Elapsed is raised on a
            ' thread-pool thread, not on the form's thread.
            WiFiHeartBeatTimer.Dispose()
            ' The interval is 1000 ms, and the timer's Elapsed event runs WiFiHeartBeatTimer_Tick.
            WiFiHeartBeatTimer = New System.Timers.Timer(1000)
            AddHandler WiFiHeartBeatTimer.Elapsed, AddressOf WiFiHeartBeatTimer_Tick
            If WiFiHeartBeatTimer.Enabled = False Then
                WiFiHeartBeatTimer.Start()
                WiFiHeartBeatTimer_Cnt = 0
            End If

        End If

        ' The load flags are lowered and sending is re-enabled at the end of a full load.
        InitIng = False
        InitControl = False
        SendEnable = True

    End Sub

End Class
