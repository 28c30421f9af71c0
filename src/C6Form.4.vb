' Lets the user edit an audio processor's settings by dragging handles on a picture of the
' frequency response and on a limiter graph, and draws the response curves those settings give. A
' mouse press chooses the handle to drag, each move turns the handle's pixel position into a
' selected index on the matching DomainUpDown or trackbar, and release sends EQ band changes
' through EQ_Changed. Rect, EQno, EQoffset, EQcnt and PageIndex are shared by all handlers, and
' EQno decides which point the Q handles follow. Filter curves are built by SetCrossOver:
' coefficient generators fill the shared a and b arrays, freqz evaluates them, and the dB results
' add up in one row of H, which DrawFreqResponse then plots.
Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ascending frequencies in Hz, spaced roughly logarithmically from 10 to 32000. Controls index
    ''' this table with fixed offsets: the mic high-pass trackbar adds 34, the echo high-pass adds
    ''' 35 and the echo low-pass adds 333.
    ''' </summary>
    Dim FreqTable() As Single = New Single(NF - 1) {10.0F, 10.2F, 10.4F, 10.6F, 10.8F, 11.0F, 11.3F, 11.5F, 11.7F, 11.9F, 12.2F, _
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
    ''' Limiter ratios stored as strings but compared as numbers through implicit conversion; there
    ''' are 41 entries, indexed 0 to 40 in rising order, and ratio controls list them in reverse.
    ''' </summary>
    Dim LimiterRatio() As String = New String(40) {1.0, 1.2, 1.4, 1.6, 1.8, 2.0, 2.4, 2.8, 3.2, 3.6, 4.0, 4.4, 4.8, 5.2, 5.6, 6.0, _
        6.4, 6.8, 7.2, 7.6, 8.0, 8.4, 9.0, 9.6, 10.2, 10.8, 11.4, 12, 13, 14, 15, 16, _
        17, 18, 19, 20, 22, 24, 26, 30, 100}
    ''' <summary>
    ''' Coefficient buffers shared by first_coefgen, second_coefgen and freqz; a curve must be
    ''' evaluated with freqz before the next design call overwrites them.
    ''' </summary>
    Dim a(3) As Double
    Dim b(3) As Double
    Const PI As Double = 3.1415926535897931
    Const N As Integer = 960000
    ''' <summary>
    ''' One magnitude response in dB per row, indexed by curve number (3, 4, 15 and so on). The
    ''' shown loops fill columns 0 to 419, and a row of all zeros plots as a flat 0 dB line.
    ''' </summary>
    Dim H(17, 420) As Double
    Dim LimiterThredholdArray As New ArrayList
    Dim LimiterRatioTimeArray As New ArrayList
    ''' <summary>
    ''' Drag flags: indices 0 to PointCnt-1 are graph points, and 20 and 21 are the left and right Q
    ''' handles of the selected point.
    ''' </summary>
    Dim EnableDrag(21) As Boolean
    Dim FirEnableDrag(20) As Boolean
    ''' <summary>
    ''' Last pointer position for each handle. After every move it is reset to the handle's location
    ''' plus (5,5), so the next move is measured from the handle rather than from the raw pointer.
    ''' </summary>
    Dim OldPosition(21) As Point
    Dim PointCnt As Byte = 7
    ''' <summary>
    ''' Remembers the last selected point (EQno) for each page, written at the end of every mouse
    ''' move.
    ''' </summary>
    Dim EQnoTbl(15) As Byte
    Dim Limiteroffset As Byte
    Dim PicArray As New ArrayList
    ''' <summary>
    ''' Limiter graph handles: index 0 is the threshold point and index 1 is the ratio point.
    ''' </summary>
    Dim LimRect(2) As Rectangle
    Dim LimEnableDrag(2) As Boolean
    Dim LimOldPosition(2) As Point
    ''' <summary>
    ''' Q values per filter stage. The row is type*6 + slope - 1 and the column is the stage number.
    ''' For example, type 1 with slope 1 reads row 6, whose first value is 0.7071.
    ''' </summary>
    Dim Qbuf(,) As Double = New Double(17, 4) { _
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
    ''' <summary>
    ''' When True, page 2 filter handles drive the Rev controls instead of the Echo ones. It is
    ''' cleared after an echo filter change.
    ''' </summary>
    Dim RevMode As Boolean
    Dim FirNo As Integer

    ''' <summary>
    ''' Picks the single handle a press will drag. Several Rect areas can overlap, so every hit is
    ''' flagged first and then narrowed to one.
    ''' </summary>
    Private Sub Pic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim flag1, newx, newy, flag2, x, i, m, k As Integer
        Dim newp As Point
        newx = 0
        newy = 0
        newp.X = e.X
        newp.Y = e.Y

        ' The Q handles (20, 21) are hit-tested on their own, so they can be flagged alongside a
        ' point.
        For i = 20 To 21
            If Rect(i).Contains(newp) Then
                EnableDrag(i) = True
                OldPosition(i) = newp
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.SizeAll
            End If
        Next


        ' An EQ band can be grabbed only while it is not bypassed; indices at EQcnt or above are
        ' filter handles and can always be grabbed.
        For x = 0 To PointCnt - 1
            If Rect(x).Contains(newp) And (x < EQcnt) And Not EQBypass(x + EQoffset) Then
                EnableDrag(x) = True
                OldPosition(x) = newp
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.SizeAll
            ElseIf Rect(x).Contains(newp) And (x >= EQcnt) Then
                EnableDrag(x) = True
                OldPosition(x) = newp
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.SizeAll
            End If
        Next

        flag1 = 0
        flag2 = 0

        For k = 0 To PointCnt - 1
            If EnableDrag(k) Then
                flag1 = flag1 + 1
                newx = k
                For m = 0 To PointCnt - 1
                    FirEnableDrag(m) = False
                Next
            End If
        Next

        ' When two or more points overlap, the selected point EQno wins if it is among them;
        ' otherwise the highest-index hit (newx) wins. Example: hits on 2 and 5 with EQno=2 keep
        ' 2, and with EQno=0 they keep 5.
        If (flag1 >= 2) And EnableDrag(EQno) Then
            For x = 0 To PointCnt - 1
                EnableDrag(x) = False
            Next
            EnableDrag(EQno) = True
        ElseIf (flag1 >= 2) And Not EnableDrag(EQno) Then
            For x = 0 To PointCnt - 1
                EnableDrag(x) = False
            Next
            EnableDrag(newx) = True
        End If

        If (flag2 >= 2) And FirEnableDrag(FirNo) Then
            For x = 0 To PointCnt - 1
                FirEnableDrag(x) = False
            Next
            FirEnableDrag(FirNo) = True
        ElseIf (flag2 >= 2) And Not FirEnableDrag(FirNo) Then
            For x = 0 To PointCnt - 1
                FirEnableDrag(x) = False
            Next
            FirEnableDrag(newy) = True
        End If

    End Sub


    ''' <summary>
    ''' Moves the dragged handle and converts its clamped pixel position straight into control
    ''' indices, so the controls' change events follow the pointer while the drag goes on.
    ''' </summary>
    Private Sub Pic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim modefy As DomainUpDown
        Dim newp As Point
        Dim x, y, i, tmp, tmp1 As Integer

        newp.X = e.X
        newp.Y = e.Y

        For x = 20 To 21
            If EnableDrag(x) Then
                Rect(x).Location += (newp - OldPosition(x))
                OldPosition(x) = Rect(x).Location + New Size(5, 5)
                ' The Q handles sit 21 px below the selected point when its gain index is at most
                ' 60, and 21 px above it otherwise.
                If (180 - GainArray(EQno + EQoffset).SelectedIndex) >= 120 Then
                    Rect(x).Y = Rect(EQno).Y + 21
                Else
                    Rect(x).Y = Rect(EQno).Y - 21
                End If

                If x = 20 Then
                    If Rect(x).X < (Rect(EQno).X - 100 - 10) Then
                        Rect(x).X = Rect(EQno).X - 100 - 10
                    End If
                    If Rect(x).X > (Rect(EQno).X - 0 - 10) Then
                        Rect(x).X = Rect(EQno).X - 0 - 10
                    End If
                    ' The left handle is kept 10 to 110 px left of the point, and its distance
                    ' beyond the 10 px gap becomes the Q index (0 to 100). Example: point X=400
                    ' and handle X=350 give a Q index of 40. The right handle mirrors this.
                    QArray(EQno + EQoffset).SelectedIndex = Rect(EQno).X - 10 - Rect(x).X

                Else
                    If Rect(x).X < (Rect(EQno).X + 0 + 10) Then
                        Rect(x).X = Rect(EQno).X + 0 + 10
                    End If
                    If Rect(x).X > (Rect(EQno).X + 100 + 10) Then
                        Rect(x).X = Rect(EQno).X + 100 + 10
                    End If
                    QArray(EQno + EQoffset).SelectedIndex = Rect(x).X - Rect(EQno).X - 10

                End If

            End If
        Next

        ' Only the dragged band's Freq/Type/Q/Gain controls are shown in red; all other bands go
        ' back to black.
        For i = 0 To PointCnt - 1
            If EnableDrag(i) Then
                For y = 0 To EQcnt - 1
                    FreqArray(y + EQoffset).forecolor = Color.Black
                    TypeArray(y + EQoffset).forecolor = Color.Black
                    QArray(y + EQoffset).forecolor = Color.Black
                    GainArray(y + EQoffset).forecolor = Color.Black
                Next
                If i <= (EQcnt - 1) Then
                    FreqArray(i + EQoffset).forecolor = Color.Red
                    TypeArray(i + EQoffset).forecolor = Color.Red
                    QArray(i + EQoffset).forecolor = Color.Red
                    GainArray(i + EQoffset).forecolor = Color.Red
                End If

                Rect(i).Location += (newp - OldPosition(i))
                OldPosition(i) = Rect(i).Location + New Size(5, 5)

                ' Page 1 scrolls Panel1 so that the dragged band's row is visible. Example: i=9
                ' gives a scroll Y of 21*3+2 = 65.
                If (PageIndex = 1) And (i < 15) Then
                    If i >= 7 Then
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New Point(0, 21 * (i - 6) + (i - 7))
                    Else
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New Point(0, 0)
                    End If
                End If

                If (PageIndex = 1) And (i = 15) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 101 Then
                        Rect(i).X = 101
                    End If

                    If Rect(i).X > 511 Then
                        Rect(i).X = 511
                    End If

                    ' Inverse of the X = Value*2+101 used in MicHpfTrabar_Scroll. X=101 gives 0
                    ' and X=511 gives 205; the half-steps are rounded when assigned to Integer.
                    MicHpfTrabar.Value = (Rect(i).X - 105 + 4) / 2
                    EQno = 15

                ElseIf (PageIndex = 2) And (i = 3) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 512 Then
                        Rect(i).X = 512
                    End If

                    If RevMode Then
                        ' Inverse of the X placement in EchoHLpf_SelectedItemChanged, since the
                        ' list runs in reverse. Example: X=102 gives (82)/2 = 41, so SelectedIndex
                        ' = Count-1, which is value 0.
                        RevHpf.SelectedIndex = (RevHpf.Items.Count - 1 + 35 + 6) - (Rect(i).X - 20) / 2
                    Else
                        EchoHpf.SelectedIndex = (EchoHpf.Items.Count - 1 + 35 + 6) - (Rect(i).X - 20) / 2
                    End If

                    EQno = 3
                ElseIf (PageIndex = 2) And (i = 4) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 698 Then
                        Rect(i).X = 698
                    End If

                    If Rect(i).X > 826 Then
                        Rect(i).X = 826
                    End If

                    If RevMode Then
                        ' Same reversed mapping with a 339 offset: X=698 gives SelectedIndex =
                        ' Count-1.
                        RevLpf.SelectedIndex = RevLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2
                    Else
                        EchoLpf.SelectedIndex = EchoLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2
                    End If

                    EQno = 4
                ElseIf (PageIndex = 3) And (i = 7) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If

                    ' The main, centre, sub and surround filter handles all use the reversed HPF
                    ' mapping with a 41 offset, each with its own X clamp.
                    MainHpf.SelectedIndex = MainHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                ElseIf (PageIndex = 4) And (i = 7) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If

                    CenHpf.SelectedIndex = CenHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7

                ElseIf (PageIndex = 5) And (i = 5) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If

                    SubHpf.SelectedIndex = SubHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 5

                ElseIf (PageIndex = 5) And (i = 6) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 104 Then
                        Rect(i).X = 104
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If

                    SubLpf.SelectedIndex = SubLpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 6

                ElseIf (PageIndex = 6) And (i = 7) Then

                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If

                    SurHpf.SelectedIndex = SurHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7

                Else
                    ' Ordinary EQ points move freely inside the plot area. Their frequency index
                    ' runs in reverse to X: X=103 gives 361, and X=824 gives 395-394.5, which
                    ' rounds to 0.
                    If Rect(i).X < 103 Then
                        Rect(i).X = 103
                    ElseIf Rect(i).X > 824 Then
                        Rect(i).X = 824
                    End If
                    If Rect(i).Y < 5 Then
                        Rect(i).Y = 5
                    ElseIf Rect(i).Y > 365 Then
                        Rect(i).Y = 365
                    End If

                    'Fill Cross and Center Frequency Value
                    tmp = 361 - (Rect(i).X - 40 + 5) / 2 + 34
                    ' The gain index grows downward: Y=5 gives 0 and Y=365 gives 180. This is why
                    ' the Q handle test uses 180 minus the gain index.
                    tmp1 = (Rect(i).Y - 10 + 5) / 2
                    modefy = FreqArray(i + EQoffset)
                    modefy.SelectedIndex = tmp

                    'Fill Gain value 
                    modefy = GainArray(i + EQoffset)
                    modefy.SelectedIndex = tmp1
                End If

            End If
        Next

        ' Stores the selection for this page, so returning to the page can restore which point the
        ' Q handles follow.
        EQnoTbl(PageIndex) = EQno

    End Sub

    ''' <summary>
    ''' Ends every drag and restores the arrow cursor. Only EQ bands (i &lt; EQcnt) are committed
    ''' here, frequency first and then gain, with a 30 ms pause between the two calls.
    ''' </summary>
    Private Sub Pic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim modefy As DomainUpDown
        Dim newp As Point
        Dim x, i As Integer

        newp.X = e.X
        newp.Y = e.Y

        For x = 20 To 21
            If EnableDrag(x) Then
                EnableDrag(x) = False
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.Arrow
            End If
        Next

        For i = 0 To PointCnt - 1
            If EnableDrag(i) Then
                EnableDrag(i) = False
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.Arrow

                If i < EQcnt Then
                    'Changed by DragDrop
                    modefy = FreqArray(i + EQoffset)
                    EQ_Changed(modefy, e)
                    System.Threading.Thread.Sleep(30)
                    modefy = GainArray(i + EQoffset)
                    EQ_Changed(modefy, e)

                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Starts a limiter drag. Both handles can be flagged if the press lands on both.
    ''' </summary>
    Private Sub limPic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim i As Integer
        Dim newp As Point
        newp.X = e.X
        newp.Y = e.Y

        For i = 0 To 1
            If LimRect(i).Contains(newp) Then
                LimEnableDrag(i) = True
                LimOldPosition(i) = newp
            End If
        Next

    End Sub

    ''' <summary>
    ''' Converts limiter handle positions to threshold and ratio indices. Both handles are clamped
    ''' on every move, whichever one is being dragged, so their geometry stays consistent.
    ''' </summary>
    Private Sub limPic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim i, tmp1, tmp2 As Integer
        Dim newp As Point
        Dim modify As DomainUpDown
        Dim lnlR, inlR As Single

        newp.X = e.X
        newp.Y = e.Y

        For i = 0 To 1

            If LimEnableDrag(i) Then

                LimRect(i).Location += (newp - LimOldPosition(i))
                LimOldPosition(i) = LimRect(i).Location + New Size(5, 5)

                ' The threshold point is limited to Y 9 to 83 and kept on the diagonal X = 130 -
                ' Y.
                If LimRect(0).Y < 9 Then
                    LimRect(0).Y = 9
                ElseIf LimRect(0).Y > 83 Then
                    LimRect(0).Y = 83
                End If

                LimRect(0).X = 130 - LimRect(0).Y

                ' The ratio point stays on the line X=130, no higher than Y=0 and no lower than
                ' the threshold point.
                If LimRect(1).Y < 0 Then
                    LimRect(1).Y = 0
                ElseIf LimRect(1).Y > LimRect(0).Y Then
                    LimRect(1).Y = LimRect(0).Y
                End If

                LimRect(1).X = 130
                'i=0 是修改 thredhold
                'i=1 修改 ratio

                inlR = (44 - LimRect(0).Y) / 2.2 - 2

                If i = 0 Then
                    modify = LimiterThredholdArray(Limiteroffset)
                    ' The threshold index comes from inlR = (44 - Y)/2.2 - 2. Y=9 gives index 0,
                    ' Y=44 gives 16 and Y=83 gives 34.
                    modify.SelectedIndex = 14 - inlR
                    modify = LimiterRatioTimeArray(Limiteroffset)
                    ' Reads the current ratio from the reversed ratio control, so that moving the
                    ' threshold keeps the same slope.
                    lnlR = LimiterRatio(modify.Items.Count - 1 - modify.SelectedIndex)
                    ' The ratio point is placed (18 - inlR)*2.2/ratio above the threshold.
                    ' Example: Y0=44 and ratio 2 give 44 - 44/2 = 22.
                    LimRect(1).Y = LimRect(0).Y - (18 - inlR) * 2.2 / lnlR
                Else
                    ' Equal heights would mean dividing by zero, so that case is treated as the
                    ' largest table ratio, 100.
                    If LimRect(0).Y = LimRect(1).Y Then
                        lnlR = 100.0
                    Else

                        lnlR = (18 - inlR) * 2.2 / (LimRect(0).Y - LimRect(1).Y)

                    End If

                    'ratio时 1,可以保证Limiter_RatioTime_selectedafterchange先执行,2 ratio uorange 范围在0--25之间
                    tmp1 = 0
                    tmp2 = 0
                    ' Finds the nearest table ratio. The strict < keeps the lower index on ties.
                    ' Example: 2.1 is nearest to 2.0 at index 5.
                    For tmp2 = 0 To 40
                        'LimiterRatio两个格代表一个刻度
                        If Math.Abs(LimiterRatio(tmp2) - lnlR) < Math.Abs(LimiterRatio(tmp1) - lnlR) Then
                            tmp1 = tmp2
                        End If

                    Next
                    modify = LimiterRatioTimeArray(Limiteroffset)
                    ' Reverses the index using a fixed 40, which matches the threshold branch only
                    ' if the ratio control holds 41 items. Example: index 5 selects 35.
                    modify.SelectedIndex = 40 - tmp1

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Releases both limiter handles, whether or not they were being dragged.
    ''' </summary>
    Private Sub limPic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim i As Integer

        For i = 0 To 1
            LimEnableDrag(i) = False
        Next

    End Sub

    ''' <summary>
    ''' Puts every band on the current page back to defaults: spread frequencies, gain index 60, Q
    ''' index 65 and type 0. Each write is followed by a 30 ms pause.
    ''' </summary>
    Private Sub ResetEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicResetEQ.Click, MicResetEQ.Click, EffectResetEQ.Click, MainResetEQ.Click, CenResetEQ.Click, SubResetEQ1.Click, SurResetEQ.Click
        Dim modefy As DomainUpDown
        Dim step1, midfreq As Integer
        Dim offsetfreq As Integer
        For i As Integer = 0 To EQcnt - 1

            If PageIndex = 1 Then
                step1 = 15
            ElseIf PageIndex = 2 Then
                step1 = 3
            Else
                step1 = 7
            End If
            modefy = FreqArray(i + EQoffset)
            offsetfreq = 360
            If PageIndex = 5 Then
                offsetfreq = 120
                step1 = 5
            End If
            ' The spacing is offsetfreq/step1 per band, and the Double result is rounded when
            ' assigned. Example: page 1 gives i=2 → 350-48 = 302, and page 3 gives i=1 → 350-51.43
            ' → 299.
            modefy.SelectedIndex = 350 - (i * offsetfreq / step1)
            System.Threading.Thread.Sleep(30)
            modefy = GainArray(i + EQoffset)
            modefy.SelectedIndex = 60
            System.Threading.Thread.Sleep(30)
            modefy = QArray(i + EQoffset)
            modefy.SelectedIndex = 65
            System.Threading.Thread.Sleep(30)
            modefy = TypeArray(i + EQoffset)
            modefy.SelectedIndex = 0
            System.Threading.Thread.Sleep(30)
        Next

    End Sub

    ''' <summary>
    ''' Owner-draws each tab label centred and 2 px higher than the tab rectangle. Every call
    ''' repaints the selected tab's background in light gray.
    ''' </summary>
    Private Sub tabcontol_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tabcontol.DrawItem
        Using font11 As New Font("微软雅黑", 11, FontStyle.Regular)
            Dim rect2 As Rectangle = tabcontol.GetTabRect(e.Index)
            rect2.Y -= 2
            e.Graphics.FillRectangle(Brushes.LightGray, tabcontol.GetTabRect(tabcontol.SelectedIndex))
            Using format As New StringFormat
                format.Alignment = StringAlignment.Center
                e.Graphics.DrawString(tabcontol.TabPages(e.Index).Text, font11, Brushes.Black, rect2, format)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Wired to both ValueChanged and Scroll, so a single drag step can run it twice, and each run
    ''' sends the value and saves parameters.
    ''' </summary>
    Private Sub MicHpfTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MicHpfTrabar.ValueChanged, MicHpfTrabar.Scroll
        Dim i As Integer
        Dim cenfreq As Single
        ' A value of 0 means the filter is off: its curve row is zeroed so the plot shows it flat.
        If MicHpfTrabar.Value = 0 Then
            MicHpfLable.Text = "0Hz"
            For i = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse()
        Else
            ' The +34 offset maps trackbar value 1 to FreqTable(35).
            cenfreq = FreqTable(MicHpfTrabar.Value + 34)

            MicHpfLable.Text = cenfreq & "Hz"
            EQno = 15
            ' Slope 1 gives two stages, so this is one second-order high-pass section with Q
            ' 0.7071 taken from Qbuf row 6.
            SetCrossOver(0, 1, cenfreq, 1, 1, H, 15)
            DrawFreqResponse()
            ' Puts the handle where Pic_MouseMove reads the same value back.
            Rect(15).X = MicHpfTrabar.Value * 2 + 105 - 4
            Rect(15).Y = 125
        End If
        CommandSend(7, 156, MicHpfTrabar.Value)
        SaveControlPara()
    End Sub

    ''' <summary>
    ''' Shows the bass value and sends it unchanged as the third CommandSend argument.
    ''' </summary>
    Private Sub MicBassTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MicBassTrabar.ValueChanged, MicBassTrabar.Scroll
        MicBassLable.Text = MicBassTrabar.Value
        CommandSend(8, 244, MicBassTrabar.Value)
    End Sub

    ''' <summary>
    ''' Sends the same command codes as the mic bass control.
    ''' </summary>
    Private Sub MusicBassTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        MusicBassLable.Text = MusicBassTrabar.Value
        CommandSend(8, 244, MusicBassTrabar.Value)
    End Sub

    ''' <summary>
    ''' First-order bilinear design at 192 kHz with prewarping. Type 1 has a zero at z=1, so it
    ''' blocks DC (high-pass); type 2 has a zero at z=-1 (low-pass). Results are normalised so that
    ''' a(0)=1, and any other type leaves a and b unchanged.
    ''' </summary>
    Public Sub first_coefgen(ByVal type As Integer, ByVal fc As Double, ByVal a() As Double, ByVal b() As Double)

        Dim fs As Double = 192000
        Dim w As Double = 2 * PI * fc
        ' x = w/tan(pi*fc/fs) is the prewarped bilinear constant, which makes the analogue corner
        ' land exactly at fc.
        Dim x As Double = w / Math.Tan((fc * PI) / fs)
        Dim b0, b1, a0, a1, b2, a2 As Double

        If type = 1 Then
            b0 = x : b1 = -x
            a0 = (x + w) : a1 = (w - x)
            b(0) = b0 / a0 : b(1) = b1 / a0 : b(2) = 0 : a(0) = 1 : a(1) = a1 / a0 : a(2) = 0
        ElseIf type = 2 Then

            ' At DC (z=1) the low-pass gain is (w+w)/((x+w)+(w-x)) = 1.
            b0 = w : b1 = w
            a0 = (x + w) : a1 = (w - x)
            b(0) = b0 / a0 : b(1) = b1 / a0 : b(2) = 0 : a(0) = 1 : a(1) = a1 / a0 : a(2) = 0

        End If

    End Sub

    ''' <summary>
    ''' Builds one curve in H(num, 0..419) by cascading sections: each second-order stage, plus one
    ''' first-order stage for odd counts, adds its 20*log10 magnitude, because adding dB values is
    ''' the same as multiplying the responses. The lowpass argument 0/1 selects generator type 1/2.
    ''' </summary>
    Public Sub SetCrossOver(ByVal lowpass As Integer, ByVal type As Integer, ByVal freq As Double, ByVal slope As Double, ByVal Q As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim z(420) As complex
        Dim count As Integer
        ' Maps the slope index to a total order. Example: slope 1 gives 2, which is one
        ' second-order section and no first-order section.
        Dim stage0_coefs() As Byte = {1, 2, 3, 4, 6, 8, 10}
        Dim stages1 As Integer = stage0_coefs(slope)
        Dim i, j As Integer

        For i = 0 To 419
            H(num, i) = 0
        Next

        For count = 0 To (stages1 / 2) - 1
            If (type <> 3) Then
                ' Except for type 3, which uses the caller's Q, each stage takes its own Q from
                ' the table. Q is ByVal, so the caller's value is not changed.
                Q = Qbuf((type * 6) + slope - 1, count)
            End If

            second_coefgen(lowpass + 1, freq, Q, 0, a, b)
            ' freqz reads the shared a and b straight after they are generated, so the call order
            ' matters.
            freqz(a, b, z, N)


            For j = 0 To 420 - 1
                ' The row was zeroed at the start, so sums from a previous call cannot carry over.
                H(num, j) = H(num, j) + (20 * Math.Log10(mabs(z(j))))
                '将复数对数形式
            Next j

        Next

        ' An odd stage count adds one first-order section for the last order, for example order 3
        ' gives one biquad plus one first-order section.
        If ((stages1 Mod 2) = 1) Then
            first_coefgen(lowpass + 1, freq, a, b)
            freqz(a, b, z, N)

            For j = 0 To 420 - 1
                H(num, j) = H(num, j) + (20 * Math.Log10(mabs(z(j))))
            Next j
        End If

    End Sub

    ''' <summary>
    ''' Shared handler for the echo filter controls, where Tag 0 means high-pass. It places the
    ''' handle, recomputes the curve, selects the point and sends the reversed value.
    ''' </summary>
    Private Sub EchoHLpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim freq As Double
        ' A control with no selection (-1) is ignored, because the reversed index would be
        ' meaningless.
        If sender.selectedindex = -1 Then
            Exit Sub
        End If

        ' Value v = Count-1-SelectedIndex. The handle X is (v+41)*2+20 and the frequency is
        ' FreqTable(v+35); both offsets match Pic_MouseMove.
        If sender.tag = 0 Then
            Rect(3).X = ((EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex) + 35 + 6) * 2 + 20
            Rect(3).Y = 125

            freq = FreqTable((EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex) + 35)
            SetCrossOver(0, 1, freq, 1, 1, H, 3)
            ' At selected index 205 the curve row is zeroed, so the plot shows this filter flat.
            If EchoHpf.SelectedIndex = 205 Then
                For i As Integer = 0 To 419
                    H(3, i) = 0
                Next
            End If

            EQno = 3

            CommandSend(7, 175, EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex)

        Else
            Rect(4).X = ((EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex) + 333 + 6) * 2 + 20
            Rect(4).Y = 125

            ' The low-pass uses the 333 offset for the frequency and 339 for the handle X.
            freq = FreqTable((EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex) + 333)
            SetCrossOver(1, 1, freq, 1, 1, H, 4)
            EQno = 4

            CommandSend(7, 176, EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex)
        End If

        DrawFreqResponse()

        ' The tab handler runs while RevMode is still True, and the flag is cleared only
        ' afterwards.
        If RevMode Then
            TabControl1_SelectedIndexChanged(sender, e)
            RevMode = False
        End If


    End Sub

End Class
