' Turns the equaliser, bypass, delay, limiter, echo and level controls of a multi-page
' audio-processor form into numbered parameter writes sent through CommandSend, choosing command 7
' or 8 and an address from PageIndex, WorkMode and each control's tag or tab index. Equaliser
' edits go through SetPEQ, which asks second_coefgen for biquad coefficients and freqz for the
' complex response at FreqTable points 0 to 419, storing dB values in one row of H.
' DrawFreqResponse then sums those rows and paints the current page's graph. Limiter edits reshape
' the lim transfer curve in Limiter_compute before DrawLimiterCurve plots it, and DrawEchoCurve
' draws the echo settings as decaying taps. Each drawing routine builds a new bitmap, swaps it
' into its picture box and then disposes the previous image.
Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for one band's frequency, gain, Q and type selectors: sender.tag is the band
    ''' and EQoffset picks the page's block in the control arrays. It reads all four selectors,
    ''' rebuilds that band's response row, moves its markers and redraws, then mirrors the changed
    ''' value into RxBuf and sends it.
    ''' </summary>
    Private Sub EQ_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Returns when the sender has no selection, before any state changes.
        If sender.SelectedIndex = -1 Then Exit Sub

        Dim i As Integer = sender.tag
        Dim x As Byte
        Dim z, zz, w As Integer
        Dim q1 As System.Windows.Forms.DomainUpDown = FreqArray(i + EQoffset)
        Dim freqIdx, GainIndex, QIndex, TypeIndex, q, u As Integer
        Dim msg(8) As Byte

        ' Selectors list values in reverse, so the index counts from the last item: with 5 items,
        ' SelectedIndex 0 gives freqIdx 4. With no selection, the form-level selIndex is used
        ' instead, reversed the same way.
        freqIdx = q1.Items.Count - 1 - q1.SelectedIndex
        If q1.SelectedIndex = -1 Then freqIdx = q1.Items.Count - 1 - selIndex
        q1 = GainArray(i + EQoffset)
        ' Gain index maps to GainIndex*0.2-24 dB in SetPEQ below: 120 is 0 dB, 180 is +12 dB and 0
        ' is -24 dB.
        GainIndex = 180 - q1.SelectedIndex
        If q1.SelectedIndex = -1 Then GainIndex = 180 - selIndex
        q1 = QArray(i + EQoffset)
        QIndex = (EQ_QTab.Length - 1) - q1.SelectedIndex
        If q1.SelectedIndex = -1 Then QIndex = (EQ_QTab.Length - 1) - selIndex
        q1 = TypeArray(i + EQoffset)
        TypeIndex = q1.SelectedIndex
        If q1.SelectedIndex = -1 Then TypeIndex = selIndex

        EQno = i
        ' Types 1 and 2 become coefficient types 4 and 5 (low-shelf and high-shelf) in SetPEQ and
        ' need a Q selector index of at least 84. A smaller index is raised to 84, and this call
        ' then ends without redrawing or sending.
        If (TypeIndex = 1 Or TypeIndex = 2) And QArray(EQno + EQoffset).SelectedIndex < 84 Then
            QArray(EQno + EQoffset).SelectedIndex = 84
            Exit Sub
        End If

        ' Records the current band for this page; DrawFreqResponse fills the area under row EQno
        ' of H.
        EQnoTbl(PageIndex) = EQno
        ' Recomputes row i of H. SetPEQ adds 3 to TypeIndex, so 0, 1 and 2 select peaking,
        ' low-shelf and high-shelf, and the frequency index is offset by 34 into FreqTable.
        Call SetPEQ(TypeIndex, FreqTable(freqIdx + 34), CDbl(EQ_QTab(QIndex)), GainIndex * 0.2 - 24, H, i)
        ' The marker's corner sits 5 px left of and above the curve point: the graph draws
        ' FreqTable index freqIdx+34 at x=freqIdx*2+108, and a gain at y=130-10*dB, which is
        ' 370-2*GainIndex.
        Rect(i).X = freqIdx * 2 + 105 - 2
        Rect(i).Y = 360 - GainIndex * 2 + 5
        ' The red Q markers flank the band marker, spread by the Q selector's raw index plus 10 px
        ' on each side.
        Rect(20).X = Rect(EQno).X - QArray(EQno + EQoffset).SelectedIndex - 10
        Rect(21).X = Rect(EQno).X + QArray(EQno + EQoffset).SelectedIndex + 10
        ' At 0 dB (GainIndex 120), the Q markers are parked at -10,-10, off the drawn area.
        ' Otherwise they sit 21 px below a boost's marker or 21 px above a cut's.
        If GainIndex = 120 Then
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        ElseIf GainIndex > 120 Then
            Rect(20).Y = Rect(EQno).Y + 21
            Rect(21).Y = Rect(EQno).Y + 21
        Else
            Rect(20).Y = Rect(EQno).Y - 21
            Rect(21).Y = Rect(EQno).Y - 21
        End If

        ' Redraws before sending, so the graph updates even while InitControl suppresses the RxBuf
        ' mirror.
        Call DrawFreqResponse()

        ' C6's page p keeps j bypass, j type, j gain, 2j frequency and j Q bytes from its base (the
        ' alternate bank of page 0 is WorkMode 2). The unit numbers each band's parameters from z:
        ' gain z+i, frequency z+j+i, Q z+2j+i, type z+3j+i.
        Dim j As Integer = New Integer() {7, 15, 3, 7, 7, 5, 7}(PageIndex)
        Dim Base As Integer = New Integer() {If(WorkMode = 2, 197, 155), 7, 125, 297, 439, 375, 519}(PageIndex)
        z = New Integer() {If(WorkMode = 2, 35, 0), 76, 158, 191, 5, 73, 135}(PageIndex)
        ' tabindex Mod 5 tells which parameter the sender holds. Worked example, page 2 and band 1
        ' (j 3, Base 125, z 158): a gain edit sends z 159 and stores RxBuf(132), and a frequency
        ' edit sends z 162 and stores RxBuf(136) and RxBuf(137).
        If (sender.tabindex Mod 5) = 0 Then
            zz = freqIdx
            z += (i + j)
            ' During InitControl the RxBuf copy is left untouched, but the value is still sent.
            ' The frequency index is stored over two bytes, low byte first.
            If Not InitControl Then
                RxBuf(Base + j * 3 + i * 2) = freqIdx And &HFF
                RxBuf(Base + j * 3 + i * 2 + 1) = (freqIdx >> 8) And &HFF
            End If
        ElseIf (sender.tabindex Mod 5) = 1 Then
            zz = GainIndex
            z += i
            If Not InitControl Then RxBuf(Base + j * 2 + i) = GainIndex
        ElseIf (sender.tabindex Mod 5) = 2 Then
            zz = QIndex
            z += (i + j * 2)
            If Not InitControl Then RxBuf(Base + j * 5 + i) = QIndex
        ElseIf (sender.tabindex Mod 5) = 3 Then
            zz = TypeIndex
            z += (i + j * 3)
            If Not InitControl Then RxBuf(Base + j + i) = TypeIndex
        End If

        ' MusicEqData is True only while the send below runs.
        MusicEqData = True
        ' Pages 4 to 6 use command 8, pages 0 to 3 command 7.
        If PageIndex >= 4 Then
            Call CommandSend(8, z, zz)
        Else
            Call CommandSend(7, z, zz)
        End If
        MusicEqData = False

    End Sub

    ''' <summary>
    ''' Bypass check box for band sender.tag. It enables or disables the band's four selectors,
    ''' zeroes or recomputes its H row, redraws the graph and sends the new state.
    ''' </summary>
    Private Sub EQBypass_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim i As Integer
        Dim bandNo As Object
        bandNo = sender.tag
        Dim cb As CheckBox = BypassArray(bandNo + EQoffset)
        Dim ud As System.Windows.Forms.DomainUpDown
        Dim index, gain, qi, ty As Integer
        Dim a As Integer = IIf(cb.Checked = True, 1, 0)

        ud = FreqArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        ud = TypeArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        ud = QArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        ud = GainArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        Dim z As Integer

        ' Zeroing the band's row removes its dB contribution from the summed curve, and the Q
        ' markers are hidden.
        If a Then
            EQBypass(bandNo + EQoffset) = True
            For i = 0 To NF - 1
                H(bandNo, i) = 0
            Next
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        Else
            ' Re-enabling recomputes the row from the current selectors in the same way as
            ' EQ_Changed, but without its Q-minimum check or its no-selection fallback.
            EQBypass(bandNo + EQoffset) = False
            ud = FreqArray(bandNo + EQoffset)
            index = ud.Items.Count - 1 - ud.SelectedIndex
            ud = GainArray(bandNo + EQoffset)
            gain = 180 - ud.SelectedIndex
            ud = QArray(bandNo + EQoffset)
            qi = (EQ_QTab.Length - 1) - ud.SelectedIndex
            ud = TypeArray(bandNo + EQoffset)
            ty = ud.SelectedIndex
            Call SetPEQ(ty, FreqTable(index + 34), CDbl(EQ_QTab(qi)), gain * 0.2 - 24, H, bandNo)
        End If
        Call DrawFreqResponse()

        ' The bypass numbers follow the band's four parameters: z + 4j + band.
        z = New Integer() {If(WorkMode = 2, 63, 28), 136, 170, 219, 33, 93, 163}(PageIndex) + bandNo
        ' A zero is always sent before the real state.
        If PageIndex >= 4 Then
            Call CommandSend(8, z, 0)
            Call CommandSend(8, z, a)
        Else
            Call CommandSend(7, z, 0)
            Call CommandSend(7, z, a)
        End If

    End Sub

    ''' <summary>
    ''' Sends the feedback selection to address 157 under command 7, then saves the control
    ''' parameters.
    ''' </summary>
    Private Sub FeedBack_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.SelectedIndexChanged
        Call CommandSend(7, 157, FeedBack.SelectedIndex)
        Call SaveControlPara()
    End Sub

    ''' <summary>
    ''' Paints the page's response graph: a grey fill for the current band, the grid and labels, the
    ''' red summed curve, numbered band markers and the two Q markers. The vertical scale is 10 px
    ''' per dB with 0 dB at y=130, and point i of a response sits at x=i*2+40.
    ''' </summary>
    Private Sub DrawFreqResponse()

        Dim bmp As New Bitmap(MusicPic.Width, MusicPic.Height)
        Dim s As String
        Dim f1 As Single
        Dim ff As Single()
        Dim j, z, zz As Integer

        Dim g As Graphics = Graphics.FromImage(bmp)

        g.Clear(Color.Black)

        ' The first NF points trace row EQno, and the next NF points run back along the 0 dB line
        ' in reverse order. The closed fill therefore covers the area between this band's curve
        ' and 0 dB, so CurXY needs 2*NF points.
        For i = 0 To NF - 1
            Dim xl As Double = (130 - H(EQno, i) * 10)
            CurXY(i).X = i * 2 + 40
            CurXY(i).Y = xl
        Next

        Dim index As Integer = NF
        For i = NF - 1 To 0 Step -1
            CurXY(index).X = i * 2 + 40
            CurXY(index).Y = 130
            index = index + 1
        Next

        Dim b As New SolidBrush(Color.FromArgb(104, 103, 104))

        g.FillClosedCurve(b, CurXY)
        b.Dispose()

        Dim p As New Pen(Color.FromArgb(0, 255, 0), 1)

        g.DrawRectangle(p, New Rectangle(40, 360 - 350, 840, 360))
        p.Dispose()
        p = New Pen(Color.Green, 0.5F)

        ' Horizontal grid lines every 30 px, which is 3 dB.
        For y As Integer = 40 To 360 Step 30 'Y灰色線
            g.DrawLine(p, 40, y, 40 + 840, y)
        Next
        Dim lblFont As New Font("aril", 8, FontStyle.Bold)
        Dim lblBrush As New SolidBrush(Color.Gold)
        Dim ss() As String = {" +12dB", "  +6dB", "    0dB", "   -6dB", " -12dB", " -18dB", " -24dB"}
        ' y/60 is rounded to a label index (3 gives 0, 63 gives 1, up to 363 giving 6), so the
        ' labels step 6 dB per 60 px, with 0 dB at y=123 just above the line at 130.
        For y As Integer = 3 To 363 Step 60
            g.DrawString(ss((y / 60)), lblFont, lblBrush, 0, y)
        Next
        Dim ss1() As String = {"20Hz", " 50Hz", " 100Hz", "200Hz", "500Hz", "1kHz", "2kHz", "5kHz", "10kHz", "20kHz"}
        Dim w() As Integer = {95, 190, 259, 335, 427, 503, 573, 673, 740, 810}
        For y As Integer = 0 To 9
            g.DrawString(ss1(y), lblFont, lblBrush, w(y), 355)
        Next
        ff = {20.1, 30.1, 40.1, 50.6, 60.1, 70.2, 80.3, 90.1, 101, 202, _
        303, 405, 500, 606, 707, 809, 908, 1000, 2000, 3000, 4000, _
        5040, 6110, 7130, 8000, 9150, 10100, 20200}
        ' Vertical grid lines are drawn only where a FreqTable entry exactly equals one of these
        ' values; x=40+j*2-2 follows the curve's x scale.
        For Each f1 In ff
            For j = 0 To FreqTable.Length - 1
                If FreqTable(j) = f1 Then
                    z = 40 + j * 2 - 2
                    g.DrawLine(p, z, 360 - 350, z, 360 - 350 + 360)
                End If
            Next
        Next

        p.Dispose()
        p = New Pen(Color.FromArgb(0, 255, 0), 1)
        ' Brighter vertical lines at fixed offsets of 238, 476 and 716 px.
        g.DrawLine(p, 40 + 238, 360 - 350, 40 + 238, 360 - 350 + 360)
        g.DrawLine(p, 40 + 476, 360 - 350, 40 + 476, 360 - 350 + 360)
        g.DrawLine(p, 40 + 716, 360 - 350, 40 + 716, 360 - 350 + 360)

        ' Row 17 collects the sum of the PointCnt band rows. Adding dB values multiplies the band
        ' magnitudes, which gives the response of the bands in series.
        For i = 0 To NF
            H(17, i) = 0
            For j = 0 To PointCnt - 1
                H(17, i) += H(j, i)
            Next
        Next

        For i = 0 To NF - 1
            Dim xl As Double = (130 - H(17, i) * 10)
            XY(i).X = i * 2 + 40
            XY(i).Y = xl
        Next

        p.Dispose()
        p = New Pen(Color.FromArgb(255, 0, 0), 2)
        ' A tension of 1 smooths the summed curve through its NF points.
        g.DrawCurve(p, XY, 1)

        Dim c() As Color = {Color.Yellow, Color.Red, Color.FromArgb(0, 255, 255), Color.FromArgb(0, 255, 0), _
                            Color.FromArgb(255, 0, 255), Color.Coral, Color.White, Color.CadetBlue, _
                            Color.DarkMagenta, Color.Gray, Color.Magenta, Color.Peru, Color.SeaGreen, _
                            Color.Snow, Color.Turquoise, Color.YellowGreen, Color.Yellow}
        ' Each band marker is drawn in its own colour and labelled with its number. The label goes
        ' 15 px below a marker that is under the 0 dB line and 15 px above one over it, and
        ' numbers from 10 up move 5 px left.
        For i = 0 To PointCnt - 1
            s = i + 1
            p.Dispose()
            p = New Pen(c(i), 1)
            g.DrawRectangle(p, Rect(i))
            If Rect(i).Y > 130 Then
                zz = Rect(i).Y + 15
            Else
                zz = Rect(i).Y - 15
            End If
            If i >= 9 Then
                z = Rect(i).X - 5
            Else
                z = Rect(i).X
            End If
            Dim br As New SolidBrush(Color.Gold)

            ' On each page, specific band slots are labelled HPF or LPF instead of a number and
            ' shifted 8 px left.
            If PageIndex = 1 And i = 15 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 2 And i = 3 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 2 And i = 4 Then
                s = "LPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 8 And i = 3 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 8 And i = 4 Then
                s = "LPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 3 And i = 7 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 0 And i = 7 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 4 And i = 7 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 5 And i = 5 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 5 And i = 6 Then
                s = "LPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 6 And i = 7 Then
                s = "HPF"
                z = Rect(i).X - 8
            ElseIf PageIndex = 7 And i = 15 Then
                s = "HPF"
                z = Rect(i).X - 8
            End If
            g.DrawString(s, lblFont, br, z, zz)
            br.Dispose()
        Next

        Using rp As New Pen(Color.Red, 1)
            g.DrawRectangle(rp, Rect(20))
            g.DrawRectangle(rp, Rect(21))
        End Using

        p.Dispose()
        lblFont.Dispose()
        lblBrush.Dispose()
        g.Dispose()
        ' Only pages 0 to 9 have a picture box here. The new bitmap replaces the old image, which
        ' is disposed after the swap; on any other page the bitmap is discarded.
        If PageIndex <= 9 Then
            Dim oldImg As Image = PicArray(PageIndex).Image
            PicArray(PageIndex).Image = bmp
            If oldImg IsNot Nothing Then oldImg.Dispose()
        Else
            bmp.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Plots the lim transfer curve in a 110 px box at 22 px per 10 dB. Output 0 dB sits at y=49,
    ''' and lim index i (input i-30 dB) sits at x=25+2.2*i, so input 0 dB lands on the grid line at
    ''' x=91. The threshold marker and the ratio marker are drawn with it.
    ''' </summary>
    Private Sub DrawLimiterCurve()
        Dim bmp As New Bitmap(MicLimiterPic.Width, MicLimiterPic.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim i As Integer
        g.Clear(Color.Black)

        Dim p As New Pen(Color.FromArgb(0, 255, 0), 1)

        g.DrawRectangle(p, New Rectangle(25, 5, 110, 110))
        p.Dispose()
        p = New Pen(Color.Green, 1)
        Dim lblFont As New Font("aril", 8, FontStyle.Bold)
        Dim lblBrush As New SolidBrush(Color.Gold)
        For y As Integer = 27 To 110 Step 22 'Y灰色線
            g.DrawLine(p, 25, y, 135, y)
        Next
        Dim ss() As String
        ss = {"+20", "+10", "    0", " -10", " -20", " -30"}
        For y As Integer = 0 To 115 Step 22
            ' y/22 picks labels 0 to 5 for y values 0, 22 and so on up to 110.
            g.DrawString(ss(y / 22), lblFont, lblBrush, 0, y)
        Next
        For x As Integer = 47 To 120 Step 22 'X灰色線
            g.DrawLine(p, x, 5, x, 115)
        Next
        Dim ss1() As String
        ss1 = {" -20", " -10", "    0", "+10", "+20"}
        For x As Integer = 0 To 100 Step 22
            g.DrawString(ss1(x / 22), lblFont, lblBrush, x + 28, 115)
        Next
        g.DrawString("Out", lblFont, lblBrush, 26, 6)
        g.DrawString("In", lblFont, lblBrush, 108, 100)
        Dim pts(N4) As Point
        For i = 0 To N4
            ' Coordinates are rounded to integers when assigned to Point.
            pts(i).X = i * 2.2 + 25
            pts(i).Y = -lim(i) * 2.2 + 5 + 11 * 2 * 2
        Next
        p.Dispose()
        p = New Pen(Color.Red, 1)
        g.DrawRectangle(p, LimRect(0))

        p.Dispose()
        p = New Pen(Color.Yellow, 1)
        g.DrawRectangle(p, LimRect(1))

        p.Dispose()
        p = New Pen(Color.FromArgb(0, 255, 0), 2)

        g.DrawCurve(p, pts)
        p.Dispose()
        lblFont.Dispose()
        lblBrush.Dispose()
        g.Dispose()
        ' One bitmap is shared by five picture boxes, and only MicLimiterPic's previous image is
        ' disposed, after the swap.
        Dim oldImg As Image = MicLimiterPic.Image
        MicLimiterPic.Image = bmp

        MainLimiterPic.Image = bmp
        CenLimiterPic.Image = bmp
        SubLimiterPic.Image = bmp
        SurLimiterPic.Image = bmp
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub

    ''' <summary>
    ''' Fills lim with a soft-knee transfer curve for inputs of i-30 dB, with i from 0 to N4. The
    ''' input is normalised as u=(x-threshold)/kneeDepth. Below u=-1 the gain is unity, above u=1
    ''' the slope is 1/ratio, and between them a parabola joins the two lines.
    ''' </summary>
    Public Sub Limiter_compute(ByVal threshold As Double, ByVal ratio As Double, ByVal kneeDepth As Double)
        Dim Slope, DC, D1, D2, temp, KneeScale As Double
        KneeScale = 1.0# / kneeDepth
        Slope = 1.0# / ratio
        temp = Slope
        ' With s the slope, D1=D2=(s-1)/4 and DC=(s+1)/2 make the parabola reach -1 at u=-1 and s
        ' at u=1, with slopes 1 and s there, so the curve has no step or kink. Example with
        ' threshold 0, ratio 2 and knee 1: input +10 gives u 10, then 5, so the output is 5 dB;
        ' input 0 gives D2, so the output is -0.125 dB.
        D1 = (temp - 1.0#) / 4.0#
        DC = (temp + 1.0#) / 2.0#
        D2 = (temp - 1.0#) / 4.0#
        For i As Integer = 0 To N4
            lim(i) = i - 30
            lim(i) = lim(i) - threshold
            lim(i) = lim(i) * KneeScale
            If (lim(i) < -1.0#) Then
                lim(i) = lim(i)
            Else
                If (lim(i) > 1.0#) Then
                    lim(i) = lim(i) * Slope
                Else
                    lim(i) = D1 * lim(i) * lim(i) + DC * lim(i) + D2
                End If
            End If
            ' Scales back from knee units to dB.
            lim(i) = lim(i) * kneeDepth + threshold
        Next
        DrawLimiterCurve()
    End Sub
    ''' <summary>
    ''' Sends a delay selection. sender.tag (0 to 5) picks the selector and its address; tags 0 and
    ''' 1 use command 7 and the rest use command 8. Example: tag 4 in WorkMode 2 sends to address
    ''' 188 under command 8.
    ''' </summary>
    Private Sub Delay_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = -1) Then Exit Sub
        Dim Obj As DomainUpDown
        Obj = DelayArray.Item(sender.tag)
        Dim DelaySel As Integer = Obj.Items.Count() - 1 - Obj.SelectedIndex
        Dim Index() As Integer = {242, 243, 56, 123, 186, 187}
        Dim indexTemp As Integer = Index(sender.tag)
        ' WorkMode 2 moves tags 2 and 3 up by one address and the other tags up by two.
        If WorkMode = 2 Then
            If (sender.tag = 2 Or sender.tag = 3) Then
                indexTemp += 1
            Else
                indexTemp += 2
            End If
        End If
        If sender.tag < 2 Then
            CommandSend(7, indexTemp, DelaySel)
        Else
            CommandSend(8, indexTemp, DelaySel)
        End If
        SaveControlPara()
    End Sub
    ''' <summary>
    ''' Reads all five limiter selectors in block Limiteroffset, moves the markers, then recomputes
    ''' and redraws the curve. It sends only the value for the sender's tabindex (0 threshold, 1
    ''' AttTime, 2 ReleaseTime, 3 ratio, 4 knee) to an address derived from PageIndex and
    ''' sender.tag.
    ''' </summary>
    Private Sub Limiter_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = -1) Then Exit Sub
        Dim Obj As DomainUpDown
        Obj = LimiterThredholdArray.Item(Limiteroffset)
        ' Threshold index 0 gives 14. The curve uses Thresh+2 and the device is sent Thresh+20, so
        ' index 0 sends 34.
        Dim Thresh As Double = 14 - (Obj.SelectedIndex)
        Obj = LimiterAttTimeArray.Item(Limiteroffset)
        Dim AttTime As Double = Obj.Items.Count() - 1 - (Obj.SelectedIndex)
        Obj = LimiterDecTimeArray.Item(Limiteroffset)
        Dim ReleaseTime As Double = Obj.Items.Count() - 1 - (Obj.SelectedIndex)
        Obj = LimiterRatioTimeArray.Item(Limiteroffset)
        Dim RatioTime As Double = LimiterRatio(Obj.Items.Count() - 1 - (Obj.SelectedIndex))
        Obj = LimiterKneeTimeArray.Item(Limiteroffset)
        ' Knee index 0 gives 10.0 and index 100 gives 0. The value sent is KneeTime*10-2, so index
        ' 0 sends 98.
        Dim KneeTime As Double = (100 - (Obj.SelectedIndex)) * 0.1

        ' LimRect(0) sits 5 px up and left of the knee point: an output of Thresh+2 is at
        ' y=49-2.2*(Thresh+2), and the same input is at x=91+2.2*(Thresh+2).
        LimRect(0).Y = CInt(-(Thresh + 2) * 2.2 + 44)
        LimRect(0).X = 130 - LimRect(0).Y
        LimRect(1).X = 130
        Obj = LimiterRatioTimeArray.Item(Limiteroffset)
        ' LimRect(1) marks the output at an input of +20 dB, at x=130: the threshold level plus
        ' (20-threshold)/ratio dB, drawn at 2.2 px per dB.
        LimRect(1).Y = CInt(LimRect(0).Y - (20 - (Thresh + 2)) / RatioTime * 2.2)

        Limiter_compute(Thresh + 2, RatioTime, KneeTime)
        Dim ValueTemp As Integer
        If (sender.tabindex = 0) Then
            ValueTemp = CInt(Thresh + 20)
        ElseIf (sender.tabindex = 1) Then
            ValueTemp = CInt(AttTime)
        ElseIf (sender.tabindex = 2) Then
            ValueTemp = CInt(ReleaseTime)
        ElseIf (sender.tabindex = 3) Then
            Obj = LimiterRatioTimeArray.Item(Limiteroffset)
            ValueTemp = Obj.Items.Count() - 1 - (Obj.SelectedIndex)
        ElseIf (sender.tabindex = 4) Then
            ValueTemp = CInt(KneeTime * 10 - 2)
        End If
        Dim IndexTemp As Integer
        ' Pages 1 and 7 share addresses 151+tag under command 7. Page 7 also sets bit 15 of the
        ' value, so 34 becomes 32802.
        If PageIndex = 1 Or PageIndex = 7 Then
            IndexTemp = sender.tag + 151
            If (PageIndex = 7) Then
                ValueTemp = ValueTemp Or &H8000
            End If
            CommandSend(7, IndexTemp, ValueTemp)
        ElseIf PageIndex = 3 Then
            IndexTemp = sender.tag + 248
            ' In WorkMode 2, page 3 changes both the command and the address base. Pages 4–6 keep
            ' command 8 and move their base up by 5.
            If (WorkMode = 2) Then
                IndexTemp = sender.tag + 0
                CommandSend(8, IndexTemp, ValueTemp)
            Else
                CommandSend(7, IndexTemp, ValueTemp)
            End If


        ElseIf PageIndex = 4 Then
            IndexTemp = sender.tag + 63
            If (WorkMode = 2) Then
                IndexTemp = sender.tag + 68
            End If
            CommandSend(8, IndexTemp, ValueTemp)
        ElseIf PageIndex = 5 Then
            IndexTemp = sender.tag + 125
            If (WorkMode = 2) Then
                IndexTemp = sender.tag + 130
            End If
            CommandSend(8, IndexTemp, ValueTemp)
        ElseIf PageIndex = 6 Then
            IndexTemp = sender.tag + 194
            If (WorkMode = 2) Then
                IndexTemp = sender.tag + 199
            End If
            CommandSend(8, IndexTemp, ValueTemp)
        End If
        SaveControlPara()
    End Sub
    ''' <summary>
    ''' Handles both Scroll and ValueChanged, so one user move can raise both events and send the
    ''' value twice. Setting Value from code sends it through ValueChanged.
    ''' </summary>
    Private Sub EchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoVolTrabar.ValueChanged, EchoVolTrabar.Scroll
        EchoVolLable.Text = CStr(EchoVolTrabar.Value) + "%"
        CommandSend(7, 173, EchoVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Also redraws the echo graph, whose direct-sound bar height comes from this track bar; the
    ''' argument 1 draws the left taps over the right ones.
    ''' </summary>
    Private Sub EchoDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles EchoDirectVolTrabar.ValueChanged, EchoDirectVolTrabar.Scroll
        EchoDirectVolLable.Text = CStr(EchoDirectVolTrabar.Value) + "%"
        CommandSend(8, 229, EchoDirectVolTrabar.Value)
        DrawEchoCurve(1)
    End Sub

    ''' <summary>
    ''' Rev levels pair with the echo ones: the mix level goes to address 183 under command 7, and
    ''' the direct level to address 231 under command 8.
    ''' </summary>
    Private Sub RevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevVolTrabar.ValueChanged, RevVolTrabar.Scroll
        RevVolLable.Text = CStr(RevVolTrabar.Value) + "%"
        CommandSend(7, 183, RevVolTrabar.Value)
    End Sub

    Private Sub RevDirectVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RevDirectVolTrabar.ValueChanged, RevDirectVolTrabar.Scroll
        RevDirectVolLable.Text = CStr(RevDirectVolTrabar.Value) + "%"
        CommandSend(8, 231, RevDirectVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Main levels use consecutive addresses under command 7: music, mic, echo and rev at 226 to
    ''' 229, or at 230 to 233 in WorkMode 2.
    ''' </summary>
    Private Sub MainMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMusicVolTrabar.ValueChanged, MainMusicVolTrabar.Scroll
        MainMusicVolLable.Text = CStr(MainMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        ' WorkMode 2 uses addresses four above the other modes for the main levels.
        If WorkMode = 2 Then
            temp = 230
        Else
            temp = 226
        End If
        CommandSend(7, temp, MainMusicVolTrabar.Value)
    End Sub

    Private Sub MainMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainMicVolTrabar.ValueChanged, MainMicVolTrabar.Scroll
        MainMicVolLable.Text = CStr(MainMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 231
        Else
            temp = 227
        End If
        CommandSend(7, temp, MainMicVolTrabar.Value)
    End Sub

    Private Sub MainEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainEchoVolTrabar.ValueChanged, MainEchoVolTrabar.Scroll
        MainEchoVolLable.Text = CStr(MainEchoVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 232
        Else
            temp = 228
        End If
        CommandSend(7, temp, MainEchoVolTrabar.Value)
    End Sub

    Private Sub MainRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainRevVolTrabar.ValueChanged, MainRevVolTrabar.Scroll
        MainRevVolLable.Text = CStr(MainRevVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 233
        Else
            temp = 229

        End If
        CommandSend(7, temp, MainRevVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Centre levels use addresses 40 to 43 under command 8, or 44 to 47 in WorkMode 2, in the
    ''' order music, mic, echo, rev.
    ''' </summary>
    Private Sub CenMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMusicVolTrabar.ValueChanged, CenMusicVolTrabar.Scroll
        CenMusicVolLable.Text = CStr(CenMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 44
        Else
            temp = 40
        End If
        CommandSend(8, temp, CenMusicVolTrabar.Value)
    End Sub

    Private Sub CenMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenMicVolTrabar.ValueChanged, CenMicVolTrabar.Scroll
        CenMicVolLable.Text = CStr(CenMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 45
        Else
            temp = 41
        End If
        CommandSend(8, temp, CenMicVolTrabar.Value)
    End Sub

    Private Sub CenEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenEchoVolTrabar.ValueChanged, CenEchoVolTrabar.Scroll
        CenEchoVolLable.Text = CStr(CenEchoVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 46
        Else
            temp = 42
        End If
        CommandSend(8, temp, CenEchoVolTrabar.Value)
    End Sub

    Private Sub CenRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenRevVolTrabar.ValueChanged, CenRevVolTrabar.Scroll
        CenRevVolLable.Text = CStr(CenRevVolTrabar.Value) + "%"

        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 47
        Else
            temp = 43
        End If
        CommandSend(8, temp, CenRevVolTrabar.Value)
    End Sub
    ''' <summary>
    ''' Sub has only music and mic levels, at addresses 98 and 99 under command 8, or 100 and 101 in
    ''' WorkMode 2.
    ''' </summary>
    Private Sub SubMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMusicVolTrabar.ValueChanged, SubMusicVolTrabar.Scroll
        SubMusicVolLable.Text = CStr(SubMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        ' Sub addresses shift by 2 in WorkMode 2, not by 4 as for main, centre and surround.
        If WorkMode = 2 Then
            temp = 100
        Else
            temp = 98

        End If
        CommandSend(8, temp, SubMusicVolTrabar.Value)
    End Sub

    Private Sub SubMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubMicVolTrabar.ValueChanged, SubMicVolTrabar.Scroll
        SubMicVolLable.Text = CStr(SubMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 101
        Else
            temp = 99
        End If
        CommandSend(8, temp, SubMicVolTrabar.Value)
    End Sub
    ''' <summary>
    ''' Surround levels use addresses 170 to 173 under command 8, or 174 to 177 in WorkMode 2, in
    ''' the order music, mic, echo, rev.
    ''' </summary>
    Private Sub SurMusicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMusicVolTrabar.ValueChanged, SurMusicVolTrabar.Scroll
        SurMusicVolLable.Text = CStr(SurMusicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 174
        Else
            temp = 170
        End If
        CommandSend(8, temp, SurMusicVolTrabar.Value)
    End Sub

    Private Sub SurMicVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurMicVolTrabar.ValueChanged, SurMicVolTrabar.Scroll
        SurMicVolLable.Text = CStr(SurMicVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 175
        Else
            temp = 171
        End If
        CommandSend(8, temp, SurMicVolTrabar.Value)
    End Sub

    Private Sub SurEchoVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurEchoVolTrabar.ValueChanged, SurEchoVolTrabar.Scroll
        SurEchoVolLable.Text = CStr(SurEchoVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 176
        Else
            temp = 172
        End If
        CommandSend(8, temp, SurEchoVolTrabar.Value)
    End Sub

    Private Sub SurRevVolTrabar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurRevVolTrabar.ValueChanged, SurRevVolTrabar.Scroll
        SurRevVolLable.Text = CStr(SurRevVolTrabar.Value) + "%"
        Dim temp As Integer
        If WorkMode = 2 Then
            temp = 177
        Else
            temp = 173
        End If
        CommandSend(8, temp, SurRevVolTrabar.Value)
    End Sub

    ''' <summary>
    ''' Magnitude of a complex value, the square root of re²+im². It is returned as Object because
    ''' no return type is declared.
    ''' </summary>
    Public Function mabs(ByVal sum As complex)
        Dim f As Double = sum.real * sum.real + sum.imag * sum.imag
        mabs = Math.Sqrt(f)
    End Function
    ''' <summary>
    ''' Fills row num of H with the band's response in dB at FreqTable points 0 to 419. Adding 3 to
    ''' type maps the page's type index onto second_coefgen's peaking, low-shelf and high-shelf
    ''' cases. The form-level arrays a and b carry the coefficients from second_coefgen into freqz.
    ''' </summary>
    Public Sub SetPEQ(ByVal type As Integer, ByVal freq As Double, ByVal Q As Double, ByVal gain As Double, ByRef H(,) As Double, ByVal num As Integer)
        Dim j As Integer = 0
        Dim f(420) As complex
        Dim k As Integer = 0
        second_coefgen(type + 3, freq, Q, gain, a, b)
        freqz(a, b, f, N)
        For j = 0 To 419
            ' 20*log10 of the magnitude gives dB; a magnitude of 0 gives negative infinity.
            H(num, j) = 20 * Math.Log10(mabs(f(j)))
        Next
    End Sub

    ''' <summary>
    ''' Evaluates the filter B(z)/A(z) at z=e^(jw) for each FreqTable point, with
    ''' w=(PI/n)*freqPoint, where freqPoint is FreqTable(i)*10 rounded to an integer. The numerator
    ''' sums b(j)e^(-jwj) for j up to lb; the denominator starts at 1, taking a(0) as 1, and adds
    ''' a(j)e^(-jwj) for j up to la.
    ''' </summary>
    Public Sub freqz(ByRef a() As Double, ByRef b() As Double, ByRef h() As complex, ByVal n As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim w0, w1, w2, sum As Double
        Dim N1, N2, D As complex
        Dim z As Integer
        Dim freqPoint As Integer
        Dim wr As Double
        wr = PI / n
        z = 0
        For i = 0 To 419
            freqPoint = FreqTable(i) * 10
            w0 = wr * freqPoint
            N2.real = b(0) : N2.imag = 0
            For j = 1 To lb
                w1 = w0 * j
                N1.real = Math.Cos(w1)
                N1.imag = -Math.Sin(w1)
                N2.real = N2.real + b(j) * N1.real
                N2.imag = N2.imag + b(j) * N1.imag
            Next j

            D.real = 1 : D.imag = 0
            For j = 1 To la
                w2 = w0 * j
                N1.real = Math.Cos(w2)
                N1.imag = -Math.Sin(w2)
                D.real = D.real + a(j) * N1.real
                D.imag = D.imag + a(j) * N1.imag
            Next j
            ' Divides N2 by D as N2 times the conjugate of D, over |D|².
            sum = D.real * D.real + D.imag * D.imag
            h(i).real = (N2.real * D.real + N2.imag * D.imag) / sum
            h(i).imag = (N2.imag * D.real - N2.real * D.imag) / sum
        Next i
    End Sub

    ''' <summary>
    ''' Computes second-order filter coefficients for a 192000 Hz sample rate and normalises them by
    ''' a0, so aa(0)=1. The results are written into the caller's arrays aa and bb, whose contents
    ''' change even though the array references are passed ByVal.
    ''' </summary>
    Public Sub second_coefgen(ByVal type As Integer, ByVal f0 As Double, ByVal Q As Double, ByVal dBgain As Double, ByVal aa() As Double, ByVal bb() As Double)
        Dim w0 As Double
        Dim alpha As Double
        Dim A As Double
        Dim b0, b1, b2, a0, a1, a2 As Double

        w0 = 2 * PI * f0 / 192000
        alpha = Math.Sin(w0) / (2 * Q)
        ' A is the square root of the linear gain (dB/40). Example: 0 dB gives A=1, and the
        ' peaking case then has the same numerator and denominator, a flat 0 dB response; +12 dB
        ' gives A of about 2.0.
        A = 10 ^ (dBgain / 40)
        ' Types 0–5 are all-pass, high-pass, low-pass, peaking, low-shelf and high-shelf. Any
        ' other value leaves every coefficient 0, so the divisions by a0 below give NaN.
        Select Case type
            Case 0
                b0 = 1 - alpha
                b1 = -2 * Math.Cos(w0)
                b2 = 1 + alpha
                a0 = 1 + alpha
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha
            Case 1
                b0 = (1 + Math.Cos(w0)) / 2
                b1 = -(1 + Math.Cos(w0))
                b2 = (1 + Math.Cos(w0)) / 2
                a0 = 1 + alpha
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha
            Case 2
                b0 = (1 - Math.Cos(w0)) / 2
                b1 = 1 - Math.Cos(w0)
                b2 = (1 - Math.Cos(w0)) / 2
                a0 = 1 + alpha
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha
            Case 3
                b0 = 1 + alpha * A
                b1 = -2 * Math.Cos(w0)
                b2 = 1 - alpha * A
                a0 = 1 + alpha / A
                a1 = -2 * Math.Cos(w0)
                a2 = 1 - alpha / A
            Case 4
                b0 = A * ((A + 1) - (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha)
                b1 = 2 * A * ((A - 1) - (A + 1) * Math.Cos(w0))
                b2 = A * ((A + 1) - (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha)
                a0 = (A + 1) + (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha
                a1 = -2 * ((A - 1) + (A + 1) * Math.Cos(w0))
                a2 = (A + 1) + (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha
            Case 5
                b0 = A * ((A + 1) + (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha)
                b1 = -2 * A * ((A - 1) + (A + 1) * Math.Cos(w0))
                b2 = A * ((A + 1) + (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha)
                a0 = (A + 1) - (A - 1) * Math.Cos(w0) + 2 * Math.Sqrt(A) * alpha
                a1 = 2 * ((A - 1) - (A + 1) * Math.Cos(w0))
                a2 = (A + 1) - (A - 1) * Math.Cos(w0) - 2 * Math.Sqrt(A) * alpha
        End Select

        aa(0) = 1
        aa(1) = a1 / a0
        aa(2) = a2 / a0
        bb(0) = b0 / a0
        bb(1) = b1 / a0
        bb(2) = b2 / a0
    End Sub
    '画回音曲线
    Private Sub DrawEchoCurve(ByVal Left As Byte)
        ' Draws echo taps for the left channel in white and the right in red. Tap heights are
        ' repeat^(n+1) on a 0 to 1.0 scale of 90 px, with y clamped to 94. Tap positions start at
        ' the pre-delay and step by the delay, at 17 px per 250 ms. A nonzero Left draws the white
        ' taps last; zero draws the red ones last.
        Dim draw_echo_curve As New Bitmap(EchoPic.Width, EchoPic.Height)
        '创建绘图
        Dim draw_curve As Graphics = Graphics.FromImage(draw_echo_curve)
        '清除绘图，使用黑色背景
        draw_curve.Clear(Color.Black)
        '创建线条
        Dim line_pen As New Pen(Color.FromArgb(0, 255, 0), 1)
        Dim text_font As New Font("aril", 8, FontStyle.Bold)
        Dim text_brush As New SolidBrush(Color.Gold)
        '画横线
        draw_curve.DrawLine(line_pen, 22, 95, 197, 95)
        '画Y轴量程线
        Dim i As Integer = 5
        While (i <= 95)
            draw_curve.DrawLine(line_pen, 22, i, 25, i)
            i = i + 18
        End While
        Dim Text() As String = {"1.0", "0.8", "0.6", "0.4", "0.2", "0.0"}
        i = 0
        While (i <= 85)
            draw_curve.DrawString(Text(i / 18), text_font, text_brush, 0, i)
            i = i + 18
        End While
        draw_curve.DrawString(Text(5), text_font, text_brush, 0, 88)

        ' If any of the six echo selectors has no selection, the partly drawn bitmap and the
        ' drawing objects are disposed, and the previous image stays.
        If ((EchoDelayL.SelectedIndex = -1) Or (EchoDelayR.SelectedIndex = -1)) Then
            text_font.Dispose() : text_brush.Dispose() : line_pen.Dispose() : draw_curve.Dispose() : draw_echo_curve.Dispose()
            Exit Sub
        End If
        If ((EchoPreDelayL.SelectedIndex = -1) Or (EchoPreDelayR.SelectedIndex = -1)) Then
            text_font.Dispose() : text_brush.Dispose() : line_pen.Dispose() : draw_curve.Dispose() : draw_echo_curve.Dispose()
            Exit Sub
        End If
        If ((EchoRepeatL.SelectedIndex = -1) Or (EchoRepeatR.SelectedIndex = -1)) Then
            text_font.Dispose() : text_brush.Dispose() : line_pen.Dispose() : draw_curve.Dispose() : draw_echo_curve.Dispose()
            Exit Sub
        End If

        'X轴时间量程线
        draw_curve.DrawLine(line_pen, 160, 30, 177, 30)
        draw_curve.DrawLine(line_pen, 160, 27, 160, 30)
        draw_curve.DrawLine(line_pen, 177, 27, 177, 30)
        draw_curve.DrawString("250ms", text_font, text_brush, 150, 12)
        For i = 22 To 200 Step 17
            draw_curve.DrawLine(line_pen, i, 92, i, 94)
        Next

        Dim direct As Single
        ' Direct-sound bar at x=22: 100% gives y=5, and 0% gives 95, which is clamped to 94.
        direct = EchoDirectVolTrabar.Value / 100
        direct = 95 - (direct * 90)
        If (direct > 94) Then direct = 94
        draw_curve.DrawLine(line_pen, 22, direct, 22, 94)
        '直达声

        Dim Value(10) As Single, Y_Value(10) As Integer          '价格：0-1.0之间，Y方向的像素点值：0-94之间的整数
        Dim Value2(10) As Single, Y_Value2(10) As Integer
        '计算衰减价格随着重复延时的衰减比例
        Dim D As String = Strings.Left(EchoRepeatL.Text, EchoRepeatL.Text.Length - 1)
        Dim Dd As Double = D / 100
        Dim dk As Single = 0
        For i = 0 To 10
            ' With dk at 0, each Value(i) equals Dd, so Value2(i) is Dd^(i+1). A repeat of 50%
            ' gives 0.5, 0.25 and 0.125, drawn at y 50, 72 (72.5 rounded to even) and 84.
            Value(i) = Dd * CDbl((1 - dk) ^ i)
        Next
        Value2(0) = Dd
        Y_Value(0) = 95 - (Value2(0) * 90)
        If (Y_Value(0) > 94) Then Y_Value(0) = 94
        For i = 1 To 10
            Value2(i) = Value(i) * Value2(i - 1)
            Y_Value(i) = 95 - (Value2(i) * 90)
            If (Y_Value(i) > 94) Then Y_Value(i) = 94
        Next

        ' The delay and pre-delay texts lose their last two characters before conversion.
        Dim delay As Integer = Strings.Left(EchoDelayL.Text, EchoDelayL.Text.Length - 2)
        Dim k As Integer = 0
        Dim D_time_pix(10) As Single
        Dim pix_20_100(10) As Integer      '每个像素点对应的时间为250MS             pix_20_100 表示像素点
        Dim A_X(10) As Integer
        Dim pix As Integer

        pix = Strings.Left(EchoPreDelayL.Text, EchoPreDelayL.Text.Length - 2)
        ' 17 px per 250 ms, rounded on assignment to Integer: 250 gives 17, and 125 gives 8 (8.5
        ' rounded to even).
        pix = pix / 250 * 17
        For i = 0 To 10
            ' k is 0, so every tap step equals the delay.
            D_time_pix(i) = delay * (1 - (k / 1000) * i)                '线性衰减 ，20-100ms/ROW
            pix_20_100(i) = D_time_pix(i) / 250 * 17
        Next
        A_X(0) = pix + 22
        ' Each inner pass overwrites A_X(i), so only j=i counts and A_X(i)=A_X(i-1)+pix_20_100(i).
        ' Example with pre-delay 0 and delay 250: taps at x 22, 39, 56 and onward.
        For i = 1 To 10
            For j = 0 To i
                A_X(i) = A_X(i - 1) + pix_20_100(j)
            Next
        Next

        '计算衰减价格随着重复延时的衰减比例
        D = Strings.Left(EchoRepeatR.Text, EchoRepeatR.Text.Length - 1)
        Dd = D / 100
        dk = 0
        For i = 0 To 10
            Value(i) = Dd * CDbl((1 - dk) ^ i)
        Next
        Value2(0) = Dd
        Y_Value2(0) = 95 - (Value2(0) * 90)
        If (Y_Value2(0) > 94) Then Y_Value2(0) = 94

        For i = 1 To 10
            Value2(i) = Value(i) * Value2(i - 1)
            Y_Value2(i) = 95 - (Value2(i) * 90)
            If (Y_Value2(i) > 94) Then Y_Value2(i) = 94
        Next
        delay = Strings.Left(EchoDelayR.Text, EchoDelayR.Text.Length - 2)
        k = 0
        Dim A_X2(10) As Integer

        pix = Strings.Left(EchoPreDelayR.Text, EchoPreDelayR.Text.Length - 2)
        pix = pix / 250 * 17

        For i = 0 To 10
            D_time_pix(i) = delay * (1 - (k / 1000) * i)                '线性衰减 ，20-100ms/ROW
            pix_20_100(i) = D_time_pix(i) / 250 * 17
        Next
        A_X2(0) = pix + 22
        For i = 1 To 10
            For j = 0 To i
                A_X2(i) = A_X2(i - 1) + pix_20_100(j)
            Next
        Next

        Dim red_pen As New Pen(Color.FromArgb(255, 0, 0), 1)
        Dim white_pen As New Pen(Color.FromArgb(255, 255, 255), 1)
        ' Draw order decides which channel is on top where taps overlap; only taps 0 to 9 are
        ' drawn.
        If (Left <> 0) Then
            For i = 0 To 9
                draw_curve.DrawLine(red_pen, A_X2(i), Y_Value2(i), A_X2(i), 94)
                draw_curve.DrawLine(white_pen, A_X(i), Y_Value(i), A_X(i), 94)
            Next
        Else
            For i = 0 To 9
                draw_curve.DrawLine(white_pen, A_X(i), Y_Value(i), A_X(i), 94)
                draw_curve.DrawLine(red_pen, A_X2(i), Y_Value2(i), A_X2(i), 94)
            Next
        End If

        red_pen.Dispose()
        white_pen.Dispose()
        text_brush.Dispose()
        text_font.Dispose()
        line_pen.Dispose()
        draw_curve.Dispose()
        '填充图形到EchoPic
        Dim old_image As System.Drawing.Image = EchoPic.Image
        EchoPic.Image = draw_echo_curve
        If old_image IsNot Nothing Then old_image.Dispose()
    End Sub

End Class
