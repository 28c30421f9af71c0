' Declares the WithEvents controls for a mixer panel: PowerPacks line and oval shapes, group
' boxes, four volume trackbars with phase buttons and value text boxes, three EQ bands of
' DomainUpDown spinners with bypass check boxes, and a high-pass filter with a slope selector. It
' also overrides WndProc so that WM_HOTKEY messages move keyboard focus to a volume trackbar. The
' hotkey id and the current PageIndex together decide which trackbar gets focus.
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are declared WithEvents, handler methods can bind to them through
    ''' Handles clauses; the shapes come from the Visual Basic PowerPacks library, not Windows
    ''' Forms.
    ''' </summary>
    Friend WithEvents OvalShape23 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents LineShape36 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents OvalShape22 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents LineShape35 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents OvalShape21 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents OvalShape20 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents LineShape34 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape33 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each of the four names Echo, Music, Rev and Mic appears on one text box, one phase button
    ''' and one trackbar.
    ''' </summary>
    Friend WithEvents RecEchoVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RecMusicVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RecRevVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RecMicVolLable As System.Windows.Forms.TextBox
    Friend WithEvents Label310 As System.Windows.Forms.Label
    Friend WithEvents Label309 As System.Windows.Forms.Label
    Friend WithEvents Label299 As System.Windows.Forms.Label
    Friend WithEvents RecRevVolPhase As System.Windows.Forms.Button
    Friend WithEvents Label300 As System.Windows.Forms.Label
    Friend WithEvents RecEchoVolPhase As System.Windows.Forms.Button
    Friend WithEvents RecMicVolPhase As System.Windows.Forms.Button
    Friend WithEvents RecRevVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents RecMusicVolPhase As System.Windows.Forms.Button
    Friend WithEvents RecEchoVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents RecMicVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents RecMusicVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents Label303 As System.Windows.Forms.Label
    Friend WithEvents GroupBox46 As System.Windows.Forms.GroupBox
    Friend WithEvents RecBypassEQ As System.Windows.Forms.Button
    Friend WithEvents RecResetEQ As System.Windows.Forms.Button
    ''' <summary>
    ''' The bands are numbered 1 to 3, and each band has one bypass check box and the Type, Freq,
    ''' Gain and Q spinners that share its number.
    ''' </summary>
    Friend WithEvents RecBypassEQ3 As System.Windows.Forms.CheckBox
    Friend WithEvents RecBypassEQ2 As System.Windows.Forms.CheckBox
    Friend WithEvents RecBypassEQ1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label288 As System.Windows.Forms.Label
    Friend WithEvents Label289 As System.Windows.Forms.Label
    Friend WithEvents Label290 As System.Windows.Forms.Label
    Friend WithEvents Label291 As System.Windows.Forms.Label
    Friend WithEvents RecFreqEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecFreqEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecTypeEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecGainEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecFreqEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecQEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecQEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecTypeEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecTypeEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Label292 As System.Windows.Forms.Label
    Friend WithEvents Label293 As System.Windows.Forms.Label
    Friend WithEvents Label294 As System.Windows.Forms.Label
    Friend WithEvents Label295 As System.Windows.Forms.Label
    Friend WithEvents RecQEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Label296 As System.Windows.Forms.Label
    Friend WithEvents RecGainEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecGainEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecPic As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents RecText As System.Windows.Forms.TextBox
    Friend WithEvents Label297 As System.Windows.Forms.Label
    Friend WithEvents Label298 As System.Windows.Forms.Label
    ''' <summary>
    ''' RecHpfSlope pairs with the RecHpf spinner, and RecTrab is a separate trackbar.
    ''' </summary>
    Friend WithEvents RecHpfSlope As System.Windows.Forms.ComboBox
    Friend WithEvents Label304 As System.Windows.Forms.Label
    Friend WithEvents RecHpf As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecTrab As System.Windows.Forms.TrackBar
    Friend WithEvents MusicInput3 As System.Windows.Forms.RadioButton

''' <summary>
''' A hotkey press only moves focus to a trackbar; from there, the trackbar's own keyboard handling
''' changes its value.
''' </summary>
Protected Overrides Sub WndProc(ByRef m As Message)
    If m.Msg = WM_HOTKEY Then
        ' WParam holds the hotkey id, and ids 0, 1 and 2 focus the same trackbar whatever the
        ' current page.
        If m.WParam = New IntPtr(0) Then

            MusicVolTrack.Focus()

        ElseIf m.WParam = New IntPtr(1) Then

            MicVolTrack.Focus()

        ElseIf m.WParam = New IntPtr(2) Then

            EffectVolTrack.Focus()

        ElseIf m.WParam = New IntPtr(3) And PageIndex = 2 Then

            EchoVolTrabar.Focus()

        ElseIf m.WParam = New IntPtr(4) And PageIndex = 2 Then

            EchoDirectVolTrabar.Focus()

        ElseIf m.WParam = New IntPtr(3) And PageIndex = 8 Then

            RevVolTrabar.Focus()

        ElseIf m.WParam = New IntPtr(4) And PageIndex = 8 Then

            RevDirectVolTrabar.Focus()

        End If
    End If
    ' This runs for every message, hotkeys included, so the base form's default processing is
    ' never skipped.
    MyBase.WndProc(m)
End Sub
End Class
