Imports System.Threading

Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    Public Delegate Sub SetTextCallback(ByVal [text] As String)
    Public Delegate Sub AddMusTimerCall(ByVal AddOrMus As Byte)
    Public Delegate Sub InitData(ByVal ReadWorkMode As Boolean, ByVal ModifyKey As Boolean)
    ''' <summary>
    ''' Holds one complex value. freqz fills arrays of these, and mabs turns each one into a
    ''' magnitude.
    ''' </summary>
    Public Structure complex
        Public real, imag As Double
    End Structure

    ''' <summary>
    ''' Number of response points per curve. DrawFreqResponse plots them 2 px apart from x = 40, so
    ''' 420 points span the 840 px width of the graph frame.
    ''' </summary>
    Private Const NF As Integer = 420
    ''' <summary>
    ''' The limiter curve has N4 + 1 points, one per dB of input from −30 dB to +20 dB in
    ''' Limiter_compute.
    ''' </summary>
    Private Const N4 As Integer = 50
    ''' <summary>
    ''' Bands on the seven EQ pages: 7 + 15 + 3 + 7 + 7 + 5 + 7.
    ''' </summary>
    Private Const EQnumber As Integer = 51
    ' C6's byte map: each offset is the byte before its block (echo from 98, reverb from 144,
    ' main mix from 262, sub from 340, centre from 405, surround from 482, system from 562).
    ' RevOffset is also the last index of the 144-step output high-pass lists, which is "OFF".
    Private Const EchoOffset As Integer = 97
    Private Const RevOffset As Integer = 143
    Private Const MainOffset As Integer = 261
    Private Const SubOffset As Integer = 339
    Private Const CenOffset As Integer = 404
    Private Const SurOffset As Integer = 481
    Private Const SysOffset As Integer = 561
    Private Const OtherOffset As Integer = 570
    Private Const N2 As Integer = 242
    ''' <summary>
    ''' When 2, selects the alternate address bank in the EQ, bypass, delay, limiter and level
    ''' handlers. Any other value uses the default addresses.
    ''' </summary>
    Private WorkMode As Byte
    ''' <summary>
    ''' EQ_Changed reads this for every field whose control shows no selection, so one value serves
    ''' frequency, gain, Q and type alike.
    ''' </summary>
    Private selIndex As Integer
    Public InitIng As Boolean = False
    Public Recall As Boolean = False
    Public RecallAll As Boolean = False
    Public RecallPresetNo As Integer = 0
    Public StartPreset As Integer = 0
    ''' <summary>
    ''' Cleared by the closing handler together with SendEnable.
    ''' </summary>
    Public Uart_OK As Boolean = False
    ''' <summary>
    ''' Both strings are appended after SysName and "Current State：" in MainForm's title when the
    ''' form loads.
    ''' </summary>
    Public adminUserStr As String = ""
    Public uartWifiStr As String = "Offline operation"
    ''' <summary>
    ''' The three timers are stopped together by C8FormClose.
    ''' </summary>
    Public WiFiHeartBeatTimer As New System.Timers.Timer
    Public WiFiTimer As New System.Timers.Timer
    Public WiFiTimer1 As New System.Timers.Timer
    Public Wifi_Cnt As Object = 0
    Public DisCnt As Integer = 0
    ''' <summary>
    ''' Runs WifiConnectFun. The closing handler aborts it only when WIFI_OK is set.
    ''' </summary>
    Public t As New Thread(AddressOf WifiConnectFun)
    ''' <summary>
    ''' The five 51-band lists share one order: Music, Mic, Effect, Main, Cen, Sub, Sur. EQoffsetTbl
    ''' gives the first index of each page.
    ''' </summary>
    Public BypassArray As New ArrayList
    ''' <summary>
    ''' The limiter lists are ordered Mic, Cen, Main, Sur, Sub and are indexed by Limiteroffset, not
    ''' by page number.
    ''' </summary>
    Public LimiterAttTimeArray As New ArrayList
    Public LimiterDecTimeArray As New ArrayList
    Public LimiterKneeTimeArray As New ArrayList
    ''' <summary>
    ''' A delay box's Tag is its position here, which Delay_Changed uses to pick the address.
    ''' </summary>
    Public DelayArray As New ArrayList
    ''' <summary>
    ''' Paired with TrabarArray by position. Both carry that position as their Tag.
    ''' </summary>
    Public AmpArray As New ArrayList
    ''' <summary>
    ''' The first 18 bars pair with AmpArray. InitOtherArrays appends 11 more so they also get the
    ''' shared focus handler.
    ''' </summary>
    Public TrabarArray As New ArrayList
    Public LimPicArray As New ArrayList
    Public BypassEQArray As New ArrayList
    Public ResetEQArray As New ArrayList
    Public WorkModeArray As New ArrayList
    Public BypassEQFlag(15) As Boolean
    ''' <summary>
    ''' Start of each page's bands in the 51-entry lists. BandTag subtracts it, and the page handler
    ''' copies the selected page's value into EQoffset.
    ''' </summary>
    Public EQoffsetTbl() As Object = New Object(6) {0, 7, 22, 25, 32, 39, 44}
    ''' <summary>
    ''' Highest coefficient indices freqz sums: lb for the numerator b, la for the denominator a.
    ''' </summary>
    Public lb As Object = 3
    Public la As Object = 3
    Public XY(NF - 1) As Point
    ''' <summary>
    ''' This size is fixed rather than computed from NF, so it must be resized by hand if NF
    ''' changes.
    ''' </summary>
    Public CurXY(839) As Point
    ''' <summary>
    ''' Output levels in dB written by Limiter_compute and plotted by DrawLimiterCurve.
    ''' </summary>
    Public lim(50) As Double
    Public Company1 As String = ""
    ''' <summary>
    ''' Computed when the form is constructed, so later changes to Company1 do not affect it. Load
    ''' creates the folder.
    ''' </summary>
    Public DefaultPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, Company1 & "C6 Parameter")
    Public ButtonDownTimer As New System.Timers.Timer
    Public ButtonDownTimer_Cnt As Object = 0
    Public ButtonAddOrMus As Byte
    Public ControlType As Byte
    ''' <summary>
    ''' Load sets its maximum to 200 and fills Combo with the same 201 values, 0 to 200.
    ''' </summary>
    Public TraBar As New System.Windows.Forms.TrackBar
    Public UpDown As New DomainUpDown
    Public Combo As New ComboBox
    ''' <summary>
    ''' Q values in ascending order, 101 entries from 0.4 to 128. The index sent to the device is
    ''' the table index. The lists show them in reverse, so list index 0 shows 128 and list index 84
    ''' shows 1.0.
    ''' </summary>
    Public EQ_QTab() As String = New String(100) {0.4, 0.42, 0.45, 0.47, 0.5, 0.53, 0.56, 0.59, 0.63, 0.67, 0.71, 0.75, 0.79, 0.84, 0.89, 0.94, _
            1.0, 1.06, 1.12, 1.19, 1.26, 1.3, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2.0, 2.1, 2.2, 2.4, _
            2.5, 2.7, 2.8, 3.0, 3.2, 3.4, 3.6, 3.8, 4.0, 4.2, 4.5, 4.8, 5.0, 5.3, 5.7, 6.0, _
            6.3, 6.7, 7.1, 7.6, 8.0, 8.5, 9.0, 9.5, 10.1, 10.7, 11.3, 12.0, 12.7, 13.5, 14, 15, _
            16, 17, 18, 19, 20, 21, 23, 24, 25, 27, 29, 30, 32, 34, 36, 38, _
            40, 43, 45, 48, 51, 54, 57, 60, 64, 68, 72, 76, 81, 85, 91, 96, _
            102, 108, 114, 121, 128}

    ''' <summary>
    ''' Each Init…List appends rather than replaces, so these must run once. A control's position is
    ''' its global band index, and EQ_Changed and EQBypass_Changed pair the five lists by that
    ''' position.
    ''' </summary>
    Private Sub InitBypassList()
        BypassArray.AddRange(New Object() {MusicBypassEQ1, MusicBypassEQ2, MusicBypassEQ3, MusicBypassEQ4, MusicBypassEQ5, MusicBypassEQ6, MusicBypassEQ7, MicBypassEQ1, _
            MicBypassEQ2, MicBypassEQ3, MicBypassEQ4, MicBypassEQ5, MicBypassEQ6, MicBypassEQ7, MicBypassEQ8, MicBypassEQ9, _
            MicBypassEQ10, MicBypassEQ11, MicBypassEQ12, MicBypassEQ13, MicBypassEQ14, MicBypassEQ15, EffectBypassEQ1, EffectBypassEQ2, _
            EffectBypassEQ3, MainBypassEQ1, MainBypassEQ2, MainBypassEQ3, MainBypassEQ4, MainBypassEQ5, MainBypassEQ6, MainBypassEQ7, _
            CenBypassEQ1, CenBypassEQ2, CenBypassEQ3, CenBypassEQ4, CenBypassEQ5, CenBypassEQ6, CenBypassEQ7, SubBypassEQ1, _
            SubBypassEQ2, SubBypassEQ3, SubBypassEQ4, SubBypassEQ5, SurBypassEQ1, SurBypassEQ2, SurBypassEQ3, SurBypassEQ4, _
            SurBypassEQ5, SurBypassEQ6, SurBypassEQ7})
    End Sub

    ''' <summary>
    ''' Position i must be the same band as BypassArray(i).
    ''' </summary>
    Private Sub InitFreqList()
        FreqArray.AddRange(New Object() {MusicFreqEQ1, MusicFreqEQ2, MusicFreqEQ3, MusicFreqEQ4, MusicFreqEQ5, MusicFreqEQ6, MusicFreqEQ7, MicFreqEQ1, _
            MicFreqEQ2, MicFreqEQ3, MicFreqEQ4, MicFreqEQ5, MicFreqEQ6, MicFreqEQ7, MicFreqEQ8, MicFreqEQ9, _
            MicFreqEQ10, MicFreqEQ11, MicFreqEQ12, MicFreqEQ13, MicFreqEQ14, MicFreqEQ15, EffectFreqEQ1, EffectFreqEQ2, _
            EffectFreqEQ3, MainFreqEQ1, MainFreqEQ2, MainFreqEQ3, MainFreqEQ4, MainFreqEQ5, MainFreqEQ6, MainFreqEQ7, _
            CenFreqEQ1, CenFreqEQ2, CenFreqEQ3, CenFreqEQ4, CenFreqEQ5, CenFreqEQ6, CenFreqEQ7, SubFreqEQ1, _
            SubFreqEQ2, SubFreqEQ3, SubFreqEQ4, SubFreqEQ5, SurFreqEQ1, SurFreqEQ2, SurFreqEQ3, SurFreqEQ4, _
            SurFreqEQ5, SurFreqEQ6, SurFreqEQ7})
    End Sub

    ''' <summary>
    ''' Same band order as the frequency list. Gain and frequency are looked up with the same index.
    ''' </summary>
    Private Sub InitGainList()
        GainArray.AddRange(New Object() {MusicGainEQ1, MusicGainEQ2, MusicGainEQ3, MusicGainEQ4, MusicGainEQ5, MusicGainEQ6, MusicGainEQ7, MicGainEQ1, _
            MicGainEQ2, MicGainEQ3, MicGainEQ4, MicGainEQ5, MicGainEQ6, MicGainEQ7, MicGainEQ8, MicGainEQ9, _
            MicGainEQ10, MicGainEQ11, MicGainEQ12, MicGainEQ13, MicGainEQ14, MicGainEQ15, EffectGainEQ1, EffectGainEQ2, _
            EffectGainEQ3, MainGainEQ1, MainGainEQ2, MainGainEQ3, MainGainEQ4, MainGainEQ5, MainGainEQ6, MainGainEQ7, _
            CenGainEQ1, CenGainEQ2, CenGainEQ3, CenGainEQ4, CenGainEQ5, CenGainEQ6, CenGainEQ7, SubGainEQ1, _
            SubGainEQ2, SubGainEQ3, SubGainEQ4, SubGainEQ5, SurGainEQ1, SurGainEQ2, SurGainEQ3, SurGainEQ4, _
            SurGainEQ5, SurGainEQ6, SurGainEQ7})
    End Sub

    Private Sub InitQList()
        QArray.AddRange(New Object() {MusicQEQ1, MusicQEQ2, MusicQEQ3, MusicQEQ4, MusicQEQ5, MusicQEQ6, MusicQEQ7, MicQEQ1, _
            MicQEQ2, MicQEQ3, MicQEQ4, MicQEQ5, MicQEQ6, MicQEQ7, MicQEQ8, MicQEQ9, _
            MicQEQ10, MicQEQ11, MicQEQ12, MicQEQ13, MicQEQ14, MicQEQ15, EffectQEQ1, EffectQEQ2, _
            EffectQEQ3, MainQEQ1, MainQEQ2, MainQEQ3, MainQEQ4, MainQEQ5, MainQEQ6, MainQEQ7, _
            CenQEQ1, CenQEQ2, CenQEQ3, CenQEQ4, CenQEQ5, CenQEQ6, CenQEQ7, SubQEQ1, _
            SubQEQ2, SubQEQ3, SubQEQ4, SubQEQ5, SurQEQ1, SurQEQ2, SurQEQ3, SurQEQ4, _
            SurQEQ5, SurQEQ6, SurQEQ7})
    End Sub

    Private Sub InitTypeList()
        TypeArray.AddRange(New Object() {MusicTypeEQ1, MusicTypeEQ2, MusicTypeEQ3, MusicTypeEQ4, MusicTypeEQ5, MusicTypeEQ6, MusicTypeEQ7, MicTypeEQ1, _
            MicTypeEQ2, MicTypeEQ3, MicTypeEQ4, MicTypeEQ5, MicTypeEQ6, MicTypeEQ7, MicTypeEQ8, MicTypeEQ9, _
            MicTypeEQ10, MicTypeEQ11, MicTypeEQ12, MicTypeEQ13, MicTypeEQ14, MicTypeEQ15, EffectTypeEQ1, EffectTypeEQ2, _
            EffectTypeEQ3, MainTypeEQ1, MainTypeEQ2, MainTypeEQ3, MainTypeEQ4, MainTypeEQ5, MainTypeEQ6, MainTypeEQ7, _
            CenTypeEQ1, CenTypeEQ2, CenTypeEQ3, CenTypeEQ4, CenTypeEQ5, CenTypeEQ6, CenTypeEQ7, SubTypeEQ1, _
            SubTypeEQ2, SubTypeEQ3, SubTypeEQ4, SubTypeEQ5, SurTypeEQ1, SurTypeEQ2, SurTypeEQ3, SurTypeEQ4, _
            SurTypeEQ5, SurTypeEQ6, SurTypeEQ7})
    End Sub

    ''' <summary>
    ''' Band number within its page for control i of the 51-band lists (pages of 7, 15, 3, 7, 7, 5
    ''' and 7 bands).
    ''' </summary>
    Private Function BandTag(ByVal i As Integer) As Integer
        Dim k As Integer
        ' Scans from the last page start downward, so the first start not above i is its own page.
        ' Example: i = 23 skips 44, 39, 32 and 25, stops at 22, and returns 1.
        For k = 6 To 0 Step -1
            If i >= EQoffsetTbl(k) Then Return i - EQoffsetTbl(k)
        Next
        ' Reached only for negative i, since the last entry scanned is 0.
        Return i
    End Function

    ''' <summary>
    ''' Builds the EQ control lists after the siblings' InitBypassArray, InitFreqArray,
    ''' InitGainArray, InitEQ_QArray and InitEQ_TypeArray, for C6's 51 bands.
    ''' </summary>
    Public Sub InitEQArrays()
        Dim i, j As Integer
        Dim dui As DomainUpDown
        Dim cb As CheckBox
        InitBypassList()
        InitFreqList()
        InitGainList()
        InitQList()
        InitTypeList()
        For i = 0 To BypassArray.Count - 1
            cb = BypassArray(i)
            ' TabIndex 5i + field keeps each band's controls next to each other. EQ_Changed reads
            ' TabIndex Mod 5 to tell which field changed (0 frequency, 1 gain, 2 Q, 3 type), and 4
            ' is the bypass box.
            cb.TabIndex = 5 * i + 4
            ' The Tag is the band number within its page. Handlers add EQoffset back to reach the
            ' global index.
            cb.Tag = BandTag(i)
            AddHandler cb.CheckedChanged, AddressOf EQBypass_Changed
            AddHandler cb.KeyPress, AddressOf EQBypass_KeyPress
        Next
        For i = 0 To FreqArray.Count - 1
            dui = FreqArray(i)
            ' Index k holds FreqTable(396 - k), 362 steps from 32 kHz down to 20 Hz.
            For j = 396 To 35 Step -1
                ' Frequencies under 1000 are shown in Hz. The rest are divided by 1000 and shown
                ' in kHz.
                If FreqTable(j) < 1000 Then
                    dui.Items.Insert(396 - j, FreqTable(j) & "Hz")
                Else
                    dui.Items.Insert(396 - j, FreqTable(j) / 1000 & "kHz")
                End If
            Next
            dui.TabIndex = 5 * i
            dui.TextAlign = HorizontalAlignment.Center
            dui.Tag = BandTag(i)
            ' The Sub page spreads its 5 bands over 120 steps, the others over 360.
            If i >= 39 And i < 44 Then
                ' Example for Sub band 4: 350 − 4 × 120 / 5 = 254.
                dui.SelectedIndex = 350 - dui.Tag * 120 / 5
            Else
                ' Example for Main band 2 (i = 27): 350 − 2 × 360 / 7 ≈ 247.14, which assigning to
                ' the Integer SelectedIndex rounds to 247.
                dui.SelectedIndex = 350 - dui.Tag * 360 / (If(i < 7, 7, If(i < 22, 15, If(i < 25, 3, 7))))
            End If
            AddHandler dui.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler dui.KeyPress, AddressOf EQFreq_KeyPress
        Next
        For i = 0 To GainArray.Count - 1
            dui = GainArray(i)
            ' Index k shows 12 - 0.2 * k dB: 12.0dB at 0, 0.0dB at 60, -24.0dB at 180.
            For j = 180 To 0 Step -1
                dui.Items.Insert(180 - j, String.Format("{0:0.0}", j * 0.2 - 24) & "dB")
            Next
            ' List index 60 becomes GainIndex 120 in EQ_Changed. That is the flat case, where the
            ' Q markers are hidden, so every band starts flat.
            dui.SelectedIndex = 60
            dui.TabIndex = 5 * i + 1
            dui.TextAlign = HorizontalAlignment.Center
            dui.Tag = BandTag(i)
            AddHandler dui.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler dui.KeyPress, AddressOf EQGain_KeyPress
        Next
        For i = 0 To QArray.Count - 1
            dui = QArray(i)
            ' Reversed like the other lists: list index k shows EQ_QTab(100 − k).
            For j = EQ_QTab.Length - 1 To 0 Step -1
                dui.Items.Insert(EQ_QTab.Length - 1 - j, EQ_QTab(j))
            Next
            ' List index 90 shows EQ_QTab(10), a Q of 0.71.
            dui.SelectedIndex = 90
            dui.TabIndex = 5 * i + 2
            dui.TextAlign = HorizontalAlignment.Center
            dui.Tag = BandTag(i)
            AddHandler dui.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler dui.KeyPress, AddressOf EQQ_KeyPress
        Next
        For i = 0 To TypeArray.Count - 1
            dui = TypeArray(i)
            ' Positions 0, 1 and 2 are the type codes EQ_Changed sends. SetPEQ maps them to
            ' peaking, low-shelf and high-shelf.
            dui.Items.Insert(0, "PEQ")
            dui.Items.Insert(1, "LS")
            dui.Items.Insert(2, "HS")
            dui.SelectedIndex = 0
            dui.TabIndex = 5 * i + 3
            dui.TextAlign = HorizontalAlignment.Center
            dui.Tag = BandTag(i)
            AddHandler dui.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler dui.KeyPress, AddressOf EQType_KeyPress
        Next
        ' Concat here is the LINQ extension over Object arrays. For Each casts each item to
        ' Control, so every list entry must be a Control.
        For Each ctl As Control In BypassArray.ToArray().Concat(FreqArray.ToArray()).Concat(GainArray.ToArray()).Concat(QArray.ToArray()).Concat(TypeArray.ToArray())
            AddHandler ctl.GotFocus, AddressOf EQ_GetFocus
            AddHandler ctl.LostFocus, AddressOf EQ_LostFocus
        Next
    End Sub

    ''' <summary>
    ''' After the siblings' InitAmpArray and InitDelayArray; the limiter lists follow the order of
    ''' InitControlData's address table: Mic, Cen, Main, Sur, Sub.
    ''' </summary>
    Public Sub InitOtherArrays()
        Dim i, k As Integer
        Dim dui As DomainUpDown
        AmpArray.AddRange(New Object() {MainMusicVolLable, MainMicVolLable, MainEchoVolLable, MainRevVolLable, SurMusicVolLable, SurMicVolLable, SurEchoVolLable, SurRevVolLable, _
            CenMusicVolLable, CenMicVolLable, CenEchoVolLable, CenRevVolLable, SubMusicVolLable, SubMicVolLable, EchoVolLable, RevVolLable, EchoDirectVolLable, RevDirectVolLable})
        TrabarArray.AddRange(New Object() {MainMusicVolTrabar, MainMicVolTrabar, MainEchoVolTrabar, MainRevVolTrabar, SurMusicVolTrabar, SurMicVolTrabar, SurEchoVolTrabar, SurRevVolTrabar, _
            CenMusicVolTrabar, CenMicVolTrabar, CenEchoVolTrabar, CenRevVolTrabar, SubMusicVolTrabar, SubMicVolTrabar, EchoVolTrabar, RevVolTrabar, EchoDirectVolTrabar, RevDirectVolTrabar})
        For i = 0 To AmpArray.Count - 1
            AmpArray(i).Tag = i
            TrabarArray(i).Tag = i
            ' CType needs each entry of AmpArray to be a TextBox. Any other type throws
            ' InvalidCastException here.
            AddHandler CType(AmpArray(i), TextBox).KeyPress, AddressOf AmpLable_KeyPress
        Next
        MicHpfTrabar.TabIndex = 30

        DelayArray.AddRange(New Object() {MainDelayL, MainDelayR, CenDelay, SubDelay, SurDelayL, SurDelayR})
        For i = 0 To DelayArray.Count - 1
            dui = DelayArray(i)
            dui.Tag = i
            ' 1001 items from 100ms down to 0ms in 0.1 ms steps.
            For k = 1000 To 0 Step -1
                dui.Items.Insert(1000 - k, k * 0.1 & "ms")
            Next
            dui.TextAlign = HorizontalAlignment.Center
            ' Index 1000 is the last item, 0ms. Delay_Changed sends Count − 1 − index, which is 0.
            dui.SelectedIndex = 1000
            AddHandler dui.SelectedItemChanged, AddressOf Delay_Changed
        Next

        LimiterAttTimeArray.AddRange(New Object() {MicAttTime, CenAttTime, MainAttTime, SurAttTime, SubAttTime})
        LimiterDecTimeArray.AddRange(New Object() {MicDecTime, CenDecayTime, MainDecayTIme, SurDecayTime, SubDecayTime})
        LimiterKneeTimeArray.AddRange(New Object() {MicKnee, CenKneeGain, MainKneeGain, SurKneeGain, SubKneeGain})
        ' Each knee box gets 99 items from 10.0dB down to 0.2dB. Index 0 shows 10.0dB and index 98
        ' shows 0.2dB, matching how Limiter_Changed reads the knee.
        For k = 100 To 2 Step -1
            For Each dui In LimiterKneeTimeArray
                dui.Items.Add(String.Format("{0:0.0}", k / 10) & "dB")
            Next
        Next
        LimiterRatioTimeArray.AddRange(New Object() {MicRatio, CenRatio, MainRatio, SurRatio, SubRatio})
        LimiterThredholdArray.AddRange(New Object() {MicThreshold, CenThrehold, MainThrehold, SurThrehold, SubThrehold})
        For i = 0 To 4
            For Each dui In New DomainUpDown() {LimiterAttTimeArray(i), LimiterDecTimeArray(i), LimiterKneeTimeArray(i), LimiterRatioTimeArray(i), LimiterThredholdArray(i)}
                ' The selection is set before the handler is attached, so this default does not
                ' run Limiter_Changed or send anything.
                dui.SelectedIndex = 0
                AddHandler dui.SelectedItemChanged, AddressOf Limiter_Changed
            Next
        Next

        ' Kept in page order, because DrawFreqResponse picks PicArray(PageIndex).
        PicArray.AddRange(New Object() {MusicPic, MicPic, EffectPic, MainPic, CenPic, SubPic, SurPic})
        For Each pic As PictureBox In PicArray
            AddHandler pic.MouseDown, AddressOf Pic_MouseDown
            AddHandler pic.MouseMove, AddressOf Pic_MouseMove
            AddHandler pic.MouseUp, AddressOf Pic_MouseUp
        Next
        ' Same Mic, Cen, Main, Sur, Sub order as the limiter lists.
        LimPicArray.AddRange(New Object() {MicLimiterPic, CenLimiterPic, MainLimiterPic, SurLimiterPic, SubLimiterPic})
        For Each pic As PictureBox In LimPicArray
            AddHandler pic.MouseDown, AddressOf limPic_MouseDown
            AddHandler pic.MouseMove, AddressOf limPic_MouseMove
            AddHandler pic.MouseUp, AddressOf limPic_MouseUp
        Next
        ' The per-page bypass and reset buttons follow the seven-page order. WorkModeArray has
        ' only five pages' combos.
        BypassEQArray.AddRange(New Object() {MusicBypassEQ, MicBypassEQ, EffectBypassEQ, MainBypassEQ, CenBypassEQ, SubBypassEQ, SurBypassEQ})
        ResetEQArray.AddRange(New Object() {MusicResetEQ, MicResetEQ, EffectResetEQ, MainResetEQ, CenResetEQ, SubResetEQ1, SurResetEQ})
        WorkModeArray.AddRange(New Object() {MusicWorkMode, MainWorkMode, CenWorkMode, SubWorkMode, SurWorkMode})
        For Each cbx As ComboBox In WorkModeArray
            AddHandler cbx.SelectedIndexChanged, AddressOf WorkMode_SelectedIndexChanged
        Next
        ' Appended after the 18 paired bars, so positions 18 to 28 have no AmpArray label and got
        ' no Tag from the earlier loop.
        For Each tb As TrackBar In New TrackBar() {MusicVolTrack, MicVolTrack, EffectVolTrack, MusicStVolTb, MicStVolTb, EffectStVolTb, MusicMaxVolTb, MicMaxVolTb, EffectMaxVolTb, MicBassTrabar, MicHpfTrabar}
            TrabarArray.Add(tb)
        Next
        For Each tb As TrackBar In TrabarArray
            AddHandler tb.GotFocus, AddressOf AllTrabar_GetFocus
        Next

        ' The counted lists run from their largest value down to 0, as the code reads them.
        For k = 500 To 0 Step -1
            ' 501 items from 500ms down to 0ms.
            EchoDelayL.Items.Add(k & "ms")
            EchoDelayR.Items.Add(k & "ms")
        Next
        For k = 100 To 0 Step -1
            EchoPreDelayL.Items.Add(k & "ms")
            EchoPreDelayR.Items.Add(k & "ms")
            RevPreDelay.Items.Add(k & "ms")
        Next
        ' 100 items each: repeat from 99% down to 0%, reverb time from 9.9s down to 0.0s.
        For k = 99 To 0 Step -1
            EchoRepeatL.Items.Add(k & "%")
            EchoRepeatR.Items.Add(k & "%")
            RevTime.Items.Add(String.Format("{0:0.0}", k / 10) & "s")
        Next
        For Each dui In New DomainUpDown() {EchoHpf, EchoLpf, EchoDelayL, EchoDelayR, EchoPreDelayL, EchoPreDelayR, EchoRepeatL, EchoRepeatR, RevHpf, RevLpf, RevPreDelay, RevTime}
            ' Selects the last item, which for the counted lists is 0.
            dui.SelectedIndex = dui.Items.Count - 1
        Next
        For Each dui In New DomainUpDown() {MainHpf, CenHpf, SubHpf, SubLpf, SurHpf}
            dui.SelectedIndex = If(dui Is SubLpf, 0, RevOffset)
        Next
        For Each cbx As ComboBox In New ComboBox() {MainHpfSlope, CenHpfSlope, SubHpfSlope, SubLpfSlope, SubHpfQ, SubLpfQ, SurHpfSlope, MusicInputGain, MusicWorkMode, MainWorkMode, CenWorkMode, SubWorkMode, SurWorkMode, FeedBack}
            cbx.SelectedIndex = 0
        Next

        ' The filter handlers are attached only after the default selections above, so those
        ' defaults do not trigger them.
        AddHandler EchoHpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler EchoLpf.SelectedItemChanged, AddressOf EchoHLpf_SelectedItemChanged
        AddHandler RevHpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        AddHandler RevLpf.SelectedItemChanged, AddressOf RevHLpf_SelectedItemChanged
        AddHandler MainHpf.SelectedItemChanged, AddressOf MainHpf_SelectedItemChanged
        ' The slope combos run the same handler as their frequency box, so changing either one
        ' goes through one path.
        AddHandler MainHpfSlope.SelectedIndexChanged, AddressOf MainHpf_SelectedItemChanged
        AddHandler CenHpf.SelectedItemChanged, AddressOf CenHpf_SelectedItemChanged
        AddHandler CenHpfSlope.SelectedIndexChanged, AddressOf CenHpf_SelectedItemChanged
        AddHandler SubHpf.SelectedItemChanged, AddressOf SubHLpf_SelectedItemChanged
        AddHandler SubLpf.SelectedItemChanged, AddressOf SubHLpf_SelectedItemChanged
        For Each cbx As ComboBox In New ComboBox() {SubHpfSlope, SubLpfSlope, SubHpfQ, SubLpfQ}
            AddHandler cbx.SelectedIndexChanged, AddressOf SubHLpf_SelectedItemChanged
        Next
        AddHandler SurHpf.SelectedItemChanged, AddressOf surHpf_SelectedItemChanged
        AddHandler SurHpfSlope.SelectedIndexChanged, AddressOf surHpf_SelectedItemChanged
        AddHandler MusicBassTrabar.Scroll, AddressOf MusicBassTrabar_Scroll
        ' Handled for both Scroll and ValueChanged, like the level bars.
        AddHandler MusicBassTrabar.ValueChanged, AddressOf MusicBassTrabar_Scroll
    End Sub

    Private Sub C6Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        ' Held True for the whole load and cleared at the end. EQ_Changed skips its RxBuf writes
        ' while it is set.
        InitControl = True
        ' The fine-adjust bar's stand-in targets, as the siblings' Sub New sets them up.
        TraBar.Maximum = 200
        For i = 0 To 200
            Combo.Items.Add(i)
        Next
        Combo.SelectedIndex = 1
        ' Replaces the DomainUpDown created at construction with the first music frequency box.
        UpDown = MusicFreqEQ1
        ' Both list builders must finish before the page loop below, which reads every list
        ' through the page handler.
        InitEQArrays()
        InitOtherArrays()
        ' Does nothing if the folder already exists.
        IO.Directory.CreateDirectory(DefaultPath)
        ListViewShow()
        ' The drag handles of the graphs are 10 x 10 pixels.
        For i = 0 To 21
            ' Rect needs at least 22 entries. Entries 20 and 21 are the Q markers that EQ_Changed
            ' places.
            Rect(i).Size = New Size(10, 10)
        Next
        LimRect(0).Size = New Size(10, 10)
        LimRect(1).Size = New Size(10, 10)
        ' F1 to F7 focus the sliders WndProc names for ids 0 to 6.
        For i = 0 To 6
            ' Ids 0 to 6 match the UnRegisterHotKey calls in the closing handler. Modifier 0 means
            ' the bare key.
            RegisterHotKey(Me.Handle, i, 0, Keys.F1 + i)
        Next
        ' Visits pages 6 down to 0 so each page's curves are built, ending with page 0 selected.
        ' The direct call rebuilds a page even when setting the index raises no event.
        For i = 6 To 0 Step -1
            tabcontol.SelectedIndex = i
            TabControl1_SelectedIndexChanged(Nothing, Nothing)
        Next
        ' A nonzero argument draws the left channel last, so it is on top.
        DrawEchoCurve(1)
        MainForm.Text = SysName & "Current State：" & uartWifiStr & adminUserStr
        InitControl = False
    End Sub

    ''' <summary>
    ''' Stops the three Wi-Fi timers. The closing handler calls it.
    ''' </summary>
    Public Sub C8FormClose()
        WiFiHeartBeatTimer.Enabled = False
        WiFiTimer.Enabled = False
        WiFiTimer1.Enabled = False
    End Sub

    Private Sub C6Form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Sent first, while the serial port and socket are still open, since both are closed
        ' below.
        CommandSend(2, 204, &HDDEE)
        C8FormClose()
        ' Only when WIFI_OK is set: the flag is cleared, socket s is closed, then thread t is
        ' aborted.
        If WIFI_OK Then
            WIFI_OK = False
            s.Close()
            t.Abort()
        End If
        If SerialPort1.IsOpen Then SerialPort1.Close()
        Uart_OK = False
        SendEnable = False
        ' Frees the same hot-key ids 0 to 6 that Load registered.
        For i As Integer = 0 To 6
            UnRegisterHotKey(Me.Handle, i)
        Next
    End Sub

    ''' <summary>
    ''' Shows the page chosen in tabcontol: pages 0 to 6 set the band range, the crossover points
    ''' and the limiter, then rebuild every curve row of the page without sending anything.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabcontol.SelectedIndexChanged
        Dim i As Integer
        ' Both flags are saved and restored at the end, so a call from Load leaves InitControl
        ' True and a user's page change leaves sending as it was.
        Dim SendWas As Boolean = SendEnable
        Dim InitWas As Boolean = InitControl
        ' Pages above 6 have no band data here and are ignored.
        If tabcontol.SelectedIndex > 6 Then Exit Sub
        PageIndex = tabcontol.SelectedIndex
        EQoffset = EQoffsetTbl(PageIndex)
        ' Band counts per page, equal to the gaps between EQoffsetTbl entries.
        EQcnt = New Byte() {7, 15, 3, 7, 7, 5, 7}(PageIndex)
        ' Adds each page's filter markers to its bands: Music 7, Mic 15 + 1, Effect 3 + 2, Main,
        ' Cen and Sur 7 + 1, Sub 5 + 2.
        PointCnt = New Byte() {7, 16, 5, 8, 8, 7, 8}(PageIndex)
        Limiteroffset = New Byte() {0, 0, 0, 2, 1, 4, 3}(PageIndex)
        ' Turns off sending and RxBuf writes while the rows are rebuilt.
        SendEnable = False
        InitControl = True
        ' Zeroes rows 0 to 16 over NF + 1 columns, so bypassed bands and unused rows add nothing
        ' to the summed curve.
        For i = 0 To 16
            For j As Integer = 0 To NF
                H(i, j) = 0
            Next
        Next
        ' Rebuilds the page's filter rows through the same handlers the controls use.
        Select Case PageIndex
            Case 1
                MicHpfTrabar_Scroll(MicHpfTrabar, Nothing)
            Case 2
                EchoHLpf_SelectedItemChanged(EchoHpf, Nothing)
                EchoHLpf_SelectedItemChanged(EchoLpf, Nothing)
            Case 3
                MainHpf_SelectedItemChanged(MainHpf, Nothing)
            Case 4
                CenHpf_SelectedItemChanged(CenHpf, Nothing)
            Case 5
                SubHLpf_SelectedItemChanged(SubHpf, Nothing)
                SubHLpf_SelectedItemChanged(SubLpf, Nothing)
            Case 6
                surHpf_SelectedItemChanged(SurHpf, Nothing)
        End Select
        ' The Music and Effect pages have no limiter.
        If PageIndex <> 0 And PageIndex <> 2 Then Limiter_Changed(LimiterThredholdArray(Limiteroffset), Nothing)
        ' Saved because EQ_Changed below sets EQno and EQnoTbl to each band it rebuilds. Restoring
        ' it keeps the band that was selected before.
        Dim SelNo As Byte = EQnoTbl(PageIndex)
        For i = 0 To EQcnt - 1
            ' Bypassed bands keep their zeroed rows. Passing the frequency box makes EQ_Changed
            ' see TabIndex Mod 5 = 0.
            If Not EQBypass(i + EQoffset) Then EQ_Changed(FreqArray(i + EQoffset), Nothing)
        Next
        EQno = SelNo
        EQnoTbl(PageIndex) = SelNo
        ' Draws once, after every row has been rebuilt.
        DrawFreqResponse()
        SendEnable = SendWas
        InitControl = InitWas
    End Sub

End Class
