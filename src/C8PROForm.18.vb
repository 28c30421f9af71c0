Imports System.Threading

Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up and drives the editing form of one DSP model. Load fills the control lists in fixed
    ''' orders, gives each list its start value, attaches shared handlers, creates the preset folder
    ''' and registers F1 to F5 as global hotkeys. The tab handler turns the visible tab into
    ''' PageIndex and the per-page values (EQoffset, EQcnt, PointCnt, EQno, Limiteroffset). It then
    ''' replays that page's handlers with SendEnable off, so only the graphs change. The key
    ''' handlers read typed text on Enter and move the matching list item or slider. EQ_GetFocus and
    ''' EQ_LostFocus share UpDown, selIndex and TrackBarAddMus to bind one slider to whichever list
    ''' has focus.
    ''' </summary>
    Dim StartPreset As Byte
    Dim Uart_OK As Boolean
    Dim ControlType As Byte
    Dim ButtonAddOrMus As Byte
    Dim Limiteroffset As Byte
    Dim FirNo As Integer
    Const PI As Double = 3.1415926535897931
    Const N As Integer = 960000
    Public la As Object = 3
    ''' <summary>
    ''' Windows message number of WM_HOTKEY, which Windows posts to the form's window when one of
    ''' the keys registered in Load is pressed.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312
    Public MouseDragTimer_cnt As Integer = 0

    ' Work-mode-0 bases of the output mix blocks; work mode 1 keeps each value one byte higher
    ' (357, 440, 506, 584).
    Const MainOffset As Integer = 356
    Const SubOffset As Integer = 439
    Const CenOffset As Integer = 505
    Const SurOffset As Integer = 583
    Const SysOffset As Integer = 667   '工作模式
    Const RecOffset As Integer = 680   '录音音量
    Const OtherOffset As Integer = 708 '用户密码
    Const N2 As Integer = &HE8

    ' Tab page of each PageIndex: 0 Music, 1 Mic1, 2 Echo, 3 Main, 4 Cen, 5 Sub, 6 Sur, 7 Mic2,
    ' 8 Rev, 9 Rec.
    Dim EQcntTbl() As Integer = {7, 15, 3, 7, 7, 5, 7, 15, 3, 3}
    ''' <summary>
    ''' Both tables are indexed by PageIndex. EQcntTbl gives the number of EQ bands read from
    ''' EQoffset on, and PointCntTbl gives the number of H rows the tab handler clears; for Mic1
    ''' (PageIndex 1) that is 15 bands and 16 rows.
    ''' </summary>
    Dim PointCntTbl() As Integer = {8, 16, 5, 8, 8, 7, 8, 16, 5, 3}

    ''' <summary>
    ''' The Init calls come before the lists are filled. The lists keep fixed orders because the
    ''' loops below pair them by index and the tab handler reads the limiter lists by Limiteroffset.
    ''' </summary>
    Private Sub C8PROForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitBypassArray()
        InitFreqArray()
        InitGainArray()
        InitEQ_QArray()
        InitEQ_TypeArray()
        InitAmpArray()
        InitDelayArray()

        PicArray.AddRange(New PictureBox() {MusicPic, MicPic, EffectPic, MainPic, CenPic, SubPic, SurPic, Mic2Pic, RevPic, RecPic})
        LimPicArray.AddRange(New PictureBox() {MicLimiterPic, MainLimiterPic, CenLimiterPic, SubLimiterPic, SurLimiterPic, Mic2LimiterPic})
        BypassEQArray.AddRange(New Button() {MusicBypassEQ, MicBypassEQ, EffectBypassEQ, MainBypassEQ, CenBypassEQ, SubBypassEQ, SurBypassEQ, Mic2BypassEQ, RevEQBypass, RecBypassEQ})
        ResetEQArray.AddRange(New Button() {MusicResetEQ, MicResetEQ, EffectResetEQ, MainResetEQ, CenResetEQ, SubResetEQ1, SurResetEQ, Mic2ResetEQ, RevEQReset, RecResetEQ})
        WorkModeArray.AddRange(New ComboBox() {MusicWorkMode, MainWorkMode, CenWorkMode, SubWorkMode, SurWorkMode})
        ' The five limiter lists share one order, Mic, Cen, Main, Sur, Sub, Mic2, which is the
        ' Limiteroffset order the tab handler derives from LimPages.
        LimiterThredholdArray.AddRange(New DomainUpDown() {MicThreshold, CenThrehold, MainThrehold, SurThrehold, SubThrehold, Mic2Threshold})
        LimiterAttTimeArray.AddRange(New DomainUpDown() {MicAttTime, CenAttTime, MainAttTime, SurAttTime, SubAttTime, Mic2AttTime})
        LimiterDecTimeArray.AddRange(New DomainUpDown() {MicDecTime, CenDecayTime, MainDecayTIme, SurDecayTime, SubDecayTime, Mic2DecTime})
        LimiterRatioTimeArray.AddRange(New DomainUpDown() {MicRatio, CenRatio, MainRatio, SurRatio, SubRatio, Mic2Ratio})
        LimiterKneeTimeArray.AddRange(New DomainUpDown() {MicKnee, CenKneeGain, MainKneeGain, SurKneeGain, SubKneeGain, Mic2Knee})

        ' The loop runs over PicArray's ten entries and indexes BypassEQArray and ResetEQArray
        ' with the same i, so all three lists must keep the same length and order.
        For i As Integer = 0 To PicArray.Count - 1
            Dim pic As PictureBox = PicArray(i)
            AddHandler pic.MouseDown, AddressOf Pic_MouseDown
            AddHandler pic.MouseMove, AddressOf Pic_MouseMove
            AddHandler pic.MouseUp, AddressOf Pic_MouseUp
            ' Tag holds the button's PageIndex (0 Music to 9 Rec), so one Click handler can serve
            ' all ten bypass buttons and one all ten reset buttons.
            CType(BypassEQArray(i), Button).Tag = i
            CType(ResetEQArray(i), Button).Tag = i
            AddHandler CType(BypassEQArray(i), Button).Click, AddressOf BypassEQ_Click
            AddHandler CType(ResetEQArray(i), Button).Click, AddressOf ResetEQ_Click
        Next
        For Each pic As PictureBox In LimPicArray
            AddHandler pic.MouseDown, AddressOf limPic_MouseDown
            AddHandler pic.MouseMove, AddressOf limPic_MouseMove
            AddHandler pic.MouseUp, AddressOf limPic_MouseUp
        Next
        For i As Integer = 0 To LimiterThredholdArray.Count - 1
            For Each tb As DomainUpDown In {LimiterThredholdArray(i), LimiterAttTimeArray(i), LimiterDecTimeArray(i), LimiterRatioTimeArray(i), LimiterKneeTimeArray(i)}
                ' The first item is selected before the handler is attached, so this start-up
                ' selection does not call Limiter_Changed.
                tb.SelectedIndex = 0
                AddHandler tb.SelectedItemChanged, AddressOf Limiter_Changed
            Next
        Next
        ' The lists the designer fills start at their first item, the high-pass filters at their
        ' last (bypass), until the unit's image is loaded.
        For Each ud As DomainUpDown In {EchoRepeatL, EchoRepeatR, EchoDelayL, EchoDelayR, EchoPreDelayL, EchoPreDelayR, RevPreDelay, RevTime, EchoLpf, RevLpf, SubLpf}
            ' These start values, like the high-pass and combo ones below, are set before the
            ' change handlers further down are attached, so none of those handlers is run by them.
            ud.SelectedIndex = 0
        Next
        For Each ud As DomainUpDown In {EchoHpf, RevHpf, MusicHpf, MainHpf, CenHpf, SurHpf, SubHpf, RecHpf}
            ud.SelectedIndex = ud.Items.Count - 1
        Next
        For Each cb As ComboBox In {FeedBack, FeedBack2, MusicInputGain, MusicHpfSlope, MainHpfSlope, CenHpfSlope, SurHpfSlope, RecHpfSlope, SubHpfSlope, SubLpfSlope, SubHpfQ, SubLpfQ, MusicWorkMode, MainWorkMode, CenWorkMode, SubWorkMode, SurWorkMode}
            cb.SelectedIndex = 0
        Next
        For Each cb As ComboBox In WorkModeArray
            AddHandler cb.SelectedIndexChanged, AddressOf WorkMode_SelectedIndexChanged
        Next

        AddHandler EchoHpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler EchoLpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler RevHpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        AddHandler RevLpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        AddHandler MusicHpf.SelectedItemChanged, AddressOf MusicHpf_SelectedItemChanged
        AddHandler MusicHpfSlope.SelectedIndexChanged, AddressOf MusicHpf_SelectedItemChanged
        AddHandler MainHpf.SelectedItemChanged, AddressOf MainHpf_SelectedItemChanged
        AddHandler MainHpfSlope.SelectedIndexChanged, AddressOf MainHpf_SelectedItemChanged
        AddHandler CenHpf.SelectedItemChanged, AddressOf CenHpf_SelectedItemChanged
        AddHandler CenHpfSlope.SelectedIndexChanged, AddressOf CenHpf_SelectedItemChanged
        AddHandler SubHpf.SelectedItemChanged, AddressOf SubHLpf_SelectedItemChanged
        AddHandler SubLpf.SelectedItemChanged, AddressOf SubHLpf_SelectedItemChanged
        For Each cb As ComboBox In {SubHpfSlope, SubHpfQ, SubLpfSlope, SubLpfQ}
            AddHandler cb.SelectedIndexChanged, AddressOf SubHLpf_SelectedItemChanged
        Next
        AddHandler SurHpf.SelectedItemChanged, AddressOf surHpf_SelectedItemChanged
        AddHandler SurHpfSlope.SelectedIndexChanged, AddressOf surHpf_SelectedItemChanged

        ' Only these eleven panels get FlowPicProcess; controls inside them are not wired, so a
        ' click that lands on a child control raises nothing here.
        For Each p As Panel In {Music2, Panel3, Panel4, Panel5, Panel6, Panel7, Panel8, Main2, Sur2, Rec1, Rec2}
            AddHandler p.Click, AddressOf FlowPicProcess
        Next
        AddHandler EchoRepeatL.KeyPress, AddressOf EchoRepeat_KeyPress
        AddHandler EchoRepeatR.KeyPress, AddressOf EchoRepeat_KeyPress
        AddHandler MouseDragTimer.Elapsed, AddressOf MouseDragTimer_Tick

        ' CreateDirectory makes any missing parent folders and does nothing when the folder
        ' exists, so it runs on every start and comes before ListViewShow.
        IO.Directory.CreateDirectory(DefaultPath)
        ListViewShow()

        ' The EQ and limiter handles are 10x10 boxes around the points the code moves.
        For i As Integer = 0 To Rect.Length - 1
            ' Every element of Rect gets the size, whatever its length; LimRect sets only its
            ' first two.
            Rect(i).Size = New Size(10, 10)
        Next
        LimRect(0).Size = New Size(10, 10)
        LimRect(1).Size = New Size(10, 10)

        ' F1-F5: ids 0-4 of WndProc.
        For i As Integer = 0 To 4
            ' Modifier 0 registers the bare key, so F1 to F5 pressed in any window arrive here as
            ' WM_HOTKEY with wParam 0 to 4 while registered; Keys.F1 + i works because F1 to F5
            ' have consecutive key codes.
            RegisterHotKey(Me.Handle, i, 0, Keys.F1 + i)
        Next
    End Sub

    ''' <summary>
    ''' Maps the tab shown to PageIndex and that page's EQ and limiter tables, then redraws the
    ''' page's curves from its own controls; nothing is sent to the unit.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Table.SelectedIndexChanged
        ' The position of a tab in Pages is its PageIndex.
        Dim Pages() As TabPage = {Music, Mic1, Echo, MainOut, CenOut, SubOut, SurOut, MIC22, Rev, TabPage1}
        ' LimPages lists the PageIndex of each limiter in Limiteroffset order. For example,
        ' PageIndex 3 (Main) sits at position 2, so Limiteroffset becomes 2; a page not in the
        ' list keeps the previous Limiteroffset.
        Dim LimPages() As Byte = {1, 4, 3, 6, 5, 7}
        ' Array.IndexOf on the selected tab makes the order of tabs in the control irrelevant. A
        ' tab not in Pages gives -1, which Math.Max turns into 0, so such a tab rebuilds the Music
        ' page.
        PageIndex = Math.Max(Array.IndexOf(Pages, Table.SelectedTab), 0)
        EQoffset = EQoffsetTbl(PageIndex)
        EQcnt = EQcntTbl(PageIndex)
        PointCnt = PointCntTbl(PageIndex)
        ' EQno is taken from the page's own entry in EQnoTbl instead of being kept from the last
        ' page.
        EQno = EQnoTbl(PageIndex)
        If Array.IndexOf(LimPages, PageIndex) >= 0 Then Limiteroffset = Array.IndexOf(LimPages, PageIndex)
        ' Until Load has filled PicArray, the tab event only sets the page variables above and
        ' draws nothing.
        If PicArray.Count = 0 Then Exit Sub

        ' The handlers replayed below are the same ones Load attached to the controls. Restoring
        ' the saved value instead of True keeps sending off if it was already off.
        Dim SendEnableOld As Boolean = SendEnable
        SendEnable = False
        ' The first PointCnt rows of H, 420 columns each, are zeroed before this page's handlers
        ' run, so values left by the previous page are not carried into this one.
        For i = 0 To PointCnt - 1
            For j = 0 To 419
                H(i, j) = 0
            Next
        Next
        ' Each band from EQoffset to EQoffset + EQcnt - 1 is replayed through EQ_Changed with e as
        ' Nothing, so these handlers must not read e. A band's bypass handler runs only when its
        ' box is checked.
        For i = 0 To EQcnt - 1
            EQ_Changed(FreqArray(i + EQoffset), Nothing)
            If CType(BypassArray(i + EQoffset), CheckBox).Checked Then EQBypass_Changed(BypassArray(i + EQoffset), Nothing)
        Next
        ' Each page replays its own filter handlers; PageIndex 9 (Rec) has none here.
        Select Case PageIndex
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
        ' The current limiter's threshold list is passed as the sender, as if its value had just
        ' changed.
        If Array.IndexOf(LimPages, PageIndex) >= 0 Then Limiter_Changed(LimiterThredholdArray(Limiteroffset), Nothing)
        ' DrawFreqResponse runs once, after every band and filter of the page has been replayed.
        DrawFreqResponse()
        SendEnable = SendEnableOld
    End Sub

    ''' <summary>
    ''' Unlike EQ_GetFocus, this does not check the control type. Any sender whose text starts with
    ''' a space loses that one character, and the colour is reset either way.
    ''' </summary>
    Private Sub EQ_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' Takes back the leading space EQ_GetFocus put before the text.
        If Microsoft.VisualBasic.Left(sender.text, 1) = " " Then
            sender.text = Microsoft.VisualBasic.Right(sender.text, sender.text.Length - 1)
        End If
        sender.forecolor = Color.Black
    End Sub

    ''' <summary>
    ''' On Enter, the typed delay (e.g. "12.5" or "12.5ms") selects the nearest item.
    ''' </summary>
    Private Sub LimAttTime_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The text is trimmed and lower-cased, then a trailing "ms" is cut. Every item loses its
        ' last two characters and the one with the smallest absolute difference wins. With <= a
        ' tie goes to the later item, so with items "10ms" and "20ms" an input of "15" selects
        ' index 1.
        If e.KeyChar = ChrW(13) Then
            Dim Min As Double = 100000, MinIndex As Integer = 0
            Dim StrTest As String = LCase(Trim(sender.Text))
            If Strings.Right(StrTest, 2) = "ms" Then
                StrTest = Strings.Left(StrTest, StrTest.Length - 2)
            End If
            For i = 0 To sender.Items.Count - 1
                Dim StrB As String = Strings.Left(sender.Items(i), sender.Items(i).Length - 2)
                Dim Dif As Double = 0
                ' The subtraction converts both strings to Double. Text that does not convert,
                ' such as an empty box, throws, and the catch shows the message and leaves the
                ' selection unchanged.
                Try
                    Dif = Math.Abs(StrTest - StrB)
                Catch ex As Exception
                    MsgBox("请输入正确的延时格式，如：12.5或12.5ms")
                    Exit Sub
                End Try
                If Dif <= Min Then
                    Min = Dif
                    MinIndex = i
                End If
            Next
            sender.SelectedIndex = MinIndex
        End If
    End Sub

    ''' <summary>
    ''' For example, tag 3 and "250%" give 250, which is at least 200, so the slider goes to 200 and
    ''' the text becomes "200%". "150" with the same tag is below the cap and the text stays as
    ''' typed.
    ''' </summary>
    Private Sub AmpLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Dim MaxValue As Integer
            Dim Lable_Value As Object
            Lable_Value = LCase(sender.Text)
            ' LCase has already run, so a trailing "%" is removed and "150" and "150%" are read
            ' the same way.
            If Strings.Right(Lable_Value, 1) = "%" Then
                Lable_Value = Strings.Left(Lable_Value, Lable_Value.Length - 1)
            End If
            MaxValue = 0
            ' The tag both picks the limit and indexes TrabarArray. Tags of 14 and up are capped
            ' at 100%, lower tags at 200%.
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
    ''' Enter upper-cases the text, drops one leading space (the mark EQ_GetFocus adds) and keeps
    ''' only the part before the next space, so " peak x" is reduced to "PEAK" and its "P" is
    ''' matched. With no match among the first three items the message appears and SelectedIndex
    ''' stays as it was.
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
            ' Only the first letter is compared, and only against the first three items. StrComp
            ' is binary here, so the item text must begin in upper case.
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

    Private Sub EQBypass_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar = ChrW(Keys.Enter)) Then
            ' Enter toggles the box rather than setting it.
            sender.checked = Not sender.checked
        End If
    End Sub

    ''' <summary>
    ''' Binds the focused list to TrackBarAddMus. UpDown, selIndex and ControlType 0 record which
    ''' control the slider now drives, and MaxLb, MinLb and MidLb show its first, last and middle
    ''' items. UpDown must refer to a control before the first call.
    ''' </summary>
    Private Sub EQ_GetFocus(sender As Object, e As EventArgs)
        ' This check looks at the previously attached UpDown, not at the sender.
        If (UpDown.SelectedIndex() = -1) Then
            Exit Sub
        End If
        ' A leading space marks a control already bound to the slider, which stops the prefix
        ' being added again on each focus.
        If (Microsoft.VisualBasic.Left(sender.text, 1) <> " ") And (sender.GetType.Name = "DomainUpDown") Then
            selIndex = sender.selectedindex
            ControlType = 0
            UpDown = sender
            TrackBarAddMus.Maximum = UpDown.Items.Count - 1
            ' The slider is inverted so that item 0 sits at the top. With 31 items and index 5
            ' selected, Maximum is 30 and Value is 25.
            TrackBarAddMus.Value = UpDown.Items.Count - 1 - UpDown.SelectedIndex
            ' The tick step is half the range, converted to Integer with the same rounding: 30
            ' items give Maximum 29, then 14.5, and a tick every 14.
            TrackBarAddMus.TickFrequency = TrackBarAddMus.Maximum / 2
            MaxLb.Text = UpDown.Items.Item(0)
            MinLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum)
            ' Maximum / 2 is a Double that is rounded to even on conversion, so 5 items give index
            ' 2 and 8 items give 3.5, which becomes 4.
            MidLb.Text = UpDown.Items.Item(TrackBarAddMus.Maximum / 2)
            sender.text = " " & sender.text
        End If
        sender.forecolor = Color.Red
    End Sub

    ''' <summary>
    ''' Numeric text is checked only against the upper limit: 50 or more is replaced by N4 before
    ''' the text is converted to the slider value. Other text brings up a request for a number and
    ''' clears the box.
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
    ''' Decimals pass IsNumeric: "2.6" plus 5 gives 7.6, which rounds to 8 when stored in the
    ''' Integer Value, while the text keeps "2.6".
    ''' </summary>
    Private Sub PitchShiftLable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PitchShiftLable.KeyPress
        If e.KeyChar = Chr(13) Then
            If IsNumeric(PitchShiftLable.Text) Then
                If PitchShiftLable.Text >= 5 Then
                    PitchShiftLable.Text = 5
                ElseIf PitchShiftLable.Text <= -5 Then
                    PitchShiftLable.Text = -5
                End If
                ' The slider runs from 0 to 10 while the text runs from -5 to 5, so the text is
                ' offset by 5. For example, -3 moves the slider to 2.
                PitchShift.Value = PitchShiftLable.Text + 5
            Else
                MsgBox("请输入数字!")
                PitchShiftLable.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Values of 100 or more are written back as "100", so the label shows the cap the slider
    ''' receives; lower values go to the slider unchanged.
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

    ''' <summary>
    ''' Same rule as MicEffVolLable_KeyPress, applied to Mic2EffVol.
    ''' </summary>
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
    ''' Matches the typed frequency to the nearest of the 206 table entries the slider can show and
    ''' moves MicHpfTrabar to that position.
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
            ' An input of 0 (or "0Hz") puts the slider at 0 and leaves the typed text as it is,
            ' without a table lookup.
            If Lable_Value1 = 0 Then
                MicHpfTrabar.Value = 0
                Exit Sub
            End If

            diff = 100000
            index = 0


            ' Slider position i stands for FreqTable(i + 34), so only entries 34 to 239 (206
            ' values) can be matched. Position 0 is FreqTable(34).
            For i = 0 To 205
                Freq = FreqTable(i + 34)
                Dim diff_tmp As Double = 0
                diff_tmp = Math.Abs(Lable_Value1 - Freq)
                ' Using <= means that on a tie the later, higher table entry wins.
                If diff_tmp <= diff Then
                    diff = diff_tmp
                    index = i
                End If
            Next
            MicHpfTrabar.Value = index


            ' The text is rewritten to the matched table value so that the label and slider agree.
            MicHpfLable.Text = FreqTable(index + 34) & "Hz"
        End If
    End Sub

    ''' <summary>
    ''' Works like MicHpfLable_KeyPress. It strips "hz" and sends 0 straight to position 0; any
    ''' other value searches entries 34 to 239, with ties going to the higher entry.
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
            ' Same mapping as the first microphone: position i stands for FreqTable(i + 34).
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
    ''' Same rule as the music bass box: 50 or more becomes N4, and non-numeric text is cleared
    ''' after the message.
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
