' Holds the lookup tables, buffers, timers and shared state for one half of the C6PROForm partial
' class, plus the constructor that prepares three helper controls. The string tables turn an
' index, such as a slider or list position, into the text shown for filter Q, filter type and
' limiter settings. FreqTable plays the same role for frequencies, and XY holds one point per
' entry. The timers and threads are only created here; nothing in this file starts them. The
' constructor fills TraBar, UpDown and Combo, then runs InitializeComponent, and only after that
' points UpDown at the designer control MusicFreqEQ1.
Imports System

Imports TrackBarEx

Imports System.Threading
Imports System.Threading.Thread
Imports System.Timers
Imports TrackBarEx.TrackBarEx

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    Public StartUartWifi As Boolean = False

    ''' <summary>
    ''' Because the array gives both a bound (NF - 1) and an initializer, NF must equal the number
    ''' of listed values or the declaration will not compile. Entries rise from 10 to 32000 in steps
    ''' of about 2%, for example 10.0 to 10.2 at the start and 31400 to 32000 at the end.
    ''' </summary>
    Public FreqTable() As Single = New Single(NF - 1) {10.0F, 10.2F, 10.4F, 10.6F, 10.8F, 11.0F, 11.3F, 11.5F, 11.7F, 11.9F, 12.2F, _
            12.4F, 12.6F, 12.9F, 13.1F, 13.4F, 13.7F, 13.9F, 14.2F, 14.5F, _
            14.7F, 15.0F, 15.3F, 15.6F, 15.9F, 16.2F, 16.6F, 16.9F, 17.2F, 17.5F, _
            17.9F, 18.2F, 18.6F, 18.9F, 19.3F, 19.7F, 20.1F, 20.5F, 20.9F, 21.3F, _
            21.7F, 22.1F, 22.5F, 23.0F, 23.4F, 23.9F, 24.3F, 24.8F, 25.3F, 25.8F, _
            26.3F, 26.8F, 27.3F, 27.8F, 28.4F, 28.9F, 29.5F, 30.1F, 30.7F, 31.3F, _
            31.9F, 32.5F, 33.1F, 33.8F, 34.4F, 35.1F, 35.8F, 36.5F, 37.2F, 37.9F, _
            38.6F, 39.4F, 40.1F, 40.9F, 41.7F, 42.5F, 43.4F, 44.2F, 45.1F, 45.9F, _
            46.8F, 47.7F, 48.7F, 49.6F, 50.6F, 51.6F, 52.6F, 53.6F, 54.6F, 55.7F, _
            56.8F, 57.9F, 59.0F, 60.1F, 61.3F, 62.5F, 63.7F, 65.0F, 66.2F, 67.5F, _
            68.8F, 70.2F, 71.5F, 72.9F, 74.3F, 75.8F, 77.2F, 78.7F, 80.3F, 81.8F, _
            83.4F, 85.0F, 86.7F, 88.4F, 90.1F, 91.9F, 94.0F, 95.0F, 97.0F, 99.0F, _
            101.0F, 103.0F, 105.0F, 107.0F, 109.0F, 111.0F, 114.0F, 116.0F, 118.0F, 120.0F, _
            123.0F, 125.0F, 127.0F, 130.0F, 132.0F, 135.0F, 138.0F, 140.0F, 143.0F, 146.0F, _
            149.0F, 152.0F, 154.0F, 157.0F, 161.0F, 164.0F, 167.0F, 170.0F, 173.0F, 177.0F, _
            180.0F, 184.0F, 187.0F, 191.0F, 195.0F, 198.0F, 202.0F, 206.0F, 210.0F, 214.0F, _
            218.0F, 223.0F, 227.0F, 231.0F, 236.0F, 241.0F, 245.0F, 250.0F, 255.0F, 260.0F, _
            265.0F, 270.0F, 275.0F, 281.0F, 286.0F, 292.0F, 297.0F, 303.0F, 309.0F, 315.0F, _
            321.0F, 327.0F, 334.0F, 340.0F, 347.0F, 354.0F, 360.0F, 367.0F, 375.0F, 382.0F, _
            389.0F, 397.0F, 405.0F, 412.0F, 420.0F, 429.0F, 437.0F, 445.0F, 454.0F, 463.0F, _
            472.0F, 481.0F, 490.0F, 500.0F, 510.0F, 520.0F, 530.0F, 540.0F, 551.0F, 561.0F, _
            572.0F, 583.0F, 595.0F, 606.0F, 618.0F, 630.0F, 642.0F, 655.0F, 667.0F, 680.0F, _
            694.0F, 707.0F, 721.0F, 735.0F, 749.0F, 764.0F, 779.0F, 794.0F, 809.0F, 825.0F, _
            841.0F, 857.0F, 874.0F, 891.0F, 908.0F, 926.0F, 944.0F, 962.0F, 981.0F, 1000.0F, _
            1020.0F, 1040.0F, 1060.0F, 1080.0F, 1100.0F, 1120.0F, 1140.0F, 1170.0F, 1190.0F, 1210.0F, _
            1240.0F, 1260.0F, 1280.0F, 1310.0F, 1330.0F, 1360.0F, 1390.0F, 1410.0F, 1440.0F, 1470.0F, _
            1500.0F, 1530.0F, 1560.0F, 1590.0F, 1620.0F, 1650.0F, 1680.0F, 1710.0F, 1750.0F, 1780.0F, _
            1820.0F, 1850.0F, 1890.0F, 1920.0F, 1960.0F, 2000.0F, 2040.0F, 2080.0F, 2120.0F, 2160.0F, _
            2200.0F, 2240.0F, 2290.0F, 2330.0F, 2380.0F, 2420.0F, 2470.0F, 2520.0F, 2570.0F, 2620.0F, _
            2670.0F, 2720.0F, 2770.0F, 2830.0F, 2880.0F, 2940.0F, 3000.0F, 3050.0F, 3110.0F, 3170.0F, _
            3240.0F, 3300.0F, 3360.0F, 3430.0F, 3500.0F, 3560.0F, 3630.0F, 3700.0F, 3780.0F, 3850.0F, _
            3920.0F, 4000.0F, 4080.0F, 4160.0F, 4240.0F, 4320.0F, 4400.0F, 4490.0F, 4580.0F, 4670.0F, _
            4760.0F, 4850.0F, 4940.0F, 5040.0F, 5140.0F, 5240.0F, 5340.0F, 5440.0F, 5550.0F, 5660.0F, _
            5770.0F, 5880.0F, 5990.0F, 6110.0F, 6230.0F, 6350.0F, 6470.0F, 6600.0F, 6730.0F, 6860.0F, _
            6990.0F, 7130.0F, 7270.0F, 7410.0F, 7550.0F, 7700.0F, 7850.0F, 8000.0F, 8160.0F, 8310.0F, _
            8480.0F, 8640.0F, 8810.0F, 8980.0F, 9150.0F, 9330.0F, 9510.0F, 9700.0F, 9890.0F, 10100.0F, _
            10300.0F, 10500.0F, 10700.0F, 10900.0F, 11100.0F, 11300.0F, 11500.0F, 11800.0F, 12000.0F, 12200.0F, _
            12500.0F, 12700.0F, 12900.0F, 13200.0F, 13500.0F, 13700.0F, 14000.0F, 14300.0F, 14500.0F, 14800.0F, _
            15100.0F, 15400.0F, 15700.0F, 16000.0F, 16300.0F, 16600.0F, 17000.0F, 17300.0F, 17600.0F, 18000.0F, _
            18300.0F, 18700.0F, 19000.0F, 19400.0F, 19800.0F, 20200.0F, 20600.0F, 21000.0F, 21400.0F, 21800.0F, _
            22200.0F, 22600.0F, 23100.0F, 23500.0F, 24000.0F, 24400.0F, 24900.0F, 25400.0F, 25900.0F, 26400.0F, _
            26900.0F, 27400.0F, 28000.0F, 28500.0F, 29100.0F, 29600.0F, 30200.0F, 30800.0F, 31400.0F, 32000.0F}

    ''' <summary>
    ''' The literals are Doubles converted into a String array, so each entry holds text. 1.0
    ''' becomes "1", not "1.0", while 0.42 stays "0.42". Bound 100 gives 101 entries, index 0 =
    ''' "0.4" and index 100 = "128".
    ''' </summary>
    Public EQ_QTab() As String = New String(100) {0.4, 0.42, 0.45, 0.47, 0.5, 0.53, 0.56, 0.59, 0.63, 0.67, 0.71, 0.75, 0.79, 0.84, 0.89, 0.94, _
            1.0, 1.06, 1.12, 1.19, 1.26, 1.3, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2.0, 2.1, 2.2, 2.4, _
            2.5, 2.7, 2.8, 3.0, 3.2, 3.4, 3.6, 3.8, 4.0, 4.2, 4.5, 4.8, 5.0, 5.3, 5.7, 6.0, _
            6.3, 6.7, 7.1, 7.6, 8.0, 8.5, 9.0, 9.5, 10.1, 10.7, 11.3, 12.0, 12.7, 13.5, 14, 15, _
            16, 17, 18, 19, 20, 21, 23, 24, 25, 27, 29, 30, 32, 34, 36, 38, _
            40, 43, 45, 48, 51, 54, 57, 60, 64, 68, 72, 76, 81, 85, 91, 96, _
            102, 108, 114, 121, 128}

    ''' <summary>
    ''' 29 entries (bound 28), running from "0.4" at index 0 to "2" at index 28.
    ''' </summary>
    Public HLPF_QTab() As String = New String(28) {0.4, 0.42, 0.45, 0.47, 0.5, 0.53, 0.57, 0.61, 0.64, 0.67, 0.71, 0.75, 0.78, 0.84, 0.89, 0.94, _
            1.0, 1.06, 1.12, 1.19, 1.26, 1.3, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2.0}

    ''' <summary>
    ''' Sixteen names, indices 0 to 15, with index 0 = "Bypass". A stored filter-type index selects
    ''' its label by position, so reordering this list changes what every saved index means.
    ''' </summary>
    Public HLpfTypeTab() As String = New String(15) {"Bypass", "6dB 1st Order", "12dB Bessel", "12dB Butterworth", "12dB Link-Riley", "18dB Bessel", "18dB Butterworth", "24dB Bessel", "24dB Butterworth", _
            "24dB Link-Riley", "36dB Bessel", "36dB Butterworth", "36dB Link-Riley", "48dB Bessel", "48dB Butterworth", "48dB Link-Riley"}

    ''' <summary>
    ''' 41 entries, from "1" at index 0 to "100" at index 40, stored as text in the same way as
    ''' EQ_QTab.
    ''' </summary>
    Public LimiterRatio() As String = New String(40) {1.0, 1.2, 1.4, 1.6, 1.8, 2.0, 2.4, 2.8, 3.2, 3.6, 4.0, 4.4, 4.8, 5.2, 5.6, 6.0, _
        6.4, 6.8, 7.2, 7.6, 8.0, 8.4, 9.0, 9.6, 10.2, 10.8, 11.4, 12, 13, 14, 15, 16, _
        17, 18, 19, 20, 22, 24, 26, 30, 100}

    ''' <summary>
    ''' 20 attack-time labels, indices 0 to 19, from "0.5" to "400".
    ''' </summary>
    Public LimiterAttackTime() As String = New String(19) {0.5, 0.7, 1.0, 1.4, 2.0, 2.8, 4.0, 5.7, 8.0, 11, _
        16, 23, 32, 45, 64, 90, 100, 120, 150, 400}

    ''' <summary>
    ''' Eight decay-time labels, indices 0 to 7.
    ''' </summary>
    Public LimiterDecayTime() As String = New String(7) {2, 4, 6, 8, 12, 16, 24, 32}

    Public lb As Object = 3
    Public la As Object = 3
    ''' <summary>
    ''' a and b each hold four Doubles, indices 0 to 3.
    ''' </summary>
    Public a(3) As Double
    Public b(3) As Double
    ''' <summary>
    ''' 18 rows (0 to 17) by 421 columns (0 to 420).
    ''' </summary>
    Public H(17, 420) As Double
    Public XY(NF - 1) As Point
    ''' <summary>
    ''' 840 points, indices 0 to 839.
    ''' </summary>
    Public CurXY(839) As Point
    Public FreqArray As New ArrayList
    Public GainArray As New ArrayList
    Public QArray As New ArrayList
    Public TypeArray As New ArrayList
    Public BypassArray As New ArrayList
    Public LimiterThredholdArray As New ArrayList
    Public LimiterAttTimeArray As New ArrayList
    Public LimiterDecTimeArray As New ArrayList
    Public LimiterRatioTimeArray As New ArrayList
    Public LimiterKneeTimeArray As New ArrayList
    Public AmpArray As New ArrayList
    Public TrabarArray As New ArrayList
    Public DelayArray As New ArrayList
    Public HLpfFreqArray As New ArrayList
    Public HLpfTypeArray As New ArrayList
    Public PhaseArray As New ArrayList
    Public MuteArray As New ArrayList
    Public FirEQGainArray As New ArrayList
    Public FirEQFreqArray As New ArrayList
    ''' <summary>
    ''' Rect, EnableDrag and OldPosition share bounds 0 to 21, so one index can address all three.
    ''' FirEnableDrag has one slot fewer.
    ''' </summary>
    Public Rect(21) As Rectangle
    Public EnableDrag(21) As Boolean
    Public FirEnableDrag(20) As Boolean
    Public OldPosition(21) As Point
    Public EQBypass(75) As Boolean
    ''' <summary>
    ''' EQcnt and PointCnt both start at 7.
    ''' </summary>
    Public EQcnt As Integer = 7
    Public PointCnt As Integer = 7
    Public EQnoTbl(15) As Byte
    Public BypassEQFlag(15) As Boolean
    Public lim(50) As Double
    ''' <summary>
    ''' Receive buffer of 1261 bytes, indices 0 to 1260.
    ''' </summary>
    Public RxBuf(1260) As Byte
    Public SendEnable As Boolean = False
    Public SendDelay As Boolean = False
    Public PicArray As New ArrayList
    Public LimPicArray As New ArrayList
    Public BypassEQArray As New ArrayList
    Public ResetEQArray As New ArrayList
    Public WorkModeArray As New ArrayList
    Public InitControl As Boolean = True
    Public Company As String = "LanriRel"
    Public Company1 As String = ""
    ''' <summary>
    ''' Field initializers run in declaration order, so DefaultPath is built once from Company1's
    ''' value at construction. Later changes to Company1 do not update it.
    ''' </summary>
    Public DefaultPath As String = "d:\" & Company1 & "C6PRO Parameter"
    Public MusicEqData As Object = False
    ''' <summary>
    ''' Ten ascending offsets starting at 0. The gaps between neighbours are 7, 15, 3, 7, 7, 5, 7,
    ''' 15 and 3.
    ''' </summary>
    Public EQoffsetTbl() As Object = New Object(9) {0, 7, 22, 25, 32, 39, 44, 51, 66, 69}
    Public LimRect(2) As Rectangle
    Public LimEnableDrag(2) As Boolean
    Public LimOldPosition(2) As Point
    Public DontInitControl As Boolean = True
    ''' <summary>
    ''' AttTimeIndex and DelayIndex1 hold six entries each, and BypassIndex and FreqIndex hold ten
    ''' each.
    ''' </summary>
    Public AttTimeIndex() As Integer = New Integer(5) {7, 530, 386, 614, 465, 8}
    Public BypassIndex() As Integer = New Integer(9) {270, 17, 220, 396, 540, 475, 624, 32, 247, 689}
    Public FreqIndex() As Integer = New Integer(9) {312, 108, 230, 418, 562, 490, 646, 138, 256, 698}
    Public DelayIndex1() As Integer = New Integer(5) {376, 380, 522, 448, 600, 604}
    Public SubMuteAddr As Integer = 452
    Public EchoDelayAddr As Integer = 208
    Public InitIng As Boolean = False
    ''' <summary>
    ''' Eight bytes. Indices 0, 1, 6 and 7 are fixed here, and indices 2 to 5 start at zero.
    ''' </summary>
    Public SendBuf() As Byte = New Byte(7) {252, 253, 0, 0, 0, 0, 254, 255}
    ''' <summary>
    ''' A Thread object can be started only once, so running WifiConnectAgain a second time needs a
    ''' new Thread instance.
    ''' </summary>
    Public tWifiConnect As New Thread(AddressOf WifiConnectAgain)
    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, so any handler that touches form
    ''' controls must marshal back to the UI thread.
    ''' </summary>
    Public MouseDragTimer As New System.Timers.Timer
    ''' <summary>
    ''' 18 rows (0 to 17) of five values each. Trailing zeros pad the rows that use fewer than five
    ''' values, and the number of non-zero values per row ranges from one to five.
    ''' </summary>
    Public Qbuf(,) As Double = New Double(17, 4) { _
        {0.5773, 0, 0, 0, 0}, _
        {0.691, 0, 0, 0, 0}, _
        {0.5219, 0.8055, 0, 0, 0}, _
        {0.5103, 0.6112, 1.0234, 0, 0}, _
        {0.506, 1.2258, 0.7109, 0.5596, 0}, _
        {0.504, 0.538, 0.62, 0.81, 1.415}, _
        {0.7071, 0, 0, 0, 0}, _
        {1, 0, 0, 0, 0}, _
        {0.5412, 1.3065, 0, 0, 0}, _
        {0.5177, 0.7071, 1.932, 0, 0}, _
        {0.5098, 0.6013, 0.8999, 2.5628, 0}, _
        {0.5062, 0.5612, 0.7071, 1.1013, 3.1969}, _
        {0.5, 0, 0, 0, 0}, _
        {0.6, 0, 0, 0, 0}, _
        {0.71, 0.71, 0, 0, 0}, _
        {0.5, 1, 1, 0, 0}, _
        {0.54, 1.34, 0.54, 1.34, 0}, _
        {0.5, 0.62, 1.62, 0.62, 1.62}}
    Public Recall As Boolean = False
    Public adminUserStr As String = ""
    Public uartWifiStr As String = "Offline operation"
    ''' <summary>
    ''' Four arrays of 129 Doubles each, indices 0 to 128.
    ''' </summary>
    Public b_lpf(128) As Double
    Public b_bpf(128) As Double
    Public b_hpf(128) As Double
    Public b_all(128) As Double
    Public WiFiTimer As New System.Timers.Timer
    Public WiFiTimer1 As New System.Timers.Timer
    Public WiFiHeartBeatTimer As New System.Timers.Timer
    Public WiFiHeartBeatTimer_Cnt As Object = 0
    Public DisCnt As Integer = 0
    ''' <summary>
    ''' Like tWifiConnect, this thread is only constructed here, and restarting WifiConnectFun would
    ''' need a new Thread.
    ''' </summary>
    Public t As New Thread(AddressOf WifiConnectFun)
    Public Wifi_Cnt As Object = 0
    Public ButtonDownTimer As New System.Timers.Timer
    ''' <summary>
    ''' These counters are declared As Object, so arithmetic on them is late-bound at run time.
    ''' </summary>
    Public ButtonDownTimer_Cnt As Object = 0

    Public TraBar As New System.Windows.Forms.TrackBar
    Public UpDown As New DomainUpDown
    Public Combo As New ComboBox

    Public Sub New()
        Dim i As Integer
        ' Maximum 200 matches the 201 items (0 to 200) added to UpDown and Combo below.
        TraBar.Maximum = 200
        For i = 0 To 200
            ' Inserting at position i on each pass appends, so item i holds the value i.
            UpDown.Items.Insert(i, i)
            Combo.Items.Add(i)
        Next
        ' Index 1 holds the value 1. This must run after the loop, because setting SelectedIndex
        ' on an empty list throws.
        Combo.SelectedIndex = 1
        InitializeComponent()
        ' MusicFreqEQ1 exists only after InitializeComponent has run, so this assignment must come
        ' last. From here on, UpDown refers to that designer control rather than the instance
        ' filled in the loop above.
        UpDown = MusicFreqEQ1
    End Sub

#Region "FUNC"


#End Region

End Class
