' Closes the equalizer form's communication links and builds its grid of per-band equalizer
' controls. The four Init routines add bypass check boxes, frequency spinners, gain spinners and Q
' spinners to their own lists. Every list uses the same group order, with 7, 15, 3, 7, 7, 5, 7,
' 15, 3 and 3 bands, so list position j is the same band in each list. Each control gets a Tag
' holding its band number inside its group and a TabIndex of j*5 plus a column offset. It is also
' wired to shared change, key-press and focus handlers. When the form closes it sends one command,
' stops its timers, drops the Wi-Fi socket and thread, and clears the USB and send flags.
Option Strict Off
Option Explicit On

Imports Wi_Fi_Test
Imports Wi_Fi_Test.Form1
Imports System.Net.Sockets
Imports System.Int64
Imports System.math
Imports System.Timers


Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns off the heartbeat timer and both Wi-Fi timers so they raise no further ticks once the
    ''' form starts closing.
    ''' </summary>
    Public Sub C8FormClose()
        WiFiHeartBeatTimer.Enabled = False
        WiFiTimer.Enabled = False
        WiFiTimer1.Enabled = False
        WiFiTimer.Enabled = False
    End Sub
    ''' <summary>
    ''' Although it is named Leave, this runs on FormClosing, so it executes every time the form is
    ''' about to close.
    ''' </summary>
    Private Sub Form1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing


        ' The command is sent before the timers stop and before USB_OK, SendEnable and the Wi-Fi
        ' socket are torn down below, so the link is still open when CommandSend runs.
        CommandSend(&H2, &HCC, &HDDEE)
        C8FormClose()

        If WIFI_OK = True Then
            ' The socket s and thread t are touched only when WIFI_OK was set. The flag is cleared
            ' before they are closed and aborted.
            WIFI_OK = False
            s.Close()
            t.Abort()    '关闭线程
        End If

        USB_OK = False
        SendEnable = False

        ' Releases the hot key registered under id 0 for this window handle.
        UnRegisterHotKey(Me.Handle, 0)


    End Sub


    '初始化函数
    Public Sub InitBypassArray()
        ' Fills BypassArray with 72 check boxes in the shared group order: Music, Mic, Effect,
        ' Main, Cen, Sub, Sur, Mic2, Rev, Rec. The index boundaries 7, 22, 25, 32, 39, 44, 51, 66
        ' and 69 in the loop below depend on this order and on these counts. Adding or removing a
        ' band means changing the same boundaries in all four Init routines.
        BypassArray.Add(MusicBypassEQ1)
        BypassArray.Add(MusicBypassEQ2)
        BypassArray.Add(MusicBypassEQ3)
        BypassArray.Add(MusicBypassEQ4)
        BypassArray.Add(MusicBypassEQ5)
        BypassArray.Add(MusicBypassEQ6)
        BypassArray.Add(MusicBypassEQ7)

        BypassArray.Add(MicBypassEQ1)
        BypassArray.Add(MicBypassEQ2)
        BypassArray.Add(MicBypassEQ3)
        BypassArray.Add(MicBypassEQ4)
        BypassArray.Add(MicBypassEQ5)
        BypassArray.Add(MicBypassEQ6)
        BypassArray.Add(MicBypassEQ7)
        BypassArray.Add(MicBypassEQ8)
        BypassArray.Add(MicBypassEQ9)
        BypassArray.Add(MicBypassEQ10)
        BypassArray.Add(MicBypassEQ11)
        BypassArray.Add(MicBypassEQ12)
        BypassArray.Add(MicBypassEQ13)
        BypassArray.Add(MicBypassEQ14)
        BypassArray.Add(MicBypassEQ15)

        BypassArray.Add(EffectBypassEQ1)
        BypassArray.Add(EffectBypassEQ2)
        BypassArray.Add(EffectBypassEQ3)

        BypassArray.Add(MainBypassEQ1)
        BypassArray.Add(MainBypassEQ2)
        BypassArray.Add(MainBypassEQ3)
        BypassArray.Add(MainBypassEQ4)
        BypassArray.Add(MainBypassEQ5)
        BypassArray.Add(MainBypassEQ6)
        BypassArray.Add(MainBypassEQ7)

        BypassArray.Add(CenBypassEQ1)
        BypassArray.Add(CenBypassEQ2)
        BypassArray.Add(CenBypassEQ3)
        BypassArray.Add(CenBypassEQ4)
        BypassArray.Add(CenBypassEQ5)
        BypassArray.Add(CenBypassEQ6)
        BypassArray.Add(CenBypassEQ7)

        BypassArray.Add(SubBypassEQ1)
        BypassArray.Add(SubBypassEQ2)
        BypassArray.Add(SubBypassEQ3)
        BypassArray.Add(SubBypassEQ4)
        BypassArray.Add(SubBypassEQ5)

        BypassArray.Add(SurBypassEQ1)
        BypassArray.Add(SurBypassEQ2)
        BypassArray.Add(SurBypassEQ3)
        BypassArray.Add(SurBypassEQ4)
        BypassArray.Add(SurBypassEQ5)
        BypassArray.Add(SurBypassEQ6)
        BypassArray.Add(SurBypassEQ7)

        BypassArray.Add(Mic2BypassEQ1)
        BypassArray.Add(Mic2BypassEQ2)
        BypassArray.Add(Mic2BypassEQ3)
        BypassArray.Add(Mic2BypassEQ4)
        BypassArray.Add(Mic2BypassEQ5)
        BypassArray.Add(Mic2BypassEQ6)
        BypassArray.Add(Mic2BypassEQ7)
        BypassArray.Add(Mic2BypassEQ8)
        BypassArray.Add(Mic2BypassEQ9)
        BypassArray.Add(Mic2BypassEQ10)
        BypassArray.Add(Mic2BypassEQ11)
        BypassArray.Add(Mic2BypassEQ12)
        BypassArray.Add(Mic2BypassEQ13)
        BypassArray.Add(Mic2BypassEQ14)
        BypassArray.Add(Mic2BypassEQ15)

        BypassArray.Add(RevBypassEQ1)
        BypassArray.Add(RevBypassEQ2)
        BypassArray.Add(RevBypassEQ3)

        BypassArray.Add(RecBypassEQ1)
        BypassArray.Add(RecBypassEQ2)
        BypassArray.Add(RecBypassEQ3)

        Dim j As Integer

        ' Each check box is configured only after the whole list is built, so j is its position
        ' across all groups.
        For j = 0 To (BypassArray.Count - 1)

            Dim EQ_BypassItem As CheckBox
            EQ_BypassItem = CType(BypassArray.Item(j), CheckBox)

            ' Within a band's block of five tab stops, the frequency spinner is at offset 0, gain
            ' at 1, Q at 2 and bypass at 4. Tabbing therefore walks one band's controls before
            ' moving on to the next band.
            EQ_BypassItem.TabIndex = j * 5 + 4
            AddHandler EQ_BypassItem.CheckedChanged, AddressOf EQBypass_Changed
            AddHandler EQ_BypassItem.KeyPress, AddressOf EQBypass_KeyPress
            AddHandler EQ_BypassItem.GotFocus, AddressOf EQ_GetFocus
            AddHandler EQ_BypassItem.LostFocus, AddressOf EQ_LostFocus

            ' Tag becomes the band number inside its group by subtracting the group's starting
            ' index. For example, j = 40 falls in the Sub range 39–43, so Tag = 1. The Rec check
            ' boxes at j = 69–71 get tags 0–2.
            If (j < 7) Then
                EQ_BypassItem.Tag = j
            ElseIf (j < 22) Then
                EQ_BypassItem.Tag = j - 7
            ElseIf (j < 25) Then
                EQ_BypassItem.Tag = j - 22
            ElseIf (j < 32) Then
                EQ_BypassItem.Tag = j - 25
            ElseIf (j < 39) Then
                EQ_BypassItem.Tag = j - 32
            ElseIf (j < 44) Then
                EQ_BypassItem.Tag = j - 39
            ElseIf (j < 51) Then
                EQ_BypassItem.Tag = j - 44
            ElseIf (j < 66) Then
                EQ_BypassItem.Tag = j - 51
            ElseIf (j < 69) Then
                EQ_BypassItem.Tag = j - 66
            Else
                EQ_BypassItem.Tag = j - 69
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds FreqArray in the same group order and fills each frequency spinner with a list of
    ''' frequencies taken from FreqTable.
    ''' </summary>
    Public Sub InitFreqArray()

        FreqArray.Add(MusicFreqEQ1)
        FreqArray.Add(MusicFreqEQ2)
        FreqArray.Add(MusicFreqEQ3)
        FreqArray.Add(MusicFreqEQ4)
        FreqArray.Add(MusicFreqEQ5)
        FreqArray.Add(MusicFreqEQ6)
        FreqArray.Add(MusicFreqEQ7)

        FreqArray.Add(MicFreqEQ1)
        FreqArray.Add(MicFreqEQ2)
        FreqArray.Add(MicFreqEQ3)
        FreqArray.Add(MicFreqEQ4)
        FreqArray.Add(MicFreqEQ5)
        FreqArray.Add(MicFreqEQ6)
        FreqArray.Add(MicFreqEQ7)
        FreqArray.Add(MicFreqEQ8)
        FreqArray.Add(MicFreqEQ9)
        FreqArray.Add(MicFreqEQ10)
        FreqArray.Add(MicFreqEQ11)
        FreqArray.Add(MicFreqEQ12)
        FreqArray.Add(MicFreqEQ13)
        FreqArray.Add(MicFreqEQ14)
        FreqArray.Add(MicFreqEQ15)

        FreqArray.Add(EffectFreqEQ1)
        FreqArray.Add(EffectFreqEQ2)
        FreqArray.Add(EffectFreqEQ3)

        FreqArray.Add(MainFreqEQ1)
        FreqArray.Add(MainFreqEQ2)
        FreqArray.Add(MainFreqEQ3)
        FreqArray.Add(MainFreqEQ4)
        FreqArray.Add(MainFreqEQ5)
        FreqArray.Add(MainFreqEQ6)
        FreqArray.Add(MainFreqEQ7)

        FreqArray.Add(CenFreqEQ1)
        FreqArray.Add(CenFreqEQ2)
        FreqArray.Add(CenFreqEQ3)
        FreqArray.Add(CenFreqEQ4)
        FreqArray.Add(CenFreqEQ5)
        FreqArray.Add(CenFreqEQ6)
        FreqArray.Add(CenFreqEQ7)

        FreqArray.Add(SubFreqEQ1)
        FreqArray.Add(SubFreqEQ2)
        FreqArray.Add(SubFreqEQ3)
        FreqArray.Add(SubFreqEQ4)
        FreqArray.Add(SubFreqEQ5)

        FreqArray.Add(SurFreqEQ1)
        FreqArray.Add(SurFreqEQ2)
        FreqArray.Add(SurFreqEQ3)
        FreqArray.Add(SurFreqEQ4)
        FreqArray.Add(SurFreqEQ5)
        FreqArray.Add(SurFreqEQ6)
        FreqArray.Add(SurFreqEQ7)

        FreqArray.Add(Mic2FreqEQ1)
        FreqArray.Add(Mic2FreqEQ2)
        FreqArray.Add(Mic2FreqEQ3)
        FreqArray.Add(Mic2FreqEQ4)
        FreqArray.Add(Mic2FreqEQ5)
        FreqArray.Add(Mic2FreqEQ6)
        FreqArray.Add(Mic2FreqEQ7)
        FreqArray.Add(Mic2FreqEQ8)
        FreqArray.Add(Mic2FreqEQ9)
        FreqArray.Add(Mic2FreqEQ10)
        FreqArray.Add(Mic2FreqEQ11)
        FreqArray.Add(Mic2FreqEQ12)
        FreqArray.Add(Mic2FreqEQ13)
        FreqArray.Add(Mic2FreqEQ14)
        FreqArray.Add(Mic2FreqEQ15)

        FreqArray.Add(RevFreqEQ1)
        FreqArray.Add(RevFreqEQ2)
        FreqArray.Add(RevFreqEQ3)

        FreqArray.Add(RecFreqEQ1)
        FreqArray.Add(RecFreqEQ2)
        FreqArray.Add(RecFreqEQ3)
        ' RevFreqEQ3 is added a second time at position 72, after the three Rec controls.
        FreqArray.Add(RevFreqEQ3)

        Dim i, j As Integer

        ' The bound Count - 2 stops at index 71, so the extra entry at position 72 is never
        ' configured, and RevFreqEQ3 is filled only once, at index 68.
        For j = 0 To (FreqArray.Count - 2)

            Dim EQ_FreqItem As DomainUpDown
            EQ_FreqItem = CType(FreqArray.Item(j), DomainUpDown)

            ' Inserts 362 entries, FreqTable(396) down to FreqTable(35). List index k shows
            ' FreqTable(396 - k), so index 0 is FreqTable(396) and index 361 is FreqTable(35).
            For i = 396 To 35 Step -1
                ' Values under 1000 are shown as whole hertz. Larger values are divided by 1000,
                ' so 1250 is shown as "1.25kHz" and 1000 as "1kHz".
                If (Me.FreqTable(i) < 1000) Then
                    EQ_FreqItem.Items.Insert(396 - i, FreqTable(i) & "Hz")
                Else : EQ_FreqItem.Items.Insert(396 - i, (FreqTable(i)) / 1000 & "kHz")
                End If

            Next

            ' The frequency spinner takes offset 0 in the band's five tab stops.
            EQ_FreqItem.TabIndex = j * 5
            EQ_FreqItem.TextAlign = HorizontalAlignment.Center

            ' Spreads the default frequencies of a group's bands over 360 list positions, starting
            ' at index 350 and stepping down as Tag grows. Tag * 360 / N is a floating-point
            ' division, and the result is rounded when it is stored in SelectedIndex. For a 7-band
            ' group, Tag 3 gives 350 - 154.29 = 195.71, stored as 196, and Tag 6 gives 41.43,
            ' stored as 41.
            If (j < 7) Then

                EQ_FreqItem.Tag = j
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 7)

            ElseIf (j < 22) Then
                EQ_FreqItem.Tag = j - 7
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 15)

            ElseIf (j < 25) Then
                EQ_FreqItem.Tag = j - 22
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 3)

            ElseIf (j < 32) Then
                EQ_FreqItem.Tag = j - 25
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 7)

            ElseIf (j < 39) Then
                EQ_FreqItem.Tag = j - 32
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 7)

            ElseIf (j < 44) Then
                EQ_FreqItem.Tag = j - 39
                ' The Sub group uses a 120-position span instead of 360, so its five bands step
                ' down by 24: Tag 4 gives index 350 - 96 = 254.
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 120 / 5)

            ElseIf (j < 51) Then
                EQ_FreqItem.Tag = j - 44
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 7)

            ElseIf (j < 66) Then
                EQ_FreqItem.Tag = j - 51
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 15)

            ElseIf (j < 69) Then
                EQ_FreqItem.Tag = j - 66
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 3)


            Else
                EQ_FreqItem.Tag = j - 69
                EQ_FreqItem.SelectedIndex = 350 - (EQ_FreqItem.Tag * 360 / 3)

            End If

            ' The handlers are attached after SelectedIndex has been set, so setting the defaults
            ' does not call EQ_Changed.
            AddHandler EQ_FreqItem.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler EQ_FreqItem.KeyPress, AddressOf EQFreq_KeyPress
            AddHandler EQ_FreqItem.GotFocus, AddressOf EQ_GetFocus
            AddHandler EQ_FreqItem.LostFocus, AddressOf EQ_LostFocus


            ' The tooltip says the value can be entered from the keyboard with Enter, with the up
            ' and down keys, or with the mouse wheel.
            HelpTool.SetToolTip(EQ_FreqItem, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")

            ' Each Insert lands ahead of any item that was already in the spinner. One such item
            ' would therefore end up at index 362, and this line drops it so that only the 362
            ' frequencies remain.
            If EQ_FreqItem.Items.Count = 363 Then EQ_FreqItem.Items.RemoveAt(362)

        Next


    End Sub

    ''' <summary>
    ''' Builds GainArray with 72 gain spinners in the shared group order. Each spinner gets the same
    ''' dB scale and a default of 0 dB.
    ''' </summary>
    Public Sub InitGainArray()
        GainArray.Add(MusicGainEQ1)
        GainArray.Add(MusicGainEQ2)
        GainArray.Add(MusicGainEQ3)
        GainArray.Add(MusicGainEQ4)
        GainArray.Add(MusicGainEQ5)
        GainArray.Add(MusicGainEQ6)
        GainArray.Add(MusicGainEQ7)

        GainArray.Add(MicGainEQ1)
        GainArray.Add(MicGainEQ2)
        GainArray.Add(MicGainEQ3)
        GainArray.Add(MicGainEQ4)
        GainArray.Add(MicGainEQ5)
        GainArray.Add(MicGainEQ6)
        GainArray.Add(MicGainEQ7)
        GainArray.Add(MicGainEQ8)
        GainArray.Add(MicGainEQ9)
        GainArray.Add(MicGainEQ10)
        GainArray.Add(MicGainEQ11)
        GainArray.Add(MicGainEQ12)
        GainArray.Add(MicGainEQ13)
        GainArray.Add(MicGainEQ14)
        GainArray.Add(MicGainEQ15)

        GainArray.Add(EffectGainEQ1)
        GainArray.Add(EffectGainEQ2)
        GainArray.Add(EffectGainEQ3)

        GainArray.Add(MainGainEQ1)
        GainArray.Add(MainGainEQ2)
        GainArray.Add(MainGainEQ3)
        GainArray.Add(MainGainEQ4)
        GainArray.Add(MainGainEQ5)
        GainArray.Add(MainGainEQ6)
        GainArray.Add(MainGainEQ7)

        GainArray.Add(CenGainEQ1)
        GainArray.Add(CenGainEQ2)
        GainArray.Add(CenGainEQ3)
        GainArray.Add(CenGainEQ4)
        GainArray.Add(CenGainEQ5)
        GainArray.Add(CenGainEQ6)
        GainArray.Add(CenGainEQ7)

        GainArray.Add(SubGainEQ1)
        GainArray.Add(SubGainEQ2)
        GainArray.Add(SubGainEQ3)
        GainArray.Add(SubGainEQ4)
        GainArray.Add(SubGainEQ5)

        GainArray.Add(SurGainEQ1)
        GainArray.Add(SurGainEQ2)
        GainArray.Add(SurGainEQ3)
        GainArray.Add(SurGainEQ4)
        GainArray.Add(SurGainEQ5)
        GainArray.Add(SurGainEQ6)
        GainArray.Add(SurGainEQ7)

        GainArray.Add(Mic2GainEQ1)
        GainArray.Add(Mic2GainEQ2)
        GainArray.Add(Mic2GainEQ3)
        GainArray.Add(Mic2GainEQ4)
        GainArray.Add(Mic2GainEQ5)
        GainArray.Add(Mic2GainEQ6)
        GainArray.Add(Mic2GainEQ7)
        GainArray.Add(Mic2GainEQ8)
        GainArray.Add(Mic2GainEQ9)
        GainArray.Add(Mic2GainEQ10)
        GainArray.Add(Mic2GainEQ11)
        GainArray.Add(Mic2GainEQ12)
        GainArray.Add(Mic2GainEQ13)
        GainArray.Add(Mic2GainEQ14)
        GainArray.Add(Mic2GainEQ15)

        GainArray.Add(RevGainEQ1)
        GainArray.Add(RevGainEQ2)
        GainArray.Add(RevGainEQ3)

        GainArray.Add(RecGainEQ1)
        GainArray.Add(RecGainEQ2)
        GainArray.Add(RecGainEQ3)

        Dim i, j As Integer

        For j = 0 To (GainArray.Count - 1)

            Dim EQ_GainItem As DomainUpDown
            EQ_GainItem = CType(GainArray.Item(j), DomainUpDown)

            ' 初始化EQ_Gain
            For i = 180 To 0 Step -1
                ' Gives 181 entries in 0.2 dB steps, formatted to one decimal. Index 0 is i = 180,
                ' shown as "12.0dB", and index 180 is i = 0, shown as "-24.0dB". List index k
                ' shows 12 - 0.2*k dB.
                EQ_GainItem.Items.Insert(180 - i, String.Format("{0:0.0}", ((i * 0.2 - 24))) & "dB")
            Next

            ' Index 60 corresponds to i = 120, and 120 * 0.2 - 24 = 0, so every band starts at
            ' "0.0dB".
            EQ_GainItem.SelectedIndex = 60

            ' The gain spinner takes offset 1 in the band's five tab stops.
            EQ_GainItem.TabIndex = j * 5 + 1
            EQ_GainItem.TextAlign = HorizontalAlignment.Center

            ' Attached after the default index is set, so the default does not trigger EQ_Changed.
            AddHandler EQ_GainItem.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler EQ_GainItem.KeyPress, AddressOf EQGain_KeyPress
            AddHandler EQ_GainItem.GotFocus, AddressOf EQ_GetFocus
            AddHandler EQ_GainItem.LostFocus, AddressOf EQ_LostFocus

            HelpTool.SetToolTip(EQ_GainItem, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")


            ' Same group-relative Tag mapping as the bypass check boxes. For example, j = 52 is
            ' Mic2 band 1.
            If (j < 7) Then
                EQ_GainItem.Tag = j
            ElseIf (j < 22) Then
                EQ_GainItem.Tag = j - 7
            ElseIf (j < 25) Then
                EQ_GainItem.Tag = j - 22
            ElseIf (j < 32) Then
                EQ_GainItem.Tag = j - 25
            ElseIf (j < 39) Then
                EQ_GainItem.Tag = j - 32
            ElseIf (j < 44) Then
                EQ_GainItem.Tag = j - 39
            ElseIf (j < 51) Then
                EQ_GainItem.Tag = j - 44
            ElseIf (j < 66) Then
                EQ_GainItem.Tag = j - 51
            ElseIf (j < 69) Then
                EQ_GainItem.Tag = j - 66
            Else
                EQ_GainItem.Tag = j - 69
            End If

        Next


    End Sub

    ''' <summary>
    ''' Builds QArray with 72 Q spinners in the shared group order. Each spinner is filled from
    ''' EQ_QTab and set to a default entry.
    ''' </summary>
    Public Sub InitEQ_QArray()

        QArray.Add(MusicQEQ1)
        QArray.Add(MusicQEQ2)
        QArray.Add(MusicQEQ3)
        QArray.Add(MusicQEQ4)
        QArray.Add(MusicQEQ5)
        QArray.Add(MusicQEQ6)
        QArray.Add(MusicQEQ7)

        QArray.Add(MicQEQ1)
        QArray.Add(MicQEQ2)
        QArray.Add(MicQEQ3)
        QArray.Add(MicQEQ4)
        QArray.Add(MicQEQ5)
        QArray.Add(MicQEQ6)
        QArray.Add(MicQEQ7)
        QArray.Add(MicQEQ8)
        QArray.Add(MicQEQ9)
        QArray.Add(MicQEQ10)
        QArray.Add(MicQEQ11)
        QArray.Add(MicQEQ12)
        QArray.Add(MicQEQ13)
        QArray.Add(MicQEQ14)
        QArray.Add(MicQEQ15)

        QArray.Add(EffectQEQ1)
        QArray.Add(EffectQEQ2)
        QArray.Add(EffectQEQ3)

        QArray.Add(MainQEQ1)
        QArray.Add(MainQEQ2)
        QArray.Add(MainQEQ3)
        QArray.Add(MainQEQ4)
        QArray.Add(MainQEQ5)
        QArray.Add(MainQEQ6)
        QArray.Add(MainQEQ7)

        QArray.Add(CenQEQ1)
        QArray.Add(CenQEQ2)
        QArray.Add(CenQEQ3)
        QArray.Add(CenQEQ4)
        QArray.Add(CenQEQ5)
        QArray.Add(CenQEQ6)
        QArray.Add(CenQEQ7)

        QArray.Add(SubQEQ1)
        QArray.Add(SubQEQ2)
        QArray.Add(SubQEQ3)
        QArray.Add(SubQEQ4)
        QArray.Add(SubQEQ5)

        QArray.Add(SurQEQ1)
        QArray.Add(SurQEQ2)
        QArray.Add(SurQEQ3)
        QArray.Add(SurQEQ4)
        QArray.Add(SurQEQ5)
        QArray.Add(SurQEQ6)
        QArray.Add(SurQEQ7)

        QArray.Add(Mic2QEQ1)
        QArray.Add(Mic2QEQ2)
        QArray.Add(Mic2QEQ3)
        QArray.Add(Mic2QEQ4)
        QArray.Add(Mic2QEQ5)
        QArray.Add(Mic2QEQ6)
        QArray.Add(Mic2QEQ7)
        QArray.Add(Mic2QEQ8)
        QArray.Add(Mic2QEQ9)
        QArray.Add(Mic2QEQ10)
        QArray.Add(Mic2QEQ11)
        QArray.Add(Mic2QEQ12)
        QArray.Add(Mic2QEQ13)
        QArray.Add(Mic2QEQ14)
        QArray.Add(Mic2QEQ15)

        QArray.Add(RevQEQ1)
        QArray.Add(RevQEQ2)
        QArray.Add(RevQEQ3)

        QArray.Add(RecQEQ1)
        QArray.Add(RecQEQ2)
        QArray.Add(RecQEQ3)

        Dim i, j As Integer
        For j = 0 To (QArray.Count - 1)

            Dim EQ_QItem As DomainUpDown
            EQ_QItem = CType(QArray.Item(j), DomainUpDown)

            ' This Tag is temporary and is replaced by the group-relative number further down, so
            ' only the later value reaches the handlers.
            EQ_QItem.Tag = j

            ' Fills the spinner with EQ_QTab in reverse order. List index k shows EQ_QTab(Length -
            ' 1 - k), so the last table entry appears first.
            For i = (EQ_QTab.Length - 1) To 0 Step -1
                EQ_QItem.Items.Insert(EQ_QTab.Length - 1 - i, EQ_QTab(i))
            Next

            ' Selects EQ_QTab(Length - 91) as the default. This requires EQ_QTab to hold at least
            ' 91 entries. The index is set before the handlers are attached, so EQ_Changed is not
            ' called for it.
            EQ_QItem.SelectedIndex = 90

            ' The Q spinner takes offset 2 in the band's five tab stops.
            EQ_QItem.TabIndex = j * 5 + 2
            EQ_QItem.TextAlign = HorizontalAlignment.Center

            AddHandler EQ_QItem.SelectedItemChanged, AddressOf EQ_Changed
            AddHandler EQ_QItem.KeyPress, AddressOf EQQ_KeyPress
            AddHandler EQ_QItem.GotFocus, AddressOf EQ_GetFocus
            AddHandler EQ_QItem.LostFocus, AddressOf EQ_LostFocus

            HelpTool.SetToolTip(EQ_QItem, "可用键盘回车输入；也可用键盘上下键；也可用鼠标滚轴")


            ' Replaces the temporary Tag with the band number inside the group, using the same
            ' boundaries as the other three lists.
            If (j < 7) Then
                EQ_QItem.Tag = j
            ElseIf (j < 22) Then
                EQ_QItem.Tag = j - 7
            ElseIf (j < 25) Then
                EQ_QItem.Tag = j - 22
            ElseIf (j < 32) Then
                EQ_QItem.Tag = j - 25
            ElseIf (j < 39) Then
                EQ_QItem.Tag = j - 32
            ElseIf (j < 44) Then
                EQ_QItem.Tag = j - 39
            ElseIf (j < 51) Then
                EQ_QItem.Tag = j - 44
            ElseIf (j < 66) Then
                EQ_QItem.Tag = j - 51
            ElseIf (j < 69) Then
                EQ_QItem.Tag = j - 66
            Else
                EQ_QItem.Tag = j - 69
            End If

        Next


    End Sub

End Class
