' Drives the equalizer and limiter graph pages of the form through mouse dragging and button
' clicks. A mouse down on a graph picture arms one rectangle in the shared Rect array through
' EnableDrag. Each mouse move shifts the armed rectangle, clamps it to bounds that depend on
' PageIndex, and turns its pixel position into selected indexes of the page's frequency, gain, Q
' or filter controls. A mouse up disarms it and passes the band's frequency and gain controls to
' EQ_Changed. The limiter picture repeats this down, move, up sequence with LimRect, LimEnableDrag
' and LimOldPosition, while EQoffset and EQcnt pick the block of controls that belongs to the
' current page.
Imports System.IO.Ports
Imports System
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System.Decimal
Imports System.BitConverter
Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender.tag selects the page's entries in BypassEQArray, BypassEQFlag and ResetEQArray. Each
    ''' click toggles the flag, swaps the caption and tooltip, and copies the new flag into every
    ''' bypass checkbox of the page.
    ''' </summary>
    Private Sub BypassEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cnt As Integer
        Dim EQ As Button, CheckCon As CheckBox

        EQ = BypassEQArray(sender.tag)
        If BypassEQFlag(sender.tag) = True Then
            BypassEQFlag(sender.tag) = False
            EQ.Text = "Bypass all EQ"
            HelpTool.SetToolTip(EQ, "拉平每段均衡器的频率响应")
            ' Reset is enabled only while the bands are active; bypassing all bands disables it.
            ResetEQArray(sender.tag).enabled = True
        Else
            BypassEQFlag(sender.tag) = True
            EQ.Text = "Open all EQ"
            HelpTool.SetToolTip(EQ, "恢复每段均衡器的频率响应")
            ResetEQArray(sender.tag).enabled = False
        End If
        ' The checkboxes are set one at a time with an N4 millisecond pause before each. When tag
        ' is 8 a second pause follows, doubling the gap between bands.
        For cnt = 0 To EQcnt - 1
            CheckCon = BypassArray(cnt + EQoffset)
            System.Threading.Thread.Sleep(N4)
            CheckCon.Checked = BypassEQFlag(sender.tag)
            If sender.tag = 8 Then
                System.Threading.Thread.Sleep(N4)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Runs on Click of the three input buttons, so the value sent with codes 7 and 70 is whatever
    ''' Tag the clicked button carries.
    ''' </summary>
    Private Sub MusicInput1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicInput1.Click, MusicInput2.Click, MusicInput3.Click
        CommandSend(7, 70, sender.tag)
    End Sub
    Private Sub MusicInputGain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MusicInputGain.SelectedIndexChanged
        ' The zero-based list position is sent unchanged as the value.
        CommandSend(7, 71, MusicInputGain.SelectedIndex)
    End Sub
    Private Sub MouseDragTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Adds one per tick; nothing here limits or resets the count.
        MouseDragTimer_cnt = MouseDragTimer_cnt + 1
    End Sub
    Private Sub Pic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim MouseDown As New System.Drawing.Point(e.X, e.Y)
        Dim CheckArr, CheckArr1, CheckArr2, i, CheckArr3, CheckArr4, CurrentIndex As Integer
        CheckArr1 = 0
        CheckArr2 = 0
        ' Rectangles 20 and 21 are the two Q handles beside the selected band (see Pic_MouseMove),
        ' so they are hit-tested separately from the band points.
        For i = 20 To 21
            If Rect(i).Contains(MouseDown) Then
                EnableDrag(i) = True
                OldPosition(i) = MouseDown
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.SizeAll
            End If
        Next
        For i = 0 To PointCnt - 1
            ' A band point (index below EQcnt) can be grabbed only while its bypass entry is
            ' False. Points at EQcnt and above, the filter corners, can be grabbed whenever they
            ' are hit.
            If Rect(i).Contains(MouseDown) And (i < EQcnt And (EQBypass(i + EQoffset) = False)) Then
                EnableDrag(i) = True
                OldPosition(i) = MouseDown
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.SizeAll
            ElseIf Rect(i).Contains(MouseDown) And (i >= EQcnt) Then
                EnableDrag(i) = True
                OldPosition(i) = MouseDown
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.SizeAll
            End If
        Next
        CheckArr3 = 0
        CheckArr4 = 0
        ' Counts how many points the click armed and remembers the highest index. Arming any point
        ' clears every FirEnableDrag entry.
        For CheckArr = 0 To PointCnt - 1
            If EnableDrag(CheckArr) Then
                CheckArr3 = CheckArr3 + 1
                CheckArr4 = CheckArr
                For CurrentIndex = 0 To PointCnt - 1
                    FirEnableDrag(CurrentIndex) = False
                Next
            End If
        Next
        ' Overlapping points leave one armed: EQno if it was hit, otherwise the highest hit index.
        ' For example, hits on 2 and 5 keep 2 when EQno is 2, and keep 5 when EQno is 3.
        If CheckArr3 >= 2 And EnableDrag(EQno) Then
            For CheckArr = 0 To PointCnt - 1
                EnableDrag(CheckArr) = False
            Next
            EnableDrag(EQno) = True
        ElseIf CheckArr3 >= 2 And (EnableDrag(EQno) = False) Then
            For CheckArr = 0 To PointCnt - 1
                EnableDrag(CheckArr) = False
            Next
            EnableDrag(CheckArr4) = True
        End If
        If CheckArr1 >= 2 And FirEnableDrag(FirNo) Then
            For CheckArr = 0 To PointCnt - 1
                FirEnableDrag(CheckArr) = False
            Next
            FirEnableDrag(FirNo) = True
        ElseIf CheckArr1 >= 2 And (FirEnableDrag(FirNo) = False) Then
            For CheckArr = 0 To PointCnt - 1
                FirEnableDrag(CheckArr) = False
            Next
            FirEnableDrag(CheckArr2) = True
        End If
    End Sub
    Private Sub Pic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i, j, m, n As Integer
        Dim MouseDown As New System.Drawing.Point(e.X, e.Y)
        Dim FreqContrl As DomainUpDown
        i = 20
        ' Handles 20 and 21 are processed before the band points, so a Q drag updates QArray on
        ' every move.
        Do
            If EnableDrag(i) Then

                ' The rectangle moves by the mouse delta, and the reference point becomes its
                ' location plus 5,5 rather than the mouse position. The next delta is therefore
                ' measured from that offset corner.
                Rect(i).Location += MouseDown - OldPosition(i)
                OldPosition(i) = Rect(i).Location + New Size(5, 5)
                ' With a gain index of 60 or less (180 minus the index is at least 120), the
                ' handle sits 21 pixels below the band point; otherwise it sits 21 pixels above
                ' it.
                If 180 - GainArray(EQno + EQoffset).SelectedIndex >= 120 Then
                    Rect(i).Y = Rect(EQno).Y + 21
                Else
                    Rect(i).Y = Rect(EQno).Y - 21
                End If
                ' Handle 20 stays 10 to 110 pixels left of the band point, and the Q index is that
                ' distance minus 10, giving 0 to 100. For example, a band at X 400 and a handle at
                ' X 350 give 400 - 10 - 350 = 40.
                If i = 20 Then
                    If Rect(i).X < Rect(EQno).X - 100 - 10 Then
                        Rect(i).X = Rect(EQno).X - 100 - 10

                    End If
                    If Rect(i).X > Rect(EQno).X - 0 - 10 Then
                        Rect(i).X = Rect(EQno).X - 0 - 10
                    End If
                    QArray(EQno + EQoffset).SelectedIndex = Rect(EQno).X - 10 - Rect(i).X
                Else
                    ' Handle 21 mirrors handle 20 on the right side, using the same 0 to 100
                    ' range.
                    If Rect(i).X < Rect(EQno).X + 0 + 10 Then
                        Rect(i).X = Rect(EQno).X + 0 + 10
                    End If
                    If Rect(i).X > Rect(EQno).X + 100 + 10 Then
                        Rect(i).X = Rect(EQno).X + 100 + 10

                    End If
                    QArray(EQno + EQoffset).SelectedIndex = Rect(i).X - Rect(EQno).X - 10
                End If

            End If
            i = i + 1
        Loop While (i <= 21)


        For i = 0 To PointCnt - 1
            If EnableDrag(i) Then
                ' Every band's controls are reset to black, then the dragged band's four controls
                ' are painted red so the one being edited stands out.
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
                Rect(i).Location += MouseDown - OldPosition(i)
                OldPosition(i) = Rect(i).Location + New Size(5, 5)
                ' On pages 1 and 7, dragging point 7 to 14 scrolls the panel to Y = 21*(i-6)+i-7,
                ' and lower points scroll it back to the top. For example, i = 9 gives 21*3 + 9 -
                ' 7 = 65.
                If PageIndex = 1 And i < 15 Then
                    If i >= 7 Then
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New System.Drawing.Point(0, (21 * (i - 6) + i) - 7)
                    Else
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New System.Drawing.Point(0, 0)
                    End If

                ElseIf PageIndex = 7 And i < 15 Then
                    If i >= 7 Then
                        Panel2.AutoScrollMinSize = New Size(1, 1)
                        Panel2.AutoScrollPosition = New System.Drawing.Point(0, (21 * (i - 6) + i) - 7)
                    Else
                        Panel2.AutoScrollMinSize = New Size(1, 1)
                        Panel2.AutoScrollPosition = New System.Drawing.Point(0, 0)
                    End If
                End If
                ' Filter corner points are pinned to Y 125 and clamped in X, and the index comes
                ' from Count-1+41-(X-20)/2. X 102 gives the last item, Count-1, and X 388 gives
                ' Count-144, so moving right lowers the index.
                If PageIndex = 0 And i = 7 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If
                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    MusicHpf.SelectedIndex = MusicHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                ElseIf PageIndex = 1 And i = 15 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 101 Then
                        Rect(i).X = 101
                    End If
                    If Rect(i).X > 511 Then
                        Rect(i).X = 511
                    End If
                    ' The trackbar value is (X-101)/2, so the clamp to 101..511 maps onto 0..205.
                    MicHpfTrabar.Value = ((Rect(i).X - 105 + 4) / 2)
                    EQno = 15
                ElseIf PageIndex = 7 And i = 15 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 101 Then
                        Rect(i).X = 101
                    End If
                    If Rect(i).X > 511 Then
                        Rect(i).X = 511
                    End If
                    Mic2HpfTrabar.Value = ((Rect(i).X - 105 + 4) / 2)
                    EQno = 15
                ElseIf PageIndex = 2 And i = 3 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If
                    If Rect(i).X > 512 Then
                        Rect(i).X = 512
                    End If
                    EchoHpf.SelectedIndex = EchoHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 3
                ElseIf PageIndex = 8 And i = 3 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If
                    If Rect(i).X > 512 Then
                        Rect(i).X = 512
                    End If
                    RevHpf.SelectedIndex = RevHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 3
                ElseIf PageIndex = 2 And i = 4 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 698 Then
                        Rect(i).X = 698
                    End If
                    If Rect(i).X > 826 Then
                        Rect(i).X = 826
                    End If
                    ' The low-pass corners use 333 instead of 35 in the formula. X 698 gives the
                    ' last item, and X 826 gives Count-1-64.
                    EchoLpf.SelectedIndex = EchoLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2
                    EQno = 4
                ElseIf PageIndex = 8 And i = 4 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 698 Then
                        Rect(i).X = 698
                    End If
                    If Rect(i).X > 826 Then
                        Rect(i).X = 826
                    End If
                    RevLpf.SelectedIndex = RevLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2
                    EQno = 4
                ElseIf PageIndex = 3 And i = 7 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If
                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    MainHpf.SelectedIndex = MainHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                ElseIf PageIndex = 4 And i = 7 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If
                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    CenHpf.SelectedIndex = CenHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                ElseIf PageIndex = 5 And i = 5 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 102 Then
                        Rect(i).X = 102
                    End If
                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    SubHpf.SelectedIndex = SubHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 5
                ElseIf PageIndex = 5 And i = 6 Then
                    Rect(i).Y = 125
                    If Rect(i).X < 104 Then
                        Rect(i).X = 104
                    End If
                    If Rect(i).X > 388 Then
                        Rect(i).X = 388
                    End If
                    SubLpf.SelectedIndex = SubLpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 6
                ElseIf PageIndex = 6 And i = 7 Then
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
                    ' A plain band point is clamped to X 103..824 and Y 5..365. The frequency
                    ' index is 395-(X-35)/2: X 103 gives 361, and X 824 gives 0.5, which Integer
                    ' conversion rounds to 0. The gain index is (Y-5)/2, running from 0 at the top
                    ' to 180 at the bottom.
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
                    m = 361 - (Rect(i).X - 40 + 5) / 2 + 34
                    n = (Rect(i).Y - 10 + 5) / 2
                    FreqContrl = FreqArray(i + EQoffset)
                    FreqContrl.SelectedIndex = m
                    FreqContrl = GainArray(i + EQoffset)
                    FreqContrl.SelectedIndex = n
                End If
            End If
        Next

        ' Stores the band last tied to a filter corner for this page, keeping EQno per page.
        EQnoTbl(PageIndex) = EQno
    End Sub


    ''' <summary>
    ''' Disarms the Q handles and the band points and restores the arrow cursor. Only band points
    ''' below EQcnt call EQ_Changed, first for frequency and then, 30 ms later, for gain; Q handles
    ''' and filter corners call nothing here.
    ''' </summary>
    Private Sub Pic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i As Integer
        Dim MouseDown As New System.Drawing.Point(e.X, e.Y)
        Dim FreqContrl, GainContrl As DomainUpDown
        i = 20
        Do
            If EnableDrag(i) Then
                EnableDrag(i) = False
                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.Arrow
            End If
            i = i + 1
        Loop While (i <= 21)
        For i = 0 To PointCnt - 1
            If EnableDrag(i) Then
                EnableDrag(i) = False

                PicArray(PageIndex).Cursor = System.Windows.Forms.Cursors.Arrow
                If i < EQcnt Then
                    FreqContrl = FreqArray(i + EQoffset)
                    EQ_Changed(FreqContrl, e)
                    System.Threading.Thread.Sleep(30)
                    GainContrl = GainArray(i + EQoffset)
                    EQ_Changed(GainContrl, e)
                End If
            End If
        Next
    End Sub
    Private Sub limPic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim j As Integer
        Dim MouseDown As New System.Drawing.Point(e.X, e.Y)
        For j = 0 To 1
            ' Both limiter handles can be armed by one click if they overlap; the move handler
            ' processes each armed one.
            If LimRect(j).Contains(MouseDown) Then
                LimEnableDrag(j) = True
                LimOldPosition(j) = MouseDown
            End If
        Next
    End Sub
    Private Sub limPic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim i, j, tmp As Integer
        Dim tmp2 As Single
        Dim tmp3 As Single
        Dim MouseDown As New System.Drawing.Point(e.X, e.Y)
        Dim limcontrl As DomainUpDown
        ' Handle 0 is the threshold knee: it stays within Y 9..83 on the diagonal X = 130 - Y.
        ' Handle 1 is the ratio point: it is fixed at X 130 and may not drop below the knee.
        For j = 0 To 1
            If LimEnableDrag(j) Then
                LimRect(j).Location += MouseDown - LimOldPosition(j)
                LimOldPosition(j) = LimRect(j).Location + New Size(5, 5)
                If LimRect(0).Y < 9 Then
                    LimRect(0).Y = 9
                ElseIf LimRect(0).Y > 83 Then
                    LimRect(0).Y = 83
                End If
                LimRect(0).X = 130 - LimRect(0).Y
                If LimRect(1).Y < 0 Then
                    LimRect(1).Y = 0
                ElseIf LimRect(1).Y > LimRect(0).Y Then
                    LimRect(1).Y = LimRect(0).Y
                End If
                LimRect(1).X = 130
                ' tmp3 turns the knee height into threshold steps, and the threshold index is 14 -
                ' tmp3. Y 9 gives 14 - 13.9, which rounds to 0; Y 44 gives 16; Y 83 gives 33.7,
                ' which rounds to 34.
                tmp3 = (44 - LimRect(0).Y) / 2.2 - 2
                ' Moving the knee keeps the current ratio. LimiterRatio is read with the list
                ' index reversed, and the ratio point is placed (18-tmp3)*2.2/ratio pixels above
                ' the knee.
                If (j = 0) Then
                    limcontrl = LimiterThredholdArray(Limiteroffset)
                    limcontrl.SelectedIndex = 14 - tmp3
                    limcontrl = LimiterRatioTimeArray(Limiteroffset)
                    tmp2 = CSng(LimiterRatio(limcontrl.Items.Count - 1 - limcontrl.SelectedIndex))
                    LimRect(1).Y = LimRect(0).Y - (18 - tmp3) * 2.2 / tmp2
                Else
                    ' Moving the ratio point reverses that formula to get a ratio, using 100 when
                    ' both points are level so the division never hits zero.
                    If LimRect(0).Y <> LimRect(1).Y Then
                        tmp2 = CSng((18 - tmp3) * 2.2 / (LimRect(0).Y - LimRect(1).Y))
                    Else
                        tmp2 = 100
                    End If
                    tmp = 0
                    ' Linear scan for the LimiterRatio entry, 0 to 40, closest to the computed
                    ' ratio; ties keep the lower index. The list index is set to 40 - tmp because
                    ' the list runs in the opposite order.
                    For i = 0 To 40
                        If Math.Abs(CDbl(LimiterRatio(i)) - tmp2) < Math.Abs(CDbl(LimiterRatio(tmp)) - tmp2) Then
                            tmp = i
                        End If
                    Next
                    limcontrl = LimiterRatioTimeArray(Limiteroffset)
                    limcontrl.SelectedIndex = 40 - tmp
                End If
            End If
        Next
    End Sub

    Private Sub limPic_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim j As Integer
        ' Both handles are released on mouse up whichever one was dragged.
        For j = 0 To 1
            LimEnableDrag(j) = False
        Next
    End Sub
    Private Sub ResetEQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cnt, i, j As Integer
        Dim FreqContrl, GainContrl, RCTypeContrl As DomainUpDown
        ' Each band is reset to gain index 60, Q index 90 and type 0, with its frequency spread as
        ' 350 - cnt*j/i. The divisor i is 15 on pages 1 and 7, 3 on pages 2, 8 and 9, and 7
        ' otherwise, while page 5 uses 120/5. For example, band 3 on page 0 gives 350 - 1080/7,
        ' which rounds to 196.
        For cnt = 0 To EQcnt - 1
            If (PageIndex = 1 Or PageIndex = 7) Then
                i = 15
            ElseIf (PageIndex = 2 Or PageIndex = 8 Or PageIndex = 9) Then
                i = 3
            Else
                i = 7
            End If
            FreqContrl = FreqArray(cnt + EQoffset)
            j = 360

            If PageIndex = 5 Then
                j = 120
                i = 5
            End If
            FreqContrl.SelectedIndex = 350 - (cnt * j) / i
            ' Each control change is followed by a 10 ms pause, so the four settings of a band are
            ' applied one after another.
            System.Threading.Thread.Sleep(10)
            GainContrl = GainArray(cnt + EQoffset)
            GainContrl.SelectedIndex = 60
            System.Threading.Thread.Sleep(10)

            RCTypeContrl = QArray(cnt + EQoffset)
            RCTypeContrl.SelectedIndex = 90
            System.Threading.Thread.Sleep(10)
            RCTypeContrl = TypeArray(cnt + EQoffset)
            RCTypeContrl.SelectedIndex = 0
            System.Threading.Thread.Sleep(10)
        Next
    End Sub
    ''' <summary>
    ''' Runs for every tab. Each call fills the selected tab's rectangle light gray and draws the
    ''' tab's caption centred and raised 2 pixels in a fixed 11 point font. The font and format are
    ''' created and disposed on every call.
    ''' </summary>
    Private Sub tabcontol_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles Table.DrawItem
        Dim TextboxFont As Font = New Font("微软雅黑", 11, FontStyle.Regular)
        Dim TabRec As Rectangle = Table.GetTabRect(e.Index)
        TabRec.Y = TabRec.Y - 2
        e.Graphics.FillRectangle(Brushes.LightGray, Table.GetTabRect(Table.SelectedIndex))
        Dim strFormat As StringFormat = New StringFormat()
        strFormat.Alignment = StringAlignment.Center
        e.Graphics.DrawString(Table.TabPages(e.Index).Text, TextboxFont, Brushes.Black, TabRec, strFormat)
        strFormat.Dispose()
        TextboxFont.Dispose()
    End Sub
End Class
