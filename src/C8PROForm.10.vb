' Edits parametric EQ bands and draws their response and a limiter transfer curve for the form's
' pages. When a band's frequency, gain, Q, type or bypass control changes, the handlers read that
' band's four up-down controls at tag plus EQoffset and rebuild its row of H through SetPEQ (or
' zero it on bypass). They then move the band's marker rectangles and call DrawFreqResponse, which
' must come after those updates because it reads H and Rect. Unless InitControl is set, the new
' value is also copied into RxBuf. A CommandSend follows, with a command code and address chosen
' from PageIndex and WorkMode. DrawLimiterCurve separately plots lim into one bitmap shown by six
' picture boxes.
Partial Public Class C8PROForm

    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Number of frequency points per response row; the curve arrays below use indices 0 to 419.
	''' </summary>
	Const NF As Integer = 420
	''' <summary>
	''' When 1, page 0 uses different base addresses (w offset 35, BypassIndex 277, FreqIndex 326, Q
	''' offset 21, bypass address Eqnum + 63).
	''' </summary>
	Dim WorkMode As Byte
	''' <summary>
	''' Fallback index used by the handlers whenever a control reports no selection (SelectedIndex =
	''' -1).
	''' </summary>
	Dim selIndex As Integer

    Private Sub EQ_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' sender is late-bound, so any control wired here must expose SelectedIndex, Tag and
        ' TabIndex.
        If sender.SelectedIndex = -1 Then Exit Sub
        Dim FreqIdx, GainIdx, TypeIdx, QIdx, tmpEQno, w, pm4, dtmp As Integer
        Dim TxData(8), dtmp1, dtmp2, x, y As Byte
        tmpEQno = CInt(sender.tag)
        With CType(FreqArray(tmpEQno + EQoffset), DomainUpDown)
            ' The lists run in reverse, so indices are flipped: the last item maps to 0. With 5
            ' items and selection 1, FreqIdx = 5 - 1 - 1 = 3.
            FreqIdx = .Items.Count - 1 - .SelectedIndex
            If .SelectedIndex = -1 Then FreqIdx = .Items.Count - 1 - selIndex
        End With

        With CType(GainArray(tmpEQno + EQoffset), DomainUpDown)
            ' GainIdx runs 0..180 and becomes dB as GainIdx * 0.2 - 24, so selection 60 gives 120,
            ' which is 0 dB; 180 gives +12 dB and 0 gives -24 dB.
            GainIdx = 180 - .SelectedIndex
            If .SelectedIndex = -1 Then GainIdx = 180 - selIndex
        End With

        With CType(QArray(tmpEQno + EQoffset), DomainUpDown)
            QIdx = EQ_QTab.Length - 1 - .SelectedIndex
            If .SelectedIndex = -1 Then QIdx = EQ_QTab.Length - 1 - selIndex
        End With

        Dim tmpType, t2 As Integer
        With CType(TypeArray(tmpEQno + EQoffset), DomainUpDown)
            tmpType = .SelectedIndex
            If .SelectedIndex = -1 Then tmpType = selIndex
        End With


        EQno = tmpEQno
        ' When Q is forced here the handler exits before any curve update or send. Nothing is sent
        ' for this change.
        If (tmpType = 1 Or tmpType = 2) And CType(QArray(EQno + EQoffset), DomainUpDown).SelectedIndex < 84 Then
            CType(QArray(EQno + EQoffset), DomainUpDown).SelectedIndex = 84 ' Only High & Low Pass <= 12dB
            Exit Sub
        End If
        EQnoTbl(PageIndex) = EQno  ' Save EQ no for save

        ' FreqIdx is offset by 34 into FreqTable, so index 0 of the control maps to table entry
        ' 34.
        SetPEQ(tmpType, FreqTable(FreqIdx + 34), EQ_QTab(QIdx), GainIdx * 0.2 - 24, H, tmpEQno)

        ' Marker position uses 2 px per frequency step and 2 px per gain step. For example,
        ' FreqIdx 10 and GainIdx 120 give X = 123 and Y = 125.
        Rect(tmpEQno).X = FreqIdx * 2 + 105 - 2
        Rect(tmpEQno).Y = 360 - GainIdx * 2 + 5
        ' Rect(20) and Rect(21) are the Q-width markers, placed left and right of the band marker
        ' by the Q control's raw SelectedIndex plus 10 px.
        Rect(20).X = Rect(EQno).X - CType(QArray(EQno + EQoffset), DomainUpDown).SelectedIndex - 10
        Rect(21).X = Rect(EQno).X + CType(QArray(EQno + EQoffset), DomainUpDown).SelectedIndex + 10

        ' At exactly 0 dB the Q markers are parked off-canvas at (-10, -10). Otherwise they sit 21
        ' px below the band marker for boost, or 21 px above it for cut.
        If GainIdx = 120 Then
            Rect(20).X = -10
            Rect(21).X = -10
            Rect(20).Y = -10
            Rect(21).Y = -10
        ElseIf GainIdx > 120 Then
            Rect(20).Y = Rect(EQno).Y + 21
            Rect(21).Y = Rect(EQno).Y + 21
        Else
            Rect(20).Y = Rect(EQno).Y - 21
            Rect(21).Y = Rect(EQno).Y - 21
        End If

        DrawFreqResponse()

        ' Each page has its own base address w and a stride pm4 between the frequency, Q and type
        ' blocks. Page 0 has two variants, chosen by WorkMode.
        If PageIndex = 0 Then
            w = 0
            If WorkMode = 1 Then w = 35
            pm4 = 7
        ElseIf PageIndex = 1 Or PageIndex = 7 Then
            w = 76
            pm4 = 15
        ElseIf PageIndex = 2 Then
            w = 158
            pm4 = 3
        ElseIf PageIndex = 8 Then
            w = 234
            pm4 = 3
        ElseIf PageIndex = 3 Then
            w = 191
            pm4 = 7
        ElseIf PageIndex = 4 Then
            w = 5
            pm4 = 7
        ElseIf PageIndex = 5 Then
            w = 73
            pm4 = 5
        ElseIf PageIndex = 6 Then
            w = 135
            pm4 = 7
        ElseIf PageIndex = 9 Then
            w = 46
            pm4 = 3
        End If
        Dim bc, i As Byte
        i = PageIndex
        ' Only entry 0 of these index tables is rewritten here, so page 0's RxBuf layout follows
        ' WorkMode while other pages keep their stored values.
        If WorkMode = 1 Then
            BypassIndex(0) = 277 ' P277 Reset
            FreqIndex(0) = 326   ' P326 Reset
        Else
            BypassIndex(0) = 270
            FreqIndex(0) = 312   ' P312 Reset
        End If

        bc = 1
        ' Pages 0, 1 and 7 use a doubled stride for the gain and type blocks in RxBuf.
        If i = 0 Or i = 1 Or i = 7 Then bc = 2

        ' TabIndex Mod 5 tells which of the band's controls fired: 0 frequency, 1 gain, 2 Q, 3
        ' type. Any other remainder leaves w at the page base and dtmp at 0.
        If sender.tabindex Mod 5 = 0 Then
            '#### Set Frequency ####
            dtmp = FreqIdx
            ' The address is the page base plus the band number plus pm4 per block. For page 2
            ' band 1, w = 158 + 1 + 3 = 162.
            w += tmpEQno + pm4
            If InitControl = False Then
                t2 = 0
                ' Frequency is mirrored as two bytes, low byte first, at two slots per band; t2 is
                ' fixed at 0.
                RxBuf(FreqIndex(i) + pm4 * t2 + tmpEQno * 2) = FreqIdx And 255
                RxBuf(FreqIndex(i) + pm4 * t2 + tmpEQno * 2 + 1) = (FreqIdx >> 8) And 255
            End If
        ElseIf sender.tabindex Mod 5 = 1 Then
            '#### Set Gain ####
            dtmp = GainIdx
            w += tmpEQno + 0
            If InitControl = False Then
                RxBuf(BypassIndex(i) + pm4 * bc * 2 + tmpEQno) = GainIdx
            End If
        ElseIf sender.tabindex Mod 5 = 2 Then
            '#### Set Q ####
            dtmp = QIdx
            w += tmpEQno + pm4 * 2
            ' The Q block offset is pm4 * bc * 2, so page 1 gives 15 * 2 * 2 = 60 and page 7 gives
            ' 60 - 15 = 45. Page 0 uses a fixed 21 or 28 instead.
            bc = pm4 * bc * 2
            If i = 0 Then
                bc = If(WorkMode = 1, 21, 28)
            ElseIf i = 7 Then
                bc -= 15
            End If
            If InitControl = False Then
                RxBuf(FreqIndex(i) + bc + tmpEQno) = QIdx
            End If
        ElseIf sender.tabindex Mod 5 = 3 Then
            '#### Set Type ####
            dtmp = tmpType
            w += tmpEQno + pm4 * 3
            If InitControl = False Then
                RxBuf(BypassIndex(i) + pm4 * bc + tmpEQno) = tmpType
            End If
        End If
        MusicEqData = True ' 20131001 Page2

        ' Page 7 shares addresses with page 1, and setting bit 15 of the value is what tells them
        ' apart.
        If PageIndex = 7 Then dtmp = dtmp Or 32768
        ' Pages 4, 5, 6 and 8 send with command 8, page 9 with command 9, and pages 0 to 3 and 7
        ' with command 7.
        If PageIndex >= 4 And PageIndex <> 7 And PageIndex <> 9 Then
            CommandSend(8, CByte(w), dtmp)
        ElseIf PageIndex = 9 Then
            CommandSend(9, CByte(w), dtmp)
        Else
            CommandSend(7, CByte(w), dtmp)
        End If
        MusicEqData = False
    End Sub

    Private Sub EQBypass_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fidx, gidx As Integer
        Dim Eqnum As Object

        ' Eqnum is an Object taken from the tag, so the index arithmetic below is late-bound.
        Eqnum = sender.tag

        With CType(BypassArray(Eqnum + EQoffset), CheckBox)
            Dim tmp As Integer
            tmp = If(.Checked, 1, 0)

            CType(FreqArray(Eqnum + EQoffset), DomainUpDown).Enabled = Not .Checked
            CType(TypeArray(Eqnum + EQoffset), DomainUpDown).Enabled = Not .Checked
            CType(QArray(Eqnum + EQoffset), DomainUpDown).Enabled = Not .Checked
            CType(GainArray(Eqnum + EQoffset), DomainUpDown).Enabled = Not .Checked

            ' While bypassed, the band's row of H is zeroed over all 420 points, so it adds
            ' nothing to the summed curve. Its controls are disabled at the same time.
            If tmp Then
                EQBypass(Eqnum + EQoffset) = True
                Dim i As Integer
                For i = 0 To 419
                    H(Eqnum, i) = 0
                Next

                Rect(20).X = -10
                Rect(21).X = -10
                Rect(20).Y = -10
                Rect(21).Y = -10
            Else

                EQBypass(Eqnum + EQoffset) = False
                ' Re-enabling recomputes the band from its controls with the same index flips as
                ' EQ_Changed. Unlike EQ_Changed, it has no selIndex fallback.
                With CType(FreqArray(Eqnum + EQoffset), DomainUpDown)
                    fidx = .Items.Count - 1 - .SelectedIndex
                End With
                With CType(GainArray(Eqnum + EQoffset), DomainUpDown)
                    gidx = 180 - .SelectedIndex
                End With
                Dim QIndex, [Type] As Integer
                With CType(QArray(Eqnum + EQoffset), DomainUpDown)
                    QIndex = EQ_QTab.Length - 1 - .SelectedIndex
                End With
                With CType(TypeArray(Eqnum + EQoffset), DomainUpDown)
                    [Type] = .SelectedIndex
                End With
                SetPEQ([Type], FreqTable(fidx + 34), EQ_QTab(QIndex), gidx * 0.2 - 24, H, Eqnum)
            End If

            DrawFreqResponse()

            Dim w As Integer
            ' Bypass flags have their own per-page address of base plus band number. Page 7 reuses
            ' page 1's base (136) and marks the value with bit 15.
            If PageIndex = 0 Then
                w = Eqnum + 28
                If WorkMode = 1 Then w = Eqnum + 63
            ElseIf PageIndex = 1 Then
                w = Eqnum + 136
            ElseIf PageIndex = 2 Then
                w = Eqnum + 170
            ElseIf PageIndex = 8 Then
                w = Eqnum + 246
            ElseIf PageIndex = 9 Then
                w = Eqnum + 58
            ElseIf PageIndex = 3 Then
                w = Eqnum + 219 ' 20131012

            ElseIf PageIndex = 4 Then
                w = Eqnum + 33 ' 20131012
            ElseIf PageIndex = 5 Then
                w = Eqnum + 93 ' 20131012
            ElseIf PageIndex = 6 Then
                w = Eqnum + 163 ' 20131012
            ElseIf PageIndex = 7 Then
                w = Eqnum + 136
                tmp = tmp Or 32768

            End If

            ' Part Send By Decode
            If PageIndex >= 4 And PageIndex <> 7 And PageIndex <> 9 Then
                ' Every page sends two commands. The first has a cleared value (or just bit 15 for
                ' page 7), and the second has the real flag.
                CommandSend(8, CByte(w), 0)
                CommandSend(8, CByte(w), tmp)
            ElseIf PageIndex = 7 Then
                CommandSend(7, CByte(w), 32768)
                CommandSend(7, CByte(w), tmp Or 32768)
            ElseIf PageIndex = 9 Then
                CommandSend(9, CByte(w), 0)
                CommandSend(9, CByte(w), tmp)
            Else
                CommandSend(7, CByte(w), 0)
                CommandSend(7, CByte(w), tmp)
            End If
        End With
    End Sub

    Private Sub FeedBack_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeedBack.SelectedIndexChanged
        ' Feedback mode goes to fixed address 157 with command 7, then is saved through
        ' SaveControlPara.
        CommandSend(7, 157, FeedBack.SelectedIndex)
        SaveControlPara()
    End Sub

    Private Sub DrawFreqResponse()
        ' Draw 1st Frequency Response
        Dim tx As Bitmap
        tx = New Bitmap(MusicPic.Width, MusicPic.Height)
        Dim fstr As String
        Dim j, i As Integer
        Dim ftmp As Single
        Dim GraphPen As Pen
        Dim G As Graphics = Graphics.FromImage(tx)
        G.Clear(Color.Black)

        Dim src() As String
        Dim f() As Single
        Dim LblFont As New Font("aril", 8, FontStyle.Bold)
        Dim LblBrush As New SolidBrush(Color.Gold)
        ' The vertical scale is 10 px per dB with 0 dB at y = 130. The first 420 points trace the
        ' selected band's curve, and points 420 to 839 return along the baseline right to left, so
        ' CurXY needs at least 840 entries to form the closed fill shape.
        For j = 0 To 419
            CurXY(j).X = j * 2 + 40
            CurXY(j).Y = 130 - H(EQno, j) * 10
        Next
        i = NF
        For j = 419 To 0 Step -1
            CurXY(i).X = j * 2 + 40
            CurXY(i).Y = 130
            i += 1
        Next
        Dim MyBrush As New System.Drawing.SolidBrush(Color.FromArgb(104, 103, 104))
        G.FillClosedCurve(MyBrush, CurXY)
        MyBrush.Dispose()

        GraphPen = New Pen(Color.FromArgb(0, 255, 0), 1)
        G.DrawRectangle(GraphPen, New Rectangle(40, 10, 840, 360))

        GraphPen.Dispose()
        GraphPen = New Pen(Color.Green, 0.5)
        For j = 40 To 360 Step 30
            G.DrawLine(GraphPen, 40, j, 880, j)
        Next
        src = {" +12dB", "  +6dB", "    0dB", "   -6dB", " -12dB", " -18dB", " -24dB"}
        ' The labels are 60 px (6 dB) apart, and j / 60 rounds to the array index, e.g. 63 / 60
        ' rounds to 1.
        For j = 3 To 363 Step 60
            G.DrawString(src(j / 60), LblFont, LblBrush, 0, j)
        Next

        Dim px() As Integer = {95, 190, 259, 335, 427, 503, 573, 673, 740, 810}
        src = {"20Hz", " 50Hz", " 100Hz", "200Hz", "500Hz", "1kHz", "2kHz", "5kHz", "10kHz", "20kHz"}
        Dim shiftmaped As Integer
        For j = 0 To 9
            G.DrawString(src(j), LblFont, LblBrush, px(j), 355)
        Next

        f = {20.1, 30.1, 40.1, 50.6, 60.1, 70.2, 80.3, 90.1, 101, 202, 303, 405, 500, 606, _
            707, 809, 908, 1000, 2000, 3000, 4000, 5040, 6110, 7130, 8000, 9150, 10100, 20200}

        ' A grid line is drawn only where a FreqTable entry equals the listed value exactly as a
        ' Single. Values not found in the table produce no line.
        For Each ftmp In f  ' Show every Frequency
            For i = 0 To FreqTable.Length - 1
                If FreqTable(i) = ftmp Then
                    shiftmaped = 40 + i * 2 - 2
                    G.DrawLine(GraphPen, shiftmaped, 10, shiftmaped, 370)
                End If
            Next
        Next


        GraphPen.Dispose()
        GraphPen = New Pen(Color.FromArgb(0, 255, 0), 1)
        G.DrawLine(GraphPen, 278, 10, 278, 370)
        G.DrawLine(GraphPen, 516, 10, 516, 370)
        G.DrawLine(GraphPen, 756, 10, 756, 370)

        ' Row 17 of H holds the sum of rows 0 to PointCnt - 1; this loop runs through index NF,
        ' one point beyond the 420 that are drawn.
        For i = 0 To NF
            H(17, i) = 0
            Dim j2 As Integer
            For j2 = 0 To PointCnt - 1
                H(17, i) += H(j2, i)
            Next
        Next

        For i = 0 To 419
            XY(i).X = i * 2 + 40
            XY(i).Y = 130 - H(17, i) * 10
        Next
        GraphPen.Dispose()
        GraphPen = New Pen(Color.FromArgb(255, 0, 0), 2)
        ' The summed response of all bands is drawn in red with curve tension 1.
        G.DrawCurve(GraphPen, XY, 1)

        Dim k As Integer
        Dim str As String
        ' rectcolor has 17 entries, indexed by band number, so PointCnt must not exceed 17.
        Dim rectcolor() As Color = {Color.Yellow, Color.Red, Color.FromArgb(0, 255, 255), _
            Color.FromArgb(0, 255, 0), Color.FromArgb(255, 0, 255), Color.Coral, Color.White, _
            Color.CadetBlue, Color.DarkMagenta, Color.Gray, Color.Magenta, Color.Peru, _
            Color.SeaGreen, Color.Snow, Color.Turquoise, Color.YellowGreen, Color.Yellow}

        For i = 0 To PointCnt - 1
            str = i + 1
            GraphPen.Dispose()
            GraphPen = New Pen(rectcolor(i), 1)
            G.DrawRectangle(GraphPen, Rect(i))
            ' Markers below the 0 dB line get their label 15 px lower, others 15 px higher.
            ' Two-digit numbers (from band 10) shift 5 px left.
            If Rect(i).Y > 130 Then
                j = Rect(i).Y + 15
            Else
                j = Rect(i).Y - 15
            End If
            If i >= 9 Then
                k = Rect(i).X - 5
            Else
                k = Rect(i).X
            End If
            Dim gc As New SolidBrush(Color.Gold)
            ' Some band slots on each page are filter stages, so they are labelled HPF or LPF
            ' instead of a number.
            If PageIndex = 1 And i = 15 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 2 And i = 3 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 2 And i = 4 Then
                str = "LPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 8 And i = 3 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 8 And i = 4 Then
                str = "LPF"
                k = Rect(i).X - 8

            ElseIf PageIndex = 3 And i = 7 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 0 And i = 7 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 4 And i = 7 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 5 And i = 5 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 5 And i = 6 Then
                str = "LPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 6 And i = 7 Then
                str = "HPF"
                k = Rect(i).X - 8
            ElseIf PageIndex = 7 And i = 15 Then
                str = "HPF"
                k = Rect(i).X - 8
            End If
            G.DrawString(str, LblFont, gc, k, j)
            gc.Dispose()
        Next
        GraphPen.Dispose()
        GraphPen = New Pen(Color.Red, 1)
        G.DrawRectangle(GraphPen, Rect(20))
        G.DrawRectangle(GraphPen, Rect(21))


        GraphPen.Dispose()
        LblFont.Dispose()
        LblBrush.Dispose()
        G.Dispose()

        ' The new bitmap replaces the page's image and the previous one is disposed afterwards.
        ' For pages above 9 the drawing is discarded.
        If PageIndex <= 9 Then
            Dim oldImg As Image = PicArray(PageIndex).Image
            PicArray(PageIndex).Image = tx
            If oldImg IsNot Nothing Then oldImg.Dispose()
        Else
            tx.Dispose()
        End If
    End Sub

    Private Sub DrawLimiterCurve()
        Dim tx As Bitmap
        tx = New Bitmap(MicLimiterPic.Width, MicLimiterPic.Height)

        Dim i As Integer
        Dim G As Graphics = Graphics.FromImage(tx)
        G.Clear(Color.Black)

        Dim GraphPen As Pen
        Dim LblFont As New Font("aril", 8, FontStyle.Bold)
        Dim LblBrush As New SolidBrush(Color.Gold)
        GraphPen = New Pen(Color.FromArgb(0, 255, 0), 1)
        G.DrawRectangle(GraphPen, New Rectangle(25, 5, 110, 110))
        GraphPen.Dispose()
        GraphPen = New Pen(Color.Green, 1)
        ' Both axes use 22 px per 10 dB, i.e. 2.2 px per dB. Output 0 dB falls at y = 49 and the
        ' label "0" sits 44 px below the top edge.
        For i = 27 To 110 Step 22
            G.DrawLine(GraphPen, 25, i, 135, i)
        Next

        Dim src() As String = {"+20", "+10", "    0", " -10", " -20", " -30"}
        For i = 0 To 115 Step 22
            G.DrawString(src(i / 22), LblFont, LblBrush, 0, i)
        Next


        For i = 47 To 120 Step 22
            G.DrawLine(GraphPen, i, 5, i, 115)
        Next

        src = {" -20", " -10", "    0", "+10", "+20"}
        For i = 0 To 100 Step 22
            G.DrawString(src(i / 22), LblFont, LblBrush, i + 28, 115)
        Next

        G.DrawString("Out", LblFont, LblBrush, 26, 6)
        G.DrawString("In", LblFont, LblBrush, 108, 100)

        ' Point i of lim is placed 2.2 px apart horizontally. Its y is 49 - lim(i) * 2.2, so lim =
        ' 20 reaches the top edge at y = 5.
        Dim XY2(N4) As Point
        ' Control Knee Point
        For i = 0 To N4
            XY2(i).X = i * 2.2 + 25
            XY2(i).Y = -lim(i) * 2.2 + 5 + 44
        Next
        GraphPen.Dispose()
        GraphPen = New Pen(Color.Red, 1)
        ' LimRect(0) and LimRect(1) are the two knee handles, drawn red and yellow.
        G.DrawRectangle(GraphPen, LimRect(0))
        GraphPen.Dispose()
        GraphPen = New Pen(Color.Yellow, 1)
        G.DrawRectangle(GraphPen, LimRect(1))
        GraphPen.Dispose()
        GraphPen = New Pen(Color.FromArgb(0, 255, 0), 2)
        G.DrawCurve(GraphPen, XY2)

        GraphPen.Dispose()
        LblFont.Dispose()
        LblBrush.Dispose()
        G.Dispose()
        ' One bitmap is shared by all six limiter picture boxes. Only the image previously held by
        ' MicLimiterPic is disposed, after the new one is assigned.
        Dim oldImg As Image = MicLimiterPic.Image
        MicLimiterPic.Image = tx
        MainLimiterPic.Image = tx
        CenLimiterPic.Image = tx
        SubLimiterPic.Image = tx
        SurLimiterPic.Image = tx
        Mic2LimiterPic.Image = tx
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub

End Class
