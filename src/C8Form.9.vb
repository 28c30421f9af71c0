' Turns edits to a set of per-band filter selectors into a drawn frequency-response graph and into
' device parameter writes. EQ_Changed and EQBypass_Changed both read a band's four selectors, map
' them to table indices, let SetPEQ fill that band's row of H, call DrawFreqResponse and then send
' a page-dependent address and value through CommandSend. DrawFreqResponse sums the band rows into
' row 17 of H and draws the sum, the last-edited band (EQno) and the markers held in Rect.
' Limiter_compute fills lim with a soft-knee transfer curve and DrawLimiterCurve plots it into one
' bitmap shared by six picture boxes. PageIndex, EQoffset, WorkMode and InitControl steer which
' buffer slots and addresses are used.
Imports System.Runtime.InteropServices

Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Points per response row: x = i*2+40 maps points 0..419 onto pixels 40..878, the 840-pixel
    ''' width of the graph frame.
    ''' </summary>
    Private Const NF As Integer = 420
    ''' <summary>
    ''' A value of 1 selects the alternative page-0 addresses and buffer bases in EQ_Changed and
    ''' EQBypass_Changed.
    ''' </summary>
    Private WorkMode As Byte
    ''' <summary>
    ''' Fallback index used in EQ_Changed when a selector reports no selection (-1).
    ''' </summary>
    Private selIndex As Integer

    ''' <summary>
    ''' Sender is late bound: its Tag gives the band position, and TabIndex Mod 5 tells which of the
    ''' band's parameters changed.
    ''' </summary>
    Private Sub EQ_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Val As DomainUpDown
        Dim freq, gain, qfactor As Integer
        Dim pos As Integer
        Dim dbgain As Integer
        Dim qf As Integer
        Dim EqConst As Integer
        Dim op As Byte
        Dim paraAddr As Integer

        ' A cleared selection is ignored, so no response update or device write happens.
        If sender.SelectedIndex = -1 Then
            Exit Sub
        End If

        pos = sender.tag
        ' Frequency selectors list values in reverse order; with 100 items, SelectedIndex 10 gives
        ' freq index 89.
        Val = FreqArray.Item(pos + EQoffset)
        freq = Val.Items.Count - 1 - Val.SelectedIndex
        If Val.SelectedIndex = -1 Then
            freq = Val.Items.Count - 1 - selIndex
        End If

        Val = GainArray.Item(pos + EQoffset)
        ' Gain index runs 0..180 and later becomes gain*0.2-24 dB, so index 120 is 0 dB, 180 is
        ' +12 dB and 0 is -24 dB.
        gain = 180 - Val.SelectedIndex
        If Val.SelectedIndex = -1 Then
            gain = 180 - selIndex
        End If
        Val = QArray.Item(pos + EQoffset)
        qf = EQ_QTab.Length - 1 - Val.SelectedIndex
        If Val.SelectedIndex = -1 Then
            qf = EQ_QTab.Length - 1 - selIndex
        End If
        Val = TypeArray.Item(pos + EQoffset)
        qfactor = Val.SelectedIndex
        If Val.SelectedIndex = -1 Then
            qfactor = selIndex
        End If


        ' Remembers the edited band per page; DrawFreqResponse shades H(EQno).
        EQno = pos
        EQnoTbl(PageIndex) = EQno

        ' FreqTable is read 34 entries in, so freq index 0 uses FreqTable(34).
        Call SetPEQ(qfactor, FreqTable(freq + 34), EQ_QTab(qf), gain * 0.2 - 24, H, (pos))

        ' Marker sits at x = freq*2+103 and y = 365-gain*2; gain 120 (0 dB) gives y 125, about the
        ' 130-pixel zero line.
        Rect(pos).X = freq * 2 + 105 - 2
        Rect(pos).Y = 360 - gain * 2 + 5

        ' The two side markers flank the edited band's marker at a distance of the Q selector's
        ' index plus 10 pixels.
        Rect(20).X = Rect(EQno).X - QArray.Item(EQno + EQoffset).SelectedIndex - 10
        Rect(21).X = Rect(EQno).X + QArray.Item(EQno + EQoffset).SelectedIndex + 10

        ' At exactly 0 dB the side markers are parked off-canvas at -10; a boosted band puts them
        ' 21 pixels below its marker and a cut band 21 pixels above.
        If gain = 120 Then
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        ElseIf gain > 120 Then
            Rect(20).Y = Rect(EQno).Y + 21
            Rect(21).Y = Rect(EQno).Y + 21
        Else
            Rect(20).Y = Rect(EQno).Y - 21
            Rect(21).Y = Rect(EQno).Y - 21
        End If

        Call DrawFreqResponse()

        ' Each page has its own device base address and EqConst stride between parameter groups;
        ' unlisted pages keep base 0 and stride 0.
        If PageIndex = 0 Then
            paraAddr = 0
            If WorkMode = 1 Then
                paraAddr = 35
            End If
            EqConst = 7
        ElseIf PageIndex = 1 Or PageIndex = 7 Then
            paraAddr = 76
            EqConst = 15
        ElseIf PageIndex = 2 Then
            paraAddr = 158
            EqConst = 3
        ElseIf PageIndex = 8 Then
            paraAddr = 234
            EqConst = 3
        ElseIf PageIndex = 3 Then
            paraAddr = 191
            EqConst = 7
        ElseIf PageIndex = 4 Then
            paraAddr = 5
            EqConst = 7
        ElseIf PageIndex = 5 Then
            paraAddr = 73
            EqConst = 5
        ElseIf PageIndex = 6 Then
            paraAddr = 135
            EqConst = 7
        End If

        ' Only FreqIndex(0) and BypassIndex(0) are set here; other pages rely on entries set
        ' elsewhere.
        op = PageIndex

        If WorkMode = 1 Then
            BypassIndex(0) = 277
            FreqIndex(0) = 326
        Else
            BypassIndex(0) = 270
            FreqIndex(0) = 312
        End If
        ' Pages 0, 1 and 7 use a doubled stride inside RxBuf.
        Dim kk As Byte = 1
        If op = 0 Or op = 1 Or op = 7 Then
            kk = 2
        End If

        ' Remainder 0 is frequency, 1 gain, 2 Q and 3 type; each goes to base+EqConst+pos,
        ' base+pos, base+2*EqConst+pos and base+3*EqConst+pos respectively, e.g. page 2, band 1, Q
        ' gives 158+6+1=165.
        If sender.tabindex Mod 5 = 0 Then
            dbgain = freq
            paraAddr = paraAddr + pos + EqConst

            ' While InitControl is set the local RxBuf copy is left alone, but the command below
            ' is still sent.
            If Not InitControl Then

                ' Frequency index stored as two bytes, low byte first, two slots per band.
                RxBuf(FreqIndex(op) + EqConst * 0 + pos * 2) = CByte(freq And &HFF) 'L
                RxBuf(FreqIndex(op) + EqConst * 0 + pos * 2 + 1) = CByte((freq >> 8) And &HFF) 'H
            End If
        ElseIf sender.tabindex Mod 5 = 1 Then
            dbgain = gain
            paraAddr = paraAddr + EqConst * 0 + pos
            If Not InitControl Then

                RxBuf(BypassIndex(op) + EqConst * kk * 2 + pos) = CByte(gain)
            End If
        ElseIf sender.tabindex Mod 5 = 2 Then
            dbgain = qf
            paraAddr = paraAddr + pos + EqConst * 2
            ' Q slot offset: EqConst*kk*2, replaced on page 0 by 21 or 28 by WorkMode, and on page
            ' 7 reduced by 15 (15*2*2-15 = 45).
            Dim addr As Byte = EqConst * kk * 2
            If op = 0 Then
                If WorkMode = 1 Then
                    addr = 21
                Else
                    addr = 28
                End If
            ElseIf op = 7 Then
                addr = addr - 15
            End If
            If Not InitControl Then
                RxBuf(FreqIndex(op) + addr + pos) = CByte(qf)
            End If
        ElseIf sender.tabindex Mod 5 = 3 Then
            paraAddr = paraAddr + pos + EqConst * 3
            dbgain = qfactor
            If Not InitControl Then

                RxBuf(BypassIndex(op) + EqConst * kk + pos) = CByte(qfactor)
            End If
        End If
        ' MusicEqData is held true only for the duration of the send.
        MusicEqData = True
        If PageIndex = 7 Then
            ' Page 7 shares page 1's addresses and marks its values with bit 15.
            dbgain = dbgain Or &H8000
        End If
        ' Pages 4, 5, 6 and 8 go out as command 8; pages 0-3 and 7 as command 7.
        If PageIndex >= 4 And PageIndex <> 7 Then
            CommandSend(8, paraAddr, dbgain)
        Else
            CommandSend(7, paraAddr, dbgain)
        End If
        MusicEqData = False

    End Sub
    ''' <summary>
    ''' Enables or disables a band from its checkbox, updates the band's response row and sends the
    ''' bypass flag.
    ''' </summary>
    Private Sub EQBypass_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim j As Integer
        Dim pos As Object
        Dim Cbx As System.Windows.Forms.CheckBox
        Dim bypass As Integer
        Dim paraAddr As Int32
        Dim Val As DomainUpDown

        pos = sender.tag
        Cbx = BypassArray.Item(pos + EQoffset)
        bypass = If(Cbx.Checked, 1, 0)
        Val = FreqArray.Item(pos + EQoffset)
        ' A bypassed band's four selectors are disabled until it is re-enabled.
        Val.Enabled = Not Cbx.Checked
        Val = TypeArray.Item(pos + EQoffset)
        Val.Enabled = Not Cbx.Checked
        Val = QArray.Item(pos + EQoffset)
        Val.Enabled = Not Cbx.Checked
        Val = GainArray.Item(pos + EQoffset)
        Val.Enabled = Not Cbx.Checked
        If bypass Then
            EQBypass(pos + EQoffset) = True
            ' Zeroing the row removes the band from the summed curve drawn in DrawFreqResponse.
            For j = 0 To NF - 1
                H(CInt(pos), j) = 0
            Next
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        Else
            EQBypass(pos + EQoffset) = False
            ' Rebuilds the band's response with the same index mapping as EQ_Changed.
            Val = FreqArray.Item(pos + EQoffset)
            i = Val.Items.Count - 1 - Val.SelectedIndex
            Val = GainArray.Item(pos + EQoffset)
            j = 180 - Val.SelectedIndex
            Val = QArray.Item(pos + EQoffset)
            Dim qf As Integer = EQ_QTab.Length - 1 - Val.SelectedIndex
            Val = TypeArray.Item(pos + EQoffset)
            Dim qfactor As Integer = Val.SelectedIndex
            SetPEQ(qfactor, FreqTable(i + 34), EQ_QTab(qf), j * 0.2 - 24, H, CInt(pos))
        End If

        Call DrawFreqResponse()

        ' Bypass flag addresses per page; page 7 reuses page 1's address 136 and sets bit 15.
        If PageIndex = 0 Then
            paraAddr = pos + 28
            If WorkMode = 1 Then
                paraAddr = pos + 63
            End If
        ElseIf PageIndex = 1 Then
            paraAddr = pos + 136
        ElseIf PageIndex = 2 Then
            paraAddr = pos + 170
        ElseIf PageIndex = 8 Then
            paraAddr = pos + 246
        ElseIf PageIndex = 3 Then
            paraAddr = pos + 219
        ElseIf PageIndex = 4 Then
            paraAddr = pos + 33
        ElseIf PageIndex = 5 Then
            paraAddr = pos + 93
        ElseIf PageIndex = 6 Then
            paraAddr = pos + 163
        ElseIf PageIndex = 7 Then
            paraAddr = pos + 136
            bypass = bypass Or &H8000
        End If

        ' The same command is sent twice with identical arguments.
        If PageIndex >= 4 And PageIndex <> 7 Then
            CommandSend(8, paraAddr, bypass)
            CommandSend(8, paraAddr, bypass)
        Else
            CommandSend(7, paraAddr, bypass)
            CommandSend(7, paraAddr, bypass)
        End If
    End Sub
    ''' <summary>
    ''' Sends the feedback selection to address 157 as command 7, then persists control settings.
    ''' </summary>
    Private Sub FeedBack_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeedBack.SelectedIndexChanged
        CommandSend(7, 157, FeedBack.SelectedIndex)
        SaveControlPara()
    End Sub
    ''' <summary>
    ''' Renders the graph for the current page and swaps it into that page's picture box.
    ''' </summary>
    Private Sub DrawFreqResponse()

        Dim image As New Bitmap(MusicPic.Width, MusicPic.Height)
        Dim gr As Graphics = Graphics.FromImage(image)
        gr.Clear(Color.Black)

        Dim pen As Pen
        Dim freq As Single
        Dim xp As Integer
        Dim offset As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ii As Integer
        Dim yp As Double
        ' Shaded area: top edge follows the edited band at 10 pixels per dB around y 130 (+6 dB
        ' gives y 70), then returns right to left along y 130 to close the shape, so CurXY needs
        ' 840 points.
        For i = 0 To NF - 1
            yp = (130 - (H(EQno, i) * 10))
            CurXY(i).X = i * 2 + 40
            CurXY(i).Y = yp
        Next
        ii = NF
        For i = 419 To 0 Step -1
            CurXY(ii).X = i * 2 + 40
            CurXY(ii).Y = 130
            ii = ii + 1
        Next
        Dim brush As New SolidBrush(Color.FromArgb(104, 103, 104))
        gr.FillClosedCurve(brush, CurXY)
        brush.Dispose()

        pen = New Pen(Color.FromArgb(0, 255, 0), 1)
        gr.DrawRectangle(pen, New Rectangle(40, 10, 840, 360))
        pen.Dispose()
        pen = New Pen(Color.Green, 0.5)

        ' Grid lines every 30 pixels, i.e. every 3 dB.
        For i = 40 To 360 Step 30
            gr.DrawLine(pen, 40, i, 40 + 840, i)
        Next i
        Dim lblFont As New Font("aril", 8, FontStyle.Bold)
        Dim lblBrush As New SolidBrush(Color.Gold)
        Dim hor() As String = {" +12dB", "  +6dB", "    0dB", "   -6dB", " -12dB", " -18dB", " -24dB"}
        ' Labels every 60 pixels; i/60 is rounded to an index, so 3 gives 0 and 363 gives 6.
        For i = 3 To 363 Step 360 / 6
            gr.DrawString(hor(i / 60), lblFont, lblBrush, 0, i)
        Next
        Dim freqN() As String = {"20Hz", " 50Hz", " 100Hz", "200Hz", "500Hz", _
                                 "1kHz", "2kHz", "5kHz", "10kHz", "20kHz"}
        Dim freqNP() As Integer = {95, 190, 259, 335, 427, 503, 573, 673, 740, 810}
        For i = 0 To 9
            gr.DrawString(freqN(i), lblFont, lblBrush, freqNP(i), 360 - 5)
        Next

        Dim freq2() As Single = {20.1, 30.1, 40.1, 50.6, 60.1, 70.2, 80.3, 90.1, 101, _
                            202, 303, 405, 500, 606, 707, 809, 908, _
                            1000, 2000, 3000, 4000, 5040, 6110, 7130, 8000, _
                            9150, 10100, 20200}

        ' A vertical grid line appears only where a FreqTable entry exactly equals a listed value,
        ' at x = 38+2*index.
        For Each freq In freq2

            For i = 0 To FreqTable.Length - 1
                If FreqTable(i) = freq Then
                    xp = 40 + (i * 2) - 2
                    gr.DrawLine(pen, xp, 10, xp, 370)
                End If
            Next
        Next

        pen.Dispose()
        pen = New Pen(Color.FromArgb(0, 255, 0), 1)

        gr.DrawLine(pen, 278, 10, 278, 370)
        gr.DrawLine(pen, 516, 10, 516, 370)
        gr.DrawLine(pen, 756, 10, 756, 370)
        Dim yp2 As Double
        ' Row 17 of H receives the sum of band rows 0..PointCnt-1; the loop reaches index NF, so
        ' rows need NF+1 entries, and PointCnt above 17 would add row 17 into itself.
        For j = 0 To NF
            H(17, j) = 0
            For i = 0 To PointCnt - 1
                H(17, j) += H(i, j)
            Next i
        Next
        For ii = 0 To 419
            yp2 = (130 - (H(17, ii) * 10))
            XY(ii).X = ii * 2 + 40
            XY(ii).Y = yp2
        Next
        pen.Dispose()
        pen = New Pen(Color.FromArgb(255, 0, 0), 2)
        gr.DrawCurve(pen, XY, 1)

        Dim colors() As Color = {Color.Yellow, Color.Red, Color.FromArgb(0, 255, 255), Color.FromArgb(0, 255, 0), Color.FromArgb(255, 0, 255), _
                                Color.Coral, Color.White, Color.CadetBlue, Color.DarkMagenta, Color.Gray, Color.Magenta, Color.Peru, _
                                Color.SeaGreen, Color.Snow, Color.Turquoise, Color.YellowGreen, Color.Yellow}
        ' Each band marker gets its own colour from the 17-entry table; its label goes 15 pixels
        ' below when the marker is below the zero line, otherwise above, and two-digit numbers
        ' shift 5 pixels left.
        For i = 0 To PointCnt - 1
            Dim str As String = i + 1

            pen.Dispose()
            pen = New Pen(colors(i), 1)
            gr.DrawRectangle(pen, Rect(i))
            If Rect(i).Y > 130 Then
                offset = Rect(i).Y + 15
            Else
                offset = Rect(i).Y - 15
            End If

            If i >= 9 Then
                xp = Rect(i).X - 5
            Else
                xp = Rect(i).X
            End If
            Dim brush1 As New SolidBrush(Color.Gold)

            ' On some pages certain bands are labelled HPF or LPF instead of their number.
            If PageIndex = 1 And i = 15 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 2 And i = 3 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 2 And i = 4 Then
                str = "LPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 8 And i = 3 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 8 And i = 4 Then
                str = "LPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 3 And i = 7 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 0 And i = 7 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 4 And i = 7 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 5 And i = 5 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 5 And i = 6 Then
                str = "LPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 6 And i = 7 Then
                str = "HPF"
                xp = Rect(i).X - 8
            ElseIf PageIndex = 7 And i = 15 Then
                str = "HPF"
                xp = Rect(i).X - 8
            End If

            gr.DrawString(str, lblFont, brush1, xp, offset)
            brush1.Dispose()

        Next
        Using rp As New Pen(Color.Red, 1)
            gr.DrawRectangle(rp, Rect(20))
            gr.DrawRectangle(rp, Rect(21))
        End Using
        pen.Dispose()
        lblFont.Dispose()
        lblBrush.Dispose()
        gr.Dispose()
        ' The old image is disposed only after the picture box holds the new one; pages above 8
        ' discard the drawing.
        If PageIndex <= 8 Then

            Dim oldImage As System.Drawing.Image = PicArray(PageIndex).Image
            PicArray(PageIndex).Image = image
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Else
            image.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Plots lim on a 110-pixel square where 22 pixels is 10 dB.
    ''' </summary>
    Private Sub DrawLimiterCurve()
        Dim image As New Bitmap(MicLimiterPic.Width, MicLimiterPic.Height)
        Dim gr As Graphics = Graphics.FromImage(image)

        gr.Clear(Color.Black)
        Dim pen As New Pen(Color.FromArgb(0, 255, 0), 1)
        gr.DrawRectangle(pen, New Rectangle(25, 5, 110, 110))
        pen.Dispose()
        pen = New Pen(Color.Green, 1)
        Dim lblFont As New Font("aril", 8, FontStyle.Bold)
        Dim lblBrush As New SolidBrush(Color.Gold)
        Dim i As Integer
        For i = 27 To 110 Step 110 \ 5
            gr.DrawLine(pen, 25, i, 135, i)
        Next i
        Dim diviation() As String = {"+20", "+10", "    0", " -10", " -20", " -30"}
        For i = 0 To 115 Step 110 \ 5
            ' i/22 rounds to label indexes 0..5 for i = 0..110.
            gr.DrawString(diviation(i / 22), lblFont, lblBrush, 0, i)
        Next
        For i = 47 To 120 Step 110 \ 5
            gr.DrawLine(pen, i, 5, i, 115)
        Next i

        Dim amplitude() As String = {" -20", " -10", "    0", "+10", "+20"}
        For i = 0 To 100 Step 110 \ 5
            gr.DrawString(amplitude(i / 22), lblFont, lblBrush, i + 28, 115)
        Next

        gr.DrawString("Out", lblFont, lblBrush, 26, 6)
        gr.DrawString("In", lblFont, lblBrush, 108, 100)
        Dim p() As Point
        ReDim p(N4)
        For i = 0 To 50
            ' x = 2.2*i+25 and y = 49-2.2*lim(i); an output of 20 dB lands on the frame top at y
            ' 5.
            p(i).X = i * 2.2 + 25
            p(i).Y = -lim(i) * 2.2 + 5 + 44
        Next

        pen.Dispose()
        pen = New Pen(Color.Red, 1)
        gr.DrawRectangle(pen, LimRect(0))
        pen.Dispose()
        pen = New Pen(Color.Yellow, 1)
        gr.DrawRectangle(pen, LimRect(1))


        pen.Dispose()
        pen = New Pen(Color.FromArgb(0, 255, 0), 2)
        gr.DrawCurve(pen, p)
        pen.Dispose()
        lblFont.Dispose()
        lblBrush.Dispose()
        gr.Dispose()

        ' One bitmap is shared by all six limiter picture boxes, so the previous image is disposed
        ' once after every box has been switched.
        Dim oldImage As System.Drawing.Image = MicLimiterPic.Image
        MicLimiterPic.Image = image
        MainLimiterPic.Image = image
        CenLimiterPic.Image = image
        SubLimiterPic.Image = image
        SurLimiterPic.Image = image
        Mic2LimiterPic.Image = image
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub
    ''' <summary>
    ''' Input level for point i is i-30 dB (-30..+20 dB); u = (level-threshold)/kneeDepth is unity
    ''' below -1, scaled by 1/ratio above 1, and a quadratic between. ratio and kneeDepth must be
    ''' nonzero.
    ''' </summary>
    Public Sub Limiter_compute(ByVal threshold As Double, ByVal ratio As Double, ByVal kneeDepth As Double)
        Dim kp As Double
        Dim slope As Double
        Dim B As Double
        Dim A As Double
        Dim C As Double
        Dim i As Int32

        kp = 1 / kneeDepth
        slope = 1 / ratio
        C = slope
        ' A = C = (s-1)/4 and B = (s+1)/2 make the quadratic equal -1 with slope 1 at u=-1 and
        ' equal s with slope s at u=1, so the knee joins both lines smoothly.
        A = (C - 1) / 4
        B = (C + 1) / 2
        C = (C - 1) / 4

        For i = 0 To 50

            lim(i) = i - 30 - threshold
            lim(i) = lim(i) * kp
            If lim(i) < -1 Then
                lim(i) = lim(i)

            ElseIf lim(i) > 1 Then

                lim(i) = lim(i) * slope
            Else
                lim(i) = A * lim(i) * lim(i) + B * lim(i) + C
            End If
            ' Undoes the normalisation; e.g. threshold -10, ratio 4, knee 5, i=40: u=4, scaled to
            ' 1, output 1*5-10 = -5 dB.
            lim(i) = lim(i) * kneeDepth + threshold

        Next
        ' Redraws so every limiter view shows the new curve.
        DrawLimiterCurve()
    End Sub
End Class
