' Lets the user edit EQ, filter and limiter settings by dragging handles on the response pictures,
' and handles several sliders that send single parameters to the device; it also paints the tab
' headers and computes first-order filter coefficients. A drag runs in three steps: MouseDown
' picks at most one handle and sets its EnableDrag flag, MouseMove moves that handle's Rect,
' clamps it and turns its position into control indices, and MouseUp clears the flags and pushes
' the EQ values out. Rect, OldPosition, EnableDrag, EQno, EQoffset and PageIndex are shared by
' these handlers, and the chosen EQno is kept per page in EQnoTbl. MouseMove sets the HPF
' trackbars, and their ValueChanged handlers then place Rect(15) again, so the two paths feed each
' other.
Imports System.Threading

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form


#Region "PEQ"

    ''' <summary>
    ''' Marks handles under the cursor as draggable and then narrows the choice to one handle, so
    ''' that overlapping handles never move together.
    ''' </summary>
    Private Sub Pic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim p As New Point(e.X, e.Y)
        Dim firCnt As Integer = 0
        Dim firNum As Integer = 0
        Dim i As Integer
        Dim j As Integer

        ' Slots 20 and 21 are the two Q handles on either side of the selected point; they are
        ' tested on their own because they are placed relative to Rect(EQno).
        For i = 20 To 21
            If Rect(i).Contains(p) Then
                EnableDrag(i) = True
                OldPosition(i) = p
                PicArray(PageIndex).Cursor = Cursors.SizeAll
            End If
        Next

        For i = 0 To PointCnt - 1
            ' A bypassed EQ band cannot be grabbed, but points at or above EQcnt (the filter
            ' handles) can always be dragged.
            If Rect(i).Contains(p) And i < EQcnt And EQBypass(i + EQoffset) = False Then
                EnableDrag(i) = True
                OldPosition(i) = p
                PicArray(PageIndex).Cursor = Cursors.SizeAll
            ElseIf Rect(i).Contains(p) And i >= EQcnt Then
                EnableDrag(i) = True
                OldPosition(i) = p
                PicArray(PageIndex).Cursor = Cursors.SizeAll

            End If

        Next

        Dim eqDragCnt As Integer = 0
        Dim eqNum As Integer = 0

        ' Counts the grabbed points and keeps the last one hit (the highest index) in eqNum; any
        ' grab clears every FirEnableDrag flag.
        For i = 0 To PointCnt - 1
            If EnableDrag(i) Then
                eqDragCnt = eqDragCnt + 1
                eqNum = i
                For j = 0 To PointCnt - 1
                    FirEnableDrag(j) = False
                Next

            End If
        Next

        ' When two or more points overlap, the currently selected band EQno wins if it is among
        ' them; otherwise only the highest-index hit stays active.
        If (eqDragCnt >= 2) And EnableDrag(EQno) Then

            For i = 0 To PointCnt - 1
                EnableDrag(i) = False
            Next

            EnableDrag(EQno) = True
        ElseIf (eqDragCnt >= 2) And EnableDrag(EQno) = False Then
            For i = 0 To PointCnt - 1
                EnableDrag(i) = False
            Next
            EnableDrag(eqNum) = True
        End If

        If firCnt >= 2 And FirEnableDrag(FirNo) Then

            For i = 0 To PointCnt - 1
                FirEnableDrag(i) = False
            Next

            FirEnableDrag(FirNo) = True
        ElseIf firCnt >= 2 And FirEnableDrag(FirNo) = False Then
            For i = 0 To PointCnt - 1
                FirEnableDrag(i) = False
            Next
            FirEnableDrag(firNum) = True
        End If

    End Sub


    ''' <summary>
    ''' Moves each active handle by the mouse delta, clamps it to its allowed area and writes the
    ''' matching index into the bound DomainUpDown or trackbar, which records the selection in EQno.
    ''' </summary>
    Private Sub Pic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim p As New Point(e.X, e.Y)
        Dim i As Integer
        Dim j As Integer
        Dim cmbx As DomainUpDown
        Dim num1 As Integer
        Dim num2 As Integer

        For i = 20 To 21
            If EnableDrag(i) Then
                Rect(i).Location += p - OldPosition(i)
                ' OldPosition is set to the new location plus 5 rather than to the mouse point, so
                ' the next delta is measured from the handle's own corner offset by 5 pixels.
                OldPosition(i) = Rect(i).Location + New Size(5, 5)
                ' A gain index of 60 or less puts the Q handle 21 pixels below the point, and a
                ' higher index puts it 21 pixels above, so the handle stays on the inner side of
                ' the peak or dip.
                If (180 - GainArray(EQno + EQoffset).SelectedIndex) >= 120 Then
                    Rect(i).Y = Rect(EQno).Y + 21
                Else
                    Rect(i).Y = Rect(EQno).Y - 21
                End If

                If i = 20 Then
                    If Rect(i).X < Rect(EQno).X - 100 - 10 Then
                        Rect(i).X = Rect(EQno).X - 100 - 10
                    End If

                    If Rect(i).X > Rect(EQno).X - 0 - 10 Then
                        Rect(i).X = Rect(EQno).X - 0 - 10
                    End If

                    ' The left handle is held 10 to 110 pixels left of the point, which gives a Q
                    ' index of 0 to 100; for example, a point at X 400 with the handle at 350
                    ' gives index 40.
                    QArray(EQno + EQoffset).SelectedIndex = Rect(EQno).X - 10 - Rect(i).X
                Else
                    If Rect(i).X < Rect(EQno).X + 0 + 10 Then
                        Rect(i).X = Rect(EQno).X + 0 + 10
                    End If

                    If Rect(i).X > Rect(EQno).X + 100 + 10 Then
                        Rect(i).X = Rect(EQno).X + 100 + 10
                    End If

                    ' Mirror of the left handle: a handle at X 450 beside a point at 400 also
                    ' gives Q index 40.
                    QArray(EQno + EQoffset).SelectedIndex = Rect(i).X - Rect(EQno).X - 10
                End If

            End If

        Next

        ' Every band row is reset to black before the dragged band's row is painted red, so only
        ' one row is ever highlighted.
        For i = 0 To PointCnt - 1
            If EnableDrag(i) Then

                For j = 0 To EQcnt - 1
                    FreqArray(j + EQoffset).forecolor = Color.Black
                    TypeArray(j + EQoffset).forecolor = Color.Black
                    QArray(j + EQoffset).forecolor = Color.Black
                    GainArray(j + EQoffset).forecolor = Color.Black
                Next

                If i <= EQcnt - 1 Then
                    FreqArray(i + EQoffset).forecolor = Color.Red
                    TypeArray(i + EQoffset).forecolor = Color.Red
                    QArray(i + EQoffset).forecolor = Color.Red
                    GainArray(i + EQoffset).forecolor = Color.Red

                End If


                Rect(i).Location += p - OldPosition(i)
                OldPosition(i) = Rect(i).Location + New Size(5, 5)

                ' On pages 1 and 7, dragging band 7 to 14 scrolls its panel so the edited row
                ' stays visible; for example, i = 10 scrolls to 21*4 + 3 = 87.
                If (PageIndex = 1) And (i < 15) Then
                    If (i >= 7) Then
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New Point(0, 21 * (i - 6) + i - 7)

                    Else
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New Point(0, 0)
                    End If
                ElseIf (PageIndex = 7) And (i < 15) Then
                    If (i >= 7) Then
                        Panel2.AutoScrollMinSize = New Size(1, 1)
                        Panel2.AutoScrollPosition = New Point(0, 21 * (i - 6) + i - 7)

                    Else
                        Panel2.AutoScrollMinSize = New Size(1, 1)
                        Panel2.AutoScrollPosition = New Point(0, 0)
                    End If
                End If

                ' Filter handles (HPF and LPF) move only along the line Y = 125, so only their X
                ' position is turned into a list index.
                If (PageIndex = 0) And (i = 7) Then '主音乐
                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    ' The result is a decreasing index, because X is halved and subtracted: X 102
                    ' gives Count - 1 and X 388 gives Count - 144. The "/" yields a Double that is
                    ' rounded when assigned.
                    MusicHpf.SelectedIndex = (MusicHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 7
                ElseIf (PageIndex = 1) And (i = 15) Then '真实Mic
                    Rect(i).Y = 125
                    If Rect(i).X < 101 Then
                        Rect(i).X = 101
                    End If

                    If Rect(i).X > 511 Then
                        Rect(i).X = 511
                    End If
                    ' X 101 gives trackbar value 0 and X 511 gives 205. Setting Value raises
                    ' MicHpfTrabar_Scroll, which snaps Rect(15).X back to Value*2 + 101.
                    MicHpfTrabar.Value = (Rect(i).X - (105 - 4)) / 2
                    EQno = 15
                ElseIf (PageIndex = 7) And (i = 15) Then '演唱MIC1
                    Rect(i).Y = 125
                    If Rect(i).X < 101 Then
                        Rect(i).X = 101
                    End If

                    If Rect(i).X > 511 Then
                        Rect(i).X = 511
                    End If
                    Mic2HpfTrabar.Value = (Rect(i).X - (105 - 4)) / 2
                    EQno = 15
                ElseIf (PageIndex = 2) And (i = 3) Then '回声MIC1
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 512 Then
                        Rect(i).X = 512
                    End If
                    EchoHpf.SelectedIndex = (EchoHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 3
                ElseIf (PageIndex = 8) And (i = 3) Then '混响MIC2
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 512 Then
                        Rect(i).X = 512
                    End If
                    RevHpf.SelectedIndex = (RevHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 3
                ElseIf (PageIndex = 2) And (i = 4) Then '回声MIC1
                    Rect(i).Y = 125
                    If Rect(i).X < 698 Then
                        Rect(i).X = 698
                    End If

                    If Rect(i).X > 826 Then
                        Rect(i).X = 826
                    End If
                    ' The LPF uses 333 instead of 35, so X 698 maps to Count - 1 and X 826 maps to
                    ' Count - 65.
                    EchoLpf.SelectedIndex = (EchoLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 4
                ElseIf (PageIndex = 8) And (i = 4) Then '混响MIC2
                    Rect(i).Y = 125
                    If Rect(i).X < 698 Then
                        Rect(i).X = 698
                    End If

                    If Rect(i).X > 826 Then
                        Rect(i).X = 826
                    End If
                    RevLpf.SelectedIndex = (RevLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 4
                ElseIf (PageIndex = 3) And (i = 7) Then '前置主HPF

                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    MainHpf.SelectedIndex = (MainHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 7

                ElseIf (PageIndex = 4) And (i = 7) Then  '前置中置HPF
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    CenHpf.SelectedIndex = (CenHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 7
                ElseIf (PageIndex = 5) And (i = 5) Then '低音炮HPF
                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    SubHpf.SelectedIndex = (SubHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 5
                ElseIf (PageIndex = 5) And (i = 6) Then '低音炮LPF
                    Rect(i).Y = 125

                    If Rect(i).X < 104 Then
                        Rect(i).X = 104
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    SubLpf.SelectedIndex = (SubLpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 6
                ElseIf (PageIndex = 6) And (i = 7) Then '环绕音HPF
                    Rect(i).Y = 125

                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If

                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    SurHpf.SelectedIndex = (SurHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2)
                    EQno = 7

                Else
                    ' Ordinary EQ points are clamped to the plot area, and both X and Y are turned
                    ' into indices. EQno is left unchanged here.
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

                    ' X 103 gives frequency index 361 and X 824 gives 0.5, which rounds to 0. Y 5
                    ' gives gain index 0 and Y 365 gives 180, so the top of the plot is gain index
                    ' 0.
                    num1 = 361 - (Rect(i).X - 40 + 5) / 2 + 34
                    num2 = (Rect(i).Y - 10 + 5) / 2

                    cmbx = CType(FreqArray(i + EQoffset), DomainUpDown)
                    cmbx.SelectedIndex = num1
                    cmbx = CType(GainArray(i + EQoffset), DomainUpDown)
                    cmbx.SelectedIndex = num2
                End If


            End If
        Next

        ' Stores the selected band for this page so the Q handles and the highlight can be
        ' restored when the page is shown again.
        EQnoTbl(PageIndex) = EQno

    End Sub

    ''' <summary>
    ''' Ends any drag and restores the arrow cursor; for an EQ band it runs EQ_Changed on that
    ''' band's frequency control and then on its gain control.
    ''' </summary>
    Private Sub Pic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim p As New Point(e.X, e.Y)
        Dim i As Integer
        Dim cmbx As DomainUpDown

        For i = 20 To 21
            If EnableDrag(i) Then
                EnableDrag(i) = False
                PicArray(PageIndex).Cursor = Cursors.Arrow
            End If
        Next

        For i = 0 To PointCnt - 1
            If EnableDrag(i) Then
                EnableDrag(i) = False
                PicArray(PageIndex).Cursor = Cursors.Arrow

                ' Filter handles (i >= EQcnt) are skipped because their trackbar or list handlers
                ' already ran while the handle moved.
                If i < EQcnt Then
                    cmbx = CType(FreqArray(i + EQoffset), DomainUpDown)
                    EQ_Changed(cmbx, e)
                    ' Waits 30 ms on the UI thread between the two EQ_Changed calls so they do not
                    ' run back to back.
                    Thread.Sleep(30)
                    cmbx = CType(GainArray(i + EQoffset), DomainUpDown)
                    EQ_Changed(cmbx, e)
                End If

            End If

        Next

    End Sub

#End Region

#Region "LIM"

    ''' <summary>
    ''' Hit-tests the two limiter handles: 0 is the threshold knee and 1 sets the ratio. Both can be
    ''' grabbed if they overlap.
    ''' </summary>
    Private Sub limPic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim p As New Point(e.X, e.Y)
        Dim i As Integer

        For i = 0 To 1
            If LimRect(i).Contains(p) Then
                LimEnableDrag(i) = True
                LimOldPosition(i) = p
            End If
        Next

    End Sub

    ''' <summary>
    ''' Moves the grabbed limiter handle and converts the pair's geometry into a threshold index and
    ''' a ratio index.
    ''' </summary>
    Private Sub limPic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim p As New Point(e.X, e.Y)
        Dim i As Integer
        Dim j As Integer
        Dim LimGain As Single
        Dim LimThr As Single
        Dim cmbx As DomainUpDown
        Dim minidx As Integer

        For i = 0 To 1
            If LimEnableDrag(i) Then

                LimRect(i).Location += p - LimOldPosition(i)
                LimOldPosition(i) = LimRect(i).Location + New Size(5, 5)

                ' The knee is kept within Y 9 to 83 and its X is tied to 130 - Y, so it slides
                ' only along a 45° line.
                If LimRect(0).Y < 9 Then
                    LimRect(0).Y = 9
                ElseIf LimRect(0).Y > 83 Then
                    LimRect(0).Y = 83
                End If
                LimRect(0).X = 130 - LimRect(0).Y

                ' The ratio handle sits on the vertical line X 130 and never goes below the knee,
                ' so Y0 - Y1 is never negative.
                If LimRect(1).Y < 0 Then
                    LimRect(1).Y = 0
                ElseIf LimRect(1).Y > LimRect(0).Y Then
                    LimRect(1).Y = LimRect(0).Y
                End If
                LimRect(1).X = 130

                ' Y 9 gives about 13.9 and Y 83 gives about -19.7; the threshold index 14 - LimThr
                ' then rounds to 0 and 34 respectively.
                LimThr = ((44 - LimRect(0).Y) / 2.2 - 2)

                If i = 0 Then
                    cmbx = CType(LimiterThredholdArray(Limiteroffset), DomainUpDown)
                    cmbx.SelectedIndex = 14 - LimThr

                    cmbx = CType(LimiterRatioTimeArray(Limiteroffset), DomainUpDown)
                    LimGain = LimiterRatio(cmbx.Items.Count - 1 - cmbx.SelectedIndex)
                    ' Dragging the knee keeps the current ratio: the ratio handle is placed (18 -
                    ' LimThr)*2.2/ratio pixels above the knee. LimiterRatio is read in reverse
                    ' list order, matching 40 - minidx below.
                    LimRect(1).Y = LimRect(0).Y - (18 - LimThr) * 2.2 / LimGain

                Else

                    ' Equal heights would divide by zero, so the ratio is set to 100 instead.
                    If LimRect(0).Y = LimRect(1).Y Then
                        LimGain = 100
                    Else
                        ' For example, knee Y 44 gives LimThr -2 and a rise of 44 pixels at ratio
                        ' 1; a ratio handle 22 pixels above the knee therefore gives a ratio of 2.
                        LimGain = ((18 - LimThr) * 2.2 / (LimRect(0).Y - LimRect(1).Y))
                    End If

                    minidx = 0

                    ' Picks the LimiterRatio entry closest to the dragged ratio out of 41 entries.
                    ' The strict "<" keeps the lower index on a tie.
                    For j = 0 To 40
                        If Math.Abs(LimiterRatio(j) - LimGain) < Math.Abs(LimiterRatio(minidx) - LimGain) Then
                            minidx = j
                        End If
                    Next

                    cmbx = CType(LimiterRatioTimeArray(Limiteroffset), DomainUpDown)
                    cmbx.SelectedIndex = 40 - minidx

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Releasing the button stops both limiter handles, whichever one was being dragged.
    ''' </summary>
    Private Sub limPic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i As Integer

        For i = 0 To 1
            LimEnableDrag(i) = False
        Next

    End Sub


#End Region

    ''' <summary>
    ''' Resets each band of the current page: frequencies are spread evenly downward from index 350,
    ''' gain is set to 60, Q to 65 and type to 0, with a 10 ms pause after each control is set.
    ''' </summary>
    Private Sub ResetEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim freq As DomainUpDown
        Dim fcnt As Integer
        For i = 0 To EQcnt - 1 '调过设备里第一组EQ的频点

            ' fcnt is the divisor that spreads the bands; page 5 overrides it to 5 and narrows the
            ' span to 120.
            If PageIndex = 1 Or PageIndex = 7 Then
                fcnt = 15
            ElseIf PageIndex = 2 Or PageIndex = 8 Then
                fcnt = 3
            Else
                fcnt = 7
            End If

            '用FreqArray（i + EQoffset）里的DomainUpDown控件的序号控制频点
            freq = CType(FreqArray(i + EQoffset), DomainUpDown)
            Dim unit As Integer = 360
            If PageIndex = 5 Then
                unit = 120
                fcnt = 5
            End If
            ' For example, on page 0 band 1 gets 350 - 360/7 = 298.57, which rounds to 299, and on
            ' page 5 band 2 gets 350 - 48 = 302.
            freq.SelectedIndex = 359 - 9 - i * unit / fcnt
            Thread.Sleep(10)
            '用GainArray（i + EQoffset）里的DomainUpDown控件的序号控制增益60
            freq = CType(GainArray(i + EQoffset), DomainUpDown)
            freq.SelectedIndex = 60
            Thread.Sleep(10)
            '用QArray（i + EQoffset）里的DomainUpDown控件的序号控制Q值
            freq = CType(QArray(i + EQoffset), DomainUpDown)
            freq.SelectedIndex = 65
            Thread.Sleep(10)
            '用TypeArray（i + EQoffset）里的DomainUpDown控件的序号控制EQ的类型
            freq = CType(TypeArray(i + EQoffset), DomainUpDown)
            freq.SelectedIndex = 0
            Thread.Sleep(10)
        Next

    End Sub

    ''' <summary>
    ''' Owner-draws each tab: the selected tab's area is filled light gray on every call, and the
    ''' caption is centered horizontally and raised 2 pixels.
    ''' </summary>
    Private Sub tabcontol_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Table.DrawItem


        ' The font and the StringFormat are created on each draw and disposed at the end of it.
        Dim font As New Font("微软雅黑", 11, FontStyle.Regular)

        Dim TabRect As Rectangle = Table.GetTabRect(e.Index)

        TabRect.Y -= 2 '将选项卡的标题略为上移

        e.Graphics.FillRectangle(Brushes.LightGray, Table.GetTabRect(Table.SelectedIndex))

        Dim drawString As String = Table.TabPages(e.Index).Text

        '文本居中设置：
        Dim format As StringFormat = New StringFormat()
        format.Alignment = StringAlignment.Center
        e.Graphics.DrawString(drawString, font, System.Drawing.Brushes.Black, TabRect, format)
        format.Dispose()
        font.Dispose()

    End Sub

    ''' <summary>
    ''' Value 0 switches the mic HPF off by zeroing all 420 points of response row 15. Any other
    ''' value looks up the cutoff at FreqTable(Value + 34), computes the curve and moves Rect(15) to
    ''' match MouseMove's mapping.
    ''' </summary>
    Private Sub MicHpfTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicHpfTrabar.ValueChanged

        Dim frequency As Single
        Dim i As Integer
        If MicHpfTrabar.Value = 0 Then
            MicHpfLable.Text = "0Hz"
            For i = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse() '画频率响应曲线

        Else
            frequency = FreqTable(MicHpfTrabar.Value + 34)
            MicHpfLable.Text = frequency & "Hz"

            EQno = 15

            SetCrossOver(0, 1, frequency, 1, 1, H, 15)
            DrawFreqResponse() '画频率响应曲线

            Rect(15).X = MicHpfTrabar.Value * 2 + (105 - 4)
            Rect(15).Y = 125
        End If

        ' The device command and the parameter save run in both branches, including when the value
        ' is 0.
        CommandSend(&H7, &H9C, MicHpfTrabar.Value) '设置mic1 hpf给设备
        SaveControlPara()
    End Sub

    Private Sub Mic2HpfTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mic2HpfTrabar.ValueChanged

        Dim frequency As Single '截止频率
        Dim i As Integer
        If Mic2HpfTrabar.Value = 0 Then

            Mic2HpfLable.Text = "0Hz"
            For i = 0 To 419
                H(15, i) = 0
            Next
            DrawFreqResponse() '画频率响应曲线

        Else
            frequency = FreqTable(Mic2HpfTrabar.Value + 34)
            Mic2HpfLable.Text = frequency & "Hz"

            EQno = 15

            SetCrossOver(0, 1, frequency, 1, 1, H, 15)
            DrawFreqResponse() '画频率响应曲线

            Rect(15).X = Mic2HpfTrabar.Value * 2 + (105 - 4)
            Rect(15).Y = 125
        End If


        ' Uses the same command as mic 1 but sets bit 15 to select the second mic. Both handlers
        ' share response row 15 and Rect(15).
        CommandSend(&H7, &H9C, Mic2HpfTrabar.Value Or &H8000&) '设置mic2 hpf给设备

        SaveControlPara()
    End Sub

    Private Sub MicBassTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicBassTrabar.ValueChanged
        MicBassLable.Text = MicBassTrabar.Value

        CommandSend(&H8, 247 + 6, MicBassTrabar.Value)

    End Sub

    Private Sub MusicBassTrabar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicBassTrabar.ValueChanged
        MusicBassLable.Text = MusicBassTrabar.Value
        ' The bass register depends on WorkMode: mode 1 uses 255 and any other mode uses 254.
        Dim dat As Integer = (If(WorkMode = 1, 249 + 6, 248 + 6)) 'KTV or ORCH
        CommandSend(&H8, dat, MusicBassTrabar.Value)
    End Sub

    Private Sub PitchShift_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PitchShift.ValueChanged
        ' The label shows the value offset by 5, so a slider value of 5 reads as 0.
        PitchShiftLable.Text = (PitchShift.Value - 5)

        CommandSend(&H8, 216 - 12, PitchShift.Value)
    End Sub

    Private Sub MicEffVol_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicEffVol.ValueChanged
        MicEffVolLable.Text = MicEffVol.Value

        CommandSend(&H8, 222, MicEffVol.Value)
    End Sub

    Private Sub Mic2EffVol_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mic2EffVol.ValueChanged
        Mic2EffVolLable.Text = Mic2EffVol.Value

        CommandSend(&H8, 223, Mic2EffVol.Value)
    End Sub

    ''' <summary>
    ''' Fills a(0..2) and b(0..2) with first-order coefficients in a three-term layout, with a(0) =
    ''' 1 and both third terms set to 0. Both arrays need at least three elements, and a type other
    ''' than 1 or 2 leaves them unchanged.
    ''' </summary>
    Public Sub first_coefgen(ByVal type As Integer, ByVal fc As Double, ByVal a() As Double, ByVal b() As Double)
        Dim c, aa, bb, a0, a1, b0, b1, b2 As Double
        Dim n, n2, d As Double

        ' n2 = n / tan(fc*PI/192000) is the scaling factor in both branches; each coefficient is
        ' divided by c = n2 + n.
        n = 2 * Math.PI * fc
        d = Math.Tan(fc * PI / 192000)
        n2 = n / d

        ' Type 1 gives b0 = -b1, so the numerator is zero at DC and low frequencies are blocked.
        If (type = 1) Then
            aa = n2
            bb = -n2

            c = n2 + n
            aa /= c
            bb /= c
            a0 = (n - n2) / c

            b0 = aa
            b1 = bb
            b2 = 0 '进行滤波，移位

            a(0) = 1
            a(1) = a0
            a(2) = 0
            b(0) = b0
            b(1) = b1
            b(2) = 0
        ElseIf type = 2 Then

            ' Type 2 gives b0 = b1, so the numerator vanishes at half the sampling rate and high
            ' frequencies are blocked; the denominator a1 = (n - n2)/c is the same as in type 1.
            aa = n
            bb = n
            c = n2 + n

            aa /= c
            bb /= c
            a0 = (n - n2) / c

            b0 = aa
            b1 = bb
            b2 = 0 '进行滤波，移位

            a(0) = 1
            a(1) = a0
            a(2) = 0
            b(0) = b0
            b(1) = b1
            b(2) = 0
        End If
    End Sub

End Class
