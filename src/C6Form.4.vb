Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    Dim FreqTable() As Single
    Dim LimiterRatio() As String
    Dim a() As Double
    Dim b() As Double
    Const PI As Double = 3.1415926535897931
    Const N As Integer = 960000
    Dim H(,) As Double
    Dim LimiterThredholdArray As ArrayList
    Dim LimiterRatioTimeArray As ArrayList
    Dim EnableDrag() As Boolean
    Dim FirEnableDrag() As Boolean
    Dim OldPosition() As Point
    Dim PointCnt As Byte
    Dim EQnoTbl() As Byte
    Dim Limiteroffset As Byte
    Dim PicArray As ArrayList
    Dim LimRect() As Rectangle
    Dim LimEnableDrag() As Boolean
    Dim LimOldPosition() As Point
    Dim Qbuf(,) As Double
    Dim RevMode As Boolean
    Dim FirNo As Integer

    Private Sub Pic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim flag1, newx, newy, flag2, x, i, m, k As Integer
        Dim newp As Point
        newx = 0
        newy = 0
        newp.X = e.X
        newp.Y = e.Y

        ' Rect 20 and 21 are the Q handles left and right of the selected point EQno.
        For i = 20 To 21
            If Rect(i).Contains(newp) Then
                EnableDrag(i) = True
                OldPosition(i) = newp
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.SizeAll
            End If
        Next


        For x = 0 To PointCnt - 1
            ' An EQ point (index below EQcnt) can be grabbed only while its band, found at x +
            ' EQoffset, is not bypassed; crossover points at EQcnt and above always can.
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

        ' When several points overlap, the selected point EQno wins; otherwise the highest index
        ' hit, kept in newx, is dragged alone.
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


    Private Sub Pic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim modefy As DomainUpDown
        Dim newp As Point
        Dim x, y, i, tmp, tmp1 As Integer

        newp.X = e.X
        newp.Y = e.Y

        For x = 20 To 21
            If EnableDrag(x) Then
                Rect(x).Location += (newp - OldPosition(x))
                ' The next delta is measured from 5 px inside the corner, so the handle recentres
                ' under the cursor.
                OldPosition(x) = Rect(x).Location + New Size(5, 5)
                ' A gain index of 60 or less puts the Q handles 21 px below the point; otherwise
                ' they go above.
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
                    ' The handle is held 10..110 px from the point, and the gap beyond 10 px is
                    ' the Q index, 0..100.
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

                If (PageIndex = 1) And (i < 15) Then
                    If i >= 7 Then
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        ' This scrolls the band's row into view; rows are 21 px plus a 1 px gap,
                        ' so i=9 scrolls to 21*3+2 = 65.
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

                    ' This is the inverse of X = Value*2+101 in MicHpfTrabar_Scroll; X 101..511
                    ' gives Value 0..205.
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
                        ' This is the inverse of the X placement in EchoHLpf_SelectedItemChanged.
                        ' X=102 gives step 0 from the list end. The +6 only shifts pixels, while
                        ' FreqTable uses +35.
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
                        ' The low-pass uses offset 333: X 698..826 gives steps 0..64 from the list
                        ' end.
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
                    tmp1 = (Rect(i).Y - 10 + 5) / 2
                    modefy = FreqArray(i + EQoffset)
                    ' The frequency list runs opposite to X: X=103 gives index 361, and X=824
                    ' gives 0.5, which rounds to 0.
                    modefy.SelectedIndex = tmp

                    'Fill Gain value 
                    modefy = GainArray(i + EQoffset)
                    ' The gain index (Y-5)/2 runs from 0 at Y=5 to 180 at Y=365.
                    modefy.SelectedIndex = tmp1
                End If

            End If
        Next

        ' This remembers the selected point for each page.
        EQnoTbl(PageIndex) = EQno

    End Sub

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

                ' Only EQ bands are sent on release, frequency then gain, 30 ms apart. Crossover
                ' handles already set their controls while moving.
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

                If LimRect(0).Y < 9 Then
                    LimRect(0).Y = 9
                ElseIf LimRect(0).Y > 83 Then
                    LimRect(0).Y = 83
                End If

                ' The threshold handle moves only along the diagonal X = 130 - Y, with Y kept in
                ' 9..83.
                LimRect(0).X = 130 - LimRect(0).Y

                If LimRect(1).Y < 0 Then
                    LimRect(1).Y = 0
                ElseIf LimRect(1).Y > LimRect(0).Y Then
                    ' The ratio handle never sits below the threshold handle, so the divisor of
                    ' the ratio is never negative.
                    LimRect(1).Y = LimRect(0).Y
                End If

                LimRect(1).X = 130
                'i=0 是修改 thredhold
                'i=1 修改 ratio

                inlR = (44 - LimRect(0).Y) / 2.2 - 2

                ' inlR turns handle height into a level: Y=9 gives about 13.9 and Y=83 about
                ' -19.7. So the threshold index 14 - inlR runs from 0 to 34 after rounding.
                If i = 0 Then
                    modify = LimiterThredholdArray(Limiteroffset)
                    modify.SelectedIndex = 14 - inlR
                    modify = LimiterRatioTimeArray(Limiteroffset)
                    lnlR = LimiterRatio(modify.Items.Count - 1 - modify.SelectedIndex)
                    ' Moving the threshold keeps the current ratio by re-placing the ratio handle.
                    ' For example, Y0=44 gives inlR -2 and a rise of 20*2.2 = 44 px, and ratio 2
                    ' puts the handle at Y 22. The ratio list is read reversed, at
                    ' Count-1-SelectedIndex.
                    LimRect(1).Y = LimRect(0).Y - (18 - inlR) * 2.2 / lnlR
                Else
                    If LimRect(0).Y = LimRect(1).Y Then
                        ' Equal heights would divide by zero, so 100 is used as the ratio.
                        lnlR = 100.0
                    Else

                        ' Ratio is the rise beyond the threshold over the ratio handle's drop;
                        ' Y0=44 and Y1=22 give 44/22 = 2.
                        lnlR = (18 - inlR) * 2.2 / (LimRect(0).Y - LimRect(1).Y)

                    End If

                    'ratio时 1,可以保证Limiter_RatioTime_selectedafterchange先执行,2 ratio uorange 范围在0--25之间
                    tmp1 = 0
                    tmp2 = 0
                    ' The nearest of LimiterRatio(0..40) wins, and strict < keeps the lower index
                    ' on ties. The control lists ratios the other way, hence 40 - tmp1.
                    ' LimiterRatio needs at least 41 entries.
                    For tmp2 = 0 To 40
                        'LimiterRatio两个格代表一个刻度
                        If Math.Abs(LimiterRatio(tmp2) - lnlR) < Math.Abs(LimiterRatio(tmp1) - lnlR) Then
                            tmp1 = tmp2
                        End If

                    Next
                    modify = LimiterRatioTimeArray(Limiteroffset)
                    modify.SelectedIndex = 40 - tmp1

                End If
            End If
        Next

    End Sub

    Private Sub limPic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim i As Integer

        For i = 0 To 1
            LimEnableDrag(i) = False
        Next

    End Sub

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
            ' Bands are spread down the list: page 3, band 2 gives 350 - 720/7 = 247.1, stored as
            ' 247. Page 5 steps 24 per band.
            modefy.SelectedIndex = 350 - (i * offsetfreq / step1)
            ' Each band pauses 120 ms in total on the UI thread.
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

    Private Sub tabcontol_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tabcontol.DrawItem
        Dim font11 As New Font("微软雅黑", 11, FontStyle.Regular)
        Dim rect2 As Rectangle = tabcontol.GetTabRect(e.Index)
        rect2.Y -= 2
        e.Graphics.FillRectangle(Brushes.LightGray, tabcontol.GetTabRect(tabcontol.SelectedIndex))
        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        e.Graphics.DrawString(tabcontol.TabPages(e.Index).Text, font11, Brushes.Black, rect2, format)
    End Sub

    Private Sub MicHpfTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MicHpfTrabar.ValueChanged, MicHpfTrabar.Scroll
        Dim i As Integer
        Dim cenfreq As Single
        ' Value 0 turns the filter off: the row is zeroed (0 dB at all 420 points) instead of
        ' computed, but the value is still sent.
        If MicHpfTrabar.Value = 0 Then
            MicHpfLable.Text = "0Hz"
            For i = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse()
        Else
            ' The FreqTable index is Value+34, the same 34 offset the point drag uses.
            cenfreq = FreqTable(MicHpfTrabar.Value + 34)

            MicHpfLable.Text = cenfreq & "Hz"
            EQno = 15
            SetCrossOver(0, 1, cenfreq, 1, 1, H, 15)
            DrawFreqResponse()
            Rect(15).X = MicHpfTrabar.Value * 2 + 105 - 4
            Rect(15).Y = 125
        End If
        CommandSend(7, 156, MicHpfTrabar.Value)
        SaveControlPara()
    End Sub

    Private Sub MicBassTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MicBassTrabar.ValueChanged, MicBassTrabar.Scroll
        MicBassLable.Text = MicBassTrabar.Value
        CommandSend(8, 244, MicBassTrabar.Value)
    End Sub

    Private Sub MusicBassTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        MusicBassLable.Text = MusicBassTrabar.Value
        CommandSend(8, 244, MusicBassTrabar.Value)
    End Sub

    ''' <summary>
    ''' Type 1 builds a high-pass (numerator x, -x) and type 2 a low-pass (w, w). Any other type
    ''' leaves a and b untouched.
    ''' </summary>
    Public Sub first_coefgen(ByVal type As Integer, ByVal fc As Double, ByVal a() As Double, ByVal b() As Double)

        Dim fs As Double = 192000
        Dim w As Double = 2 * PI * fc
        ' Bilinear transform prewarped at fs 192000: x = 2πfc / tan(πfc/fs), so the digital corner
        ' lands exactly on fc. Dividing by a0 makes a(0) 1, and the unused second-order taps are
        ' zeroed so the same 3-tap freqz call can read them.
        Dim x As Double = w / Math.Tan((fc * PI) / fs)
        Dim b0, b1, a0, a1, b2, a2 As Double

        If type = 1 Then
            b0 = x : b1 = -x
            a0 = (x + w) : a1 = (w - x)
            b(0) = b0 / a0 : b(1) = b1 / a0 : b(2) = 0 : a(0) = 1 : a(1) = a1 / a0 : a(2) = 0
        ElseIf type = 2 Then

            b0 = w : b1 = w
            a0 = (x + w) : a1 = (w - x)
            b(0) = b0 / a0 : b(1) = b1 / a0 : b(2) = 0 : a(0) = 1 : a(1) = a1 / a0 : a(2) = 0

        End If

    End Sub

    Public Sub SetCrossOver(ByVal lowpass As Integer, ByVal type As Integer, ByVal freq As Double, ByVal slope As Double, ByVal Q As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim z(420) As complex
        Dim count As Integer
        Dim stage0_coefs() As Byte = {1, 2, 3, 4, 6, 8, 10}
        Dim stages1 As Integer = stage0_coefs(slope)
        Dim i, j As Integer

        ' The row is cleared first because every stage below adds its dB into it; adding dB is how
        ' cascaded magnitudes multiply.
        For i = 0 To 419
            H(num, i) = 0
        Next

        ' stages1 is the filter order, and each pass adds one second-order section. The loop bound
        ' is a Double rounded to Integer, so order 2 gives one pass and order 3 gives 0.5, which
        ' rounds to 0, so also one pass. The odd stage is added below.
        For count = 0 To (stages1 / 2) - 1
            If (type <> 3) Then
                ' Unless type is 3, the caller's Q is replaced per section from Qbuf row
                ' (type*6)+slope-1; for example, type 1 with slope 1 reads row 6, column count.
                Q = Qbuf((type * 6) + slope - 1, count)
            End If

            ' a and b are the form's shared coefficient arrays, and each section overwrites them
            ' before freqz reads them.
            second_coefgen(lowpass + 1, freq, Q, 0, a, b)
            freqz(a, b, z, N)


            For j = 0 To 420 - 1
                H(num, j) = H(num, j) + (20 * Math.Log10(mabs(z(j))))
                '将复数对数形式
            Next j

        Next

        If ((stages1 Mod 2) = 1) Then
            ' lowpass+1 maps 0 to the high-pass type and 1 to the low-pass type of first_coefgen.
            first_coefgen(lowpass + 1, freq, a, b)
            freqz(a, b, z, N)

            For j = 0 To 420 - 1
                H(num, j) = H(num, j) + (20 * Math.Log10(mabs(z(j))))
            Next j
        End If

    End Sub

    Private Sub EchoHLpf_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim freq As Double
        ' A selected index of -1 is skipped so the Count-1-index arithmetic never sees it.
        If sender.selectedindex = -1 Then
            Exit Sub
        End If

        ' Tag 0 is the high-pass control; any other tag is treated as the low-pass.
        If sender.tag = 0 Then
            Rect(3).X = ((EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex) + 35 + 6) * 2 + 20
            Rect(3).Y = 125

            freq = FreqTable((EchoHpf.Items.Count - 1 - EchoHpf.SelectedIndex) + 35)
            SetCrossOver(0, 1, freq, 1, 1, H, 3)
            ' At index 205 the computed echo high-pass curve is discarded and the row stays flat.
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

            freq = FreqTable((EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex) + 333)
            SetCrossOver(1, 1, freq, 1, 1, H, 4)
            EQno = 4

            CommandSend(7, 176, EchoLpf.Items.Count - 1 - EchoLpf.SelectedIndex)
        End If

        DrawFreqResponse()

        ' RevMode holds for one change only and is cleared here.
        If RevMode Then
            TabControl1_SelectedIndexChanged(sender, e)
            RevMode = False
        End If


    End Sub

End Class
