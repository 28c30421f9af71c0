' Builds the form's indexed control lists at startup: EQ type selectors, volume text boxes with
' their track bars, and speaker delay selectors. Each list is filled in a fixed order, and each
' control then gets its items, tab order and shared event handlers. Each control's Tag records its
' position, so shared handlers such as EQ_Changed, AmpLable_KeyPress and Delay_Changed can tell
' which control raised an event. Because of this, the order of the Add calls is part of the
' contract, and moving or inserting a control shifts every later index.
Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

#Region "InitEQ_TypeArray"
    ''' <summary>
    ''' Fills TypeArray with 69 selectors in nine groups of 7, 15, 3, 7, 7, 5, 7, 15 and 3 bands. It
    ''' then gives each selector the choices PEQ, LS and HS, and sets its Tag to its band number
    ''' within its own group.
    ''' </summary>
    Public Sub InitEQ_TypeArray()
        TypeArray.Add(MusicTypeEQ1)
        TypeArray.Add(MusicTypeEQ2)
        TypeArray.Add(MusicTypeEQ3)
        TypeArray.Add(MusicTypeEQ4)
        TypeArray.Add(MusicTypeEQ5)
        TypeArray.Add(MusicTypeEQ6)
        TypeArray.Add(MusicTypeEQ7)

        TypeArray.Add(MicTypeEQ1)
        TypeArray.Add(MicTypeEQ2)
        TypeArray.Add(MicTypeEQ3)
        TypeArray.Add(MicTypeEQ4)
        TypeArray.Add(MicTypeEQ5)
        TypeArray.Add(MicTypeEQ6)
        TypeArray.Add(MicTypeEQ7)
        TypeArray.Add(MicTypeEQ8)
        TypeArray.Add(MicTypeEQ9)
        TypeArray.Add(MicTypeEQ10)
        TypeArray.Add(MicTypeEQ11)
        TypeArray.Add(MicTypeEQ12)
        TypeArray.Add(MicTypeEQ13)
        TypeArray.Add(MicTypeEQ14)
        TypeArray.Add(MicTypeEQ15)

        TypeArray.Add(EffectTypeEQ1)
        TypeArray.Add(EffectTypeEQ2)
        TypeArray.Add(EffectTypeEQ3)

        TypeArray.Add(MainTypeEQ1)
        TypeArray.Add(MainTypeEQ2)
        TypeArray.Add(MainTypeEQ3)
        TypeArray.Add(MainTypeEQ4)
        TypeArray.Add(MainTypeEQ5)
        TypeArray.Add(MainTypeEQ6)
        TypeArray.Add(MainTypeEQ7)

        TypeArray.Add(CenTypeEQ1)
        TypeArray.Add(CenTypeEQ2)
        TypeArray.Add(CenTypeEQ3)
        TypeArray.Add(CenTypeEQ4)
        TypeArray.Add(CenTypeEQ5)
        TypeArray.Add(CenTypeEQ6)
        TypeArray.Add(CenTypeEQ7)

        TypeArray.Add(SubTypeEQ1)
        TypeArray.Add(SubTypeEQ2)
        TypeArray.Add(SubTypeEQ3)
        TypeArray.Add(SubTypeEQ4)
        TypeArray.Add(SubTypeEQ5)

        TypeArray.Add(SurTypeEQ1)
        TypeArray.Add(SurTypeEQ2)
        TypeArray.Add(SurTypeEQ3)
        TypeArray.Add(SurTypeEQ4)
        TypeArray.Add(SurTypeEQ5)
        TypeArray.Add(SurTypeEQ6)
        TypeArray.Add(SurTypeEQ7)

        TypeArray.Add(Mic2TypeEQ1)
        TypeArray.Add(Mic2TypeEQ2)
        TypeArray.Add(Mic2TypeEQ3)
        TypeArray.Add(Mic2TypeEQ4)
        TypeArray.Add(Mic2TypeEQ5)
        TypeArray.Add(Mic2TypeEQ6)
        TypeArray.Add(Mic2TypeEQ7)
        TypeArray.Add(Mic2TypeEQ8)
        TypeArray.Add(Mic2TypeEQ9)
        TypeArray.Add(Mic2TypeEQ10)
        TypeArray.Add(Mic2TypeEQ11)
        TypeArray.Add(Mic2TypeEQ12)
        TypeArray.Add(Mic2TypeEQ13)
        TypeArray.Add(Mic2TypeEQ14)
        TypeArray.Add(Mic2TypeEQ15)

        TypeArray.Add(RevTypeEQ1)
        TypeArray.Add(RevTypeEQ2)
        TypeArray.Add(RevTypeEQ3)

        ' Each selector has its three items inserted before SelectedIndex is set, so index 0 shows
        ' PEQ.
        For i = 0 To TypeArray.Count - 1
            Dim DUD As DomainUpDown = TypeArray.Item(i)
            DUD.Items.Insert(0, "PEQ")
            DUD.Items.Insert(1, "LS")
            DUD.Items.Insert(2, "HS")
            DUD.SelectedIndex = 0
            ' Spaces selectors five tab stops apart, so i=0 gets 3, i=1 gets 8 and i=2 gets 13.
            DUD.TabIndex = 5 * i + 3
            DUD.TextAlign = HorizontalAlignment.Center
            ' Handlers are attached after the default selection is made, so selecting PEQ here
            ' does not run EQ_Changed during setup.
            AddHandler DUD.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler DUD.KeyPress, AddressOf EQType_KeyPress
            AddHandler DUD.GotFocus, AddressOf EQ_GetFocus
            AddHandler DUD.LostFocus, AddressOf EQ_LostFocus
            HelpTool.SetToolTip(DUD, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")

            ' Each branch subtracts the sizes of the earlier groups to find the band index within
            ' the current group. For example, i=25 is below 32 and lands in the fourth group,
            ' giving 25-7-15-3=0. Likewise, i=68 is at least 66 and reaches Else, giving 2. These
            ' bounds must match the group sizes in the Add calls above.
            If i < 7 Then
                DUD.Tag = i
            ElseIf i < 7 + 15 Then
                DUD.Tag = i - 7
            ElseIf i < 7 + 15 + 3 Then
                DUD.Tag = i - 7 - 15
            ElseIf i < 7 + 15 + 3 + 7 Then
                DUD.Tag = i - 7 - 15 - 3
            ElseIf i < 7 + 15 + 3 + 7 + 7 Then
                DUD.Tag = i - 7 - 15 - 3 - 7
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 Then
                DUD.Tag = i - 7 - 15 - 3 - 7 - 7
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 Then
                DUD.Tag = i - 7 - 15 - 3 - 7 - 7 - 5
            ElseIf i < 7 + 15 + 3 + 7 + 7 + 5 + 7 + 15 Then
                DUD.Tag = i - 7 - 15 - 3 - 7 - 7 - 5 - 7
            Else
                DUD.Tag = i - 7 - 15 - 3 - 7 - 7 - 5 - 7 - 15
            End If

        Next

    End Sub

    ''' <summary>
    ''' Registers 18 volume text boxes and 18 track bars in the same order, so text box i and track
    ''' bar i share Tag i. For example, SurMicVolLable and SurMicVolTrabar both get 5.
    ''' </summary>
    Public Sub InitAmpArray()
        AmpArray.Add(MainMusicVolLable)
        AmpArray.Add(MainMicVolLable)
        AmpArray.Add(MainEchoVolLable)
        AmpArray.Add(MainRevVolLable)

        AmpArray.Add(SurMusicVolLable)
        AmpArray.Add(SurMicVolLable)
        AmpArray.Add(SurEchoVolLable)
        AmpArray.Add(SurRevVolLable)

        AmpArray.Add(CenMusicVolLable)
        AmpArray.Add(CenMicVolLable)
        AmpArray.Add(CenEchoVolLable)
        AmpArray.Add(CenRevVolLable)

        AmpArray.Add(SubMusicVolLable)
        AmpArray.Add(SubMicVolLable)

        AmpArray.Add(EchoVolLable)
        AmpArray.Add(RevVolLable)

        AmpArray.Add(EchoDirectVolLable)
        AmpArray.Add(RevDirectVolLable)
        For i = 0 To AmpArray.Count - 1
            ' Every entry must be a TextBox; any other control makes this conversion fail at run
            ' time.
            Dim AmpTxt As TextBox = AmpArray.Item(i)
            AmpTxt.Tag = i
            AddHandler AmpTxt.GotFocus, AddressOf EQ_GetFocus
            AddHandler AmpTxt.LostFocus, AddressOf EQ_LostFocus
            AddHandler AmpTxt.KeyPress, AddressOf AmpLable_KeyPress
        Next

        '固定Index参数，在执行console和matrix时能辨识
        TrabarArray.Add(MainMusicVolTrabar)
        TrabarArray.Add(MainMicVolTrabar)
        TrabarArray.Add(MainEchoVolTrabar)
        TrabarArray.Add(MainRevVolTrabar)

        TrabarArray.Add(SurMusicVolTrabar)
        TrabarArray.Add(SurMicVolTrabar)
        TrabarArray.Add(SurEchoVolTrabar)
        TrabarArray.Add(SurRevVolTrabar)

        TrabarArray.Add(CenMusicVolTrabar)
        TrabarArray.Add(CenMicVolTrabar)
        TrabarArray.Add(CenEchoVolTrabar)
        TrabarArray.Add(CenRevVolTrabar)

        TrabarArray.Add(SubMusicVolTrabar)
        TrabarArray.Add(SubMicVolTrabar)

        TrabarArray.Add(EchoVolTrabar)
        TrabarArray.Add(RevVolTrabar)

        TrabarArray.Add(EchoDirectVolTrabar)
        TrabarArray.Add(RevDirectVolTrabar)
        ' Only the track bars in TrabarArray get a position Tag here. The extra track bars below
        ' share AllTrabar_GetFocus but are given no Tag in this method.
        For i = 0 To TrabarArray.Count - 1
            Dim Trabar As TrackBar = TrabarArray.Item(i)
            Trabar.Tag = i
            AddHandler Trabar.GotFocus, AddressOf AllTrabar_GetFocus
        Next

        ' All of these controls get the same TabIndex of 20, so it does not order them against
        ' each other.
        MusicVolTrack.TabIndex = 20
        MicVolTrack.TabIndex = 20
        EffectVolTrack.TabIndex = 20
        MusicStVolTb.TabIndex = 20
        MicStVolTb.TabIndex = 20
        EffectStVolTb.TabIndex = 20
        MusicMaxVolTb.TabIndex = 20
        MicMaxVolTb.TabIndex = 20
        EffectMaxVolTb.TabIndex = 20
        AddHandler MusicVolTrack.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler MicVolTrack.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler EffectVolTrack.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler MusicStVolTb.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler MicStVolTb.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler EffectStVolTb.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler MusicMaxVolTb.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler MicMaxVolTb.GotFocus, AddressOf AllTrabar_GetFocus
        AddHandler EffectMaxVolTb.GotFocus, AddressOf AllTrabar_GetFocus

        MicBassTrabar.TabIndex = 20
        AddHandler MicBassTrabar.GotFocus, AddressOf AllTrabar_GetFocus
        MicHpfTrabar.TabIndex = 30
        AddHandler MicHpfTrabar.GotFocus, AddressOf AllTrabar_GetFocus

    End Sub

    ''' <summary>
    ''' Registers the six delay selectors with Tags 0 to 5 in the order main left, main right,
    ''' centre, sub, surround left, surround right.
    ''' </summary>
    Public Sub InitDelayArray()
        DelayArray.Add(MainDelayL)
        DelayArray.Add(MainDelayR)
        DelayArray.Add(CenDelay)
        DelayArray.Add(SubDelay)
        DelayArray.Add(SurDelayL)
        DelayArray.Add(SurDelayR)

        For i = 0 To DelayArray.Count - 1
            Dim DU As DomainUpDown = DelayArray.Item(i)
            Dim p As Integer
            DU.Tag = i
            AddHandler DU.GotFocus, AddressOf EQ_GetFocus
            AddHandler DU.LostFocus, AddressOf EQ_LostFocus
            AddHandler DU.KeyPress, AddressOf LimAttTime_KeyPress
            ' Counting p down while inserting at 1000-p fills 1001 items in descending order.
            ' Index k shows (1000-k)*0.1 ms, so index 0 shows 100ms, index 990 shows 1ms and index
            ' 1000 shows 0ms.
            For p = 1000 To 0 Step -1
                DU.Items.Insert(1000 - p, p * 0.1 & "ms")
                DU.TextAlign = HorizontalAlignment.Center
            Next
            ' Index 1000 is the last item, so every delay starts at 0ms.
            DU.SelectedIndex = 1000
            ' Delay_Changed is attached only after the starting value is set, so the initial
            ' selection does not send a delay change.
            AddHandler DU.SelectedItemChanged, AddressOf Delay_Changed

            AddHandler DU.GotFocus, AddressOf EQ_GetFocus
            AddHandler DU.LostFocus, AddressOf EQ_LostFocus

        Next
    End Sub
#End Region
End Class
