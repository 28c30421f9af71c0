' Loads a parameter image received from the device, held in RxBuf, into the form's controls and
' sends selected values back out through CommandSend. InitControlData either stops early in a
' locked guest state when byte 713 is nonzero, or walks the buffer group by group: limiters, EQ
' bands, delays, the music, main, centre, sub, surround, echo, reverb and record groups, stored
' volumes, then keys, access mode, preset names and startup volumes. Many addresses move by one or
' two bytes when WorkMode is 1. When InitSecond is true, the matching change handlers are called
' after each value so the loaded state is sent again; otherwise only mute, phase, lock, preset and
' startup values are sent directly. InitControl and InitIng are raised on entry, and both exits
' clear them and set SendEnable to True.
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

Partial Public Class C6PROForm
    Inherits Form

    ''' <summary>
    ''' Copies RxBuf into the UI. ReadWorkMode adopts the mode byte at SysOffset before anything
    ''' mode-dependent is read. ModifyKey re-reads the user lock and both keys from bytes 707 to 713
    ''' before the access mode is chosen.
    ''' </summary>
    Public Sub InitControlData(ByVal ReadWorkMode As Boolean, ByVal ModifyKey As Boolean)

        '初始化数据用到的参数
        InitControl = True
        ' InitIng and InitControl stay True for the whole load. Both the guest exit and the normal
        ' end set them back to False, so any new early Exit Sub must do the same.
        InitIng = True
        ' AdminLock is taken from byte 713 before any control is touched. A nonzero value sends
        ' the method down the guest-only branch, and no other parameters are loaded.
        AdminLock = RxBuf(713)

        Dim i As Integer
        Dim j As Integer
        Dim AddrArr() As Byte
        Dim Temp As Integer
        ' e is never assigned, so every handler called from this method receives Nothing as its
        ' EventArgs.
        Dim e As EventArgs
        Dim AttGain As Integer
        Dim TotalTypes As Integer
        Dim TotalGains As Integer
        Dim TotalFreqs As Integer
        Dim byteL As Integer
        Dim FreqHi As Integer
        Dim FreqLo As Integer

        If AdminLock Then
            ''''密码解锁''''

            Dim UserKeyHi As Integer
            Dim UserKeyLo As Integer
            Dim AdminKey5Hi As Integer
            Dim AdminKey5Lo As Integer
            Dim AdminKey4Hi As Integer
            Dim AdminKey4Lo As Integer

            ' Each key byte gives two hex characters: the low nibble first, then the high nibble.
            ' For byte &H3A, UserKeyHi is &HA and UserKeyLo is 3, giving "A3". UserKey is 4
            ' characters built from the OtherOffset byte and byte 709.
            UserKeyHi = RxBuf(OtherOffset) And &HF : UserKeyLo = (RxBuf(OtherOffset) >> 4) And &HF
            AdminKey5Hi = RxBuf(709) And &HF : AdminKey5Lo = (RxBuf(709) >> 4) And &HF
            UserKey = Hex(UserKeyHi) & Hex(UserKeyLo) & Hex(AdminKey5Hi) & Hex(AdminKey5Lo)

            UserKeyHi = RxBuf(710) And &HF : UserKeyLo = (RxBuf(710) >> 4) And &HF

            AdminKey5Hi = RxBuf(711) And &HF : AdminKey5Lo = (RxBuf(711) >> 4) And &HF

            AdminKey4Hi = RxBuf(712) And &HF : AdminKey4Lo = (RxBuf(712) >> 4) And &HF

            ' AdminKey is 6 characters built from bytes 710, 711 and 712 with the same
            ' low-then-high nibble order. The local variables are reused from the user key, so
            ' their names do not match the bytes they hold here.
            AdminKey = Hex(UserKeyHi) & Hex(UserKeyLo) & Hex(AdminKey5Hi) & Hex(AdminKey5Lo) & Hex(AdminKey4Hi) & Hex(AdminKey4Lo)

            ' In the locked state everything is disabled first. Key controls are then enabled
            ' again only if a link is up.
            UserAdminUnlockEnable(False)
            EnableAllControl(False)

            adminUserStr = "Guest mode, can control three main volume!"
            CustomerMode.Checked = True
            UserAdminMode = 2
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black
            ' Link priority is USB, then UART, then WIFI. When no link is up, the mode text is
            ' cleared, so the title shows only the disconnected state.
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
            MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr

            ' Refreshes the current tab, with no sender, after the mode and controls have been
            ' set.
            TabControl1_SelectedIndexChanged(Nothing, e)

            ' The guest exit leaves every parameter control as it was; only the keys and the mode
            ' display are updated.
            InitIng = False
            SendEnable = True
            InitControl = False
            Exit Sub
        End If

        ''''切换模式''''
        If ReadWorkMode Then
            ''''切换到内存中记录的模式''''
            If RxBuf(SysOffset) <= (MainWorkMode.Items.Count - 1) Then
                ' The stored mode is used only if it is a valid row of MainWorkMode. Otherwise
                ' WorkMode keeps its previous value, and every later address choice depends on
                ' that value.
                WorkMode = RxBuf(SysOffset)
                ''''刷新UI''''
                For EqIdx = 0 To 4
                    ' Keeps all five EQ-page mode selectors on the same mode index.
                    WorkModeArray(EqIdx).SelectedIndex = WorkMode
                Next
            End If
        End If

        ''麦克风音量及静音处理
        MicVolLbMute.Image = IIf(RxBuf(0) <> 0, My.Resources.mute, My.Resources.unmute)
        ' IIf returns 0 or 1, which is converted to Boolean, so a nonzero mute byte disables the
        ' mic volume bar.
        MicVolTrack.Enabled = IIf(RxBuf(0) <> 0, 0, 1)
        ' The mute state is sent on every load, whether or not InitSecond is set.
        CommandSend(&H8, MicMuteAddr, RxBuf(0))
        ''麦克风反馈、增益、HPF、BASS
        If RxBuf(FeedbackValueAddr) <= FeedBack.Items.Count - 1 Then FeedBack.SelectedIndex = RxBuf(FeedbackValueAddr)
        ' The pattern used throughout: a byte past the control's range is ignored and the control
        ' keeps its current value. Only the upper bound is checked.
        If RxBuf(FeedbackValueAddr + 1) <= FeedBack2.Items.Count - 1 Then FeedBack2.SelectedIndex = RxBuf(FeedbackValueAddr + 1)
        If RxBuf(MicGainAddr + 3) <= MicHpfTrabar.Maximum Then MicHpfTrabar.Value = RxBuf(MicGainAddr + 3)
        If RxBuf(MicGainAddr + 4) <= Mic2HpfTrabar.Maximum Then Mic2HpfTrabar.Value = RxBuf(MicGainAddr + 4)
        If RxBuf(MicGainAddr + 5) <= MicBassTrabar.Maximum Then MicBassTrabar.Value = RxBuf(MicGainAddr + 5)
        ''压限器处理
        AddrArr = New Byte() {1, 4, 3, 6, 5, 7}
        ' AddrArr gives the page for each limiter: limiter 0 is page 1, then 4, 3, 6, 5, 7. It has
        ' six entries, so LimiterThredholdArray must not hold more than six items.
        For i = 0 To (LimiterThredholdArray.Count - 1)
            ' PageIndex and Limiteroffset are form-level values. They are set for each limiter
            ' before any Limiter_Changed call for it in this pass.
            PageIndex = AddrArr(i)
            Limiteroffset = i
            ' The five limiter values are spaced two bytes apart from Temp. With Temp = 100,
            ' attack is at 100, hold at 102, release at 104, ratio at 106 and threshold at 108.
            AttGain = 2
            Temp = AttTimeIndex(i)
            ' In work mode 1, limiters 1 to 4 read the odd neighbour of each pair (101, 103, ...),
            ' so the two modes' values sit side by side. Limiters 0 and 5 read the same bytes in
            ' both modes.
            If WorkMode = 1 And i <> 0 And i <> 5 Then Temp = Temp + 1
            ''attack Gain
            If RxBuf(Temp) > &HF Then
                ' Out-of-range values are clamped in RxBuf itself, not only for display. Anything
                ' reading RxBuf later sees the clamped byte.
                RxBuf(Temp) = &HF
            End If
            ' The combo order is reversed against the stored value: byte 0 selects index 15 and
            ' byte 15 selects index 0. The attack list therefore needs at least 16 items.
            LimiterAttTimeArray(i).SelectedIndex = 15 - (RxBuf(Temp + 0 * AttGain))
            If (InitSecond = True) Then Limiter_Changed(LimiterAttTimeArray(i), e)
            ''hold Gain 
            If RxBuf(Temp + AttGain) > 7 Then
                ' Hold is clamped to 7 and shown as 7 minus the byte, so byte 2 selects index 5.
                RxBuf(Temp + AttGain) = 7
            End If

            LimiterDecTimeArray(i).SelectedIndex = 7 - (RxBuf(Temp + 1 * AttGain))
            If (InitSecond = True) Then Limiter_Changed(LimiterDecTimeArray(i), e)
            ''release Gain
            If RxBuf(Temp + 2 * AttGain) > 98 Then
                ' Release is clamped to 98 and reversed the same way, so byte 10 selects index 88.
                RxBuf(Temp + 2 * AttGain) = 98
            End If

            LimiterKneeTimeArray(i).SelectedIndex = 98 - (RxBuf(Temp + 2 * AttGain))
            If (InitSecond = True) Then Limiter_Changed(LimiterKneeTimeArray(i), e)
            ''Ratio Gain
            If RxBuf(Temp + 3 * AttGain) > 40 Then
                ' Ratio is clamped to 40, so byte 40 selects index 0.
                RxBuf(Temp + 3 * AttGain) = 40
            End If

            LimiterRatioTimeArray(i).SelectedIndex = 40 - (RxBuf(Temp + 3 * AttGain))
            If (InitSecond = True) Then Limiter_Changed(LimiterRatioTimeArray(i), e)
            ''Thredhold Gain
            If RxBuf(Temp + 4 * AttGain) >= 34 Then
                ' Threshold is clamped to 34. Using >= here gives the same result as >, so byte 34
                ' or more selects index 0.
                RxBuf(Temp + 4 * AttGain) = 34
            End If
            LimiterThredholdArray(i).SelectedIndex = 34 - (RxBuf(Temp + 4 * AttGain))

            If (InitSecond = True) Then Limiter_Changed(LimiterThredholdArray(i), e)

        Next
        ''删除音乐EQ左右声道，中置第一位
        If WorkMode = 1 Then
            ' Only page 0's bypass and frequency bases depend on the mode: 277 and 326 in mode 1,
            ' 270 and 312 otherwise. The other pages keep their table values.
            BypassIndex(0) = 277
            FreqIndex(0) = 326
        Else
            BypassIndex(0) = 270
            FreqIndex(0) = 312
        End If

        ' Each flat band index i is split into a page and a band number j on that page. TotalTypes
        ' is that page's band count: 7, 15, 3, 7, 7, 5, 7, 15, 3, then 3. For example, i = 30
        ' falls on page 3 with j = 5.
        For i = 0 To (BypassArray.Count - 1)
            If (i < 7) Then
                j = i : TotalTypes = 7 : PageIndex = 0
            ElseIf (i < 22) Then
                j = i - 7 : TotalTypes = 15 : PageIndex = 1
            ElseIf (i < 25) Then
                j = i - 22 : TotalTypes = 3 : PageIndex = 2
            ElseIf (i < 32) Then
                j = i - 25 : TotalTypes = 7 : PageIndex = 3
            ElseIf (i < 39) Then
                j = i - 32 : TotalTypes = 7 : PageIndex = 4
            ElseIf (i < 44) Then
                j = i - 39 : TotalTypes = 5 : PageIndex = 5
            ElseIf (i < 51) Then
                j = i - 44 : TotalTypes = 7 : PageIndex = 6
            ElseIf (i < 66) Then
                j = i - 51 : TotalTypes = 15 : PageIndex = 7
            ElseIf (i < 69) Then
                j = i - 66 : TotalTypes = 3 : PageIndex = 8
            Else
                j = i - 69 : TotalTypes = 3 : PageIndex = 9
            End If

            ' Pages 0, 1 and 7 use twice the block size. A page's bypass flags sit at BypassIndex
            ' + j, types at BypassIndex + TotalTypes*TotalGains + j, and gains at twice that
            ' offset. Page 2 (3 bands, TotalGains 1) therefore uses bypass +0..2, type +3..5 and
            ' gain +6..8.
            TotalGains = 1
            If PageIndex = 0 Or PageIndex = 1 Or PageIndex = 7 Then TotalGains = 2

            ' In the second pass, only page 0's seven bands are loaded and re-sent; the loop stops
            ' at i = 7.
            If InitSecond And PageIndex >= 1 Then Exit For

            EQoffset = EQoffsetTbl(PageIndex)
            '''''增加EQbypass
            BypassArray(i).Checked = False

            ' Bypass is cleared, and on the second pass sent, before the band's type, gain,
            ' frequency and Q are loaded. The stored bypass state is applied only after them, so
            ' the parameter handlers run with the band not bypassed.
            If (InitSecond = True) Then EQBypass_Changed(BypassArray(i), e)

            If (RxBuf(BypassIndex(PageIndex) + TotalTypes * TotalGains + j) <= TypeArray(i).Items.Count - 1) Then TypeArray(i).SelectedIndex = RxBuf(BypassIndex(PageIndex) + TotalTypes * TotalGains + j)
            If (InitSecond = True) Then EQ_Changed(TypeArray(i), e)
            ' Gain is stored reversed from 180, so byte 60 selects index 120. The guard compares
            ' the raw byte with the item count, not the resulting index.
            If (RxBuf(BypassIndex(PageIndex) + TotalTypes * TotalGains * 2 + j) <= GainArray(i).Items.Count - 1) Then GainArray(i).SelectedIndex = 180 - (RxBuf(BypassIndex(PageIndex) + TotalTypes * TotalGains * 2 + j))
            If (InitSecond = True) Then EQ_Changed(GainArray(i), e)
            Temp = 0
            ' Temp is 0, so the Temp*4 term adds nothing. Each band's frequency takes two bytes,
            ' low then high, starting at FreqIndex + j*2.
            FreqLo = RxBuf(FreqIndex(PageIndex) + Temp * 4 + j * 2)
            FreqHi = RxBuf(FreqIndex(PageIndex) + Temp * 4 + j * 2 + 1)
            ' The bytes form a 16-bit little-endian value. Low &H2C and high &H01 give 300, which
            ' selects index Count - 1 - 300.
            byteL = FreqLo Or (FreqHi << 8)

            If (byteL <= (FreqArray(i).Items.Count - 1)) Then FreqArray(i).SelectedIndex = FreqArray(i).Items.Count - 1 - byteL
            If (InitSecond = True) Then EQ_Changed(FreqArray(i), e)

            ' Q follows the frequency block at TotalTypes*TotalGains*2. Page 3 gives 14, so Q is
            ' at FreqIndex + 14 + j. Page 0 uses a fixed 21 in mode 1 and 28 otherwise. Page 7
            ' uses 60 - 15 = 45.
            Temp = TotalTypes * TotalGains * 2
            If PageIndex = 0 Then
                Temp = IIf(WorkMode = 1, 21, 28)
            ElseIf PageIndex = 7 Then
                Temp = Temp - 15
            End If
            ' Q is reversed against EQ_QTab's length, but the guard checks the byte against
            ' QArray's item count. Both need to agree for the index to stay in range.
            If (RxBuf(FreqIndex(PageIndex) + Temp + j) <= QArray(i).Items.Count - 1) Then QArray(i).SelectedIndex = EQ_QTab.Length - 1 - RxBuf(FreqIndex(PageIndex) + Temp + j)
            If (InitSecond = True) Then EQ_Changed(QArray(i), e)

            ' Any nonzero bypass byte counts as bypassed.
            BypassArray(i).Checked = IIf(RxBuf(BypassIndex(PageIndex) + j) = 0, False, True)

            If (InitSecond = True) Then EQBypass_Changed(BypassArray(i), e)
        Next

        ' Buttons 0 to 9 are first put back to the "bypass all EQ" state. The next loop then marks
        ' only the pages whose bands are all bypassed.
        For i = 0 To 9
            Dim ResEqBtn As Button = BypassEQArray(i)
            ResEqBtn.Text = "bypass all EQ"
            BypassEQFlag(i) = False
            HelpTool.SetToolTip(ResEqBtn, "点击直通每段均衡器的频率响应")
            ResetEQArray(i).enabled = True
        Next

        ' j1 counts the bypassed bands on the current page. At a page's last band, a full count
        ' marks the whole page as bypassed, and j1 is reset for the next page.
        Dim j1 As Integer = 0
        For i = 0 To (BypassArray.Count - 1)
            ' Example: bands 0 to 6 are page 0. If all seven bypass bytes are nonzero, page 0's
            ' button reads "Open all EQ", its flag is set and its reset button is disabled.
            If (i < 7) Then
                j = i : PageIndex = 0
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 6 Then
                    If j1 = 7 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If

            ElseIf (i < 22) Then
                j = i - 7 : PageIndex = 1
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 21 Then
                    If j1 = 15 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            ElseIf (i < 25) Then
                j = i - 22 : PageIndex = 2
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 24 Then
                    If j1 = 3 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            ElseIf (i < 32) Then
                j = i - 25 : PageIndex = 3
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 31 Then
                    If j1 = 7 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            ElseIf (i < 39) Then
                j = i - 32 : PageIndex = 4
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 38 Then
                    If j1 = 7 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            ElseIf (i < 44) Then
                j = i - 39 : PageIndex = 5
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 43 Then
                    If j1 = 5 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            ElseIf (i < 51) Then
                j = i - 44 : PageIndex = 6
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 50 Then
                    If j1 = 7 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            ElseIf (i < 66) Then
                j = i - 51 : PageIndex = 7
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 65 Then
                    If j1 = 15 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            ElseIf (i < 69) Then
                j = i - 66 : PageIndex = 8
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                If i = 68 Then
                    If j1 = 3 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            Else
                j = i - 69 : PageIndex = 9
                If RxBuf(BypassIndex(PageIndex) + j) <> 0 Then j1 = j1 + 1
                ' Page 9 is checked only at i = 71, so BypassArray must have 72 entries for that
                ' page's button to be updated.
                If i = 71 Then
                    If j1 = 3 Then
                        Dim ResEqBtn As Button = BypassEQArray(PageIndex)
                        ResEqBtn.Text = "Open all EQ"
                        BypassEQFlag(PageIndex) = True
                        HelpTool.SetToolTip(ResEqBtn, "点击恢复每段均衡器的频率响应")
                        ResetEQArray(PageIndex).enabled = False
                    End If
                    j1 = 0
                End If
            End If
        Next

        ' TotalFreqs is only a counter over the six delay channels here.
        For TotalFreqs = 0 To 5
            ' In mode 1, each delay reads two bytes further on. Each delay is a 16-bit
            ' little-endian value shown reversed: a value of 5 in a list of 1000 items selects
            ' index 994.
            Temp = DelayIndex1(TotalFreqs)

            ''''~到~之间的延时时间处理
            If (WorkMode = 1) Then Temp = Temp + 2

            byteL = RxBuf(Temp) Or (RxBuf(Temp + 1) << 8)
            If (byteL <= DelayArray(TotalFreqs).Items.Count - 1) Then DelayArray(TotalFreqs).SelectedIndex = DelayArray(TotalFreqs).Items.Count - 1 - byteL

            If (InitSecond = True) Then Delay_Changed(DelayArray(TotalFreqs), e)

        Next
        ' Music mute follows the same pattern as mic mute: it sets the icon, disables the bar
        ' while muted, and is always sent.
        MusicVolLbMute.Image = IIf(RxBuf(MusicOffset) <> 0, My.Resources.mute, My.Resources.unmute)
        MusicVolTrack.Enabled = IIf(RxBuf(MusicOffset) <> 0, 0, 1)
        CommandSend(&H8, MusicMuteAddr, RxBuf(MusicOffset))

        ' The music HPF frequency is stored reversed; the slope is stored as a direct index. Mode
        ' 1 uses the next byte up for each.
        Dim MusicHpfAddr As Integer = If(WorkMode = 1, 269, 268)
        Dim MusicHpfSlopeAddr As Integer = If(WorkMode = 1, 267, 266)
        If (RxBuf(MusicHpfAddr) <= (MusicHpf.Items.Count - 1)) Then
            MusicHpf.SelectedIndex = MusicHpf.Items.Count - 1 - RxBuf(MusicHpfAddr)
        End If
        If (RxBuf(MusicHpfSlopeAddr) <= (MusicHpfSlope.Items.Count - 1)) Then
            MusicHpfSlope.SelectedIndex = RxBuf(MusicHpfSlopeAddr)
        End If

        ' Music bass is at 355 in mode 1 and 354 otherwise.
        Dim MusicBassAddr As Integer = If(WorkMode = 1, 355, 354)
        If RxBuf(MusicBassAddr) <= MusicBassTrabar.Maximum Then MusicBassTrabar.Value = RxBuf(MusicBassAddr)
        If InitSecond = True Then
            ''触发音乐的HPF改变函数
            MusicHpf_SelectedItemChanged(MusicHpf, e)
            ' One handler serves both HPF controls and is told apart by sender.
            MusicHpf_SelectedItemChanged(MusicHpfSlope, e)
            ''触发音乐的BASS改变函数
            MusicBassTrabar_Scroll(MusicBassTrabar, e)
        End If

        Dim MainVolAddr As Integer
        ' The main group uses a fixed layout from MainVolAddr: music volume +0, phase +2, mic
        ' +4/+6, echo +8/+10 and reverb +12/+14. Only MainVolAddr itself changes with the mode.
        MainVolAddr = If(WorkMode = 1, 357, MainOffset)
        If RxBuf(MainVolAddr) <= MainMusicVolTrabar.Maximum Then MainMusicVolTrabar.Value = RxBuf(MainVolAddr)
        ' A nonzero phase byte shows "-", and zero shows "+".
        MainMusicVolPhase.Text = IIf(RxBuf(MainVolAddr + 2) <> 0, "-", "+")
        HelpTool.SetToolTip(MainMusicVolPhase, IIf(RxBuf(MainVolAddr + 2) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        ' Phase bytes are sent on every load, with a different command address per mode: 238 for
        ' music in mode 1, 234 otherwise.
        If WorkMode = 1 Then
            CommandSend(&H7, 238, RxBuf(MainVolAddr + 2))
        Else
            CommandSend(&H7, 234, RxBuf(MainVolAddr + 2))
        End If

        If RxBuf(MainVolAddr + 4) <= MainMicVolTrabar.Maximum Then MainMicVolTrabar.Value = RxBuf(MainVolAddr + 4)
        MainMicVolPhase.Text = IIf(RxBuf(MainVolAddr + 6) <> 0, "-", "+")
        HelpTool.SetToolTip(MainMicVolPhase, IIf(RxBuf(MainVolAddr + 6) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H7, RevOffset, RxBuf(MainVolAddr + 6))
        Else
            CommandSend(&H7, 235, RxBuf(MainVolAddr + 6))
        End If

        If RxBuf(MainVolAddr + 8) <= MainEchoVolTrabar.Maximum Then MainEchoVolTrabar.Value = RxBuf(MainVolAddr + 8)
        MainEchoVolPhase.Text = IIf(RxBuf(MainVolAddr + 10) <> 0, "-", "+")
        HelpTool.SetToolTip(MainEchoVolPhase, IIf(RxBuf(MainVolAddr + 10) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H7, 240, RxBuf(MainVolAddr + 10))
        Else
            CommandSend(&H7, 236, RxBuf(MainVolAddr + 10))
        End If
        If RxBuf(MainVolAddr + 12) <= MainRevVolTrabar.Maximum Then MainRevVolTrabar.Value = RxBuf(MainVolAddr + 12)
        MainRevVolPhase.Text = IIf(RxBuf(MainVolAddr + 14) <> 0, "-", "+")
        HelpTool.SetToolTip(MainRevVolPhase, IIf(RxBuf(MainVolAddr + 14) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H7, 241, RxBuf(MainVolAddr + 14))
        Else
            CommandSend(&H7, 237, RxBuf(MainVolAddr + 14))
        End If

        ' Volume bars are re-sent only on the second pass; the phases were already sent above.
        If InitSecond = True Then
            MainMusicVolTrabar_Scroll(MainMusicVolTrabar, e)
            MainMicVolTrabar_Scroll(MainMicVolTrabar, e)
            MainEchoVolTrabar_Scroll(MainEchoVolTrabar, e)
            MainRevVolTrabar_Scroll(MainRevVolTrabar, e)
        End If

        ' Main HPF frequency and slope addresses are likewise one higher in mode 1.
        Dim MainHpfAddr As Integer = If(WorkMode = 1, 373, 372)
        Dim MainHpfSlopeAddr As Integer = If(WorkMode = 1, 375, 374)
        If (RxBuf(MainHpfAddr) <= (MainHpf.Items.Count - 1)) Then
            MainHpf.SelectedIndex = MainHpf.Items.Count - 1 - RxBuf(MainHpfAddr)
        End If
        If (RxBuf(MainHpfSlopeAddr) <= (MainHpfSlope.Items.Count - 1)) Then
            MainHpfSlope.SelectedIndex = RxBuf(MainHpfSlopeAddr)
        End If

        If InitSecond = True Then
            MainHpf_SelectedItemChanged(MainHpf, e)
            MainHpf_SelectedItemChanged(MainHpfSlope, e)
        End If

        ' The left and right main mutes are the two bytes just before limiter 2's base address,
        ' AttTimeIndex(2). They are sent as 246 and 247.
        MainMuteL.BackColor = IIf(RxBuf(AttTimeIndex(2) - 2) <> 0, Color.Red, Color.Transparent)
        HelpTool.SetToolTip(MainMuteL, IIf(RxBuf(AttTimeIndex(2) - 2) <> 0, "现在是静音状态", "现在是取消静音状态"))
        CommandSend(&H7, 246, RxBuf(AttTimeIndex(2) - 2))
        MainMuteR.BackColor = IIf(RxBuf(AttTimeIndex(2) - 1) <> 0, Color.Red, Color.Transparent)
        HelpTool.SetToolTip(MainMuteR, IIf(RxBuf(AttTimeIndex(2) - 1) <> 0, "现在是静音状态", "现在是取消静音状态"))
        CommandSend(&H7, 247, RxBuf(AttTimeIndex(2) - 1))

        ''中置主音量音量、相位
        Dim CenterOffsetNow As Integer
        ' The centre group uses the same +0 to +14 layout as the main group, from 506 in mode 1.
        ' Phase commands are 52 to 55 in mode 1 and 48 to 51 otherwise.
        CenterOffsetNow = If(WorkMode = 1, 506, CenOffset)
        If RxBuf(CenterOffsetNow) <= CenMusicVolTrabar.Maximum Then CenMusicVolTrabar.Value = RxBuf(CenterOffsetNow)
        CenMusicVolPhase.Text = IIf(RxBuf(CenterOffsetNow + 2) <> 0, "-", "+")
        HelpTool.SetToolTip(CenMusicVolPhase, IIf(RxBuf(CenterOffsetNow + 2) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 52, RxBuf(CenterOffsetNow + 2))
        Else
            CommandSend(&H8, 48, RxBuf(CenterOffsetNow + 2))
        End If
        If RxBuf(CenterOffsetNow + 4) <= CenMicVolTrabar.Maximum Then CenMicVolTrabar.Value = RxBuf(CenterOffsetNow + 4)
        CenMicVolPhase.Text = IIf(RxBuf(CenterOffsetNow + 6) <> 0, "-", "+")
        HelpTool.SetToolTip(CenMicVolPhase, IIf(RxBuf(CenterOffsetNow + 6) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 53, RxBuf(CenterOffsetNow + 6))
        Else
            CommandSend(&H8, 49, RxBuf(CenterOffsetNow + 6))
        End If

        If RxBuf(CenterOffsetNow + 8) <= CenEchoVolTrabar.Maximum Then CenEchoVolTrabar.Value = RxBuf(CenterOffsetNow + 8)
        CenEchoVolPhase.Text = IIf(RxBuf(CenterOffsetNow + 10) <> 0, "-", "+")
        HelpTool.SetToolTip(CenEchoVolPhase, IIf(RxBuf(CenterOffsetNow + 10) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 54, RxBuf(CenterOffsetNow + 10))
        Else
            CommandSend(&H8, 50, RxBuf(CenterOffsetNow + 10))
        End If

        If RxBuf(CenterOffsetNow + 12) <= CenRevVolTrabar.Maximum Then CenRevVolTrabar.Value = RxBuf(CenterOffsetNow + 12)
        CenRevVolPhase.Text = IIf(RxBuf(CenterOffsetNow + 14) <> 0, "-", "+")
        HelpTool.SetToolTip(CenRevVolPhase, IIf(RxBuf(CenterOffsetNow + 14) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 55, RxBuf(CenterOffsetNow + 14))
        Else
            CommandSend(&H8, 51, RxBuf(CenterOffsetNow + 14))
        End If

        If InitSecond = True Then
            CenMusicVolTrabar_Scroll(CenMusicVolTrabar, e)
            CenMicVolTrabar_Scroll(CenMicVolTrabar, e)
            CenEchoVolTrabar_Scroll(CenEchoVolTrabar, e)
            CenRevVolTrabar_Scroll(CenRevVolTrabar, e)
        End If
        ' Centre mute is read from byte 521 whatever the mode.
        CenMute.BackColor = IIf(RxBuf(521) <> 0, Color.Red, Color.Transparent)
        HelpTool.SetToolTip(CenMute, IIf(RxBuf(521) <> 0, "现在是静音状态", "现在是取消静音状态"))
        CommandSend(&H8, 62, RxBuf(521))

        Dim CenHpfAddr As Integer
        Dim CenHpfSlopeAddr As Integer
        ' Centre HPF bytes are found back from limiter 1's base address. They sit four and two
        ' bytes before it, or three and one before it in mode 1.
        CenHpfAddr = If(WorkMode = 1, AttTimeIndex(1) - 3, AttTimeIndex(1) - 4)
        CenHpfSlopeAddr = If(WorkMode = 1, AttTimeIndex(1) - 1, AttTimeIndex(1) - 2)
        If (RxBuf(CenHpfAddr) <= (CenHpf.Items.Count - 1)) Then
            CenHpf.SelectedIndex = CenHpf.Items.Count - 1 - RxBuf(CenHpfAddr)
        End If
        If (RxBuf(CenHpfSlopeAddr) <= (CenHpfSlope.Items.Count - 1)) Then
            CenHpfSlope.SelectedIndex = RxBuf(CenHpfSlopeAddr)
        End If
        If InitSecond = True Then
            CenHpf_SelectedItemChanged(CenHpf, e)
            CenHpf_SelectedItemChanged(CenHpfSlope, e)
        End If

        ''低音音量、相位
        Dim SubOffset4 As Integer
        ' The sub group has only music (+0/+2) and mic (+4/+6) volumes and phases. It starts at
        ' 440 in mode 1.
        SubOffset4 = If(WorkMode = 1, 440, SubOffset)
        If RxBuf(SubOffset4) <= SubMusicVolTrabar.Maximum Then SubMusicVolTrabar.Value = RxBuf(SubOffset4)
        SubMusicVolPhase.Text = IIf(RxBuf(SubOffset4 + 2) <> 0, "-", "+")
        HelpTool.SetToolTip(SubMusicVolPhase, IIf(RxBuf(SubOffset4 + 2) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 104, RxBuf(SubOffset4 + 2))
        Else
            CommandSend(&H8, 102, RxBuf(SubOffset4 + 2))
        End If

        If RxBuf(SubOffset4 + 4) <= SubMicVolTrabar.Maximum Then SubMicVolTrabar.Value = RxBuf(SubOffset4 + 4)
        SubMicVolPhase.Text = IIf(RxBuf(SubOffset4 + 6) <> 0, "-", "+")
        HelpTool.SetToolTip(SubMicVolPhase, IIf(RxBuf(SubOffset4 + 6) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 105, RxBuf(SubOffset4 + 6))
        Else
            CommandSend(&H8, 103, RxBuf(SubOffset4 + 6))
        End If
        If InitSecond = True Then
            SubMusicVolTrabar_Scroll(SubMusicVolTrabar, e)
            SubMicVolTrabar_Scroll(SubMicVolTrabar, e)
        End If
        SubMute.BackColor = IIf(RxBuf(SubMuteAddr) <> 0, Color.Red, Color.Transparent)
        HelpTool.SetToolTip(SubMute, IIf(RxBuf(SubMuteAddr) <> 0, "现在是静音状态", "现在是取消静音状态"))
        CommandSend(&H8, 122, RxBuf(SubMuteAddr))

        ' The sub filter bytes follow SubMuteAddr. Mode 0 uses odd offsets (+1, +3, +5, then HPF
        ' +7, +9, +11), and mode 1 uses the even ones (+2 to +12).
        Dim SubLpfAddr As Integer = If(WorkMode = 1, SubMuteAddr + 2, SubMuteAddr + 1)
        Dim SubLpfQAddr As Integer = If(WorkMode = 1, SubMuteAddr + 4, SubMuteAddr + 3)
        Dim SubLpfSlopeAddr As Integer = If(WorkMode = 1, SubMuteAddr + 6, SubMuteAddr + 5)
        If (RxBuf(SubLpfAddr) <= (SubLpf.Items.Count - 1)) Then SubLpf.SelectedIndex = SubLpf.Items.Count - 1 - RxBuf(SubLpfAddr)
        ' Filter Q is reversed from 23, so byte 3 selects index 20, and a byte above 23 is
        ' ignored.
        If (RxBuf(SubLpfQAddr) <= 23) Then SubLpfQ.SelectedIndex = 23 - (RxBuf(SubLpfQAddr))
        If (RxBuf(SubLpfSlopeAddr) <= (SubLpfSlope.Items.Count - 1)) Then
            SubLpfSlope.SelectedIndex = RxBuf(SubLpfSlopeAddr)
            ' Q is editable only when the slope index is above 2 and the mode is not 2. This state
            ' is updated only when the slope byte itself is valid.
            If (RxBuf(SubLpfSlopeAddr) <= 2) Or (WorkMode = 2) Then
                SubLpfQ.Enabled = False
            Else
                SubLpfQ.Enabled = True
            End If
        End If

        Dim SubHpfAddr As Integer = If(WorkMode = 1, SubMuteAddr + 8, SubMuteAddr + 7)
        Dim SubHpfQAddr As Integer = If(WorkMode = 1, SubMuteAddr + 10, SubMuteAddr + 9)
        Dim SubHpfSlopeAddr As Integer = If(WorkMode = 1, SubMuteAddr + 12, SubMuteAddr + 11)
        If (RxBuf(SubHpfAddr) <= (SubHpf.Items.Count - 1)) Then SubHpf.SelectedIndex = SubHpf.Items.Count - 1 - RxBuf(SubHpfAddr)
        If (RxBuf(SubHpfQAddr) <= 23) Then SubHpfQ.SelectedIndex = 23 - (RxBuf(SubHpfQAddr))
        If (RxBuf(SubHpfSlopeAddr) <= (SubHpfSlope.Items.Count - 1)) Then
            SubHpfSlope.SelectedIndex = RxBuf(SubHpfSlopeAddr)
            If (RxBuf(SubHpfSlopeAddr) <= 2) Or (WorkMode = 2) Then
                SubHpfQ.Enabled = False
            Else
                SubHpfQ.Enabled = True
            End If
        End If

        ' The two slope handlers run on every load; frequency and Q are re-sent only on the second
        ' pass.
        SubHLpf_SelectedItemChanged(SubLpfSlope, e) : SubHLpf_SelectedItemChanged(SubHpfSlope, e)
        If InitSecond = True Then
            SubHLpf_SelectedItemChanged(SubLpf, e) : SubHLpf_SelectedItemChanged(SubLpfQ, e)
            SubHLpf_SelectedItemChanged(SubHpf, e) : SubHLpf_SelectedItemChanged(SubHpfQ, e)
        End If

        ''环绕主音量、音量
        Dim SurOffsetAddr As Integer = If(WorkMode = 1, 584, SurOffset)
        ' The surround group uses the same layout as the main group, from 584 in mode 1. Phase
        ' commands are 182 to 185 in mode 1 and 178 to 181 otherwise.
        If (RxBuf(SurOffsetAddr) <= SurMusicVolTrabar.Maximum) Then SurMusicVolTrabar.Value = RxBuf(SurOffsetAddr)
        SurMusicVolPhase.Text = IIf(RxBuf(SurOffsetAddr + 2) <> 0, "-", "+")
        HelpTool.SetToolTip(SurMusicVolPhase, IIf(RxBuf(SurOffsetAddr + 2) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 182, RxBuf(SurOffsetAddr + 2))
        Else
            CommandSend(&H8, 178, RxBuf(SurOffsetAddr + 2))
        End If
        If RxBuf(SurOffsetAddr + 4) <= SurMicVolTrabar.Maximum Then SurMicVolTrabar.Value = RxBuf(SurOffsetAddr + 4)
        SurMicVolPhase.Text = IIf(RxBuf(SurOffsetAddr + 6) <> 0, "-", "+")
        HelpTool.SetToolTip(SurMicVolPhase, IIf(RxBuf(SurOffsetAddr + 6) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 183, RxBuf(SurOffsetAddr + 6))
        Else
            CommandSend(&H8, 179, RxBuf(SurOffsetAddr + 6))
        End If

        If RxBuf(SurOffsetAddr + 8) <= SurEchoVolTrabar.Maximum Then SurEchoVolTrabar.Value = RxBuf(SurOffsetAddr + 8)
        SurEchoVolPhase.Text = IIf(RxBuf(SurOffsetAddr + 10) <> 0, "-", "+")
        HelpTool.SetToolTip(SurEchoVolPhase, IIf(RxBuf(SurOffsetAddr + 10) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 184, RxBuf(SurOffsetAddr + 10))
        Else
            CommandSend(&H8, 180, RxBuf(SurOffsetAddr + 10))
        End If
        If (RxBuf(SurOffsetAddr + 12) <= SurRevVolTrabar.Maximum) Then SurRevVolTrabar.Value = RxBuf(SurOffsetAddr + 12)
        SurRevVolPhase.Text = IIf(RxBuf(SurOffsetAddr + 14) <> 0, "-", "+")
        HelpTool.SetToolTip(SurRevVolPhase, IIf(RxBuf(SurOffsetAddr + 14) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        If WorkMode = 1 Then
            CommandSend(&H8, 185, RxBuf(SurOffsetAddr + 14))
        Else
            CommandSend(&H8, 181, RxBuf(SurOffsetAddr + 14))
        End If
        If InitSecond = True Then
            SurMusicVolTrabar_Scroll(SurMusicVolTrabar, e)
            SurMicVolTrabar_Scroll(SurMicVolTrabar, e)
            SurEchoVolTrabar_Scroll(SurEchoVolTrabar, e)
            SurRevVolTrabar_Scroll(SurRevVolTrabar, e)
        End If

        Dim surHpfAddr As Integer
        Dim surHpfSlopeAddr As Integer
        ' Surround HPF bytes sit six and four bytes before limiter 3's base address (five and
        ' three in mode 1). The left and right mutes are the two bytes just before it.
        surHpfAddr = If(WorkMode = 1, AttTimeIndex(3) - 5, AttTimeIndex(3) - 6)
        surHpfSlopeAddr = If(WorkMode = 1, AttTimeIndex(3) - 3, AttTimeIndex(3) - 4)
        If RxBuf(surHpfAddr) <= (SurHpf.Items.Count - 1) Then SurHpf.SelectedIndex = SurHpf.Items.Count - 1 - RxBuf(surHpfAddr)
        If (RxBuf(surHpfSlopeAddr) <= (SurHpfSlope.Items.Count - 1)) Then SurHpfSlope.SelectedIndex = RxBuf(surHpfSlopeAddr)
        ' In a single-line If, both statements after Then are conditional, so neither handler runs
        ' on the first pass.
        If (InitSecond = True) Then surHpf_SelectedItemChanged(SurHpf, e) : surHpf_SelectedItemChanged(SurHpfSlope, e)

        SurMuteL.BackColor = IIf(RxBuf(AttTimeIndex(3) - 2) <> 0, Color.Red, Color.Transparent)
        HelpTool.SetToolTip(SurMuteL, IIf(RxBuf(AttTimeIndex(3) - 2) <> 0, "现在是静音状态", "现在是取消静音状态"))
        CommandSend(&H8, SurMuteAddr, RxBuf(AttTimeIndex(3) - 2))
        SurMuteR.BackColor = IIf(RxBuf(AttTimeIndex(3) - 1) <> 0, Color.Red, Color.Transparent)
        HelpTool.SetToolTip(SurMuteR, IIf(RxBuf(AttTimeIndex(3) - 1) <> 0, "现在是静音状态", "现在是取消静音状态"))
        CommandSend(&H8, 193, RxBuf(AttTimeIndex(3) - 1))


        ' Effect mute follows the same pattern as mic and music mute, sent under group &H7.
        EffectVolLbMute.Image = IIf(RxBuf(EchoOffset) <> 0, My.Resources.mute, My.Resources.unmute)
        EffectVolTrack.Enabled = IIf(RxBuf(EchoOffset) <> 0, 0, 1)
        CommandSend(&H7, EffectMuteAddr, RxBuf(EchoOffset))

        ' Echo volume, direct volume and their phases are at fixed bytes 199 to 202 in every mode.
        If RxBuf(199) <= EchoVolTrabar.Maximum Then EchoVolTrabar.Value = RxBuf(199)
        EchoVolPhase.Text = IIf(RxBuf(200) <> 0, "-", "+")
        HelpTool.SetToolTip(EchoVolPhase, IIf(RxBuf(200) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H7, 174, RxBuf(200))

        If RxBuf(201) <= EchoDirectVolTrabar.Maximum Then
            EchoDirectVolTrabar.Value = RxBuf(201)
        End If
        EchoDirectVolPhase.Text = IIf(RxBuf(202) <> 0, "-", "+")
        HelpTool.SetToolTip(EchoDirectVolPhase, IIf(RxBuf(202) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H8, 230, RxBuf(202))

        ' Byte 203 equal to 2 shows "LR Unlock" with the lock graphics visible and sends 1. Any
        ' other value shows "LR Lock" and sends 0.
        EchoLRLock.Text = IIf(RxBuf(203) = 2, "LR Unlock", "LR Lock")
        EchoLockLine.Visible = IIf(RxBuf(203) = 2, 1, 0)
        EchoLockRect.Visible = IIf(RxBuf(203) = 2, 1, 0)
        If RxBuf(203) <> 2 Then
            CommandSend(&H8, &HE0, 0)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右解锁状态，回声左右声道的参数被锁定在一起，调一个，另外一个也跟着动")
        Else
            CommandSend(&H8, &HE0, 1)
            HelpTool.SetToolTip(EchoLRLock, "现在是左右锁定状态，回声左右声道的参数可以单独调整")
        End If
        ' Repeat counts are stored reversed, one byte per side.
        If (RxBuf(204) <= (EchoRepeatL.Items.Count - 1)) Then EchoRepeatL.SelectedIndex = EchoRepeatL.Items.Count - 1 - RxBuf(204)
        If (RxBuf(205) <= (EchoRepeatR.Items.Count - 1)) Then EchoRepeatR.SelectedIndex = EchoRepeatR.Items.Count - 1 - RxBuf(205)

        EchoPhaseL.Text = IIf(RxBuf(206) <> 0, "-", "+")
        HelpTool.SetToolTip(EchoPhaseL, IIf(RxBuf(206) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H8, 225, RxBuf(206))
        EchoPhaseR.Text = IIf(RxBuf(207) <> 0, "-", "+")
        HelpTool.SetToolTip(EchoPhaseR, IIf(RxBuf(207) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H8, 226, RxBuf(207))

        Dim tmpCnt3 As Integer
        ' The left echo delay is 16-bit little-endian and clamped to 500. Because no item-count
        ' check follows, EchoDelayL must have at least 501 items. A value of 120 in 501 items
        ' selects index 380.
        tmpCnt3 = RxBuf(EchoDelayAddr) Or (RxBuf(EchoDelayAddr + 1) << 8)
        If tmpCnt3 > 500 Then tmpCnt3 = 500
        EchoDelayL.SelectedIndex = EchoDelayL.Items.Count - 1 - tmpCnt3

        ' The right delay starts four bytes after the left. Pre-delays are at +8 and +9, the LPF
        ' at +10 and the HPF at +11.
        tmpCnt3 = RxBuf(EchoDelayAddr + 4) Or (RxBuf(EchoDelayAddr + 5) << 8)
        If tmpCnt3 > 500 Then tmpCnt3 = 500
        EchoDelayR.SelectedIndex = EchoDelayR.Items.Count - 1 - tmpCnt3

        If RxBuf(EchoDelayAddr + 8) <= (EchoPreDelayL.Items.Count - 1) Then EchoPreDelayL.SelectedIndex = EchoPreDelayL.Items.Count - 1 - RxBuf(EchoDelayAddr + 8)
        If RxBuf(EchoDelayAddr + 9) <= (EchoPreDelayR.Items.Count - 1) Then EchoPreDelayR.SelectedIndex = EchoPreDelayR.Items.Count - 1 - RxBuf(EchoDelayAddr + 9)
        If RxBuf(EchoDelayAddr + 11) <= (EchoHpf.Items.Count - 1) Then EchoHpf.SelectedIndex = EchoHpf.Items.Count - 1 - RxBuf(EchoDelayAddr + 11)
        If RxBuf(EchoDelayAddr + 10) <= (EchoLpf.Items.Count - 1) Then EchoLpf.SelectedIndex = EchoLpf.Items.Count - 1 - RxBuf(EchoDelayAddr + 10)

        ' Reverb values use fixed bytes 241 to 246, apart from the volume and phase, which come
        ' from RevOffset and RevPhaseAddr. The filters, pre-delay and time are all stored
        ' reversed.
        If RxBuf(RevOffset) <= RevVolTrabar.Maximum Then RevVolTrabar.Value = RxBuf(RevOffset)
        RevVolPhase.Text = IIf(RxBuf(RevPhaseAddr) <> 0, "-", "+")
        HelpTool.SetToolTip(RevVolPhase, IIf(RxBuf(RevPhaseAddr) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H7, 185, RxBuf(RevPhaseAddr))

        If RxBuf(241) <= RevDirectVolTrabar.Maximum Then RevDirectVolTrabar.Value = RxBuf(241)
        RevDirectVolPhase.Text = IIf(RxBuf(242) <> 0, "-", "+")
        HelpTool.SetToolTip(RevDirectVolPhase, IIf(RxBuf(242) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H8, N2, RxBuf(242))
        If (RxBuf(243) <= (RevHpf.Items.Count - 1)) Then RevHpf.SelectedIndex = RevHpf.Items.Count - 1 - RxBuf(243)
        If (RxBuf(244) <= (RevLpf.Items.Count - 1)) Then RevLpf.SelectedIndex = RevLpf.Items.Count - 1 - RxBuf(244)
        If (RxBuf(245) <= (RevPreDelay.Items.Count - 1)) Then RevPreDelay.SelectedIndex = RevPreDelay.Items.Count - 1 - RxBuf(245)
        If (RxBuf(246) <= (RevTime.Items.Count - 1)) Then RevTime.SelectedIndex = RevTime.Items.Count - 1 - RxBuf(246)

        ' The record volume bars are followed by four record mixes. Each mix is a volume byte with
        ' its phase in the next byte, sent as &H9 commands 5 to 8.
        If RxBuf(RecOffset) <= RecTrab.Maximum Then
            RecTrab.Value = RxBuf(RecOffset)
        End If
        If RxBuf(RecVolMusicAddr) <= RecMusicVolTrabar.Maximum Then RecMusicVolTrabar.Value = RxBuf(RecVolMusicAddr)
        RecMusicVolPhase.Text = IIf(RxBuf(RecVolMusicAddr + 1) <> 0, "-", "+")
        HelpTool.SetToolTip(RecMusicVolPhase, IIf(RxBuf(RecVolMusicAddr + 1) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H9, 5, RxBuf(RecVolMusicAddr + 1))
        If RxBuf(RecVolMicAddr) <= RecMicVolTrabar.Maximum Then RecMicVolTrabar.Value = RxBuf(RecVolMicAddr)
        RecMicVolPhase.Text = IIf(RxBuf(RecVolMicAddr + 1) <> 0, "-", "+")
        HelpTool.SetToolTip(RecMicVolPhase, IIf(RxBuf(RecVolMicAddr + 1) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H9, 6, RxBuf(RecVolMicAddr + 1))

        If RxBuf(RecVolEchoAddr) <= RecEchoVolTrabar.Maximum Then RecEchoVolTrabar.Value = RxBuf(RecVolEchoAddr)
        RecEchoVolPhase.Text = IIf(RxBuf(RecVolEchoAddr + 1) <> 0, "-", "+")
        HelpTool.SetToolTip(RecEchoVolPhase, IIf(RxBuf(RecVolEchoAddr + 1) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H9, 7, RxBuf(RecVolEchoAddr + 1))

        If RxBuf(RecVolRevAddr) <= RecRevVolTrabar.Maximum Then RecRevVolTrabar.Value = RxBuf(RecVolRevAddr)
        RecRevVolPhase.Text = IIf(RxBuf(RecVolRevAddr + 1) <> 0, "-", "+")
        HelpTool.SetToolTip(RecRevVolPhase, IIf(RxBuf(RecVolRevAddr + 1) <> 0, "现在是负相位，跟原信号有180°相位差", "现在是正相位，跟原信号没有相位差"))
        CommandSend(&H9, 8, RxBuf(RecVolRevAddr + 1))

        ' The stored-volume block from VolStoreAddr holds start volumes (+0 to +2), maximum
        ' volumes (+3 to +5), input choice (+6), input gain (+7) and mic effect levels (+8, +9).
        If RxBuf(VolStoreAddr) <= MusicStVolTb.Maximum Then
            MusicStVolTb.Value = RxBuf(VolStoreAddr)
        End If
        If RxBuf(VolStoreAddr + 1) <= MicStVolTb.Maximum Then
            MicStVolTb.Value = RxBuf(VolStoreAddr + 1)
        End If
        If RxBuf(VolStoreAddr + 2) <= EffectStVolTb.Maximum Then
            EffectStVolTb.Value = RxBuf(VolStoreAddr + 2)
        End If
        If RxBuf(VolStoreAddr + 3) <= MusicMaxVolTb.Maximum Then
            MusicMaxVolTb.Value = RxBuf(VolStoreAddr + 3)
        End If
        If RxBuf(VolStoreAddr + 4) <= MicMaxVolTb.Maximum Then
            MicMaxVolTb.Value = RxBuf(VolStoreAddr + 4)
        End If
        If RxBuf(VolStoreAddr + 5) <= EffectMaxVolTb.Maximum Then
            EffectMaxVolTb.Value = RxBuf(VolStoreAddr + 5)
        End If
        ' Input byte 0 selects input 1 and 1 selects input 2; any other value, including one out
        ' of range, selects input 3.
        If RxBuf(VolStoreAddr + 6) = 0 Then
            MusicInput1.Checked = True
        ElseIf RxBuf(VolStoreAddr + 6) = 1 Then
            MusicInput2.Checked = True
        Else
            MusicInput3.Checked = True
        End If
        If RxBuf(VolStoreAddr + 7) <= MusicInputGain.Items.Count - 1 Then
            MusicInputGain.SelectedIndex = RxBuf(VolStoreAddr + 7)
        End If
        If RxBuf(VolStoreAddr + 8) <= MicEffVol.Maximum Then
            MicEffVol.Value = RxBuf(VolStoreAddr + 8)
        End If
        If RxBuf(VolStoreAddr + 9) <= Mic2EffVol.Maximum Then
            Mic2EffVol.Value = RxBuf(VolStoreAddr + 9)
        End If

        ' Keys are re-read only when asked. Otherwise UserLock, UserKey and AdminKey keep the
        ' values from an earlier load.
        If ModifyKey Then
            '''''获取用户密码''''''
            UserLock = RxBuf(709 - 2)
            ''用户密码
            Dim UserKeyHi As Integer
            Dim UserKeyLo As Integer
            Dim AdminKey5Hi As Integer
            Dim AdminKey5Lo As Integer
            Dim AdminKey4Hi As Integer
            Dim AdminKey4Lo As Integer
            ' These use the same nibble order and bytes as the locked branch above.
            UserKeyHi = RxBuf(OtherOffset) And &HF : UserKeyLo = (RxBuf(OtherOffset) >> 4) And &HF
            AdminKey5Hi = RxBuf(709) And &HF : AdminKey5Lo = (RxBuf(709) >> 4) And &HF
            UserKey = Hex(UserKeyHi) & Hex(UserKeyLo) & Hex(AdminKey5Hi) & Hex(AdminKey5Lo)

            ''管理员密码
            UserKeyHi = RxBuf(710) And &HF : UserKeyLo = (RxBuf(710) >> 4) And &HF

            AdminKey5Hi = RxBuf(711) And &HF : AdminKey5Lo = (RxBuf(711) >> 4) And &HF

            AdminKey4Hi = RxBuf(712) And &HF : AdminKey4Lo = (RxBuf(712) >> 4) And &HF

            AdminKey = Hex(UserKeyHi) & Hex(UserKeyLo) & Hex(AdminKey5Hi) & Hex(AdminKey5Lo) & Hex(AdminKey4Hi) & Hex(AdminKey4Lo)
            '只读取主界面密码接口值
            AdminLock = RxBuf(713)
            ' The key to check against is set to the admin key.
            KeyStr = "Admin"
            key = AdminKey
        End If
        ' Both locks zero gives admin mode with 6-character key fields. UserLock 1 gives user mode
        ' with 4-character fields. Any other combination falls back to guest mode.
        If (AdminLock = 0 And UserLock = 0) Then
            EnableAllControl(True)
            UserAdminUnlockEnable(True)
            adminUserStr = "The administrator mode, can control all parameters!"
            AdminMode.Checked = True
            OldKeyLb.Text = "The admin key"
            NewKeyLb.Text = "The new admin key"
            NewKeySureLb.Text = "password confirmation"
            ' The 6 and 4 limits match the character counts of AdminKey and UserKey.
            KeySureDialog.PasswordTextBox.MaxLength = 6
            OldKey.MaxLength = 6
            NewKey.MaxLength = 6
            NewKeySure.MaxLength = 6
            ' In admin mode, mode 2 disables the disco controls and modes 0 and 1 enable them.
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
            OldKey.MaxLength = 4
            NewKey.MaxLength = 4
            NewKeySure.MaxLength = 4
        Else
            ' Guest mode here sets the same state as the locked branch at the top, but continues
            ' to the presets instead of returning.
            UserAdminUnlockEnable(False)
            EnableAllControl(False)
            adminUserStr = "Guest mode, can control three main volume!"
            CustomerMode.Checked = True
            UserAdminMode = 2
            UserMode.ForeColor = Color.Gray
            AdminMode.ForeColor = Color.Gray
            CustomerMode.ForeColor = Color.Black
        End If

        ' StartPreset is used directly as an item index; a stored byte past the list's rows marks
        ' none. All 15 labels are cleared before the boot preset is marked.
        StartPreset = RxBuf(714)
        ' ListView2 must have at least 15 rows.
        For i1 = 0 To 14
            ListView2.Items.Item(i1).SubItems(2).Text = ""
        Next
        If StartPreset <= 14 Then ListView2.Items.Item(StartPreset).SubItems(2).Text = "Boot call"

        ' For the rest of the load, sending is on only when Recall is True; SendEnable is set True
        ' at the end.
        SendEnable = Recall
        ' NameByte holds 12 bytes, one preset name.
        Dim NameByte(11) As Byte
        Dim NameStr(16) As String
        Dim ArratchHi(4) As Byte
        Dim ArratchLo(4) As Byte
        Dim ArraytchHi(4) As Byte
        ' Preset names are loaded only when Recall is False. Row 14 has no stored name and keeps
        ' its current text.
        If Recall = False Then
            For j = 0 To 13
                For i = 0 To 11
                    ' Preset j's name starts at 718 + j*12; preset 2 begins at byte 742.
                    NameByte(i) = RxBuf(718 + i + j * 12)
                    ' Zero padding becomes spaces so the ASCII string has no null characters, and
                    ' Trim then removes them.
                    If (NameByte(i) = 0) Then NameByte(i) = &H20
                Next
                NameStr(j) = System.Text.Encoding.ASCII.GetString(NameByte)
                ListView2.Items.Item(j).SubItems(1).Text = Trim(NameStr(j))
            Next
        End If
        ' Bytes 715 to 717 set the startup volumes only when the matching option is checked. Each
        ' bar's value is sent either way.
        If MusicStVolOn.Checked Then
            If RxBuf(715) <= MusicVolTrack.Maximum Then MusicVolTrack.Value = RxBuf(715)
        End If
        CommandSend(&H8, StVolOffset, MusicVolTrack.Value)
        If MicStVolOn.Checked Then
            If RxBuf(716) <= MicVolTrack.Maximum Then MicVolTrack.Value = RxBuf(716)
        End If
        CommandSend(&H8, StVolOffset + 1, MicVolTrack.Value)
        If EffectStVolOn.Checked Then
            If RxBuf(717) <= EffectVolTrack.Maximum Then EffectVolTrack.Value = RxBuf(717)
        End If
        CommandSend(&H8, StVolOffset + 2, EffectVolTrack.Value)
        ' The boot preset number is sent even when it is above 14 and no row was marked.
        CommandSend(&H8, StartOffset, StartPreset)

        ' Same link priority as the locked branch: USB, then UART, then WIFI.
        If USB_OK = True Then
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
        ' During a recall the window title is left unchanged.
        If (Recall = False) Then MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
        TabControl1_SelectedIndexChanged(Nothing, e)
        If WIFI_OK = True Then
            ' A new 1-second System.Timers.Timer is created on every load with WIFI, the one
            ' before it stopped, and its Elapsed handler runs on a thread-pool thread. A freshly
            ' created timer is not enabled, so the Else branch always starts it and resets the
            ' counter.
            WiFiHeartBeatTimer.Dispose()
            WiFiHeartBeatTimer = New Timers.Timer(1000)
            AddHandler WiFiHeartBeatTimer.Elapsed, AddressOf WiFiHeartBeatTimer_Tick
            If WiFiHeartBeatTimer.Enabled Then

            Else
                WiFiHeartBeatTimer.Start()
                WiFiHeartBeatTimer_Cnt = 0
            End If
        End If

        ' Both flags are cleared only after the timer setup, so any heartbeat tick that fires
        ' before this still sees InitIng as True.
        InitIng = False
        SendEnable = True
        InitControl = False

    End Sub

End Class
