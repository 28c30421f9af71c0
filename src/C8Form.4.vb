' Builds and tears down the form's audio channel editor, which has nine EQ pages (Music, Mic,
' Effect, Main, Cen, Sub, Sur, Mic2, Rev) and six limiters. At load, the Init routines fill
' BypassArray, FreqArray, GainArray and QArray with every band's controls in that fixed page
' order, tag each control with its band number within its page, and join the shared change
' handlers. A tab change then sets PageIndex, EQoffset, EQcnt, PointCnt and Limiteroffset to pick
' one page's slice of those lists. It replays that page's handlers with SendEnable held False, so
' the graph is redrawn without sending. Closing stops the timers, calls CommandSend, clears the
' link flags and releases a hot key.
Imports System.IO.Ports

Partial Public Class C8Form
    Inherits Form

    ''' <summary>
    ''' Turns off the WiFi timers so no tick runs while the form is closing.
    ''' </summary>
    Public Sub C8FormClose()
        WiFiHeartBeatTimer.Enabled = False
        WiFiTimer.Enabled = False
        WiFiTimer1.Enabled = False
        WiFiTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs on FormClosing: it stops the timers first, then does the final CommandSend, then clears
    ''' WIFI_OK, USB_OK and SendEnable.
    ''' </summary>
    Private Sub Form1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        C8FormClose()
        ' This runs before WIFI_OK and USB_OK are cleared below, while both flags still hold their
        ' connected values.
        CommandSend(2, 204, &HDDEE)
        If WIFI_OK = True Then
            ' WIFI_OK goes False before s is closed and t is aborted, so any check of the flag
            ' already reads the link as down while they shut.
            WIFI_OK = False
            s.Close()
            t.Abort()

        End If
        USB_OK = False
        SendEnable = False
        ' Releases the hot key registered with id 0 in C8Form_Load.
        UnRegisterHotKey(Me.Handle, 0)
    End Sub

    ''' <summary>
    ''' Sets up the lists the handlers index (graphs in PageIndex order, limiters in Limiteroffset
    ''' order), joins the handlers nothing else joins, and registers F1-F5 for WndProc.
    ''' </summary>
    Private Sub C8Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These fill the per-band control lists in one page order: Music 7, Mic 15, Effect 3, Main
        ' 7, Cen 7, Sub 5, Sur 7, Mic2 15, Rev 3, which is 69 bands. The tab handler indexes
        ' FreqArray by EQoffset, so this must run before any tab change.
        InitBypassArray()
        InitFreqArray()
        InitGainArray()
        InitEQ_QArray()
        InitEQ_TypeArray()
        InitAmpArray()
        InitDelayArray()
        InitFirEQ()
        ' These three lists run in PageIndex order 0 to 8, so element i belongs to the page the
        ' tab handler maps to i.
        PicArray.AddRange(New PictureBox() {MusicPic, MicPic, EffectPic, MainPic, CenPic, SubPic, SurPic, Mic2Pic, RevPic})
        BypassEQArray.AddRange(New Button() {MusicBypassEQ, MicBypassEQ, EffectBypassEQ, MainBypassEQ, CenBypassEQ, SubBypassEQ, SurBypassEQ, Mic2BypassEQ, RevEQBypass})
        ResetEQArray.AddRange(New Button() {MusicResetEQ, MicResetEQ, EffectResetEQ, MainResetEQ, CenResetEQ, SubResetEQ1, SurResetEQ, Mic2ResetEQ, RevEQReset})
        ' Tag holds the page index, so one shared Click handler can tell which page's bypass or
        ' reset button fired.
        For i As Integer = 0 To 8
            BypassEQArray(i).Tag = i
            ResetEQArray(i).Tag = i
            AddHandler CType(BypassEQArray(i), Button).Click, AddressOf BypassEQ_Click
            AddHandler CType(ResetEQArray(i), Button).Click, AddressOf ResetEQ_Click
            AddHandler CType(PicArray(i), PictureBox).MouseDown, AddressOf Pic_MouseDown
            AddHandler CType(PicArray(i), PictureBox).MouseMove, AddressOf Pic_MouseMove
            AddHandler CType(PicArray(i), PictureBox).MouseUp, AddressOf Pic_MouseUp
        Next
        ' Only the Music, Main, Cen, Sub and Sur pages have a work-mode box, and they all share
        ' one handler.
        WorkModeArray.AddRange(New ComboBox() {MusicWorkMode, MainWorkMode, CenWorkMode, SubWorkMode, SurWorkMode})
        For Each cb As ComboBox In WorkModeArray
            AddHandler cb.SelectedIndexChanged, AddressOf WorkMode_SelectedIndexChanged
        Next
        ' The order of these lists fixes Limiteroffset: 0 Mic, 1 Cen, 2 Main, 3 Sur, 4 Sub, 5
        ' Mic2. LimiterOfPage in the tab handler relies on this order.
        LimiterThredholdArray.AddRange(New DomainUpDown() {MicThreshold, CenThrehold, MainThrehold, SurThrehold, SubThrehold, Mic2Threshold})
        LimiterAttTimeArray.AddRange(New DomainUpDown() {MicAttTime, CenAttTime, MainAttTime, SurAttTime, SubAttTime, Mic2AttTime})
        LimiterDecTimeArray.AddRange(New DomainUpDown() {MicDecTime, CenDecayTime, MainDecayTIme, SurDecayTime, SubDecayTime, Mic2DecTime})
        LimiterRatioTimeArray.AddRange(New DomainUpDown() {MicRatio, CenRatio, MainRatio, SurRatio, SubRatio, Mic2Ratio})
        LimiterKneeTimeArray.AddRange(New DomainUpDown() {MicKnee, CenKneeGain, MainKneeGain, SurKneeGain, SubKneeGain, Mic2Knee})
        LimPicArray.AddRange(New PictureBox() {MicLimiterPic, CenLimiterPic, MainLimiterPic, SurLimiterPic, SubLimiterPic, Mic2LimiterPic})
        For i As Integer = 0 To 5
            ' All five settings of one limiter feed Limiter_Changed, so a change to any one of
            ' them redraws that limiter's curve.
            For Each lim As DomainUpDown In New DomainUpDown() {LimiterThredholdArray(i), LimiterAttTimeArray(i), LimiterDecTimeArray(i), LimiterRatioTimeArray(i), LimiterKneeTimeArray(i)}
                AddHandler lim.SelectedItemChanged, AddressOf Limiter_Changed
                AddHandler lim.GotFocus, AddressOf EQ_GetFocus
                AddHandler lim.LostFocus, AddressOf EQ_LostFocus
            Next
            AddHandler CType(LimPicArray(i), PictureBox).MouseDown, AddressOf limPic_MouseDown
            AddHandler CType(LimPicArray(i), PictureBox).MouseMove, AddressOf limPic_MouseMove
            AddHandler CType(LimPicArray(i), PictureBox).MouseUp, AddressOf limPic_MouseUp
        Next
        AddHandler EchoHpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler EchoLpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler RevHpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        AddHandler RevLpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        ' Each high-pass spinner and its slope combo share one handler, so changing either the
        ' corner or the slope redraws the same filter.
        AddHandler MusicHpf.SelectedItemChanged, AddressOf MusicHpf_SelectedItemChanged
        AddHandler MusicHpfSlope.SelectedIndexChanged, AddressOf MusicHpf_SelectedItemChanged
        AddHandler MainHpf.SelectedItemChanged, AddressOf MainHpf_SelectedItemChanged
        AddHandler MainHpfSlope.SelectedIndexChanged, AddressOf MainHpf_SelectedItemChanged
        AddHandler CenHpf.SelectedItemChanged, AddressOf CenHpf_SelectedItemChanged
        AddHandler CenHpfSlope.SelectedIndexChanged, AddressOf CenHpf_SelectedItemChanged
        AddHandler SurHpf.SelectedItemChanged, AddressOf surHpf_SelectedItemChanged
        AddHandler SurHpfSlope.SelectedIndexChanged, AddressOf surHpf_SelectedItemChanged
        AddHandler SubHpf.SelectedItemChanged, AddressOf SubHLpf_SelectedItemChanged
        AddHandler SubLpf.SelectedItemChanged, AddressOf SubHLpf_SelectedItemChanged
        ' The Sub page also routes its HPF/LPF slope and Q combos to the Sub filter handler.
        For Each cb As ComboBox In New ComboBox() {SubHpfSlope, SubHpfQ, SubLpfSlope, SubLpfQ}
            AddHandler cb.SelectedIndexChanged, AddressOf SubHLpf_SelectedItemChanged
        Next
        ' Clicks on these flow-page labels all go to FlowPicProcess.
        For Each lb As Label In New Label() {Label215, MusicLb1, Label236, MusicLb3, MusicLb2, Label263, MicLb2, MicLb5, MicLb7, MicLb6, MicLb4, MicLb3,
                                             Label235, Label217, Label216, Label219, Label218, Label229, EffectLb1, EffectLb2, EffectLb3, EffectLb4, EffectLb5,
                                             EffectLb6, EffectLb7, EffectLb8, EffectLb9, EffectLb10, MainLb1, MainLb2, MainLb3, MainLb4, MainLb5, Label238,
                                             CenLb1, CenLb2, CenLb3, CenLb4, CenLb5, Label246, SubLb1, SubLb2, SubLb3, SubLb4, SubLb5, 低音输出,
                                             SurLb1, SurLb2, SurLb3, SurLb4, SurLb5, Label250}
            AddHandler lb.Click, AddressOf FlowPicProcess
        Next
        ' MouseDragTimer raises Elapsed rather than Tick, so it is joined here by hand.
        AddHandler MouseDragTimer.Elapsed, AddressOf MouseDragTimer_Tick
        ' The EQ and limiter handles are 10x10 boxes around the points the code moves.
        For i As Integer = 0 To Rect.Length - 1
            Rect(i).Size = New Size(10, 10)
        Next
        LimRect(0).Size = New Size(10, 10)
        LimRect(1).Size = New Size(10, 10)
        ' CreateDirectory does nothing if the folder already exists, so DefaultPath is there on
        ' every start before ListViewShow runs.
        My.Computer.FileSystem.CreateDirectory(DefaultPath)
        ListViewShow()
        ' Ids 0-4 are F1-F5, the ids WndProc tells apart.
        For i As Integer = 0 To 4
            RegisterHotKey(Me.Handle, i, 0, Keys.F1 + i)
        Next
    End Sub

    ''' <summary>
    ''' Table.SelectedIndexChanged: maps the tab to PageIndex (Flow, Music, Mic1, Mic2, Echo, Rev,
    ''' Main, Cen, Sub, Sur, System) and redraws the new page's graph from its own controls,
    ''' sending nothing.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Table.SelectedIndexChanged
        ' Maps a tab number to PageIndex; -1 marks the Flow and System tabs, which have no EQ
        ' graph. For example, tab 8 (Sub) gives PageIndex 5.
        Dim PageOfTab() As Integer = {-1, 0, 1, 7, 2, 8, 3, 4, 5, 6, -1}
        ' Band count per PageIndex, matching the group sizes the Init routines add; for example,
        ' Sub (page 5) has 5 bands.
        Dim BandCnt() As Integer = {7, 15, 3, 7, 7, 5, 7, 15, 3}
        ' Pages with both a high-pass and a low-pass filter (Effect, Sub, Rev) have two filter
        ' points; the other pages have one. PointCnt adds these to the band count, so Sub gives 5
        ' + 2 = 7.
        Dim FilterCnt() As Integer = {1, 1, 2, 1, 1, 2, 1, 1, 2}
        ' Limiteroffset for each page, or -1 when the page has no limiter (Music, Effect, Rev);
        ' for example, Sub maps to 4.
        Dim LimiterOfPage() As Integer = {-1, 0, -1, 2, 1, 4, 3, 5, -1}
        ' Stops when no tab is selected (index -1) or when the tab has no page, so PageIndex and
        ' the offsets keep the last EQ page's values.
        If Table.SelectedIndex < 0 OrElse PageOfTab(Table.SelectedIndex) < 0 Then Exit Sub
        PageIndex = PageOfTab(Table.SelectedIndex)
        EQoffset = EQoffsetTbl(PageIndex)
        EQcnt = BandCnt(PageIndex)
        PointCnt = EQcnt + FilterCnt(PageIndex)
        ' SendEnable is saved and forced False so the handlers replayed below only recompute and
        ' redraw from the current control values; the saved value is restored at the end.
        Dim Send As Boolean = SendEnable
        SendEnable = False
        Select Case PageIndex
            ' Each case replays the page's filter handler with its own control as sender.
            ' Two-filter pages call it once for the high-pass and once for the low-pass.
            Case 0 : MusicHpf_SelectedItemChanged(MusicHpf, Nothing)
            Case 1 : MicHpfTrabar_Scroll(MicHpfTrabar, Nothing)
            Case 2 : EchoHLpf_SelectedItemChanged(EchoHpf, Nothing) : EchoHLpf_SelectedItemChanged(EchoLpf, Nothing)
            Case 3 : MainHpf_SelectedItemChanged(MainHpf, Nothing)
            Case 4 : CenHpf_SelectedItemChanged(CenHpf, Nothing)
            Case 5 : SubHLpf_SelectedItemChanged(SubHpf, Nothing) : SubHLpf_SelectedItemChanged(SubLpf, Nothing)
            Case 6 : surHpf_SelectedItemChanged(SurHpf, Nothing)
            Case 7 : Mic2HpfTrabar_Scroll(Mic2HpfTrabar, Nothing)
            Case 8 : RevHLpf_SelectedItemChanged(RevHpf, Nothing) : RevHLpf_SelectedItemChanged(RevLpf, Nothing)
        End Select
        ' Replays EQ_Changed once per band of this page, using the band's frequency spinner
        ' (FreqArray from EQoffset on) as the sender.
        For i As Integer = 0 To EQcnt - 1
            EQ_Changed(FreqArray(EQoffset + i), Nothing)
        Next
        ' Only pages with a limiter redraw it; Limiteroffset keeps its old value on the other
        ' pages.
        If LimiterOfPage(PageIndex) >= 0 Then
            Limiteroffset = LimiterOfPage(PageIndex)
            Limiter_Changed(LimiterThredholdArray(Limiteroffset), Nothing)
        End If
        SendEnable = Send
    End Sub

    ''' <summary>
    ''' Fills BypassArray with the 69 bypass check boxes in page order, then numbers and joins each
    ''' one.
    ''' </summary>
    Public Sub InitBypassArray()
        'MusicEQ 1~7
        BypassArray.Add(MusicBypassEQ1)
        BypassArray.Add(MusicBypassEQ2)
        BypassArray.Add(MusicBypassEQ3)
        BypassArray.Add(MusicBypassEQ4)
        BypassArray.Add(MusicBypassEQ5)
        BypassArray.Add(MusicBypassEQ6)
        BypassArray.Add(MusicBypassEQ7)
        'MicEQ1~15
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
        'EffectEQ1~3
        BypassArray.Add(EffectBypassEQ1)
        BypassArray.Add(EffectBypassEQ2)
        BypassArray.Add(EffectBypassEQ3)
        'MainEQ1~7
        BypassArray.Add(MainBypassEQ1)
        BypassArray.Add(MainBypassEQ2)
        BypassArray.Add(MainBypassEQ3)
        BypassArray.Add(MainBypassEQ4)
        BypassArray.Add(MainBypassEQ5)
        BypassArray.Add(MainBypassEQ6)
        BypassArray.Add(MainBypassEQ7)
        'CenEQ1~7
        BypassArray.Add(CenBypassEQ1)
        BypassArray.Add(CenBypassEQ2)
        BypassArray.Add(CenBypassEQ3)
        BypassArray.Add(CenBypassEQ4)
        BypassArray.Add(CenBypassEQ5)
        BypassArray.Add(CenBypassEQ6)
        BypassArray.Add(CenBypassEQ7)
        'SubEQ1~5
        BypassArray.Add(SubBypassEQ1)
        BypassArray.Add(SubBypassEQ2)
        BypassArray.Add(SubBypassEQ3)
        BypassArray.Add(SubBypassEQ4)
        BypassArray.Add(SubBypassEQ5)
        'SurEQ1~7
        BypassArray.Add(SurBypassEQ1)
        BypassArray.Add(SurBypassEQ2)
        BypassArray.Add(SurBypassEQ3)
        BypassArray.Add(SurBypassEQ4)
        BypassArray.Add(SurBypassEQ5)
        BypassArray.Add(SurBypassEQ6)
        BypassArray.Add(SurBypassEQ7)
        'Mic2EQ1~15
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
        'RevEQ1~3
        BypassArray.Add(RevBypassEQ1)
        BypassArray.Add(RevBypassEQ2)
        BypassArray.Add(RevBypassEQ3)
        Dim i As Integer
        For i = 0 To BypassArray.Count - 1 Step 1
            Dim X As CheckBox = BypassArray(i)
            ' Each band owns five tab stops, 5i to 5i+4: frequency 5i, gain 5i+1, Q 5i+2, and this
            ' check box last at 5i+4.
            X.TabIndex = i * 5 + 4
            AddHandler X.CheckedChanged, AddressOf EQBypass_Changed
            AddHandler X.KeyPress, AddressOf EQBypass_KeyPress
            AddHandler X.GotFocus, AddressOf EQ_GetFocus
            AddHandler X.LostFocus, AddressOf EQ_LostFocus
            ' Tag becomes the band number within its page, found by subtracting the sizes of the
            ' earlier groups. For example, i = 40 falls in Sub (39 to 43), so Tag = 40 - 39 = 1.
            If (i < 7) Then
                X.Tag = i
            ElseIf i < 7 + 15 Then
                X.Tag = i - 7
            ElseIf i < 7 + 15 + 3 Then
                X.Tag = i - (7 + 15)
            ElseIf i < 7 + 15 + 3 + 7 Then
                X.Tag = i - (7 + 15 + 3)
            ElseIf i < 7 + 15 + 3 + 7 + 7 Then
                X.Tag = i - (7 + 15 + 3 + 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 Then
                X.Tag = i - (7 + 15 + 3 + 7 + 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 Then
                X.Tag = i - (7 + 15 + 3 + 7 + 7 + 5)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 + 15 Then
                X.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7)
            Else
                X.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7 + 15)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills FreqArray with every band's frequency spinner, loads each one with the frequency list,
    ''' and picks a spread of starting values.
    ''' </summary>
    Public Sub InitFreqArray()
        'MusicEQ 1~7
        FreqArray.Add(MusicFreqEQ1)
        FreqArray.Add(MusicFreqEQ2)
        FreqArray.Add(MusicFreqEQ3)
        FreqArray.Add(MusicFreqEQ4)
        FreqArray.Add(MusicFreqEQ5)
        FreqArray.Add(MusicFreqEQ6)
        FreqArray.Add(MusicFreqEQ7)
        'MicEQ1~15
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
        'EffectEQ1~3
        FreqArray.Add(EffectFreqEQ1)
        FreqArray.Add(EffectFreqEQ2)
        FreqArray.Add(EffectFreqEQ3)
        'MainEQ1~7
        FreqArray.Add(MainFreqEQ1)
        FreqArray.Add(MainFreqEQ2)
        FreqArray.Add(MainFreqEQ3)
        FreqArray.Add(MainFreqEQ4)
        FreqArray.Add(MainFreqEQ5)
        FreqArray.Add(MainFreqEQ6)
        FreqArray.Add(MainFreqEQ7)
        'CenEQ1~7
        FreqArray.Add(CenFreqEQ1)
        FreqArray.Add(CenFreqEQ2)
        FreqArray.Add(CenFreqEQ3)
        FreqArray.Add(CenFreqEQ4)
        FreqArray.Add(CenFreqEQ5)
        FreqArray.Add(CenFreqEQ6)
        FreqArray.Add(CenFreqEQ7)
        'SubEQ1~5
        FreqArray.Add(SubFreqEQ1)
        FreqArray.Add(SubFreqEQ2)
        FreqArray.Add(SubFreqEQ3)
        FreqArray.Add(SubFreqEQ4)
        FreqArray.Add(SubFreqEQ5)
        'SurEQ1~7
        FreqArray.Add(SurFreqEQ1)
        FreqArray.Add(SurFreqEQ2)
        FreqArray.Add(SurFreqEQ3)
        FreqArray.Add(SurFreqEQ4)
        FreqArray.Add(SurFreqEQ5)
        FreqArray.Add(SurFreqEQ6)
        FreqArray.Add(SurFreqEQ7)
        'Mic2EQ1~15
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
        'RevEQ1~3
        FreqArray.Add(RevFreqEQ1)
        FreqArray.Add(RevFreqEQ2)
        FreqArray.Add(RevFreqEQ3)
        ' RevFreqEQ3 is added twice, so FreqArray holds 70 entries for 69 bands.
        FreqArray.Add(RevFreqEQ3)
        Dim i As Integer
        Dim Y As DomainUpDown
        ' The loop ends at Count - 2, so the final entry, the repeated RevFreqEQ3, is not filled a
        ' second time.
        For i = 0 To FreqArray.Count - 2 Step 1
            Y = FreqArray(i)
            Dim j As Integer
            ' Inserts 362 items (j from 396 down to 35), so item k shows FreqTable(396 - k).
            ' Values of 1000 and up are divided by 1000 and shown in kHz, so 1500 would show as
            ' 1.5kHz.
            For j = 396 To 35 Step -1
                If FreqTable(j) < 1000 Then
                    Y.Items.Insert(396 - j, FreqTable(j) & "Hz")
                Else
                    Y.Items.Insert(396 - j, FreqTable(j) / 1000 & "kHz")
                End If
            Next j
            ' The frequency spinner takes the first of the band's five tab stops.
            Y.TabIndex = 5 * i
            Y.TextAlign = HorizontalAlignment.Center
            If (i < 7) Then
                Y.Tag = i
                ' Item 350 is the starting value for band 0, and later bands step toward item 0.
                ' The "/" gives a Double that is rounded into SelectedIndex: Tag 3 gives 350 -
                ' 1080/7 = 195.71, so item 196.
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 7)
            ElseIf i < 7 + 15 Then
                Y.Tag = i - 7
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 15)
            ElseIf i < 7 + 15 + 3 Then
                Y.Tag = i - (7 + 15)
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 3)
            ElseIf i < 7 + 15 + 3 + 7 Then
                Y.Tag = i - (7 + 15 + 3)
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 Then
                Y.Tag = i - (7 + 15 + 3 + 7)
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7)
                ' Sub uses 120 instead of 360, so its five starting values stay close together:
                ' Tag 4 gives 350 - 96 = 254.
                Y.SelectedIndex = 350 - ((Y.Tag * 120) / 5)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5)
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 + 15 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7)
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 15)
            Else
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7 + 15)
                Y.SelectedIndex = 350 - ((Y.Tag * 360) / 3)
            End If

            ' Handlers are joined only after SelectedIndex is set, so the startup values do not
            ' fire EQ_Changed.
            AddHandler Y.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler Y.KeyPress, AddressOf EQFreq_KeyPress
            AddHandler Y.GotFocus, AddressOf EQ_GetFocus
            AddHandler Y.LostFocus, AddressOf EQ_LostFocus
            HelpTool.SetToolTip(Y, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            ' A control that already held one item before the inserts ends up with 363 items, with
            ' the old item pushed to index 362; this removes it.
            If Y.Items.Count = 363 Then Y.Items.RemoveAt(362)
        Next i

    End Sub

    ''' <summary>
    ''' Fills GainArray with the 69 gain spinners and gives each one a 181-step dB list.
    ''' </summary>
    Public Sub InitGainArray()
        'MusicEQ 1~7
        GainArray.Add(MusicGainEQ1)
        GainArray.Add(MusicGainEQ2)
        GainArray.Add(MusicGainEQ3)
        GainArray.Add(MusicGainEQ4)
        GainArray.Add(MusicGainEQ5)
        GainArray.Add(MusicGainEQ6)
        GainArray.Add(MusicGainEQ7)
        'MicEQ1~15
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
        'EffectEQ1~3
        GainArray.Add(EffectGainEQ1)
        GainArray.Add(EffectGainEQ2)
        GainArray.Add(EffectGainEQ3)
        'MainEQ1~7
        GainArray.Add(MainGainEQ1)
        GainArray.Add(MainGainEQ2)
        GainArray.Add(MainGainEQ3)
        GainArray.Add(MainGainEQ4)
        GainArray.Add(MainGainEQ5)
        GainArray.Add(MainGainEQ6)
        GainArray.Add(MainGainEQ7)
        'CenEQ1~7
        GainArray.Add(CenGainEQ1)
        GainArray.Add(CenGainEQ2)
        GainArray.Add(CenGainEQ3)
        GainArray.Add(CenGainEQ4)
        GainArray.Add(CenGainEQ5)
        GainArray.Add(CenGainEQ6)
        GainArray.Add(CenGainEQ7)
        'SubEQ1~5
        GainArray.Add(SubGainEQ1)
        GainArray.Add(SubGainEQ2)
        GainArray.Add(SubGainEQ3)
        GainArray.Add(SubGainEQ4)
        GainArray.Add(SubGainEQ5)
        'SurEQ1~7
        GainArray.Add(SurGainEQ1)
        GainArray.Add(SurGainEQ2)
        GainArray.Add(SurGainEQ3)
        GainArray.Add(SurGainEQ4)
        GainArray.Add(SurGainEQ5)
        GainArray.Add(SurGainEQ6)
        GainArray.Add(SurGainEQ7)
        'Mic2EQ1~15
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
        'RevEQ1~3
        GainArray.Add(RevGainEQ1)
        GainArray.Add(RevGainEQ2)
        GainArray.Add(RevGainEQ3)
        Dim i As Integer
        Dim Y As DomainUpDown
        For i = 0 To GainArray.Count - 1 Step 1
            Y = GainArray(i)
            Dim j As Integer

            ' Item k shows (180 - k) * 0.2 - 24 dB with one decimal, so item 0 is 12.0dB and item
            ' 180 is -24.0dB, in 0.2 dB steps.
            For j = 180 To 0 Step -1
                Y.Items.Insert(180 - j, String.Format("{0:0.0}", j * 0.2 - 24) + "dB")
            Next j
            ' Item 60 is j = 120, which gives 120 * 0.2 - 24 = 0.0dB, so every band starts flat.
            ' It is set before the handlers are joined, so no change event runs.
            Y.SelectedIndex = 60
            ' Gain takes the second tab stop of each band's group of five.
            Y.TabIndex = 5 * i + 1
            Y.TextAlign = HorizontalAlignment.Center
            AddHandler Y.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler Y.KeyPress, AddressOf EQGain_KeyPress
            AddHandler Y.GotFocus, AddressOf EQ_GetFocus
            AddHandler Y.LostFocus, AddressOf EQ_LostFocus
            HelpTool.SetToolTip(Y, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            If (i < 7) Then
                Y.Tag = i
            ElseIf i < 7 + 15 Then
                Y.Tag = i - 7
            ElseIf i < 7 + 15 + 3 Then
                Y.Tag = i - (7 + 15)
            ElseIf i < 7 + 15 + 3 + 7 Then
                Y.Tag = i - (7 + 15 + 3)
            ElseIf i < 7 + 15 + 3 + 7 + 7 Then
                Y.Tag = i - (7 + 15 + 3 + 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 + 15 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7)
            Else
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7 + 15)
            End If

        Next i
    End Sub

    Public Sub InitEQ_QArray()
        'MusicEQ 1~7
        QArray.Add(MusicQEQ1)
        QArray.Add(MusicQEQ2)
        QArray.Add(MusicQEQ3)
        QArray.Add(MusicQEQ4)
        QArray.Add(MusicQEQ5)
        QArray.Add(MusicQEQ6)
        QArray.Add(MusicQEQ7)
        'MicQEQ1~15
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
        'EffectQEQ1~3
        QArray.Add(EffectQEQ1)
        QArray.Add(EffectQEQ2)
        QArray.Add(EffectQEQ3)
        'MainQEQ1~7
        QArray.Add(MainQEQ1)
        QArray.Add(MainQEQ2)
        QArray.Add(MainQEQ3)
        QArray.Add(MainQEQ4)
        QArray.Add(MainQEQ5)
        QArray.Add(MainQEQ6)
        QArray.Add(MainQEQ7)
        'CenQEQ1~7
        QArray.Add(CenQEQ1)
        QArray.Add(CenQEQ2)
        QArray.Add(CenQEQ3)
        QArray.Add(CenQEQ4)
        QArray.Add(CenQEQ5)
        QArray.Add(CenQEQ6)
        QArray.Add(CenQEQ7)
        'SubQEQ1~5
        QArray.Add(SubQEQ1)
        QArray.Add(SubQEQ2)
        QArray.Add(SubQEQ3)
        QArray.Add(SubQEQ4)
        QArray.Add(SubQEQ5)
        'SurQEQ1~7
        QArray.Add(SurQEQ1)
        QArray.Add(SurQEQ2)
        QArray.Add(SurQEQ3)
        QArray.Add(SurQEQ4)
        QArray.Add(SurQEQ5)
        QArray.Add(SurQEQ6)
        QArray.Add(SurQEQ7)
        'Mic2QEQ1~15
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
        'RevQEQ1~3
        QArray.Add(RevQEQ1)
        QArray.Add(RevQEQ2)
        QArray.Add(RevQEQ3)
        Dim i As Integer
        Dim Y As DomainUpDown
        ' Fills QArray with the 69 Q spinners, each loaded with EQ_QTab in reverse order.
        For i = 0 To QArray.Count - 1 Step 1
            Y = QArray(i)
            ' This whole-list index is replaced below by the band number within the page.
            Y.Tag = i
            Dim j As Integer
            ' Item k holds EQ_QTab(Length - 1 - k), so the last table entry shows first.
            For j = EQ_QTab.Length - 1 To 0 Step -1
                Y.Items.Insert(EQ_QTab.Length - 1 - j, EQ_QTab(j))
            Next j
            ' The start is item 65, which is EQ_QTab(Length - 66), so EQ_QTab needs at least 66
            ' entries. It is set before the handlers are joined, so no change event runs.
            Y.SelectedIndex = 65
            Y.TabIndex = 5 * i + 2
            Y.TextAlign = HorizontalAlignment.Center
            AddHandler Y.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler Y.KeyPress, AddressOf EQQ_KeyPress
            AddHandler Y.GotFocus, AddressOf EQ_GetFocus
            AddHandler Y.LostFocus, AddressOf EQ_LostFocus
            HelpTool.SetToolTip(Y, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            If (i < 7) Then
                Y.Tag = i
            ElseIf i < 7 + 15 Then
                Y.Tag = i - 7
            ElseIf i < 7 + 15 + 3 Then
                Y.Tag = i - (7 + 15)
            ElseIf i < 7 + 15 + 3 + 7 Then
                Y.Tag = i - (7 + 15 + 3)
            ElseIf i < 7 + 15 + 3 + 7 + 7 Then
                Y.Tag = i - (7 + 15 + 3 + 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5)
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 + 15 Then
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7)
            Else
                Y.Tag = i - (7 + 15 + 3 + 7 + 7 + 5 + 7 + 15)
            End If
        Next i

    End Sub

End Class
