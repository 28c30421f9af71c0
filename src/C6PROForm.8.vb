' Handles the parametric EQ editor. Band controls for frequency, gain, Q, filter type and bypass
' are read, turned into a row of H by SetPEQ, redrawn on the current page's picture box, mirrored
' into RxBuf and sent with CommandSend. Each PageIndex has a base address z and a band count w,
' and that page's device parameters lie in consecutive blocks of w entries: gain, frequency, Q,
' type, then bypass. The handlers update H and the marker rectangles in Rect before calling
' DrawFreqResponse, because drawing reads both. DrawLimiterCurve separately plots lim onto one
' bitmap shared by six limiter picture boxes.
Imports System.Resources
Imports Microsoft.Win32.Registry

Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of response samples per band row of H, drawn 2 px apart from x=40. CurXY must hold
    ''' 2*NF points for the filled outline.
    ''' </summary>
    Private Const NF As Integer = 420
    ''' <summary>
    ''' When 1, page 0 uses the alternate base address (35 instead of 0) and the alternate RxBuf
    ''' offsets.
    ''' </summary>
    Private WorkMode As Byte

    ''' <summary>
    ''' Index used in place of a control's SelectedIndex whenever that control reports -1.
    ''' </summary>
    Private selIndex As Integer

    ''' <summary>
    ''' Shared change handler for the four per-band controls. The sender's Tag gives the band
    ''' number, and TabIndex Mod 5 tells which parameter changed (0 frequency, 1 gain, 2 Q, 3 type).
    ''' </summary>
    Private Sub EQ_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If sender.SelectedIndex = -1 Then Exit Sub

        Dim i As Integer = sender.tag
        Dim x As Byte
        Dim z, zz, w As Integer
        Dim q1 As System.Windows.Forms.DomainUpDown = FreqArray(i + EQoffset)
        Dim freqIdx, GainIndex, QIndex, TypeIndex, q, u As Integer
        Dim msg(8) As Byte

        ' The frequency, gain and Q lists are shown in reverse order, so each index is flipped.
        ' Gain index 0..180 maps to GainIndex*0.2-24 dB, giving -24..+12 dB, so for example 150
        ' gives +6 dB and 120 gives 0 dB.
        freqIdx = q1.Items.Count - 1 - q1.SelectedIndex
        If q1.SelectedIndex = -1 Then freqIdx = q1.Items.Count - 1 - selIndex
        q1 = GainArray(i + EQoffset)
        GainIndex = 180 - q1.SelectedIndex
        If q1.SelectedIndex = -1 Then GainIndex = 180 - selIndex
        q1 = QArray(i + EQoffset)
        QIndex = (EQ_QTab.Length - 1) - q1.SelectedIndex
        If q1.SelectedIndex = -1 Then QIndex = (EQ_QTab.Length - 1) - selIndex
        q1 = TypeArray(i + EQoffset)
        TypeIndex = q1.SelectedIndex
        If q1.SelectedIndex = -1 Then TypeIndex = selIndex

        EQno = i
        ' Filter types 1 and 2 require a Q selection of at least 84. A lower Q is raised to 84,
        ' and this call returns without drawing or sending anything.
        If (TypeIndex = 1 Or TypeIndex = 2) And QArray(EQno + EQoffset).SelectedIndex < 84 Then
            QArray(EQno + EQoffset).SelectedIndex = 84
            Exit Sub
        End If

        EQnoTbl(PageIndex) = EQno
        ' Frequency indices are offset by 34 into FreqTable. The marker's left edge,
        ' 2*freqIdx+103, therefore sits 3 px left of that table entry's grid line at
        ' 38+2*(freqIdx+34).
        Call SetPEQ(TypeIndex, FreqTable(freqIdx + 34), CDbl(EQ_QTab(QIndex)), GainIndex * 0.2 - 24, H, i)
        Rect(i).X = freqIdx * 2 + 105 - 2
        ' Y is 365-2*GainIndex, so 0 dB (120) lands at 125, near the 0 dB line at 130.
        Rect(i).Y = 360 - GainIndex * 2 + 5
        ' Rect(20) and Rect(21) are the Q-width handles, spread left and right of the band marker
        ' by the Q selection plus 10 px.
        Rect(20).X = Rect(EQno).X - QArray(EQno + EQoffset).SelectedIndex - 10
        Rect(21).X = Rect(EQno).X + QArray(EQno + EQoffset).SelectedIndex + 10
        ' At exactly 0 dB the handles are parked off-canvas at -10. Above 0 dB they sit 21 px
        ' below the marker, and otherwise 21 px above it.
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

        Call DrawFreqResponse()

        ' z is the page's base parameter address and w its band count. For example, page 2 has
        ' base 158 and 3 bands, so band 1 gain is 159, frequency 162, Q 165 and type 168.
        If PageIndex = 0 Then
            z = 0
            If WorkMode = 1 Then
                z = 35
            End If
            w = 7
        ElseIf PageIndex = 1 Or PageIndex = 7 Then
            z = 76
            w = 15
        ElseIf PageIndex = 2 Then
            z = 158
            w = 3
        ElseIf PageIndex = 8 Then
            z = 234
            w = 3
        ElseIf PageIndex = 3 Then
            z = 191
            w = 7
        ElseIf PageIndex = 4 Then
            z = 5
            w = 7
        ElseIf PageIndex = 5 Then
            z = 73
            w = 5
        ElseIf PageIndex = 6 Then
            z = 135
            w = 7
        ElseIf PageIndex = 9 Then '20150812
            z = 46
            w = 3
        End If

        q = PageIndex
        ' Only page 0's RxBuf offsets depend on WorkMode. Other pages use preset FreqIndex and
        ' BypassIndex entries.
        If WorkMode = 1 Then
            BypassIndex(0) = 277
            FreqIndex(0) = &H146
        Else
            BypassIndex(0) = 270
            FreqIndex(0) = &H138
        End If

        x = 1
        ' Pages 0, 1 and 7 use a doubled stride in the RxBuf layout.
        If q = 0 Or q = 1 Or q = 7 Then x = 2

        ' RxBuf is only mirrored when InitControl is False. Frequency is stored as two bytes, low
        ' byte first, at 2 bytes per band.
        If (sender.tabindex Mod 5) = 0 Then
            zz = freqIdx
            z += (i + w)
            If Not InitControl Then
                u = 0
                RxBuf(FreqIndex(q) + (w * u) + (i * 2)) = freqIdx And &HFF
                RxBuf(FreqIndex(q) + (w * u) + (i * 2) + 1) = (freqIdx >> 8) And &HFF
            End If
        ElseIf (sender.tabindex Mod 5) = 1 Then
            zz = GainIndex
            z += (i + (0))
            If Not InitControl Then
                RxBuf(BypassIndex(q) + (w * x * 2) + i) = GainIndex
            End If
        ElseIf (sender.tabindex Mod 5) = 2 Then
            zz = QIndex
            z += (i + (w * 2))
            ' The Q offset in RxBuf is the doubled stride, except on page 0, where a fixed 21 or
            ' 28 is used depending on WorkMode, and on page 7, where it is reduced by 15.
            w = w * (x * 2)
            If q = 0 Then
                If WorkMode = 1 Then w = 21 Else w = 28
            ElseIf q = 7 Then
                w = w - 15
            End If
            If Not InitControl Then
                RxBuf(FreqIndex(q) + w + i) = QIndex
            End If
        ElseIf (sender.tabindex Mod 5) = 3 Then
            zz = TypeIndex
            z += (i + (w * 3))
            If Not InitControl Then
                RxBuf(BypassIndex(q) + (w * x) + i) = TypeIndex
            End If
        End If

        ' MusicEqData is raised only around the CommandSend call below, so it is True for the
        ' duration of that send.
        MusicEqData = True

        ' Page 7 shares page 1's addresses and is told apart by bit 15 of the value.
        If PageIndex = 7 Then
            zz = zz Or &H8000%
        End If

        ' Command 8 serves pages 4, 5, 6 and 8, command 9 serves page 9, and command 7 serves
        ' pages 0, 1, 2, 3 and 7.
        If PageIndex >= 4 And PageIndex <> 7 And PageIndex <> 9 Then
            Call CommandSend(8, z, zz)
        ElseIf PageIndex = 9 Then 'I2S4 & I2S5
            Call CommandSend(9, z, zz)
        Else
            Call CommandSend(7, z, zz)
        End If
        MusicEqData = False

    End Sub

    ''' <summary>
    ''' A checked bypass box disables the band's four controls and zeroes its response row.
    ''' Unchecking it recomputes the row from the controls' current selections. Unlike EQ_Changed,
    ''' this handler does not update RxBuf.
    ''' </summary>
    Private Sub EQBypass_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim i As Integer
        Dim bandNo As Object
        bandNo = sender.tag
        Dim cb As CheckBox = BypassArray(bandNo + EQoffset)
        Dim ud As System.Windows.Forms.DomainUpDown
        Dim index, gain, qi, ty As Integer
        ' a is 1 for bypassed and 0 for active, and it is also the value sent to the device.
        Dim a As Integer = IIf(cb.Checked = True, 1, 0)

        ud = FreqArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        ud = TypeArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        ud = QArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        ud = GainArray(bandNo + EQoffset) : ud.Enabled = Not cb.Checked
        Dim z As Integer

        If a Then
            EQBypass(bandNo + EQoffset) = True
            ' Zeroing row bandNo removes this band from the summed curve drawn by
            ' DrawFreqResponse.
            For i = 0 To NF - 1
                H(bandNo, i) = 0
            Next
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        Else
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

        ' Bypass addresses are the fifth block, base + 4*w + band. For example, page 0 gives 0 +
        ' 28 and page 1 gives 76 + 60 = 136.
        If PageIndex = 0 Then
            z = bandNo + 28
            If WorkMode = 1 Then
                z = bandNo + 63
            End If
        ElseIf PageIndex = 1 Then
            z = bandNo + 136
        ElseIf PageIndex = 2 Then
            z = bandNo + 170
        ElseIf PageIndex = 8 Then
            z = bandNo + 246
        ElseIf PageIndex = 9 Then '20150812
            z = bandNo + 58
        ElseIf PageIndex = 3 Then
            z = bandNo + 219
        ElseIf PageIndex = 4 Then
            z = bandNo + 33
        ElseIf PageIndex = 5 Then
            z = bandNo + 93
        ElseIf PageIndex = 6 Then
            z = bandNo + 163
        ElseIf PageIndex = 7 Then
            z = bandNo + 136
            a = a Or &H8000
        End If

        ' Each page sends 0 first and then the actual state to the same address, with bit 15 set
        ' in both values on page 7.
        If PageIndex >= 4 And PageIndex <> 7 And PageIndex <> 9 Then
            Call CommandSend(8, z, 0)
            Call CommandSend(8, z, a)
        ElseIf PageIndex = 7 Then
            Call CommandSend(7, z, &H8000%)
            Call CommandSend(7, z, a Or &H8000%)
        ElseIf PageIndex = 9 Then
            Call CommandSend(9, z, 0)
            Call CommandSend(9, z, a)
        Else
            Call CommandSend(7, z, 0)
            Call CommandSend(7, z, a)
        End If

    End Sub

    Private Sub FeedBack_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeedBack.SelectedIndexChanged
        ' Sends the feedback selection to address 157 with command 7, then stores the control
        ' settings.
        Call CommandSend(7, 157, FeedBack.SelectedIndex)
        Call SaveControlPara()
    End Sub

    ''' <summary>
    ''' Renders the EQ graph for PageIndex into a new bitmap. It draws the grey filled response of
    ''' the selected band EQno, the grid and labels, the red summed curve, the coloured band markers
    ''' and the two red Q handles.
    ''' </summary>
    Private Sub DrawFreqResponse()

        Dim bmp As New Bitmap(MusicPic.Width, MusicPic.Height)
        Dim s As String
        Dim f1 As Single
        Dim ff As Single()
        Dim j, z, zz As Integer

        Dim g As Graphics = Graphics.FromImage(bmp)

        g.Clear(Color.Black)

        ' Vertical scale is 10 px per dB with 0 dB at y=130. For example, +12 dB gives y=10 (top
        ' of the frame) and -24 dB gives y=370 (bottom).
        For i = 0 To NF - 1
            Dim xl As Double = (130 - H(EQno, i) * 10)
            CurXY(i).X = i * 2 + 40
            CurXY(i).Y = xl
        Next

        ' The second half of CurXY runs back along the 0 dB baseline in reverse. FillClosedCurve
        ' therefore fills the area between the band's curve and 0 dB.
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

        For y As Integer = 40 To 360 Step 30 'Y灰色線
            g.DrawLine(p, 40, y, 40 + 840, y)
        Next
        Dim lblFont As New Font("aril", 8, FontStyle.Bold)
        Dim lblBrush As New SolidBrush(Color.Gold)
        Dim ss() As String = {" +12dB", "  +6dB", "    0dB", "   -6dB", " -12dB", " -18dB", " -24dB"}
        ' Labels are placed every 60 px (6 dB). y/60 is a Double that is rounded on indexing, so
        ' 3, 63 … 363 select entries 0 … 6.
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
        ' A line is drawn only where a value in ff equals a FreqTable entry exactly, at x = 38 +
        ' 2*index.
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
        g.DrawLine(p, 40 + 238, 360 - 350, 40 + 238, 360 - 350 + 360)
        g.DrawLine(p, 40 + 476, 360 - 350, 40 + 476, 360 - 350 + 360)
        g.DrawLine(p, 40 + 716, 360 - 350, 40 + 716, 360 - 350 + 360)

        ' Row 17 of H holds the sum of rows 0..PointCnt-1, so PointCnt must stay at or below 17.
        ' The 17 colours below impose the same limit.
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
        g.DrawCurve(p, XY, 1)

        Dim c() As Color = {Color.Yellow, Color.Red, Color.FromArgb(0, 255, 255), Color.FromArgb(0, 255, 0), _
                            Color.FromArgb(255, 0, 255), Color.Coral, Color.White, Color.CadetBlue, _
                            Color.DarkMagenta, Color.Gray, Color.Magenta, Color.Peru, Color.SeaGreen, _
                            Color.Snow, Color.Turquoise, Color.YellowGreen, Color.Yellow}
        For i = 0 To PointCnt - 1
            s = i + 1
            p.Dispose()
            p = New Pen(c(i), 1)
            g.DrawRectangle(p, Rect(i))
            ' A label goes 15 px below a marker that sits under the 0 dB line and 15 px above it
            ' otherwise. Two-digit numbers shift 5 px left.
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

            ' On each page, particular band slots are labelled HPF or LPF instead of their number.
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
        ' The new bitmap replaces the page's picture, and the previous image is disposed after the
        ' swap. For pages above 9 the bitmap is discarded.
        If PageIndex <= 9 Then
            Dim oldImg As Image = PicArray(PageIndex).Image
            PicArray(PageIndex).Image = bmp
            If oldImg IsNot Nothing Then oldImg.Dispose()
        Else
            bmp.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Plots the limiter transfer curve at 2.2 px per dB (grid every 22 px = 10 dB) inside a 110 px
    ''' box. It also draws the two handles in LimRect.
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
            ' y/22 is exact at 0, 22 … 110, so the six labels map one-to-one.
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
            ' Each lim sample is one input step 2.2 px to the right. Y is 49 - 2.2*lim(i), so 0
            ' lands on the line at y=49 and +10 lands on y=27.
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
        ' All six limiter boxes are pointed at the new bitmap before the old one is disposed. When
        ' they shared the previous bitmap, none is left showing a disposed image.
        Dim oldImg As Image = MicLimiterPic.Image
        MicLimiterPic.Image = bmp

        MainLimiterPic.Image = bmp
        CenLimiterPic.Image = bmp
        SubLimiterPic.Image = bmp
        SurLimiterPic.Image = bmp
        Mic2LimiterPic.Image = bmp
        If oldImg IsNot Nothing Then oldImg.Dispose()

    End Sub

End Class
