' Handles the mouse and button work of the form's EQ curve pictures, its limiter graph, its music
' input selection and its tab painting. Dragging on an EQ picture happens in three steps.
' Pic_MouseDown arms handles in Rect through EnableDrag and OldPosition. Pic_MouseMove moves the
' armed handles, clamps them and turns their positions into frequency, gain, Q or filter list
' indexes. Pic_MouseUp disarms them and passes the final band values to EQ_Changed. The limiter
' graph follows the same down, move and up pattern with LimRect, LimEnableDrag and LimOldPosition.
' Shared page state (PageIndex, EQoffset, EQcnt, PointCnt, EQno) decides which slice of the
' control arrays a point maps to.
Imports System.IO.Ports
Imports System.Threading
Imports System.Math
Partial Public Class C8PROForm
    Inherits Form

    ''' <summary>
    ''' Toggles the bypass state of the group given by sender.tag, which indexes BypassEQArray,
    ''' BypassEQFlag and ResetEQArray. It then copies the new flag into each band checkbox of the
    ''' current page. Reset is disabled while the group is bypassed.
    ''' </summary>
    Private Sub BypassEQ_Click(sender As System.Object, e As System.EventArgs)
        Dim BypassButton As Button
        BypassButton = BypassEQArray(sender.tag)
        Dim bypass_tmp As CheckBox
        If BypassEQFlag(sender.tag) = True Then
            BypassEQFlag(sender.tag) = False
            BypassButton.Text = "Bypass all EQ"
            HelpTool.SetToolTip(BypassButton, "拉平每段均衡器的频率响应")
            ResetEQArray(sender.tag).enabled = True
        Else
            BypassEQFlag(sender.tag) = True
            BypassButton.Text = "Open all EQ"
            HelpTool.SetToolTip(BypassButton, "恢复每段均衡器的频率响应")
            ResetEQArray(sender.tag).enabled = False
        End If
        ' Bands are addressed as Q + EQoffset, so only the indexes EQoffset through
        ' EQoffset+EQcnt-1 of BypassArray are touched.
        For Q = 0 To EQcnt - 1
            bypass_tmp = BypassArray(Q + EQoffset)
            ' Each checkbox change is spaced by N4 milliseconds; for tag 8 a second sleep makes it
            ' 2*N4 per band.
            Thread.Sleep(N4)
            bypass_tmp.Checked = BypassEQFlag(sender.tag)
            If sender.tag = 8 Then
                Thread.Sleep(N4)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The three input buttons share this handler: the clicked button's tag is the value sent with
    ''' command &amp;H46.
    ''' </summary>
    Private Sub MusicInput1_CheckedChanged(sender As Object, e As EventArgs) Handles MusicInput1.Click, MusicInput3.Click, MusicInput2.Click
        CommandSend(7, &H46, sender.tag)
    End Sub
    Private Sub MusicInputGain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MusicInputGain.SelectedIndexChanged
        ' The list's zero-based index is sent unchanged as the value of command &H47.
        CommandSend(7, &H47, MusicInputGain.SelectedIndex)
    End Sub

    Private Sub MouseDragTimer_Tick(sender As Object, e As EventArgs)
        ' Only counts ticks into the shared counter.
        MouseDragTimer_cnt += 1
    End Sub
    ''' <summary>
    ''' Arms every handle whose rectangle contains the press point, then narrows the choice to one
    ''' band point. Rect(20) and Rect(21) are the two Q handles beside the selected band EQno.
    ''' </summary>
    Private Sub Pic_MouseDown(sender As Object, e As MouseEventArgs)
        Dim i As Integer, j As Integer
        Dim StartPosition As New Point(e.X, e.Y)
        j = 0
        i = 0

        For ii = 20 To 21
            If Rect(ii).Contains(StartPosition) Then
                EnableDrag(ii) = True
                OldPosition(ii) = StartPosition
                PicArray(PageIndex).Cursor = Cursors.SizeAll
            End If
        Next
        For Q = 0 To PointCnt - 1
            ' A band point (Q below EQcnt) can be grabbed only when its band is not bypassed;
            ' points from EQcnt upward are filter handles and can always be grabbed.
            If Rect(Q).Contains(StartPosition) And Q < EQcnt And EQBypass(Q + EQoffset) = False Then
                EnableDrag(Q) = True
                OldPosition(Q) = StartPosition
                PicArray(PageIndex).Cursor = Cursors.SizeAll
            ElseIf Rect(Q).Contains(StartPosition) And Q >= EQcnt Then
                EnableDrag(Q) = True
                OldPosition(Q) = StartPosition
                PicArray(PageIndex).Cursor = Cursors.SizeAll
            End If
        Next

        ' bb counts the armed points and yy keeps the highest armed index. Any armed point also
        ' clears every FirEnableDrag flag.
        Dim bb As Integer
        Dim yy As Integer
        For Q = 0 To PointCnt - 1
            If EnableDrag(Q) = True Then
                bb = bb + 1
                yy = Q
                For O = 0 To PointCnt - 1
                    FirEnableDrag(O) = False
                Next
            End If
        Next
        ' When handles overlap (bb >= 2), the selected band EQno wins if it was hit, otherwise the
        ' highest hit index does. Example: points 2 and 5 are hit; with EQno 5 only 5 stays, with
        ' EQno 3 yy = 5 stays.
        If (bb >= 2 And EnableDrag(EQno) = True) Then
            For Q = 0 To PointCnt - 1
                EnableDrag(Q) = False
            Next
            EnableDrag(EQno) = True
        ElseIf (bb >= 2 And EnableDrag(EQno) = False) Then
            For Q = 0 To PointCnt - 1
                EnableDrag(Q) = False
            Next
            EnableDrag(yy) = True
        End If
        If (j >= 2 And FirEnableDrag(FirNo) = True) Then
            For O = 0 To PointCnt - 1
                FirEnableDrag(O) = False
            Next
            FirEnableDrag(FirNo) = True
        ElseIf (j >= 2 And FirEnableDrag(FirNo) = False) Then
            For O = 0 To PointCnt - 1
                FirEnableDrag(O) = False
            Next
            FirEnableDrag(i) = True
        End If

    End Sub

    ''' <summary>
    ''' Moves each armed handle by the mouse delta and converts its clamped position into control
    ''' indexes. It ends by storing the selected band for the page.
    ''' </summary>
    Private Sub Pic_MouseMove(sender As Object, e As MouseEventArgs)
        Dim CurrentPosition As New Point(e.X, e.Y)
        Dim txx As DomainUpDown
        Dim o As Integer
        For i = 20 To 21
            If EnableDrag(i) = True Then
                ' The move is the mouse delta since the last event. OldPosition is then reset to
                ' the handle corner plus (5,5), so later deltas are measured as if the cursor sat
                ' 5 px inside the handle.
                Rect(i).Location = Rect(i).Location + (CurrentPosition - OldPosition(i))
                OldPosition(i) = Rect(i).Location + New Size(5, 5)
                ' Gain index 0 is the top of the graph. With a gain index of 60 or less (180 -
                ' index >= 120), the Q handles sit 21 px below the band point; otherwise they sit
                ' 21 px above it.
                If 180 - GainArray(EQno + EQoffset).SelectedIndex >= 120 Then
                    Rect(i).Y = Rect(EQno).Y + 21
                Else
                    Rect(i).Y = Rect(EQno).Y - 21
                End If
                If i = 20 Then
                    ' The left Q handle is kept 10 to 110 px left of the band point, and that
                    ' distance minus 10 gives the Q index 0..100. Example: band X 400, handle X
                    ' 350 gives 400-10-350 = 40.
                    If (Rect(i).X < Rect(EQno).X - 100 - 10) Then Rect(i).X = Rect(EQno).X - 100 - 10
                    If (Rect(i).X > Rect(EQno).X - 0 - 10) Then Rect(i).X = Rect(EQno).X - 0 - 10
                    QArray(EQno + EQoffset).SelectedIndex = Rect(EQno).X - 10 - Rect(i).X
                Else
                    ' The right handle mirrors this: band X 400, handle X 460 gives Q index
                    ' 460-400-10 = 50.
                    If (Rect(i).X < Rect(EQno).X + 0 + 10) Then Rect(i).X = Rect(EQno).X + 0 + 10
                    If (Rect(i).X > Rect(EQno).X + 100 + 10) Then Rect(i).X = Rect(EQno).X + 100 + 10
                    QArray(EQno + EQoffset).SelectedIndex = Rect(i).X - Rect(EQno).X - 10
                End If
            End If
        Next
        ' For each armed point, every band's four controls on the page are reset to black. Only a
        ' band point (not a filter handle) then turns its own controls red.
        For i = 0 To PointCnt - 1
            If EnableDrag(i) = True Then
                For o = 0 To EQcnt - 1
                    FreqArray(o + EQoffset).forecolor = Color.Black
                    TypeArray(o + EQoffset).forecolor = Color.Black
                    QArray(o + EQoffset).forecolor = Color.Black
                    GainArray(o + EQoffset).forecolor = Color.Black
                Next
                If i <= EQcnt - 1 Then
                    FreqArray(i + EQoffset).forecolor = Color.Red
                    TypeArray(i + EQoffset).forecolor = Color.Red
                    QArray(i + EQoffset).forecolor = Color.Red
                    GainArray(i + EQoffset).forecolor = Color.Red
                End If
                Rect(i).Location = Rect(i).Location + (CurrentPosition - OldPosition(i))
                OldPosition(i) = Rect(i).Location + New Size(5, 5)
                ' On pages 1 and 7, the panel is scrolled to bring band i's row into view. Bands 0
                ' to 6 go to the top. From band 7 the offset is 21*(i-6)+i-7, for example 21 for
                ' i=7 and 87 for i=10.
                If (PageIndex = 1 And i < 15) Then
                    If i >= 7 Then
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New Point(0, 21 * (i - 6) + i - 7)
                    Else
                        Panel1.AutoScrollMinSize = New Size(1, 1)
                        Panel1.AutoScrollPosition = New Point(0, 0)
                    End If
                ElseIf (PageIndex = 7 And i < 15) Then
                    If i >= 7 Then
                        Panel2.AutoScrollMinSize = New Size(1, 1)
                        Panel2.AutoScrollPosition = New Point(0, 21 * (i - 6) + i - 7)
                    Else
                        Panel2.AutoScrollMinSize = New Size(1, 1)
                        Panel2.AutoScrollPosition = New Point(0, 0)
                    End If
                End If
                ' Filter handles are pinned to Y 125 and clamped to page-specific X limits, and X
                ' is mapped to a list index. EQno is set to the handle so it stays selected. The
                ' formula is Count-1+41-(X-20)/2: X=102 gives the last item (Count-1), each 2 px
                ' to the right lowers the index by one, and X=388 gives Count-144.
                If (PageIndex = 0 And i = 7) Then
                    Rect(i).Y = 125 'HpfY
                    If (Rect(i).X < 102) Then Rect(i).X = 102
                    If (Rect(i).X > 388) Then Rect(i).X = 388
                    ' The division yields a Double, and assigning it to the Integer index rounds
                    ' half values to even.
                    MusicHpf.SelectedIndex = MusicHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                ElseIf (PageIndex = 1 And i = 15) Then
                    Rect(i).Y = 125 'HpfY
                    If (Rect(i).X < 101) Then Rect(i).X = 101
                    If (Rect(i).X > 511) Then Rect(i).X = 511
                    ' The trackbar value is (X-101)/2, so the clamp range 101..511 maps to 0..205.
                    MicHpfTrabar.Value = (Rect(i).X - 105 + 4) / 2
                    EQno = 15
                ElseIf (PageIndex = 7 And i = 15) Then
                    Rect(i).Y = 125 'HpfY
                    If (Rect(i).X < 101) Then Rect(i).X = 101
                    If (Rect(i).X > 511) Then Rect(i).X = 511
                    Mic2HpfTrabar.Value = (Rect(i).X - 105 + 4) / 2
                    EQno = 15
                ElseIf (PageIndex = 2 And i = 3) Then
                    Rect(i).Y = 125 'hpfY
                    If (Rect(i).X < 102) Then Rect(i).X = 102
                    If (Rect(i).X > 512) Then Rect(i).X = 512
                    EchoHpf.SelectedIndex = EchoHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 3
                ElseIf (PageIndex = 8 And i = 3) Then
                    Rect(i).Y = 125 'hpfY
                    If (Rect(i).X < 102) Then Rect(i).X = 102
                    If (Rect(i).X > 512) Then Rect(i).X = 512
                    RevHpf.SelectedIndex = RevHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 3
                ElseIf (PageIndex = 2 And i = 4) Then
                    Rect(i).Y = 125 'LPFY
                    If (Rect(i).X < 698) Then Rect(i).X = 698
                    If (Rect(i).X > 826) Then Rect(i).X = 826
                    ' Low-pass mapping is Count-1+339-(X-20)/2: X=698 gives Count-1 and X=826
                    ' gives Count-65.
                    EchoLpf.SelectedIndex = EchoLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2
                    EQno = 4
                ElseIf (PageIndex = 8 And i = 4) Then
                    Rect(i).Y = 125 'LPFY
                    If (Rect(i).X < 698) Then Rect(i).X = 698
                    If (Rect(i).X > 826) Then Rect(i).X = 826
                    RevLpf.SelectedIndex = RevLpf.Items.Count - 1 + 333 + 6 - (Rect(i).X - 20) / 2
                    EQno = 4
                ElseIf (PageIndex = 3 And i = 7) Then
                    Rect(i).Y = 125 'hpfY
                    If (Rect(i).X < 102) Then Rect(i).X = 102
                    If (Rect(i).X > 388) Then Rect(i).X = 388
                    MainHpf.SelectedIndex = MainHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                ElseIf (PageIndex = 4 And i = 7) Then
                    Rect(i).Y = 125 'hpfY
                    If (Rect(i).X < 102) Then Rect(i).X = 102
                    If (Rect(i).X > 388) Then Rect(i).X = 388
                    CenHpf.SelectedIndex = CenHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                ElseIf (PageIndex = 5 And i = 5) Then
                    Rect(i).Y = 125 'hpfY
                    If (Rect(i).X < 102) Then Rect(i).X = 102
                    If (Rect(i).X > 388) Then Rect(i).X = 388
                    SubHpf.SelectedIndex = SubHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 5
                ElseIf (PageIndex = 5 And i = 6) Then
                    Rect(i).Y = 125 'LPFY
                    ' The lower clamp of 104 makes the highest reachable index Count-2 rather than
                    ' Count-1.
                    If (Rect(i).X < 104) Then Rect(i).X = 104
                    If (Rect(i).X > 388) Then Rect(i).X = 388
                    SubLpf.SelectedIndex = SubLpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 6
                ElseIf (PageIndex = 6 And i = 7) Then
                    Rect(i).Y = 125 'hpfY
                    If (Rect(i).X < 102) Then Rect(i).X = 102
                    If (Rect(i).X > 388) Then Rect(i).X = 388
                    SurHpf.SelectedIndex = SurHpf.Items.Count - 1 + 35 + 6 - (Rect(i).X - 20) / 2
                    EQno = 7
                Else
                    ' An ordinary band point is clamped to X 103..824 and Y 5..365. FreqIndex =
                    ' 395-(X-35)/2 and GainIndex = (Y-5)/2. Example: X=103 gives 361, X=824 gives
                    ' 0.5, which rounds to 0; Y=5 gives gain 0 and Y=365 gives 180.
                    If (Rect(i).X < 103) Then
                        Rect(i).X = 103
                    ElseIf (Rect(i).X > 824) Then
                        Rect(i).X = 824
                    End If
                    If (Rect(i).Y < 5) Then
                        Rect(i).Y = 5
                    ElseIf (Rect(i).Y > 365) Then
                        Rect(i).Y = 365
                    End If
                    Dim FreqIndex As Integer = 361 - (Rect(i).X - 40 + 5) / 2 + 34
                    Dim GainIndex As Integer = ((Rect(i).Y - 10 + 5) / 2)
                    txx = FreqArray(i + EQoffset)
                    txx.SelectedIndex = FreqIndex
                    txx = GainArray(i + EQoffset)
                    txx.SelectedIndex = GainIndex
                End If
            End If
        Next
        ' Records the band selected during this drag as the page's current band.
        EQnoTbl(PageIndex) = EQno
    End Sub

    ''' <summary>
    ''' Disarms every handle and restores the arrow cursor. Only band points (i &lt; EQcnt) pass
    ''' their frequency and then their gain control to EQ_Changed, 30 ms apart. Filter and Q handles
    ''' get no call here.
    ''' </summary>
    Private Sub Pic_MouseUp(sender As Object, e As MouseEventArgs)
        Dim txx As DomainUpDown
        Dim CurrentPosition As New Point(e.X, e.Y)
        For i = 20 To 21
            If EnableDrag(i) = True Then
                EnableDrag(i) = False
                PicArray(PageIndex).Cursor = Cursors.Arrow
            End If

        Next
        For i = 0 To PointCnt - 1
            If EnableDrag(i) = True Then
                EnableDrag(i) = False
                PicArray(PageIndex).Cursor = Cursors.Arrow
                If (i < EQcnt) Then
                    txx = FreqArray(i + EQoffset)
                    EQ_Changed(txx, e)
                    Thread.Sleep(30)
                    txx = GainArray(i + EQoffset)
                    EQ_Changed(txx, e)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Arms limiter handle 0 (threshold knee) and/or handle 1 (ratio end point) when the press
    ''' point falls inside them.
    ''' </summary>
    Private Sub limPic_MouseDown(sender As Object, e As MouseEventArgs)
        Dim tPos As New Point(e.X, e.Y)

        For i = 0 To 1
            If LimRect(i).Contains(tPos) Then
                LimEnableDrag(i) = True
                LimOldPosition(i) = tPos
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves the armed limiter handle, then re-applies the constraints to both handles. Handle 0
    ''' has Y in 9..83 and X = 130-Y, so it slides along a diagonal. Handle 1 stays at X 130 with Y
    ''' between 0 and handle 0's Y.
    ''' </summary>
    Private Sub limPic_MouseMove(sender As Object, e As MouseEventArgs)
        Dim CurrentPosition As New Point(e.X, e.Y)
        Dim txx As DomainUpDown
        For i = 0 To 1
            If LimEnableDrag(i) = True Then
                Dim Index As Integer
                Dim slope As Single
                Dim Y As Single
                LimRect(i).Location = LimRect(i).Location + (CurrentPosition - LimOldPosition(i))
                LimOldPosition(i) = LimRect(i).Location + New Size(5, 5)
                If (LimRect(0).Y < 9) Then
                    LimRect(0).Y = 9
                ElseIf (LimRect(0).Y > 83) Then
                    LimRect(0).Y = 83
                End If
                LimRect(0).X = 130 - LimRect(0).Y
                If (LimRect(1).Y < 0) Then
                    LimRect(1).Y = 0
                ElseIf (LimRect(1).Y > LimRect(0).Y) Then
                    LimRect(1).Y = LimRect(0).Y
                End If
                LimRect(1).X = 130
                ' Threshold position in list units: Y = (44-Y0)/2.2-2. Y0=44 gives -2, so the
                ' threshold index is 14-(-2) = 16; Y0=9 gives index 0 and Y0=83 gives about 34.
                Y = 44 - LimRect(0).Y
                Y = Y / 2.2 - 2
                ' Dragging the knee keeps the current ratio. The ratio list is read in reverse
                ' (Count-1-SelectedIndex), and handle 1 is placed (18-Y)*2.2/slope px above the
                ' knee. Example: Y=-2 with slope 2 gives a 22 px gap.
                If i = 0 Then
                    txx = LimiterThredholdArray(Limiteroffset)
                    txx.SelectedIndex = 14 - Y
                    txx = LimiterRatioTimeArray(Limiteroffset)
                    slope = LimiterRatio(txx.Items.Count - 1 - txx.SelectedIndex)
                    LimRect(1).Y = LimRect(0).Y - ((18 - Y) * 2.2 / slope)
                Else
                    ' Dragging the end point derives slope = (18-Y)*2.2/gap, using 100 when the
                    ' gap is zero to avoid dividing by zero. Example: Y=-2 with a 22 px gap gives
                    ' slope 2.
                    If (LimRect(0).Y = LimRect(1).Y) Then
                        slope = 100
                    Else
                        slope = ((18 - Y) * 2.2) / (LimRect(0).Y - LimRect(1).Y)
                    End If
                    ' Picks the nearest of the 41 LimiterRatio entries, where ties keep the lower
                    ' index. The result is stored reversed as 40-Index, matching the reverse read
                    ' above.
                    Index = 0
                    For ii = 0 To 40
                        If (Math.Abs(LimiterRatio(ii) - slope) < Math.Abs(LimiterRatio(Index) - slope)) Then
                            Index = ii
                        End If
                    Next
                    txx = LimiterRatioTimeArray(Limiteroffset)
                    txx.SelectedIndex = 40 - Index
                End If
            End If
        Next
    End Sub

    Private Sub limPic_MouseUp(sender As Object, e As MouseEventArgs)
        ' Releasing disarms both handles, whichever was dragged.
        For i = 0 To 1
            LimEnableDrag(i) = False
        Next
    End Sub
    ''' <summary>
    ''' Resets each band on the page to a spread frequency, gain 60, Q 90 and type 0, pausing 10 ms
    ''' after each control change. Gain index 60 corresponds to Y 125 on the curve.
    ''' </summary>
    Private Sub ResetEQ_Click(sender As System.Object, e As System.EventArgs)
        Dim txx As DomainUpDown
        Dim MainOffset As Integer
        For i = 0 To EQcnt - 1
            ' The step divisor depends on the page: 15 for pages 1 and 7, 3 for pages 2, 8 and 9,
            ' and 7 otherwise. Page 5 overrides this with 5 and a span of 120 instead of 360.
            If (PageIndex = 1 Or PageIndex = 7) Then
                MainOffset = 15
            ElseIf (PageIndex = 2 Or PageIndex = 8 Or PageIndex = 9) Then
                MainOffset = 3
            Else
                MainOffset = 7
            End If
            txx = FreqArray(i + EQoffset)
            Dim ShiftValue As Integer = 360
            If PageIndex = 5 Then
                ShiftValue = 120
                MainOffset = 5
            End If
            ' The frequency index is 350-i*ShiftValue/MainOffset, rounded to an integer. Example
            ' with divisor 7: i=1 gives 298.57, which becomes 299, and i=6 gives 41. On page 5,
            ' i=1 gives 326.
            txx.SelectedIndex = 350 - i * ShiftValue / MainOffset

            System.Threading.Thread.Sleep(10)
            txx = GainArray(i + EQoffset)
            txx.SelectedIndex = 60
            System.Threading.Thread.Sleep(10)
            txx = QArray(i + EQoffset)
            txx.SelectedIndex = 90
            System.Threading.Thread.Sleep(10)
            txx = TypeArray(i + EQoffset)
            txx.SelectedIndex = 0
            System.Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Owner-draws the tab headers. Each call fills the selected tab's rectangle light gray, then
    ''' centres tab e.Index's caption in its rectangle raised by 2 px. The font and StringFormat are
    ''' created and disposed per call, while the stock brushes are left undisposed.
    ''' </summary>
    Private Sub tabcontol_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Table.DrawItem
        Dim font As New Font("微软雅黑", 11, FontStyle.Regular)
        Dim backBrush As Brush = Brushes.LightGray
        Dim foreBrush As Brush = Brushes.Black

        Dim rec As Rectangle = Table.GetTabRect(e.Index)
        rec.Y = rec.Y - 2
        e.Graphics.FillRectangle(backBrush, Table.GetTabRect(Table.SelectedIndex))

        Dim sf As StringFormat = New StringFormat()
        sf.Alignment = StringAlignment.Center
        e.Graphics.DrawString(Table.TabPages(e.Index).Text, font, foreBrush, rec, sf)
        sf.Dispose()
        font.Dispose()
    End Sub
End Class
