Partial Public Class C6PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The OvalShape and LineShape fields come from the Visual Basic PowerPacks library, which
    ''' draws shapes on a shape container rather than as ordinary controls. Declaring them
    ''' WithEvents lets methods with Handles clauses receive their events.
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
    ''' Each of the four Rec...Lable text boxes shares a name stem (Echo, Music, Rev, Mic) with one
    ''' of the Rec...Trabar track bars below. The names are used as they stand, so a rename must
    ''' update every reference to them.
    ''' </summary>
    Friend WithEvents RecEchoVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RecMusicVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RecRevVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RecMicVolLable As System.Windows.Forms.TextBox
    Friend WithEvents Label310 As System.Windows.Forms.Label
    Friend WithEvents Label309 As System.Windows.Forms.Label
    Friend WithEvents Label299 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each Rec...VolPhase button also shares its stem with one track bar and one text box. This
    ''' gives four matching sets of button, track bar and text box.
    ''' </summary>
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
    ''' <summary>
    ''' RecBypassEQ and RecResetEQ are buttons without a band number. RecBypassEQ1 to RecBypassEQ3
    ''' below are check boxes, one for each numbered band.
    ''' </summary>
    Friend WithEvents RecBypassEQ As System.Windows.Forms.Button
    Friend WithEvents RecResetEQ As System.Windows.Forms.Button
    Friend WithEvents RecBypassEQ3 As System.Windows.Forms.CheckBox
    Friend WithEvents RecBypassEQ2 As System.Windows.Forms.CheckBox
    Friend WithEvents RecBypassEQ1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label288 As System.Windows.Forms.Label
    Friend WithEvents Label289 As System.Windows.Forms.Label
    Friend WithEvents Label290 As System.Windows.Forms.Label
    Friend WithEvents Label291 As System.Windows.Forms.Label
    ''' <summary>
    ''' The DomainUpDown fields form a grid of four settings (Freq, Type, Gain and Q) for each of
    ''' bands 1 to 3, twelve in all. They are declared out of order, so code that walks the bands
    ''' must pair them by number suffix rather than by declaration position.
    ''' </summary>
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
    ''' RecHpfSlope is a ComboBox while RecHpf is a DomainUpDown. The first is read from a combo
    ''' selection and the second from an up-down item.
    ''' </summary>
    Friend WithEvents RecHpfSlope As System.Windows.Forms.ComboBox
    Friend WithEvents Label304 As System.Windows.Forms.Label
    Friend WithEvents RecHpf As System.Windows.Forms.DomainUpDown
    Friend WithEvents RecTrab As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' MusicInput3 is a radio button, so it is mutually exclusive only with other radio buttons in
    ''' the same container.
    ''' </summary>
    Friend WithEvents MusicInput3 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Routes global hotkeys to the main volume sliders. For WM_HOTKEY, WParam carries the id the
    ''' hotkey was registered with, so ids 0 to 4 here must match the ids used at registration.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Messages other than the hotkey message skip every slider check and go straight to the
        ' base call below.
        If m.Msg = WM_HOTKEY Then
            ' Ids 0, 1 and 2 focus the music, mic and effect sliders on every page.
            If m.WParam = CType(0, IntPtr) Then
                Call Me.MusicVolTrack.Focus()
            ElseIf m.WParam = CType(1, IntPtr) Then
                Call Me.MicVolTrack.Focus()
            ElseIf m.WParam = CType(2, IntPtr) Then
                Call Me.EffectVolTrack.Focus()
            ElseIf m.WParam = CType(3, IntPtr) And Me.PageIndex = 2 Then
                Call Me.EchoVolTrabar.Focus()
            ElseIf m.WParam = CType(4, IntPtr) And Me.PageIndex = 2 Then
                Call Me.EchoDirectVolTrabar.Focus()
            ElseIf m.WParam = CType(3, IntPtr) And Me.PageIndex = 8 Then
                Call Me.RevVolTrabar.Focus()
            ElseIf m.WParam = CType(4, IntPtr) And Me.PageIndex = 8 Then
                Call Me.RevDirectVolTrabar.Focus()
            End If
        End If
        ' Every message reaches the base class, hotkeys included, so default window handling is
        ' never skipped. Returning early here would drop the form's normal message processing.
        MyBase.WndProc(m)
    End Sub
End Class
