' Groups the form's equalizer, level and delay controls into shared lists so that one set of
' handlers serves every control in a list, and it tells the controls apart by their Tag values.
' InitEQ_TypeArray fills TypeArray with the filter-type spinners, gives each the PEQ/LS/HS choices
' and tags it with its band number inside its own group. InitAmpArray fills the level text boxes
' and track bars in matching order and tags each with its list position; it also sets tab order
' and focus handlers on the remaining volume bars. InitDelayArray fills six delay spinners with
' 1001 entries in 0.1 ms steps. Each method appends to its list and attaches handlers, so running
' one a second time would add every control again and attach every handler twice.
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three master volume bars are not added to TrabarArray; InitAmpArray gives them only a
    ''' tab position and the shared focus handler, and leaves their Tag unset.
    ''' </summary>
    Friend WithEvents MusicVolTrack As System.Windows.Forms.TrackBar
    Friend WithEvents MicVolTrack As System.Windows.Forms.TrackBar
    Friend WithEvents EffectVolTrack As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' Eight of the fifteen mic filter-type spinners; in TypeArray they sit at positions 14 to 21
    ''' and receive Tags 7 to 14.
    ''' </summary>
    Friend WithEvents MicTypeEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicTypeEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicTypeEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicTypeEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicTypeEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicTypeEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicTypeEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicTypeEQ9 As System.Windows.Forms.DomainUpDown

    ''' <summary>
    ''' The order of the Add calls is what the Tag ranges below depend on: groups of 7, 15, 3, 7, 7,
    ''' 5, 7, 15, 3 and 3 spinners, 72 in all, at positions 0 to 71.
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
        TypeArray.Add(RecTypeEQ1)
        TypeArray.Add(RecTypeEQ2)
        TypeArray.Add(RecTypeEQ3)
        For i As Integer = 0 To TypeArray.Count - 1 Step 1
            Dim k As DomainUpDown = TypeArray.Item(i)
            ' The three choices go in at positions 0, 1 and 2, so index 0 always means PEQ, 1
            ' means LS and 2 means HS.
            Call k.Items.Insert(0, "PEQ")
            Call k.Items.Insert(1, "LS")
            Call k.Items.Insert(2, "HS")
            ' The default selection is set before EQ_Changed is attached, so setting it does not
            ' reach that handler.
            k.SelectedIndex = 0
            ' Tab stops are spaced five apart, starting at 3: position 0 gets 3, position 1 gets 8
            ' and position 71 gets 358.
            k.TabIndex = (5 * i + 3)
            k.TextAlign = HorizontalAlignment.Center
            AddHandler k.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler k.KeyPress, AddressOf EQType_KeyPress
            AddHandler k.GotFocus, AddressOf EQ_GetFocus
            AddHandler k.LostFocus, AddressOf EQ_LostFocus
            HelpTool.SetToolTip(k, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")
            ' Each branch subtracts the number of spinners in the groups before it, so Tag is the
            ' zero-based band inside the group. For example, position 30 falls in the fourth group
            ' (25 to 31) and gets Tag 5, and position 40 falls in the sixth group (39 to 43) and
            ' gets Tag 1.
            If i < 7 Then
                k.Tag = i
            ElseIf i < (7 + 15) Then
                k.Tag = i - 7
            ElseIf i < (7 + 15 + 3) Then
                k.Tag = i - 22
            ElseIf i < (7 + 15 + 3 + 7) Then
                k.Tag = i - 25
            ElseIf i < (7 + 15 + 3 + 7 + 7) Then
                k.Tag = i - 32
            ElseIf i < (7 + 15 + 3 + 7 + 7 + 5) Then
                k.Tag = i - 39
            ElseIf i < (7 + 15 + 3 + 7 + 7 + 5 + 7) Then
                k.Tag = i - 44
            ElseIf i < (7 + 15 + 3 + 7 + 7 + 5 + 7 + 15) Then
                k.Tag = i - 51
            ElseIf i < (7 + 15 + 3 + 7 + 7 + 5 + 7 + 15 + 3) Then
                k.Tag = i - 66
            Else
                k.Tag = i - 69
            End If
        Next
    End Sub

    ''' <summary>
    ''' Text boxes and track bars are added in the same channel and source order, so the box and the
    ''' bar at the same position carry the same Tag.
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
        For i As Integer = 0 To AmpArray.Count - 1 Step 1
            Dim k As TextBox = AmpArray.Item(i)
            k.Tag = i
            AddHandler k.GotFocus, AddressOf EQ_GetFocus
            AddHandler k.LostFocus, AddressOf EQ_LostFocus
            AddHandler k.KeyPress, AddressOf AmpLable_KeyPress
        Next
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
        For i As Integer = 0 To TrabarArray.Count - 1 Step 1
            Dim k As TrackBar = TrabarArray.Item(i)
            k.Tag = i
            AddHandler k.GotFocus, AddressOf AllTrabar_GetFocus
        Next
        ' WinForms allows equal TabIndex values. Controls that share 20 and sit in the same
        ' container are ordered among themselves by z-order.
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

    Public Sub InitDelayArray()
        DelayArray.Add(MainDelayL)
        DelayArray.Add(MainDelayR)
        DelayArray.Add(CenDelay)
        DelayArray.Add(SubDelay)
        DelayArray.Add(SurDelayL)
        DelayArray.Add(SurDelayR)


        For i As Integer = 0 To DelayArray.Count - 1 Step 1
            Dim k As DomainUpDown = DelayArray.Item(i)
            k.Tag = i
            AddHandler k.GotFocus, AddressOf EQ_GetFocus
            AddHandler k.LostFocus, AddressOf EQ_LostFocus
            ' The delay spinners share the key handler used for limiter attack time rather than
            ' the EQ type key handler.
            AddHandler k.KeyPress, AddressOf LimAttTime_KeyPress
            ' j counts down while the insert position counts up. Position n therefore holds (1000
            ' - n) × 0.1 ms: position 0 reads 100ms, position 995 reads 0.5ms and position 1000
            ' reads 0ms.
            For j As Integer = 1000 To 0 Step -1
                Call k.Items.Insert(1000 - j, j * 0.1 & "ms")
                k.TextAlign = HorizontalAlignment.Center
            Next
            ' Position 1000 is the 0ms entry. It is selected before Delay_Changed is attached, so
            ' this initial value does not reach that handler.
            k.SelectedIndex = 1000
            AddHandler k.SelectedItemChanged, AddressOf Delay_Changed
            AddHandler k.GotFocus, AddressOf EQ_GetFocus
            AddHandler k.LostFocus, AddressOf EQ_LostFocus
        Next
    End Sub

End Class
