' Sets up the form when it loads, picks which page of EQ, limiter and graph state the shared
' handlers work on when a tab is chosen, and turns text typed into lists and labels into
' selections on Enter. Loading builds parallel control lists whose indexes match PageIndex or
' Limiteroffset, then hooks all graphs, limiters and filters to common handlers that tell controls
' apart by sender. A tab change sets PageIndex, EQoffset, EQcnt, PointCnt and Limiteroffset, then
' replays those handlers with SendEnable off, so the page is redrawn from its own controls without
' anything being sent.
Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    Const PI As Double = 3.1415926535897931
    Const N As Integer = 960000
    ''' <summary>
    ''' Index into the six limiter lists. It is set only when the shown page has a limiter, so on
    ''' other pages it keeps the last limiter page's value.
    ''' </summary>
    Dim Limiteroffset As Byte
    Dim FirNo As Integer

    ''' <summary>
    ''' The Windows message that a hotkey registered with RegisterHotKey posts to the window.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312

    ''' <summary>
    ''' EQ_GetFocus sets it to 0 when a DomainUpDown takes over the fine-adjust bar.
    ''' </summary>
    Dim ControlType As Byte
    Dim ButtonAddOrMus As Byte
    Dim StartPreset As Byte
    Dim Uart_OK As Boolean
    Dim MouseDragTimer_cnt As Integer

    ''' <summary>
    ''' Places in the unit's byte image (RxBuf) and the command codes that go with them. The
    ''' settings of work mode 1 sit one byte after those of work mode 0, so the mode-1 literals in
    ''' InitControlData and SaveControlPara (357, 506, 440, 584) are these offsets plus one.
    ''' </summary>
    Const MainOffset As Integer = 356
    Const CenOffset As Integer = 505
    Const SubOffset As Integer = 439
    Const SurOffset As Integer = 583
    Const SysOffset As Integer = 667
    Const RecOffset As Integer = 680
    Const OtherOffset As Integer = 708
    Const MicGainAddr As Integer = 0
    Const FeedbackValueAddr As Integer = 1
    Const RevPhaseAddr As Integer = 240
    Const VolStoreAddr As Integer = 668
    Const RecVolMusicAddr As Integer = 681
    Const RecVolMicAddr As Integer = 683
    Const RecVolEchoAddr As Integer = 685
    Const RecVolRevAddr As Integer = 687
    Const SurMuteAddr As Integer = &HC0
    Const StVolOffset As Integer = &HD3
    Const MusicMuteAddr As Integer = &HE3
    Const MicMuteAddr As Integer = &HE4
    Const N2 As Integer = &HE8
    Const StartOffset As Integer = &HE9
    Const EffectMuteAddr As Integer = &HFE

    ''' <summary>
    ''' The Init calls run first, and the lists below are filled before any loop walks them by
    ''' index. BypassEQArray and ResetEQArray follow PicArray's order, so one index names a page's
    ''' graph and its two buttons.
    ''' </summary>
    Private Sub C6PROForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        InitBypassArray()
        InitFreqArray()
        InitGainArray()
        InitEQ_QArray()
        InitEQ_TypeArray()
        InitAmpArray()
        InitDelayArray()
        InitFirEQ()

        ' Graphs in PageIndex order; limiter lists in Limiteroffset order (Mic, Cen, Main, Sur,
        ' Sub, Mic2).
        PicArray.AddRange(New Object() {MusicPic, MicPic, EffectPic, MainPic, CenPic, SubPic, SurPic, Mic2Pic, RevPic, RecPic})
        LimPicArray.AddRange(New Object() {MicLimiterPic, CenLimiterPic, MainLimiterPic, SurLimiterPic, SubLimiterPic, Mic2LimiterPic})
        BypassEQArray.AddRange(New Object() {MusicBypassEQ, MicBypassEQ, EffectBypassEQ, MainBypassEQ, CenBypassEQ, SubBypassEQ, SurBypassEQ, Mic2BypassEQ, RevEQBypass, RecBypassEQ})
        ResetEQArray.AddRange(New Object() {MusicResetEQ, MicResetEQ, EffectResetEQ, MainResetEQ, CenResetEQ, SubResetEQ1, SurResetEQ, Mic2ResetEQ, RevEQReset, RecResetEQ})
        ' WorkModeArray's five entries line up with the first five pages. The loop over it also
        ' wires bypass and reset buttons 0 to 4, and the next loop wires 5 to 9, so each of the
        ' ten buttons gets exactly one Click handler.
        WorkModeArray.AddRange(New Object() {MusicWorkMode, MainWorkMode, CenWorkMode, SubWorkMode, SurWorkMode})
        LimiterThredholdArray.AddRange(New Object() {MicThreshold, CenThrehold, MainThrehold, SurThrehold, SubThrehold, Mic2Threshold})
        LimiterAttTimeArray.AddRange(New Object() {MicAttTime, CenAttTime, MainAttTime, SurAttTime, SubAttTime, Mic2AttTime})
        LimiterDecTimeArray.AddRange(New Object() {MicDecTime, CenDecayTime, MainDecayTIme, SurDecayTime, SubDecayTime, Mic2DecTime})
        LimiterRatioTimeArray.AddRange(New Object() {MicRatio, CenRatio, MainRatio, SurRatio, SubRatio, Mic2Ratio})
        LimiterKneeTimeArray.AddRange(New Object() {MicKnee, CenKneeGain, MainKneeGain, SurKneeGain, SubKneeGain, Mic2Knee})

        ' The drag handles of the graphs are 10 x 10 pixels.
        For i = 0 To 21
            Rect(i).Size = New Size(10, 10)
        Next
        LimRect(0).Size = New Size(10, 10)
        LimRect(1).Size = New Size(10, 10)
        ' All ten graphs share one set of mouse handlers, which take the graph from sender.
        For Each Pic As PictureBox In PicArray
            AddHandler Pic.MouseDown, AddressOf Pic_MouseDown
            AddHandler Pic.MouseMove, AddressOf Pic_MouseMove
            AddHandler Pic.MouseUp, AddressOf Pic_MouseUp
        Next
        For Each Pic As PictureBox In LimPicArray
            AddHandler Pic.MouseDown, AddressOf limPic_MouseDown
            AddHandler Pic.MouseMove, AddressOf limPic_MouseMove
            AddHandler Pic.MouseUp, AddressOf limPic_MouseUp
        Next
        ' The five limiter lists have the same length and order, so index i is the same channel in
        ' each; a change to any parameter calls Limiter_Changed.
        For i = 0 To LimiterThredholdArray.Count - 1
            AddHandler CType(LimiterThredholdArray(i), DomainUpDown).SelectedItemChanged, AddressOf Limiter_Changed
            AddHandler CType(LimiterAttTimeArray(i), DomainUpDown).SelectedItemChanged, AddressOf Limiter_Changed
            AddHandler CType(LimiterDecTimeArray(i), DomainUpDown).SelectedItemChanged, AddressOf Limiter_Changed
            AddHandler CType(LimiterRatioTimeArray(i), DomainUpDown).SelectedItemChanged, AddressOf Limiter_Changed
            AddHandler CType(LimiterKneeTimeArray(i), DomainUpDown).SelectedItemChanged, AddressOf Limiter_Changed
        Next
        AddHandler EchoHpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler EchoLpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler RevHpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        AddHandler RevLpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        ' A slope or Q combo goes to the same handler as its frequency list, so changing either
        ' redraws that filter.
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
        AddHandler SubHpfSlope.SelectedIndexChanged, AddressOf SubHLpf_SelectedItemChanged
        AddHandler SubLpfSlope.SelectedIndexChanged, AddressOf SubHLpf_SelectedItemChanged
        AddHandler SubHpfQ.SelectedIndexChanged, AddressOf SubHLpf_SelectedItemChanged
        AddHandler SubLpfQ.SelectedIndexChanged, AddressOf SubHLpf_SelectedItemChanged
        For i = 0 To WorkModeArray.Count - 1
            AddHandler CType(WorkModeArray(i), ComboBox).SelectedIndexChanged, AddressOf WorkMode_SelectedIndexChanged
            AddHandler CType(BypassEQArray(i), Button).Click, AddressOf BypassEQ_Click
            AddHandler CType(ResetEQArray(i), Button).Click, AddressOf ResetEQ_Click
        Next
        For i = WorkModeArray.Count To BypassEQArray.Count - 1
            AddHandler CType(BypassEQArray(i), Button).Click, AddressOf BypassEQ_Click
            AddHandler CType(ResetEQArray(i), Button).Click, AddressOf ResetEQ_Click
        Next
        ' Every block of the flow page (a tagged panel or label) opens its tab.
        For Each Block As Control In FlowPic.Controls
            If Block.Tag IsNot Nothing Then AddHandler Block.Click, AddressOf FlowPicProcess
            For Each Caption As Control In Block.Controls
                If Caption.Tag IsNot Nothing Then AddHandler Caption.Click, AddressOf FlowPicProcess
            Next
        Next
        AddHandler EchoRepeatL.KeyPress, AddressOf EchoRepeat_KeyPress
        AddHandler EchoRepeatR.KeyPress, AddressOf EchoRepeat_KeyPress
        AddHandler MouseDragTimer.Elapsed, AddressOf MouseDragTimer_Tick
        AddHandler TrackBarAddMus.LostFocus, AddressOf TrackBarAddMus_LostFocus
        ' Closing the form (also when MainForm shows another model) stops its timers.
        AddHandler Me.FormClosing, AddressOf C8FormClose

        ' The PC presets live in DefaultPath; nothing else makes the folder. Its full form is the
        ' same on Windows and turns the "\" into the "/" of a system that separates with it.
        DefaultPath = IO.Path.GetFullPath(DefaultPath)
        IO.Directory.CreateDirectory(DefaultPath)
        ListViewShow()

        ' Ids 0 to 4 are F1 to F5, as WndProc reads them.
        For i = 0 To 4
            ' Modifier 0 means the bare key. Keys.F1 to Keys.F5 are consecutive key codes, so F1
            ' plus i steps through them.
            RegisterHotKey(Me.Handle, i, 0, Keys.F1 + i)
        Next
    End Sub

    ''' <summary>
    ''' Table.SelectedIndexChanged: the tab shown picks the page the EQ, limiter and graph code
    ''' work on, and that page's graphs are drawn again from its own controls. The tabs run Flow,
    ''' Music, Mic1, Mic2, Echo, Rev, Main, Cen, Sub, Sur, Rec, System; Flow and System have no
    ''' graph.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Table.SelectedIndexChanged
        ' Tables indexed by tab and then by page. For example, the Main tab (index 6) gives page
        ' 3, which has 7 bands, 8 points and limiter list 2, the Main entry in Limiteroffset
        ' order. Page 9 (Rec) has 3 bands and 3 points, with no filter or limiter.
        Dim TabToPage() As Integer = {-1, 0, 1, 7, 2, 8, 3, 4, 5, 6, 9, -1}
        Dim BandCnt() As Integer = {7, 15, 3, 7, 7, 5, 7, 15, 3, 3}
        Dim PointTbl() As Integer = {8, 16, 5, 8, 8, 7, 8, 16, 5, 3}
        Dim LimiterTbl() As Integer = {-1, 0, -1, 2, 1, 4, 3, 5, -1, -1}
        Dim i As Integer
        ' Flow and System map to -1, as does having no tab selected, so PageIndex and the rest
        ' keep the previous page's values.
        If Table.SelectedIndex < 0 OrElse TabToPage(Table.SelectedIndex) < 0 Then Exit Sub
        PageIndex = TabToPage(Table.SelectedIndex)
        EQoffset = EQoffsetTbl(PageIndex)
        EQcnt = BandCnt(PageIndex)
        PointCnt = PointTbl(PageIndex)
        ' The page's selected band is saved first and put back after the replay, whatever the
        ' handlers leave in EQno.
        Dim EQnoNow As Byte = EQnoTbl(PageIndex)

        ' The handlers rebuild the curves and markers; nothing is sent while they do.
        Dim SendEnableNow As Boolean = SendEnable
        SendEnable = False
        ' Band i of the page is entry i + EQoffset in the shared arrays. The bypass handler runs
        ' only for bands that are bypassed, so unbypassed bands keep the curve EQ_Changed gives
        ' them.
        For i = 0 To EQcnt - 1
            EQ_Changed(FreqArray(i + EQoffset), e)
            If EQBypass(i + EQoffset) Then EQBypass_Changed(BypassArray(i + EQoffset), e)
        Next
        ' Each page runs its own filter handler. Echo, Sub and Rev run both the high-pass and the
        ' low-pass handler, and page 9 runs neither.
        If PageIndex = 0 Then
            MusicHpf_SelectedItemChanged(MusicHpf, e)
        ElseIf PageIndex = 1 Then
            MicHpfTrabar_Scroll(MicHpfTrabar, e)
        ElseIf PageIndex = 2 Then
            EchoHLpf_SelectedItemChanged(EchoHpf, e)
            EchoHLpf_SelectedItemChanged(EchoLpf, e)
        ElseIf PageIndex = 3 Then
            MainHpf_SelectedItemChanged(MainHpf, e)
        ElseIf PageIndex = 4 Then
            CenHpf_SelectedItemChanged(CenHpf, e)
        ElseIf PageIndex = 5 Then
            SubHLpf_SelectedItemChanged(SubHpf, e)
            SubHLpf_SelectedItemChanged(SubLpf, e)
        ElseIf PageIndex = 6 Then
            surHpf_SelectedItemChanged(SurHpf, e)
        ElseIf PageIndex = 7 Then
            Mic2HpfTrabar_Scroll(Mic2HpfTrabar, e)
        ElseIf PageIndex = 8 Then
            RevHLpf_SelectedItemChanged(RevHpf, e)
            RevHLpf_SelectedItemChanged(RevLpf, e)
        End If
        ' Only pages with a limiter change Limiteroffset. One call, on the threshold list, redraws
        ' that limiter from all five of its lists.
        If LimiterTbl(PageIndex) >= 0 Then
            Limiteroffset = LimiterTbl(PageIndex)
            Limiter_Changed(LimiterThredholdArray(Limiteroffset), e)
        End If
        EQno = EQnoNow
        EQnoTbl(PageIndex) = EQnoNow
        ' The frequency response is drawn once, after every band and filter has been rebuilt.
        DrawFreqResponse()
        ' The earlier value is restored rather than set to True, so a tab change made while
        ' sending is off leaves it off.
        SendEnable = SendEnableNow
    End Sub

    ''' <summary>
    ''' UpDown is the list the fine-adjust bar follows now, and it is read before sender. When that
    ''' list has no selection, the method ends before anything is done, the red colour included.
    ''' </summary>
    Private Sub EQ_GetFocus(sender As Object, e As EventArgs)
        If (UpDown.SelectedIndex() = -1) Then
            Exit Sub
        End If
        ' A leading space marks a list that already owns the bar, so only an unmarked DomainUpDown
        ' takes it over. The bar is upside down: with 21 items and item 5 selected, Maximum is 20
        ' and Value is 15, so item 0 sits at the top. For an odd Maximum, the half used for the
        ' ticks and MidLb is rounded half to even, so 15 gives 8 and 9 gives 4.
        If (Microsoft.VisualBasic.Left(sender.text, 1) <> " ") And (sender.GetType.Name = "DomainUpDown") Then
            selIndex = sender.selectedindex
            ControlType = 0
            UpDown = sender
            TrackBarAddMus.Maximum = UpDown.Items.Count - 1
            TrackBarAddMus.Value = UpDown.Items.Count - 1 - UpDown.SelectedIndex
            TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
            MaxLb.Text = UpDown.Items.Item(0)
            MinLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum)
            MidLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum / 2)
            sender.text = " " & sender.text
        End If
        sender.forecolor = Color.Red
    End Sub

    ''' <summary>
    ''' Undoes EQ_GetFocus: the leading space comes off the text and the colour goes back.
    ''' </summary>
    Private Sub EQ_LostFocus(sender As Object, e As EventArgs)
        If (Microsoft.VisualBasic.Left(sender.text, 1) = " ") And (sender.GetType.Name = "DomainUpDown") Then
            sender.text = Mid(sender.text, 2)
        End If
        sender.forecolor = Color.Black
    End Sub

    ''' <summary>
    ''' On Enter, the typed text is put in upper case and the leading marker space is removed. It is
    ''' then cut at its first space, and its first letter is compared by binary StrComp with the
    ''' first letters of items 0 to 2. For example, " lpf 12" becomes "LPF" and matches the item
    ''' that starts with "L". A match needs that item's first letter in upper case; empty text or no
    ''' match shows the message and changes nothing.
    ''' </summary>
    Private Sub EQType_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim i As Integer
        Dim x_str As String
        Dim y_str
        Dim m_index As Integer
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            m_index = 0
            x_str = UCase(sender.Text)

            If (Microsoft.VisualBasic.Left(x_str, 1) = " ") Then x_str = Microsoft.VisualBasic.Right(x_str, x_str.Length - 1)
            Dim find As Integer
            find = InStr(x_str, " ")
            If (find <> 0) Then
                x_str = Microsoft.VisualBasic.Left(x_str, find - 1)
            End If
            For i = 0 To 2
                y_str = sender.Items(i)
                Dim Compare As Integer
                Compare = StrComp(Microsoft.VisualBasic.Left(x_str, 1), Microsoft.VisualBasic.Left(y_str, 1))
                If Compare = 0 Then
                    m_index = i
                    Exit For
                Else
                    If i = 2 And Compare <> 0 Then
                        MsgBox("请输入正确的Q值格式，首字母必须是p,l,h中的一个")
                        Exit Sub
                    End If
                End If
            Next
            sender.SelectedIndex = m_index
        End If
    End Sub

    ''' <summary>
    ''' Enter toggles the checkbox, the same as a click.
    ''' </summary>
    Private Sub EQBypass_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            sender.checked = Not sender.checked
        End If
    End Sub

    ''' <summary>
    ''' A Tag of 14 or more caps the value at 100, and a lower Tag caps it at 200; the Tag also
    ''' indexes TrabarArray. For example, with Tag 3, "250%" becomes 250, is cut to 200, and the
    ''' label reads "200%" before the bar is set. Only the upper limit is applied here.
    ''' </summary>
    Private Sub AmpLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Dim MaxValue As Integer
            Dim Lable_Value As Object
            Lable_Value = LCase(sender.Text)
            If Strings.Right(Lable_Value, 1) = "%" Then
                Lable_Value = Strings.Left(Lable_Value, Lable_Value.Length - 1)
            End If
            MaxValue = 0
            If sender.tag >= 14 Then
                MaxValue = 100
            Else
                MaxValue = 200
            End If
            If Lable_Value >= MaxValue Then
                Lable_Value = MaxValue
                sender.Text = MaxValue & "%"
            End If
            TrabarArray(sender.tag).Value = Lable_Value
        End If
    End Sub

    ''' <summary>
    ''' Enter on a delay list selects the item nearest the typed time, as "12.5" or "12.5ms".
    ''' </summary>
    Private Sub LimAttTime_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim minDiff, currentDiff As Double, minIndex As Integer
        Dim inputStr, s As String
        If e.KeyChar = Chr(13) Then
            minDiff = 100000
            minIndex = 0
            inputStr = Trim(LCase(sender.Text))
            If Microsoft.VisualBasic.Right(inputStr, 2) = "ms" Then
                inputStr = Microsoft.VisualBasic.Left(inputStr, inputStr.Length - 2)
            End If
            ' Because the test is <=, a tie goes to the later item. Input that is not a number
            ' fails at the subtraction on the first item, shows the message and leaves the
            ' selection as it was. For example, with items 10ms, 12ms and 15ms and input "13", the
            ' differences are 3, 1 and 2, so item 1 is chosen.
            For i = 0 To sender.Items.Count - 1
                ' Each item ends in the two-character unit "ms".
                s = Microsoft.VisualBasic.Left(sender.Items(i), sender.Items(i).Length - 2)
                Try
                    currentDiff = Math.Abs(inputStr - s)
                Catch ex As Exception
                    MsgBox("请输入正确的时间格式，如：12.5或12.5ms")
                    Exit Sub
                End Try
                If currentDiff <= minDiff Then
                    minDiff = currentDiff
                    minIndex = i
                End If
            Next
            sender.SelectedIndex = minIndex
        End If
    End Sub

    ''' <summary>
    ''' Values of 50 or more are replaced by N4 before the bar takes the text. Text that is not
    ''' numeric is rejected and cleared.
    ''' </summary>
    Private Sub MusicBassLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MusicBassLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(MusicBassLable.Text) Then
                If MusicBassLable.Text >= 50 Then MusicBassLable.Text = N4
                MusicBassTrabar.Value = MusicBassLable.Text
            Else
                MsgBox("请输入数字!")
                MusicBassLable.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The value is held to -5 through 5, and the bar is offset by 5, so its range is 0 to 10:
    ''' typing -3 sets the bar to 2.
    ''' </summary>
    Private Sub PitchShiftLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PitchShiftLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(PitchShiftLable.Text) Then
                If PitchShiftLable.Text >= 5 Then
                    PitchShiftLable.Text = 5
                ElseIf PitchShiftLable.Text <= -5 Then
                    PitchShiftLable.Text = -5
                End If
                PitchShift.Value = PitchShiftLable.Text + 5
            Else
                MsgBox("请输入数字!")
                PitchShiftLable.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Values of 100 or more become 100. Only the upper limit is applied before the bar takes the
    ''' value.
    ''' </summary>
    Private Sub MicEffVolLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicEffVolLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(MicEffVolLable.Text) Then
                If MicEffVolLable.Text >= 100 Then MicEffVolLable.Text = 100
                MicEffVol.Value = MicEffVolLable.Text
            Else
                MsgBox("请输入数字!")
                MicEffVolLable.Text = ""
            End If
        End If
    End Sub

    Private Sub Mic2EffVolLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Mic2EffVolLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(Mic2EffVolLable.Text) Then
                If Mic2EffVolLable.Text >= 100 Then Mic2EffVolLable.Text = 100
                Mic2EffVol.Value = Mic2EffVolLable.Text
            Else
                MsgBox("请输入数字!")
                Mic2EffVolLable.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A trailing "hz" is removed. A value of 0 sets the bar to 0 and leaves the text as typed. Any
    ''' other value picks the nearest of FreqTable entries 34 to 239, with a tie going to the higher
    ''' one; bar position i stands for entry i + 34, and the label is rewritten to that table value
    ''' with "Hz".
    ''' </summary>
    Private Sub MicHpfLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicHpfLable.KeyPress
        If e.KeyChar = Chr(13) Then

            Dim Lable_Value1 As String
            Dim Freq As Single, diff As Double
            Dim i, index As Integer
            Lable_Value1 = LCase(MicHpfLable.Text)

            If Strings.Right(Lable_Value1, 2) = "hz" Then
                Lable_Value1 = Strings.Left(Lable_Value1, Lable_Value1.Length - 2)
            End If
            If Lable_Value1 = 0 Then
                MicHpfTrabar.Value = 0
                Exit Sub
            End If

            diff = 100000
            index = 0


            For i = 0 To 205
                Freq = FreqTable(i + 34)
                Dim diff_tmp As Double = 0
                diff_tmp = Math.Abs(Lable_Value1 - Freq)
                If diff_tmp <= diff Then
                    diff = diff_tmp
                    index = i
                End If
            Next
            MicHpfTrabar.Value = index


            MicHpfLable.Text = FreqTable(index + 34) & "Hz"
        End If
    End Sub

    ''' <summary>
    ''' The same as MicHpfLable_KeyPress, for the second mic's high-pass bar and label.
    ''' </summary>
    Private Sub Mic2HpfLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Mic2HpfLable.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim Freq As Single, diff As Double
            Dim i, index As Integer
            Dim Lable_Value1 As String

            Lable_Value1 = LCase(Mic2HpfLable.Text)
            If Strings.Right(Lable_Value1, 2) = "hz" Then
                Lable_Value1 = Strings.Left(Lable_Value1, Lable_Value1.Length - 2)
            End If
            If Lable_Value1 = 0 Then
                Mic2HpfTrabar.Value = 0
                Exit Sub
            End If
            diff = 100000
            index = 0
            For i = 0 To 205
                Freq = FreqTable(i + 34)
                Dim diff_tmp As Double = 0
                diff_tmp = Math.Abs(Lable_Value1 - Freq)
                If diff_tmp <= diff Then
                    diff = diff_tmp
                    index = i
                End If
            Next
            Mic2HpfTrabar.Value = index

            Mic2HpfLable.Text = FreqTable(index + 34) & "Hz"
        End If
    End Sub

    ''' <summary>
    ''' The same as MusicBassLable_KeyPress, for the mic bass bar: 50 or more becomes N4, and text
    ''' that is not numeric is cleared.
    ''' </summary>
    Private Sub MicBassLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MicBassLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(MicBassLable.Text) Then
                If MicBassLable.Text >= 50 Then MicBassLable.Text = N4
                MicBassTrabar.Value = MicBassLable.Text
            Else
                MsgBox("请输入数字!")
                MicBassLable.Text = ""
            End If
        End If
    End Sub

End Class
