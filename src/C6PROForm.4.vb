' Gathers the form's repeated controls into lists so each kind can be set up in one loop: EQ type
' selectors, volume text boxes with their trackbars, and delay selectors. Each method appends
' controls to its list (TypeArray, AmpArray, TrabarArray, DelayArray) in a fixed order, then walks
' the list to fill items, set Tag and TabIndex, and attach the shared event handlers. Tag holds
' the control's index within its group or list, so that order is part of the setup. Where a
' selector gets a SelectedItemChanged handler, its initial selection is made first, so setup
' itself does not raise the event.
Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds TypeArray in group order: Music (7), Mic (15), Effect (3), Main (7), Cen (7), Sub
    ''' (5), Sur (7), Mic2 (15), Rev (3), Rec (3), 72 selectors in all. The loop below counts from 0
    ''' and its Tag ranges are tied to these group sizes, so the list must be empty before this
    ''' runs.
    ''' </summary>
    Public Sub InitEQ_TypeArray()

        '初始化EQ类型数组
        TypeArray.Add(Me.MusicTypeEQ1)
        TypeArray.Add(Me.MusicTypeEQ2)
        TypeArray.Add(Me.MusicTypeEQ3)
        TypeArray.Add(Me.MusicTypeEQ4)
        TypeArray.Add(Me.MusicTypeEQ5)
        TypeArray.Add(Me.MusicTypeEQ6)
        TypeArray.Add(Me.MusicTypeEQ7)
        TypeArray.Add(Me.MicTypeEQ1)
        TypeArray.Add(Me.MicTypeEQ2)
        TypeArray.Add(Me.MicTypeEQ3)
        TypeArray.Add(Me.MicTypeEQ4)
        TypeArray.Add(Me.MicTypeEQ5)
        TypeArray.Add(Me.MicTypeEQ6)
        TypeArray.Add(Me.MicTypeEQ7)
        TypeArray.Add(Me.MicTypeEQ8)
        TypeArray.Add(Me.MicTypeEQ9)
        TypeArray.Add(Me.MicTypeEQ10)
        TypeArray.Add(Me.MicTypeEQ11)
        TypeArray.Add(Me.MicTypeEQ12)
        TypeArray.Add(Me.MicTypeEQ13)
        TypeArray.Add(Me.MicTypeEQ14)
        TypeArray.Add(Me.MicTypeEQ15)
        TypeArray.Add(Me.EffectTypeEQ1)
        TypeArray.Add(Me.EffectTypeEQ2)
        TypeArray.Add(Me.EffectTypeEQ3)
        TypeArray.Add(Me.MainTypeEQ1)
        TypeArray.Add(Me.MainTypeEQ2)
        TypeArray.Add(Me.MainTypeEQ3)
        TypeArray.Add(Me.MainTypeEQ4)
        TypeArray.Add(Me.MainTypeEQ5)
        TypeArray.Add(Me.MainTypeEQ6)
        TypeArray.Add(Me.MainTypeEQ7)
        TypeArray.Add(Me.CenTypeEQ1)
        TypeArray.Add(Me.CenTypeEQ2)
        TypeArray.Add(Me.CenTypeEQ3)
        TypeArray.Add(Me.CenTypeEQ4)
        TypeArray.Add(Me.CenTypeEQ5)
        TypeArray.Add(Me.CenTypeEQ6)
        TypeArray.Add(Me.CenTypeEQ7)
        TypeArray.Add(Me.SubTypeEQ1)
        TypeArray.Add(Me.SubTypeEQ2)
        TypeArray.Add(Me.SubTypeEQ3)
        TypeArray.Add(Me.SubTypeEQ4)
        TypeArray.Add(Me.SubTypeEQ5)
        TypeArray.Add(Me.SurTypeEQ1)
        TypeArray.Add(Me.SurTypeEQ2)
        TypeArray.Add(Me.SurTypeEQ3)
        TypeArray.Add(Me.SurTypeEQ4)
        TypeArray.Add(Me.SurTypeEQ5)
        TypeArray.Add(Me.SurTypeEQ6)
        TypeArray.Add(Me.SurTypeEQ7)
        TypeArray.Add(Me.Mic2TypeEQ1)
        TypeArray.Add(Me.Mic2TypeEQ2)
        TypeArray.Add(Me.Mic2TypeEQ3)
        TypeArray.Add(Me.Mic2TypeEQ4)
        TypeArray.Add(Me.Mic2TypeEQ5)
        TypeArray.Add(Me.Mic2TypeEQ6)
        TypeArray.Add(Me.Mic2TypeEQ7)
        TypeArray.Add(Me.Mic2TypeEQ8)
        TypeArray.Add(Me.Mic2TypeEQ9)
        TypeArray.Add(Me.Mic2TypeEQ10)
        TypeArray.Add(Me.Mic2TypeEQ11)
        TypeArray.Add(Me.Mic2TypeEQ12)
        TypeArray.Add(Me.Mic2TypeEQ13)
        TypeArray.Add(Me.Mic2TypeEQ14)
        TypeArray.Add(Me.Mic2TypeEQ15)
        TypeArray.Add(Me.RevTypeEQ1)
        TypeArray.Add(Me.RevTypeEQ2)
        TypeArray.Add(Me.RevTypeEQ3)
        TypeArray.Add(Me.RecTypeEQ1)
        TypeArray.Add(Me.RecTypeEQ2)
        TypeArray.Add(Me.RecTypeEQ3)

        Dim i As Integer

        For i = 0 To TypeArray.Count - 1

            Dim k As Integer = i

            Dim domainupdown As DomainUpDown = TypeArray(k)

            ' Each selector gets the same three choices at indexes 0 to 2, and index 0 (PEQ) is
            ' the starting value.
            domainupdown.Items.Insert(0, "PEQ")
            domainupdown.Items.Insert(1, "LS")
            domainupdown.Items.Insert(2, "HS")

            ' The selection is set before EQ_Changed is attached below, so this first choice does
            ' not reach the handler.
            domainupdown.SelectedIndex = 0

            ' Spaces the selectors five tab stops apart in list order, leaving room for related
            ' controls in between. For example, i = 2 gives TabIndex 13.
            domainupdown.TabIndex = 5 * i + 3

            domainupdown.TextAlign = HorizontalAlignment.Center
            AddHandler domainupdown.SelectedItemChanged, AddressOf Me.EQ_Changed
            AddHandler domainupdown.KeyPress, AddressOf Me.EQType_KeyPress
            AddHandler domainupdown.GotFocus, AddressOf Me.EQ_GetFocus
            AddHandler domainupdown.LostFocus, AddressOf Me.EQ_LostFocus
            HelpTool.SetToolTip(domainupdown, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")

            ' Turns the list index into a position inside its group by subtracting the group's
            ' first index. Example: k = 30 is MainTypeEQ6, which fails the tests for 7, 22 and 25
            ' and passes k < 32, so its Tag is 30 - 25 = 5. The last branch catches the Rec group
            ' (69 to 71), giving Tags 0 to 2. Adding or removing a selector in any group means
            ' moving every later boundary.
            If k < 7 Then
                domainupdown.Tag = k
            ElseIf k < 22 Then
                domainupdown.Tag = k - 7
            ElseIf k < 25 Then
                domainupdown.Tag = k - 22
            ElseIf k < 32 Then
                domainupdown.Tag = k - 25
            ElseIf k < 39 Then
                domainupdown.Tag = k - 32
            ElseIf k < 44 Then
                domainupdown.Tag = k - 39
            ElseIf k < 51 Then
                domainupdown.Tag = k - 44
            ElseIf k < 66 Then
                domainupdown.Tag = k - 51
            ElseIf k < 69 Then
                domainupdown.Tag = k - 66
            Else
                domainupdown.Tag = k - 69
            End If

        Next

    End Sub
    ''' <summary>
    ''' Registers the 18 volume text boxes and the 18 trackbars in two parallel lists. Both lists
    ''' use the same order, Main, Sur, Cen, Sub, then the echo and reverb levels, so index k names
    ''' the same channel in each.
    ''' </summary>
    Public Sub InitAmpArray()

        '添加控件到Amp数组
        AmpArray.Add(Me.MainMusicVolLable)
        AmpArray.Add(Me.MainMicVolLable)
        AmpArray.Add(Me.MainEchoVolLable)
        AmpArray.Add(Me.MainRevVolLable)
        AmpArray.Add(Me.SurMusicVolLable)
        AmpArray.Add(Me.SurMicVolLable)
        AmpArray.Add(Me.SurEchoVolLable)
        AmpArray.Add(Me.SurRevVolLable)
        AmpArray.Add(Me.CenMusicVolLable)
        AmpArray.Add(Me.CenMicVolLable)
        AmpArray.Add(Me.CenEchoVolLable)
        AmpArray.Add(Me.CenRevVolLable)
        AmpArray.Add(Me.SubMusicVolLable)
        AmpArray.Add(Me.SubMicVolLable)
        AmpArray.Add(Me.EchoVolLable)
        AmpArray.Add(Me.RevVolLable)
        AmpArray.Add(Me.EchoDirectVolLable)
        AmpArray.Add(Me.RevDirectVolLable)



        '''''设置非TrabarAMP的Tag
        Dim i As Integer

        ' Each text box's Tag is its index, 0 to 17, the same number its trackbar gets in the next
        ' loop. This lets a text box and its trackbar be matched through Tag.
        For i = 0 To AmpArray.Count - 1
            Dim k As Integer = i

            Dim textbox As TextBox = AmpArray(k)
            textbox.Tag = k

            AddHandler textbox.GotFocus, AddressOf Me.EQ_GetFocus
            AddHandler textbox.LostFocus, AddressOf Me.EQ_LostFocus
            AddHandler textbox.KeyPress, AddressOf Me.AmpLable_KeyPress

        Next

        '添加Trabar到TRABARArray数组
        TrabarArray.Add(Me.MainMusicVolTrabar)
        TrabarArray.Add(Me.MainMicVolTrabar)
        TrabarArray.Add(Me.MainEchoVolTrabar)
        TrabarArray.Add(Me.MainRevVolTrabar)
        TrabarArray.Add(Me.SurMusicVolTrabar)
        TrabarArray.Add(Me.SurMicVolTrabar)
        TrabarArray.Add(Me.SurEchoVolTrabar)
        TrabarArray.Add(Me.SurRevVolTrabar)
        TrabarArray.Add(Me.CenMusicVolTrabar)
        TrabarArray.Add(Me.CenMicVolTrabar)
        TrabarArray.Add(Me.CenEchoVolTrabar)
        TrabarArray.Add(Me.CenRevVolTrabar)
        TrabarArray.Add(Me.SubMusicVolTrabar)
        TrabarArray.Add(Me.SubMicVolTrabar)
        TrabarArray.Add(Me.EchoVolTrabar)
        TrabarArray.Add(Me.RevVolTrabar)
        TrabarArray.Add(Me.EchoDirectVolTrabar)
        TrabarArray.Add(Me.RevDirectVolTrabar)

        ' i is reused here as a new counter over TrabarArray. The Tag set below is tied to the
        ' order of the Add calls above, which must match the text box order.
        For i = 0 To TrabarArray.Count - 1
            Dim k As Integer = i
            Dim trackbar As TrackBar = TrabarArray(k)
            '为拖条设置tag
            trackbar.Tag = k

            AddHandler trackbar.GotFocus, AddressOf Me.AllTrabar_GetFocus
        Next

        ' These trackbars are not in TrabarArray, so they get no Tag here. They share one fixed
        ' TabIndex and the same focus handler. Equal TabIndex values are ordered among themselves
        ' by their place in the form's control collection.
        Me.MusicVolTrack.TabIndex = 20
        Me.MicVolTrack.TabIndex = 20
        Me.EffectVolTrack.TabIndex = 20
        Me.MusicStVolTb.TabIndex = 20
        Me.MicStVolTb.TabIndex = 20
        Me.EffectStVolTb.TabIndex = 20
        Me.MusicMaxVolTb.TabIndex = 20
        Me.MicMaxVolTb.TabIndex = 20
        Me.EffectMaxVolTb.TabIndex = 20

        AddHandler Me.MusicVolTrack.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.MicVolTrack.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.EffectVolTrack.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.MusicStVolTb.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.MicStVolTb.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.EffectStVolTb.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.MusicMaxVolTb.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.MicMaxVolTb.GotFocus, AddressOf Me.AllTrabar_GetFocus
        AddHandler Me.EffectMaxVolTb.GotFocus, AddressOf Me.AllTrabar_GetFocus

        '设置MIC低频滤波器
        Me.MicBassTrabar.TabIndex = 20
        AddHandler Me.MicBassTrabar.GotFocus, AddressOf Me.AllTrabar_GetFocus
        ' The high-pass trackbar alone gets TabIndex 30, so it comes after the controls at 20 when
        ' tabbing.
        Me.MicHpfTrabar.TabIndex = 30
        AddHandler Me.MicHpfTrabar.GotFocus, AddressOf Me.AllTrabar_GetFocus
    End Sub

    ''' <summary>
    ''' Registers the six delay selectors, Main L/R, Cen, Sub and Sur L/R, with Tags 0 to 5, and
    ''' fills each one with 1001 delay values.
    ''' </summary>
    Public Sub InitDelayArray()

        '添加控件到DelayArray
        DelayArray.Add(Me.MainDelayL)
        DelayArray.Add(Me.MainDelayR)
        DelayArray.Add(Me.CenDelay)
        DelayArray.Add(Me.SubDelay)
        DelayArray.Add(Me.SurDelayL)
        DelayArray.Add(Me.SurDelayR)
        '''''设置Delay DomainUpDown
        Dim i As Integer
        Dim k As Integer
        For i = 0 To DelayArray.Count - 1
            Dim m As Integer
            m = i

            Dim domainupdown As DomainUpDown = DelayArray(m)

            domainupdown.Tag = m
            AddHandler domainupdown.GotFocus, AddressOf Me.EQ_GetFocus
            AddHandler domainupdown.LostFocus, AddressOf Me.EQ_LostFocus
            AddHandler domainupdown.KeyPress, AddressOf Me.LimAttTime_KeyPress
            ' Counts k down from 1000 to 0 while inserting at 1000 - k. Index 0 therefore holds
            ' the largest value (k = 1000, 100ms) and index 1000 holds 0ms. Each step is 0.1ms, so
            ' k = 5 at index 995 shows "0.5ms". Because the values run from high to low,
            ' DomainUpDown's up arrow, which moves to the previous item, makes the delay longer.
            For k = 1000 To 0 Step -1
                domainupdown.Items.Insert(1000 - k, k * 0.1 & "ms")
                domainupdown.TextAlign = HorizontalAlignment.Center
            Next
            ' Starts at the last index, which is the 0ms entry, and does so before Delay_Changed
            ' is attached, so filling the list and choosing the starting value do not raise it.
            domainupdown.SelectedIndex = 1000
            AddHandler domainupdown.SelectedItemChanged, AddressOf Me.Delay_Changed
            AddHandler domainupdown.GotFocus, AddressOf Me.EQ_GetFocus
            AddHandler domainupdown.LostFocus, AddressOf Me.EQ_LostFocus
        Next
    End Sub

End Class
