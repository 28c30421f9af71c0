' Holds the form's shared state: fixed value tables (a 420-step frequency scale, Q values, filter
' type names, limiter ratio, attack and decay steps, filter section Qs), per-parameter ArrayLists,
' drag bookkeeping for on-screen handles, a receive buffer, integer address tables, and the Wi-Fi
' timers and threads. Field initialisers run before the constructor body, so the constructor can
' fill the track bar and the two 201-item lists before InitializeComponent. It then points UpDown
' at a designer-created control.
Imports System.Threading
Imports Microsoft.VisualBasic.PowerPacks
Imports System.IO.Ports

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    Public StartUartWifi As Boolean = False
    ''' <summary>
    ''' Holds 420 values rising from 10 to 32000 in steps of about 2 percent (10, 10.2, 10.4 … 1000,
    ''' 1020), so each index step is near-equal on a log scale. An explicit bound must match the
    ''' initializer's count, so NF has to be a constant equal to 420, the same figure written
    ''' literally in CurXY's size of 2 * 420.
    ''' </summary>
    Public FreqTable() As Single = New Single(NF - 1) {
        10, 10.2, 10.4, 10.6, 10.8, 11, 11.3, 11.5, 11.7, 11.9,
        12.2, 12.4, 12.6, 12.9, 13.1, 13.4, 13.7, 13.9, 14.2, 14.5,
        14.7, 15, 15.3, 15.6, 15.9, 16.2, 16.6, 16.9, 17.2, 17.5,
        17.9, 18.2, 18.6, 18.9, 19.3, 19.7, 20.1, 20.5, 20.9, 21.3,
        21.7, 22.1, 22.5, 23, 23.4, 23.9, 24.3, 24.8, 25.3, 25.8,
        26.3, 26.8, 27.3, 27.8, 28.4, 28.9, 29.5, 30.1, 30.7, 31.3,
        31.9, 32.5, 33.1, 33.8, 34.4, 35.1, 35.8, 36.5, 37.2, 37.9,
        38.6, 39.4, 40.1, 40.9, 41.7, 42.5, 43.4, 44.2, 45.1, 45.9,
        46.8, 47.7, 48.7, 49.6, 50.6, 51.6, 52.6, 53.6, 54.6, 55.7,
        56.8, 57.9, 59, 60.1, 61.3, 62.5, 63.7, 65, 66.2, 67.5,
        68.8, 70.2, 71.5, 72.9, 74.3, 75.8, 77.2, 78.7, 80.3, 81.8,
        83.4, 85, 86.7, 88.4, 90.1, 91.9, 94, 95, 97, 99,
        101, 103, 105, 107, 109, 111, 114, 116, 118, 120,
        123, 125, 127, 130, 132, 135, 138, 140, 143, 146,
        149, 152, 154, 157, 161, 164, 167, 170, 173, 177,
        180, 184, 187, 191, 195, 198, 202, 206, 210, 214,
        218, 223, 227, 231, 236, 241, 245, 250, 255, 260,
        265, 270, 275, 281, 286, 292, 297, 303, 309, 315,
        321, 327, 334, 340, 347, 354, 360, 367, 375, 382,
        389, 397, 405, 412, 420, 429, 437, 445, 454, 463,
        472, 481, 490, 500, 510, 520, 530, 540, 551, 561,
        572, 583, 595, 606, 618, 630, 642, 655, 667, 680,
        694, 707, 721, 735, 749, 764, 779, 794, 809, 825,
        841, 857, 874, 891, 908, 926, 944, 962, 981, 1000,
        1020, 1040, 1060, 1080, 1100, 1120, 1140, 1170, 1190, 1210,
        1240, 1260, 1280, 1310, 1330, 1360, 1390, 1410, 1440, 1470,
        1500, 1530, 1560, 1590, 1620, 1650, 1680, 1710, 1750, 1780,
        1820, 1850, 1890, 1920, 1960, 2000, 2040, 2080, 2120, 2160,
        2200, 2240, 2290, 2330, 2380, 2420, 2470, 2520, 2570, 2620,
        2670, 2720, 2770, 2830, 2880, 2940, 3000, 3050, 3110, 3170,
        3240, 3300, 3360, 3430, 3500, 3560, 3630, 3700, 3780, 3850,
        3920, 4000, 4080, 4160, 4240, 4320, 4400, 4490, 4580, 4670,
        4760, 4850, 4940, 5040, 5140, 5240, 5340, 5440, 5550, 5660,
        5770, 5880, 5990, 6110, 6230, 6350, 6470, 6600, 6730, 6860,
        6990, 7130, 7270, 7410, 7550, 7700, 7850, 8000, 8160, 8310,
        8480, 8640, 8810, 8980, 9150, 9330, 9510, 9700, 9890, 10100,
        10300, 10500, 10700, 10900, 11100, 11300, 11500, 11800, 12000, 12200,
        12500, 12700, 12900, 13200, 13500, 13700, 14000, 14300, 14500, 14800,
        15100, 15400, 15700, 16000, 16300, 16600, 17000, 17300, 17600, 18000,
        18300, 18700, 19000, 19400, 19800, 20200, 20600, 21000, 21400, 21800,
        22200, 22600, 23100, 23500, 24000, 24400, 24900, 25400, 25900, 26400,
        26900, 27400, 28000, 28500, 29100, 29600, 30200, 30800, 31400, 32000}

    ''' <summary>
    ''' Typed As String but filled with numeric literals, so each value is converted to text at
    ''' initialisation, which relies on Option Strict being off. The 101 entries climb from 0.4
    ''' through 1.0 at index 16 up to 128.
    ''' </summary>
    Public EQ_QTab() As String = New String() {0.4, 0.42, 0.45, 0.47, 0.5, 0.53, 0.56, 0.59, 0.63, 0.67,
                                     0.71, 0.75, 0.79, 0.84, 0.89, 0.94, 1.0, 1.06, 1.12, 1.19,
                                     1.26, 1.3, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2.0, 2.1,
                                     2.2, 2.4, 2.5, 2.7, 2.8, 3.0, 3.2, 3.4, 3.6, 3.8,
                                     4.0, 4.2, 4.5, 4.8, 5.0, 5.3, 5.7, 6.0, 6.3, 6.7,
                                     7.1, 7.6, 8.0, 8.5, 9.0, 9.5, 10.1, 10.7, 11.3, 12.0,
                                     12.7, 13.5, 14, 15, 16, 17, 18, 19, 20, 21,
                                     23, 24, 25, 27, 29, 30, 32, 34, 36, 38,
                                     40, 43, 45, 48, 51, 54, 57, 60, 64, 68,
                                     72, 76, 81, 85, 91, 96, 102, 108, 114, 121,
                                     128}

    ''' <summary>
    ''' Has 29 entries from 0.4 to 2.0 and also reaches 1.0 at index 16, but some entries differ
    ''' from EQ_QTab (index 6 is 0.57 here, 0.56 there), so the two tables are not interchangeable.
    ''' </summary>
    Public HLPF_QTab() As String = New String() {0.4, 0.42, 0.45, 0.47, 0.5, 0.53, 0.57, 0.61, 0.64, 0.67,
                                    0.71, 0.75, 0.78, 0.84, 0.89, 0.94, 1.0, 1.06, 1.12, 1.19,
                                    1.26, 1.3, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2.0}
    ''' <summary>
    ''' Has 16 names with "Bypass" at index 0; the remaining slopes step by 6 dB per filter order,
    ''' so 24dB means fourth order.
    ''' </summary>
    Public HLpfTypeTab() As String = New String() {"Bypass", "6dB 1st Order", "12dB Bessel", "12dB Butterworth", "12dB Link-Riley",
                                  "18dB Bessel", "18dB Butterworth", "24dB Bessel", "24dB Butterworth", "24dB Link-Riley",
                                  "36dB Bessel", "36dB Butterworth", "36dB Link-Riley", "48dB Bessel", "48dB Butterworth",
                                  "48dB Link-Riley"}

    ''' <summary>
    ''' Has 41 ratios from 1.0 to 100; the step widens from 0.2 to 0.4, then 0.6, then whole
    ''' numbers, with a final jump from 30 to 100.
    ''' </summary>
    Public LimiterRatio As String() = New String() {1.0, 1.2, 1.4, 1.6, 1.8, 2.0, 2.4, 2.8, 3.2,
                                        3.6, 4.0, 4.4, 4.8, 5.2, 5.6, 6.0, 6.4, 6.8, 7.2, 7.6,
                                        8.0, 8.4, 9.0, 9.6, 10.2, 10.8, 11.4, 12, 13, 14, 15,
                                        16, 17, 18, 19, 20, 22, 24, 26, 30, 100}

    ''' <summary>
    ''' Has 20 values; up to 90 they grow by roughly the square root of 2 per entry (0.5, 0.7, 1.0,
    ''' 1.4, 2.0), then the spacing is irregular up to 400.
    ''' </summary>
    Public LimiterAttackTime As String() = New String() {0.5, 0.7, 1.0, 1.4, 2.0, 2.8, 4.0, 5.7, 8.0, 11, 16,
                                            23, 32, 45, 64, 90, 100, 120, 150, 400}

    Public LimiterDecayTime As String() = New String() {2, 4, 6, 8, 12, 16, 24, 32}

    Public lb As Object = 3
    Public la As Object = 3

    Public a(3) As Double
    Public b(3) As Double

    Public H(17, 420) As Double
    Public XY(NF - 1) As Point
    Public CurXY(2 * 420 - 1) As Point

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
    ''' A VB array bound is the last index, so Rect, EnableDrag and OldPosition each have 22
    ''' parallel slots (0 to 21), while FirEnableDrag has 21.
    ''' </summary>
    Public Rect() As Rectangle = New Rectangle(21) {}
    Public EnableDrag() As Boolean = New Boolean(21) {}
    Public FirEnableDrag() As Boolean = New Boolean(20) {}
    Public OldPosition() As Point = New Point(21) {}
    ''' <summary>
    ''' Has 76 flags, indexed 0 to 75.
    ''' </summary>
    Public EQBypass() As Boolean = New Boolean(75) {}
    ''' <summary>
    ''' Declared As Object, so arithmetic on these counts is late-bound at run time.
    ''' </summary>
    Public EQcnt As Object = 7
    Public PointCnt As Object = 7
    Public EQnoTbl() As Byte = New Byte(15) {}
    Public BypassEQFlag() As Boolean = New Boolean(15) {}
    Public lim() As Double = New Double(50) {}

    ''' <summary>
    ''' Holds 961 bytes, indexed 0 to 960.
    ''' </summary>
    Public RxBuf(960) As Byte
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
    ''' Field initialisers run in declaration order, so Company1 must stay above this line;
    ''' DefaultPath is computed once, and later changes to Company1 do not update it.
    ''' </summary>
    Public DefaultPath As String = "d:" & "\" & Company1 & "C8 Parameter"
    Public MusicEqData As Object = False

    Public EQoffsetTbl() As Object = New Object() {0, 7, 22, 25, 32, 39, 44, 51, 66}
    ''' <summary>
    ''' Three parallel slots each, mirroring the Rect, EnableDrag and OldPosition set for a smaller
    ''' group of handles.
    ''' </summary>
    Public LimRect(2) As Rectangle
    Public LimEnableDrag(2) As Boolean
    Public LimOldPosition(2) As Point
    Public DontInitControl As Boolean = True
    Public AttTimeIndex() As Integer = New Integer(5) {7, 530, 386, 614, 465, 8}
    ''' <summary>
    ''' BypassIndex and FreqIndex both have nine entries, so the same position can index both.
    ''' </summary>
    Public BypassIndex() As Integer = New Integer(8) {270, 17, 220, 396, 540, 475, 624, 32, 247}
    Public FreqIndex() As Integer = New Integer(8) {312, 108, 230, 418, 562, 490, 646, 138, 256}
    Public DelayIndex1() As Integer = New Integer(5) {376, 380, 522, 448, 600, 604}
    Public SubMuteAddr As Integer = 452
    Public EchoDelayAddr As Integer = 208
    Public InitIng As Boolean = False
    Public SendBuf() As Byte = New Byte() {252, 253, 0, 0, 0, 0, 254, 255}
    ''' <summary>
    ''' Created but not started here; a .NET Thread can be started only once, so running this work
    ''' again needs a new Thread object.
    ''' </summary>
    Dim tWifiConnect As New Thread(AddressOf WifiConnectAgain)
    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set, so handlers on this and the Wi-Fi and button timers must marshal to the UI thread
    ''' before touching controls.
    ''' </summary>
    Public MouseDragTimer As New System.Timers.Timer
    ''' <summary>
    ''' Each of the 18 rows lists up to five section Q factors, with trailing zeros unused. Rows 6
    ''' to 11 match the standard Butterworth values for orders 2, 3, 4, 6, 8 and 10 (0.7071; 1;
    ''' 0.5412 and 1.3065; …). Rows 0 to 5 begin with 0.5773, the second-order Bessel Q.
    ''' </summary>
    Public Qbuf(,) As Double = New Double(,) {{0.5773, 0, 0, 0, 0},
                                            {0.691, 0, 0, 0, 0},
                                            {0.5219, 0.8055, 0, 0, 0},
                                            {0.5103, 0.6112, 1.0234, 0, 0},
                                            {0.506, 1.2258, 0.7109, 0.5596, 0},
                                            {0.504, 0.538, 0.62, 0.81, 1.415},
                                            {0.7071, 0, 0, 0, 0},
                                            {1, 0, 0, 0, 0},
                                            {0.5412, 1.3065, 0, 0, 0},
                                            {0.5177, 0.7071, 1.932, 0, 0},
                                            {0.5098, 0.6013, 0.8999, 2.5628, 0},
                                            {0.5062, 0.5612, 0.7071, 1.1013, 3.1969},
                                            {0.5, 0, 0, 0, 0},
                                            {0.6, 0, 0, 0, 0},
                                            {0.71, 0.71, 0, 0, 0},
                                            {0.5, 1, 1, 0, 0},
                                            {0.54, 1.34, 0.54, 1.34, 0},
                                            {0.5, 0.62, 1.62, 0.62, 1.62}}
    Public Recall As Boolean = False

    Public Sub New()

        Dim i As Integer
        ' TraBar, UpDown and Combo are declared further down, but their New initialisers still run
        ' before this body, so they are not Nothing here.
        TraBar.Maximum = 200
        i = 0
        ' Do … Loop While tests after the body, so i runs 0 to 200 and each list receives 201
        ' items.
        Do

            UpDown.Items.Insert(i, i)
            Combo.Items.Add(i)
            i = i + 1

        Loop While i <= 200
        ' Needs at least two items to exist, which is why it follows the loop; with fewer items it
        ' would throw ArgumentOutOfRangeException.
        Combo.SelectedIndex = 1
        InitializeComponent()
        ' MusicFreqEQ1 exists only after InitializeComponent, so this must come after that call.
        ' From here on UpDown refers to that control, not the one filled above.
        UpDown = MusicFreqEQ1
    End Sub

    Public adminUserStr As String = ""
    Public uartWifiStr As String = "Offline operation"

    ''' <summary>
    ''' Four arrays of 129 elements each, indexed 0 to 128.
    ''' </summary>
    Public b_lpf(128) As Double
    Public b_bpf(128) As Double
    Public b_hpf(128) As Double
    Public b_all(128) As Double
    Public WiFiTimer As New System.Timers.Timer
    Public WiFiTimer1 As New System.Timers.Timer
    Public WiFiHeartBeatTimer As New System.Timers.Timer
    ''' <summary>
    ''' With no As clause a field is typed Object, so these counters are late-bound like EQcnt.
    ''' </summary>
    Public WiFiHeartBeatTimer_Cnt = 0
    Public DisCnt As Integer = 0
    Dim t As New Thread(AddressOf WifiConnectFun)
    Public Wifi_Cnt = 0
    Public ButtonDownTimer As New System.Timers.Timer
    Public ButtonDownTimer_Cnt = 0
    Public TraBar As New TrackBar
    Public UpDown As New DomainUpDown
    Public Combo As New ComboBox

End Class
