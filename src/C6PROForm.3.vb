' Shuts down the form's WiFi timers and links when the form closes, and wires up the equalizer
' controls of ten channel groups. The controls go into four parallel lists: bypass check boxes,
' frequency spinners, gain spinners and Q spinners, all in one shared band order. Position i in
' each list refers to the same band, so the four Init methods must add controls in identical
' order. Each control's Tag gets its band number within its group, and its TabIndex is 5*i plus a
' fixed offset, so tabbing walks through one band's controls before the next band. Every spinner
' is filled and preset before its change handler is attached. Each Init method only appends to its
' list, so a second call would add duplicate entries and handlers.
Imports System.IO.Ports
Imports Microsoft.Win32

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

#Region "C8.0 窗体传值"

    ''' <summary>
    ''' Stops the WiFi-related timers without touching the connection itself; the socket, thread and
    ''' WIFI_OK flag are dealt with by the FormClosing handler below.
    ''' </summary>
    Public Sub C8FormClose()
        WiFiHeartBeatTimer.Enabled = False
        WiFiTimer.Enabled = False
        WiFiTimer1.Enabled = False
        WiFiTimer.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' Runs on FormClosing despite its name. It sends one last command, closes the WiFi socket and
    ''' aborts its thread only when WIFI_OK is set, then clears the USB and send flags and releases
    ''' the hotkey.
    ''' </summary>
    Private Sub Form1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosing

        ' Sent before WIFI_OK, USB_OK and SendEnable are cleared, so it goes out while the form
        ' still treats its links as open.
        CommandSend(2, 204, &HDDEE)

        If WIFI_OK Then
            ' The flag is cleared before s is closed and t aborted, so it already reads False
            ' while they are torn down; when WIFI_OK is False, s and t are left untouched.
            WIFI_OK = False
            s.Close()
            t.Abort()
        End If
        ' USB_OK and SendEnable are cleared whatever the WiFi state, so no path through this
        ' handler leaves them set.
        USB_OK = False
        SendEnable = False
        ' Releases hotkey id 0 for this window; Me.Handle is still valid here because FormClosing
        ' fires before the window is destroyed.
        UnRegisterHotKey(Me.Handle, 0)
    End Sub

#Region "C8.0 EQ均衡数组（可减少窗体事件调用）"

    ''' <summary>
    ''' Builds BypassArray in the shared band order: Music 7, Mic 15, Effect 3, Main 7, Cen 7, Sub
    ''' 5, Sur 7, Mic2 15, Rev 3, Rec 3, giving 72 check boxes at indices 0 to 71. The group bounds
    ''' 7, 22, 25, 32, 39, 44, 51, 66 and 69 used below are running totals of these sizes.
    ''' </summary>
    Public Sub InitBypassArray()
        BypassArray.Add(MusicBypassEQ1)
        BypassArray.Add(MusicBypassEQ2)
        BypassArray.Add(MusicBypassEQ3)
        BypassArray.Add(MusicBypassEQ4)
        BypassArray.Add(MusicBypassEQ5)
        BypassArray.Add(MusicBypassEQ6)
        BypassArray.Add(MusicBypassEQ7)
        BypassArray.Add(MicBypassEQ1)
        BypassArray.Add(MicBypassEQ2)
        BypassArray.Add(MicBypassEQ3)
        BypassArray.Add(MicBypassEQ4)
        BypassArray.Add(MicBypassEQ5)
        BypassArray.Add(MicBypassEQ6)
        BypassArray.Add(MicBypassEQ7)
        BypassArray.Add(MicBypassEQ8)
        BypassArray.Add(MicBypassEQ9)
        BypassArray.Add(MicBypassEQ10)
        BypassArray.Add(MicBypassEQ11)
        BypassArray.Add(MicBypassEQ12)
        BypassArray.Add(MicBypassEQ13)
        BypassArray.Add(MicBypassEQ14)
        BypassArray.Add(MicBypassEQ15)
        BypassArray.Add(EffectBypassEQ1)
        BypassArray.Add(EffectBypassEQ2)
        BypassArray.Add(EffectBypassEQ3)
        BypassArray.Add(MainBypassEQ1)
        BypassArray.Add(MainBypassEQ2)
        BypassArray.Add(MainBypassEQ3)
        BypassArray.Add(MainBypassEQ4)
        BypassArray.Add(MainBypassEQ5)
        BypassArray.Add(MainBypassEQ6)
        BypassArray.Add(MainBypassEQ7)
        BypassArray.Add(CenBypassEQ1)
        BypassArray.Add(CenBypassEQ2)
        BypassArray.Add(CenBypassEQ3)
        BypassArray.Add(CenBypassEQ4)
        BypassArray.Add(CenBypassEQ5)
        BypassArray.Add(CenBypassEQ6)
        BypassArray.Add(CenBypassEQ7)
        BypassArray.Add(SubBypassEQ1)
        BypassArray.Add(SubBypassEQ2)
        BypassArray.Add(SubBypassEQ3)
        BypassArray.Add(SubBypassEQ4)
        BypassArray.Add(SubBypassEQ5)
        BypassArray.Add(SurBypassEQ1)
        BypassArray.Add(SurBypassEQ2)
        BypassArray.Add(SurBypassEQ3)
        BypassArray.Add(SurBypassEQ4)
        BypassArray.Add(SurBypassEQ5)
        BypassArray.Add(SurBypassEQ6)
        BypassArray.Add(SurBypassEQ7)
        BypassArray.Add(Mic2BypassEQ1)
        BypassArray.Add(Mic2BypassEQ2)
        BypassArray.Add(Mic2BypassEQ3)
        BypassArray.Add(Mic2BypassEQ4)
        BypassArray.Add(Mic2BypassEQ5)
        BypassArray.Add(Mic2BypassEQ6)
        BypassArray.Add(Mic2BypassEQ7)
        BypassArray.Add(Mic2BypassEQ8)
        BypassArray.Add(Mic2BypassEQ9)
        BypassArray.Add(Mic2BypassEQ10)
        BypassArray.Add(Mic2BypassEQ11)
        BypassArray.Add(Mic2BypassEQ12)
        BypassArray.Add(Mic2BypassEQ13)
        BypassArray.Add(Mic2BypassEQ14)
        BypassArray.Add(Mic2BypassEQ15)
        BypassArray.Add(RevBypassEQ1)
        BypassArray.Add(RevBypassEQ2)
        BypassArray.Add(RevBypassEQ3)
        BypassArray.Add(RecBypassEQ1)
        BypassArray.Add(RecBypassEQ2)
        BypassArray.Add(RecBypassEQ3)

        'BypassEQ控件设置、顺序、事件
        Dim i As Integer
        Dim cb As CheckBox
        ' TabIndex 5*i+4 puts each bypass box after its band's frequency (5*i), gain (5*i+1) and Q
        ' (5*i+2) spinners; for band index 3 the tab order is 15, 16, 17, then 19.
        For i = 0 To BypassArray.Count - 1
            cb = BypassArray.Item(i)
            cb.TabIndex = 5 * i + 4

            ' No Checked value is set during setup, so EQBypass_Changed only fires on later
            ' changes.
            AddHandler cb.CheckedChanged, AddressOf EQBypass_Changed
            AddHandler cb.KeyPress, AddressOf EQBypass_KeyPress
            AddHandler cb.GotFocus, AddressOf EQ_GetFocus
            AddHandler cb.LostFocus, AddressOf EQ_LostFocus

            ' Tag is the band number inside its group, counted from 0: index 30 falls in 25..31,
            ' so it gets 30 - 25 = 5, the sixth Main band. The same branch ladder appears in the
            ' frequency, gain and Q setup, keeping the four lists' Tags in step.
            If i < 7 Then
                cb.Tag = i
            ElseIf i < 22 Then
                cb.Tag = i - 7
            ElseIf i < 25 Then
                cb.Tag = i - 22
            ElseIf i < 32 Then
                cb.Tag = i - 25
            ElseIf i < 39 Then
                cb.Tag = i - 32
            ElseIf i < 44 Then
                cb.Tag = i - 39
            ElseIf i < 51 Then
                cb.Tag = i - 44
            ElseIf i < 66 Then
                cb.Tag = i - 51
            ElseIf i < 69 Then
                cb.Tag = i - 66
            Else
                cb.Tag = i - 69
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds FreqArray in the same 72-band order. Each spinner is filled with frequency labels and
    ''' given a default position spread across its band group.
    ''' </summary>
    Public Sub InitFreqArray()
        FreqArray.Add(MusicFreqEQ1)
        FreqArray.Add(MusicFreqEQ2)
        FreqArray.Add(MusicFreqEQ3)
        FreqArray.Add(MusicFreqEQ4)
        FreqArray.Add(MusicFreqEQ5)
        FreqArray.Add(MusicFreqEQ6)
        FreqArray.Add(MusicFreqEQ7)
        FreqArray.Add(MicFreqEQ1)
        FreqArray.Add(MicFreqEQ2)
        FreqArray.Add(MicFreqEQ3)
        FreqArray.Add(MicFreqEQ4)
        FreqArray.Add(MicFreqEQ5)
        FreqArray.Add(MicFreqEQ6)
        FreqArray.Add(MicFreqEQ7)
        FreqArray.Add(MicFreqEQ8)
        FreqArray.Add(MicFreqEQ9)
        FreqArray.Add(MicFreqEQ10)
        FreqArray.Add(MicFreqEQ11)
        FreqArray.Add(MicFreqEQ12)
        FreqArray.Add(MicFreqEQ13)
        FreqArray.Add(MicFreqEQ14)
        FreqArray.Add(MicFreqEQ15)
        FreqArray.Add(EffectFreqEQ1)
        FreqArray.Add(EffectFreqEQ2)
        FreqArray.Add(EffectFreqEQ3)
        FreqArray.Add(MainFreqEQ1)
        FreqArray.Add(MainFreqEQ2)
        FreqArray.Add(MainFreqEQ3)
        FreqArray.Add(MainFreqEQ4)
        FreqArray.Add(MainFreqEQ5)
        FreqArray.Add(MainFreqEQ6)
        FreqArray.Add(MainFreqEQ7)
        FreqArray.Add(CenFreqEQ1)
        FreqArray.Add(CenFreqEQ2)
        FreqArray.Add(CenFreqEQ3)
        FreqArray.Add(CenFreqEQ4)
        FreqArray.Add(CenFreqEQ5)
        FreqArray.Add(CenFreqEQ6)
        FreqArray.Add(CenFreqEQ7)
        FreqArray.Add(SubFreqEQ1)
        FreqArray.Add(SubFreqEQ2)
        FreqArray.Add(SubFreqEQ3)
        FreqArray.Add(SubFreqEQ4)
        FreqArray.Add(SubFreqEQ5)
        FreqArray.Add(SurFreqEQ1)
        FreqArray.Add(SurFreqEQ2)
        FreqArray.Add(SurFreqEQ3)
        FreqArray.Add(SurFreqEQ4)
        FreqArray.Add(SurFreqEQ5)
        FreqArray.Add(SurFreqEQ6)
        FreqArray.Add(SurFreqEQ7)
        FreqArray.Add(Mic2FreqEQ1)
        FreqArray.Add(Mic2FreqEQ2)
        FreqArray.Add(Mic2FreqEQ3)
        FreqArray.Add(Mic2FreqEQ4)
        FreqArray.Add(Mic2FreqEQ5)
        FreqArray.Add(Mic2FreqEQ6)
        FreqArray.Add(Mic2FreqEQ7)
        FreqArray.Add(Mic2FreqEQ8)
        FreqArray.Add(Mic2FreqEQ9)
        FreqArray.Add(Mic2FreqEQ10)
        FreqArray.Add(Mic2FreqEQ11)
        FreqArray.Add(Mic2FreqEQ12)
        FreqArray.Add(Mic2FreqEQ13)
        FreqArray.Add(Mic2FreqEQ14)
        FreqArray.Add(Mic2FreqEQ15)
        FreqArray.Add(RevFreqEQ1)
        FreqArray.Add(RevFreqEQ2)
        FreqArray.Add(RevFreqEQ3)
        FreqArray.Add(RecFreqEQ1)
        FreqArray.Add(RecFreqEQ2)
        FreqArray.Add(RecFreqEQ3)

        ' Adds RevFreqEQ3 a second time as a 73rd entry; the loop below runs only to Count - 2, so
        ' it stops at index 71 and this extra entry gets no items, Tag or handlers from here.
        FreqArray.Add(RevFreqEQ3)

        Dim i As Integer
        Dim j As Integer
        Dim dui As DomainUpDown


        For i = 0 To FreqArray.Count - 2

            dui = FreqArray.Item(i)

            ' j runs from 396 down to 35, giving 362 entries. Entry j is inserted at 396 - j, so
            ' index 0 holds FreqTable(396), index 361 holds FreqTable(35), and in general index k
            ' shows FreqTable(396 - k).
            For j = 396 To 35 Step -1 '从大到小
                ' Values under 1000 show as Hz; the rest are divided by 1000 and shown as kHz, so
                ' a table value of 2500 would read "2.5kHz".
                If FreqTable(j) < 1000 Then
                    dui.Items.Insert(396 - j, FreqTable(j) & "Hz")
                Else
                    dui.Items.Insert(396 - j, FreqTable(j) / 1000 & "kHz")
                End If
            Next


            ' Frequency spinners take the first tab slot of each band, 5*i.
            dui.TabIndex = 5 * i
            dui.TextAlign = HorizontalAlignment.Center
            ' Tag is set before SelectedIndex because the default index is computed from it. Tag
            ' holds an Integer inside an Object, so the arithmetic is late bound: the / yields a
            ' Double, and the assignment rounds it to an Integer.
            If i < 7 Then
                dui.Tag = i
                ' In a 7-band group, band 1 gets 350 - 360/7 = 298.57, rounded to 299, and band 6
                ' gets 350 - 308.57 = 41.43, rounded to 41; band 0 always starts at index 350,
                ' which shows FreqTable(46).
                dui.SelectedIndex = 350 - dui.Tag * 360 / 7
            ElseIf i < 22 Then
                dui.Tag = i - 7
                ' In a 15-band group each band steps 24 indices down, so band 14 lands on 350 -
                ' 336 = 14.
                dui.SelectedIndex = 350 - dui.Tag * 360 / 15
            ElseIf i < 25 Then
                dui.Tag = i - 22
                dui.SelectedIndex = 350 - dui.Tag * 360 / 3
            ElseIf i < 32 Then
                dui.Tag = i - 25
                dui.SelectedIndex = 350 - dui.Tag * 360 / 7
            ElseIf i < 39 Then
                dui.Tag = i - 32
                dui.SelectedIndex = 350 - dui.Tag * 360 / 7
            ElseIf i < 44 Then
                dui.Tag = i - 39
                ' The five-band group uses 120/5, a step of 24, so band 4 starts at 350 - 96 = 254
                ' instead of spreading over the 360-index span used by the 7- and 15-band groups.
                dui.SelectedIndex = 350 - dui.Tag * 120 / 5
            ElseIf i < 51 Then
                dui.Tag = i - 44
                dui.SelectedIndex = 350 - dui.Tag * 360 / 7
            ElseIf i < 66 Then
                dui.Tag = i - 51
                dui.SelectedIndex = 350 - dui.Tag * 360 / 15
            ElseIf i < 69 Then
                dui.Tag = i - 66
                ' Three-band groups step 120 indices, so band 2 starts at 350 - 240 = 110.
                dui.SelectedIndex = 350 - dui.Tag * 360 / 3
            Else
                dui.Tag = i - 69
                dui.SelectedIndex = 350 - dui.Tag * 360 / 3
            End If

            ' Attached only after SelectedIndex has its default, so filling and presetting the
            ' spinner does not raise EQ_Changed.
            AddHandler dui.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler dui.KeyPress, AddressOf EQFreq_KeyPress
            AddHandler dui.GotFocus, AddressOf EQ_GetFocus
            AddHandler dui.LostFocus, AddressOf EQ_LostFocus

            HelpTool.SetToolTip(dui, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")

            ' Caps the list at 362 entries. Any item the spinner held before the inserts is pushed
            ' to the end, index 362, and is dropped here.
            If dui.Items.Count = 363 Then
                dui.Items.RemoveAt(362)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds GainArray in the shared band order and gives each spinner a 181-step dB scale from
    ''' +12.0 down to -24.0 in 0.2 dB steps.
    ''' </summary>
    Public Sub InitGainArray()
        GainArray.Add(MusicGainEQ1)
        GainArray.Add(MusicGainEQ2)
        GainArray.Add(MusicGainEQ3)
        GainArray.Add(MusicGainEQ4)
        GainArray.Add(MusicGainEQ5)
        GainArray.Add(MusicGainEQ6)
        GainArray.Add(MusicGainEQ7)
        GainArray.Add(MicGainEQ1)
        GainArray.Add(MicGainEQ2)
        GainArray.Add(MicGainEQ3)
        GainArray.Add(MicGainEQ4)
        GainArray.Add(MicGainEQ5)
        GainArray.Add(MicGainEQ6)
        GainArray.Add(MicGainEQ7)
        GainArray.Add(MicGainEQ8)
        GainArray.Add(MicGainEQ9)
        GainArray.Add(MicGainEQ10)
        GainArray.Add(MicGainEQ11)
        GainArray.Add(MicGainEQ12)
        GainArray.Add(MicGainEQ13)
        GainArray.Add(MicGainEQ14)
        GainArray.Add(MicGainEQ15)
        GainArray.Add(EffectGainEQ1)
        GainArray.Add(EffectGainEQ2)
        GainArray.Add(EffectGainEQ3)
        GainArray.Add(MainGainEQ1)
        GainArray.Add(MainGainEQ2)
        GainArray.Add(MainGainEQ3)
        GainArray.Add(MainGainEQ4)
        GainArray.Add(MainGainEQ5)
        GainArray.Add(MainGainEQ6)
        GainArray.Add(MainGainEQ7)
        GainArray.Add(CenGainEQ1)
        GainArray.Add(CenGainEQ2)
        GainArray.Add(CenGainEQ3)
        GainArray.Add(CenGainEQ4)
        GainArray.Add(CenGainEQ5)
        GainArray.Add(CenGainEQ6)
        GainArray.Add(CenGainEQ7)
        GainArray.Add(SubGainEQ1)
        GainArray.Add(SubGainEQ2)
        GainArray.Add(SubGainEQ3)
        GainArray.Add(SubGainEQ4)
        GainArray.Add(SubGainEQ5)
        GainArray.Add(SurGainEQ1)
        GainArray.Add(SurGainEQ2)
        GainArray.Add(SurGainEQ3)
        GainArray.Add(SurGainEQ4)
        GainArray.Add(SurGainEQ5)
        GainArray.Add(SurGainEQ6)
        GainArray.Add(SurGainEQ7)
        GainArray.Add(Mic2GainEQ1)
        GainArray.Add(Mic2GainEQ2)
        GainArray.Add(Mic2GainEQ3)
        GainArray.Add(Mic2GainEQ4)
        GainArray.Add(Mic2GainEQ5)
        GainArray.Add(Mic2GainEQ6)
        GainArray.Add(Mic2GainEQ7)
        GainArray.Add(Mic2GainEQ8)
        GainArray.Add(Mic2GainEQ9)
        GainArray.Add(Mic2GainEQ10)
        GainArray.Add(Mic2GainEQ11)
        GainArray.Add(Mic2GainEQ12)
        GainArray.Add(Mic2GainEQ13)
        GainArray.Add(Mic2GainEQ14)
        GainArray.Add(Mic2GainEQ15)
        GainArray.Add(RevGainEQ1)
        GainArray.Add(RevGainEQ2)
        GainArray.Add(RevGainEQ3)
        GainArray.Add(RecGainEQ1)
        GainArray.Add(RecGainEQ2)
        GainArray.Add(RecGainEQ3)

        Dim i As Integer
        Dim j As Integer
        Dim dui As DomainUpDown
        'EQ_Gain
        For i = 0 To GainArray.Count - 1
            dui = GainArray.Item(i)
            ' Index k shows (180 - k) * 0.2 - 24 dB, so index 0 reads 12.0dB and index 180 reads
            ' -24.0dB. The {0:0.0} format keeps one decimal and uses the current culture's decimal
            ' separator.
            For j = 180 To 0 Step -1 '从大到小
                dui.Items.Insert(180 - j, String.Format("{0:0.0}", j * 0.2 - 24) & "dB")
            Next
            ' Index 60 maps to j = 120, and 120 * 0.2 - 24 = 0.0dB, so every band starts flat.
            dui.SelectedIndex = 60

            ' Gain spinners take the second tab slot of each band.
            dui.TabIndex = 5 * i + 1
            dui.TextAlign = HorizontalAlignment.Center

            ' Handlers come after the default selection, so the preset to 0.0dB raises no
            ' EQ_Changed.
            AddHandler dui.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler dui.KeyPress, AddressOf EQGain_KeyPress
            AddHandler dui.GotFocus, AddressOf EQ_GetFocus
            AddHandler dui.LostFocus, AddressOf EQ_LostFocus
            HelpTool.SetToolTip(dui, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            ' Same group-relative Tag as in the bypass and frequency lists, so band positions
            ' match across all four lists.
            If i < 7 Then
                dui.Tag = i
            ElseIf i < 22 Then
                dui.Tag = i - 7
            ElseIf i < 25 Then
                dui.Tag = i - 22
            ElseIf i < 32 Then
                dui.Tag = i - 25
            ElseIf i < 39 Then
                dui.Tag = i - 32
            ElseIf i < 44 Then
                dui.Tag = i - 39
            ElseIf i < 51 Then
                dui.Tag = i - 44
            ElseIf i < 66 Then
                dui.Tag = i - 51
            ElseIf i < 69 Then
                dui.Tag = i - 66
            Else
                dui.Tag = i - 69
            End If


        Next
    End Sub

    ''' <summary>
    ''' Builds QArray in the shared band order and fills each spinner from EQ_QTab in reverse.
    ''' </summary>
    Public Sub InitEQ_QArray()
        QArray.Add(MusicQEQ1)
        QArray.Add(MusicQEQ2)
        QArray.Add(MusicQEQ3)
        QArray.Add(MusicQEQ4)
        QArray.Add(MusicQEQ5)
        QArray.Add(MusicQEQ6)
        QArray.Add(MusicQEQ7)
        QArray.Add(MicQEQ1)
        QArray.Add(MicQEQ2)
        QArray.Add(MicQEQ3)
        QArray.Add(MicQEQ4)
        QArray.Add(MicQEQ5)
        QArray.Add(MicQEQ6)
        QArray.Add(MicQEQ7)
        QArray.Add(MicQEQ8)
        QArray.Add(MicQEQ9)
        QArray.Add(MicQEQ10)
        QArray.Add(MicQEQ11)
        QArray.Add(MicQEQ12)
        QArray.Add(MicQEQ13)
        QArray.Add(MicQEQ14)
        QArray.Add(MicQEQ15)
        QArray.Add(EffectQEQ1)
        QArray.Add(EffectQEQ2)
        QArray.Add(EffectQEQ3)
        QArray.Add(MainQEQ1)
        QArray.Add(MainQEQ2)
        QArray.Add(MainQEQ3)
        QArray.Add(MainQEQ4)
        QArray.Add(MainQEQ5)
        QArray.Add(MainQEQ6)
        QArray.Add(MainQEQ7)
        QArray.Add(CenQEQ1)
        QArray.Add(CenQEQ2)
        QArray.Add(CenQEQ3)
        QArray.Add(CenQEQ4)
        QArray.Add(CenQEQ5)
        QArray.Add(CenQEQ6)
        QArray.Add(CenQEQ7)
        QArray.Add(SubQEQ1)
        QArray.Add(SubQEQ2)
        QArray.Add(SubQEQ3)
        QArray.Add(SubQEQ4)
        QArray.Add(SubQEQ5)
        QArray.Add(SurQEQ1)
        QArray.Add(SurQEQ2)
        QArray.Add(SurQEQ3)
        QArray.Add(SurQEQ4)
        QArray.Add(SurQEQ5)
        QArray.Add(SurQEQ6)
        QArray.Add(SurQEQ7)
        QArray.Add(Mic2QEQ1)
        QArray.Add(Mic2QEQ2)
        QArray.Add(Mic2QEQ3)
        QArray.Add(Mic2QEQ4)
        QArray.Add(Mic2QEQ5)
        QArray.Add(Mic2QEQ6)
        QArray.Add(Mic2QEQ7)
        QArray.Add(Mic2QEQ8)
        QArray.Add(Mic2QEQ9)
        QArray.Add(Mic2QEQ10)
        QArray.Add(Mic2QEQ11)
        QArray.Add(Mic2QEQ12)
        QArray.Add(Mic2QEQ13)
        QArray.Add(Mic2QEQ14)
        QArray.Add(Mic2QEQ15)
        QArray.Add(RevQEQ1)
        QArray.Add(RevQEQ2)
        QArray.Add(RevQEQ3)
        QArray.Add(RecQEQ1)
        QArray.Add(RecQEQ2)
        QArray.Add(RecQEQ3)

        Dim i As Integer
        Dim j As Integer
        Dim dui As DomainUpDown
        'EQ_Q
        For i = 0 To QArray.Count - 1
            dui = QArray.Item(i)
            ' This Tag is replaced by the group-relative value set further down; only that later
            ' value remains once setup ends.
            dui.Tag = i

            ' Entry j goes to index Length - 1 - j, so index 0 shows the last EQ_QTab entry and
            ' the last index shows EQ_QTab(0).
            For j = EQ_QTab.Length - 1 To 0 Step -1
                dui.Items.Insert(EQ_QTab.Length - 1 - j, EQ_QTab(j))
            Next
            ' Index 90 shows EQ_QTab(Length - 91). EQ_QTab needs at least 91 entries, because
            ' DomainUpDown rejects an index past the end with ArgumentOutOfRangeException.
            dui.SelectedIndex = 90

            ' Q spinners take the third tab slot of each band.
            dui.TabIndex = 5 * i + 2
            dui.TextAlign = HorizontalAlignment.Center

            ' As with the gain and frequency spinners, handlers are attached after the default
            ' index is set, so setup raises no EQ_Changed.
            AddHandler dui.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler dui.KeyPress, AddressOf EQQ_KeyPress
            AddHandler dui.GotFocus, AddressOf EQ_GetFocus
            AddHandler dui.LostFocus, AddressOf EQ_LostFocus

            HelpTool.SetToolTip(dui, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            If i < 7 Then
                dui.Tag = i
            ElseIf i < 22 Then
                dui.Tag = i - 7
            ElseIf i < 25 Then
                dui.Tag = i - 22
            ElseIf i < 32 Then
                dui.Tag = i - 25
            ElseIf i < 39 Then
                dui.Tag = i - 32
            ElseIf i < 44 Then
                dui.Tag = i - 39
            ElseIf i < 51 Then
                dui.Tag = i - 44
            ElseIf i < 66 Then
                dui.Tag = i - 51
            ElseIf i < 69 Then
                dui.Tag = i - 66
            Else
                dui.Tag = i - 69
            End If

        Next

    End Sub

#End Region

End Class
