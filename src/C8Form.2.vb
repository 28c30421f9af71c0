Partial Class C8Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods in this class attach to these controls through Handles clauses.
    ''' Assigning a new control to one of these fields moves those handlers onto the new object.
    ''' Each field is Friend, so other code in the same assembly can read or replace it.
    ''' </summary>
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DeleteDevicePreset As System.Windows.Forms.Button
    Friend WithEvents DeleteAllPreset As System.Windows.Forms.Button
    Friend WithEvents Label235 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label229 As System.Windows.Forms.Label
    ''' <summary>
    ''' LineShape comes from the Visual Basic Power Packs library, so the project must reference
    ''' that assembly for this form to build.
    ''' </summary>
    Friend WithEvents LineShape32 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label236 As System.Windows.Forms.Label
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label237 As System.Windows.Forms.Label
    Friend WithEvents Label239 As System.Windows.Forms.Label
    ''' <summary>
    ''' DomainUpDown steps through a list of strings, not numbers, so MusicHpf reports its setting
    ''' as the chosen item's text or its SelectedIndex. Any numeric value must be parsed or mapped
    ''' from that.
    ''' </summary>
    Friend WithEvents MusicHpf As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicHpfSlope As System.Windows.Forms.ComboBox
    Friend WithEvents Rev As System.Windows.Forms.TabPage
    Friend WithEvents RevGrp As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Label247 As System.Windows.Forms.Label
    Friend WithEvents Label248 As System.Windows.Forms.Label
    Friend WithEvents Label249 As System.Windows.Forms.Label
    Friend WithEvents Label251 As System.Windows.Forms.Label
    Friend WithEvents Label253 As System.Windows.Forms.Label
    Friend WithEvents Label254 As System.Windows.Forms.Label
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents Label259 As System.Windows.Forms.Label
    Friend WithEvents Label260 As System.Windows.Forms.Label
    Friend WithEvents Label261 As System.Windows.Forms.Label
    Friend WithEvents Label262 As System.Windows.Forms.Label
    Friend WithEvents Label264 As System.Windows.Forms.Label
    Friend WithEvents Label265 As System.Windows.Forms.Label
    Friend WithEvents Label266 As System.Windows.Forms.Label
    Friend WithEvents Label267 As System.Windows.Forms.Label
    Friend WithEvents Label268 As System.Windows.Forms.Label
    Friend WithEvents RevPic As System.Windows.Forms.PictureBox
    Friend WithEvents Label252 As System.Windows.Forms.Label
    ''' <summary>
    ''' The reverb equaliser controls come in sets numbered 1 to 3, each with one bypass CheckBox
    ''' and four DomainUpDown controls for frequency, type, gain and Q. They are declared out of
    ''' order, so code that walks the bands must pair them by number, not by position.
    ''' </summary>
    Friend WithEvents RevBypassEQ3 As System.Windows.Forms.CheckBox
    Friend WithEvents RevBypassEQ2 As System.Windows.Forms.CheckBox
    Friend WithEvents RevBypassEQ1 As System.Windows.Forms.CheckBox
    Friend WithEvents RevFreqEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevFreqEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevTypeEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevGainEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevFreqEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevQEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevQEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevTypeEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevTypeEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevQEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevGainEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevGainEQ2 As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' These two are TextBox controls, so unlike a Label their text can be edited and they can take
    ''' focus unless made read-only.
    ''' </summary>
    Friend WithEvents RevDirectVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RevVolLable As System.Windows.Forms.TextBox
    Friend WithEvents RevDirectVolPhase As System.Windows.Forms.Button
    Friend WithEvents RevVolPhase As System.Windows.Forms.Button
    Friend WithEvents RevTime As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevPreDelay As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevLpf As System.Windows.Forms.DomainUpDown
    Friend WithEvents RevHpf As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' These two sliders take focus from hotkeys 3 and 4 while PageIndex is 8.
    ''' </summary>
    Friend WithEvents RevDirectVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents RevVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents RevEQBypass As System.Windows.Forms.Button
    Friend WithEvents RevEQReset As System.Windows.Forms.Button
    Friend WithEvents Sur2 As System.Windows.Forms.Panel
    Friend WithEvents SurLb2 As System.Windows.Forms.Label
    Friend WithEvents Main2 As System.Windows.Forms.Panel
    Friend WithEvents MainLb2 As System.Windows.Forms.Label
    Friend WithEvents 串口联机 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is the port used to connect to the sound processor.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents PitchShiftLable As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' PitchShift, MicEffVol and Mic2EffVol are each declared next to a TextBox whose name adds
    ''' Lable, the same naming used for the reverb sliders. A TrackBar moves only in whole steps
    ''' between its Minimum and Maximum.
    ''' </summary>
    Friend WithEvents PitchShift As System.Windows.Forms.TrackBar
    Friend WithEvents MicEffVolLable As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents MicEffVol As System.Windows.Forms.TrackBar
    Friend WithEvents Mic2EffVolLable As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Mic2EffVol As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' Hotkey messages are caught here so the main level sliders can take focus from any control.
    ''' WParam holds the id the hotkey was registered under, so ids 0 to 4 must match that
    ''' registration.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Any other message skips this branch and goes straight to the base call at the end.
        ' WM_HOTKEY must hold the Windows hotkey message number for this test to fire.
        If m.Msg = WM_HOTKEY Then
            ' Ids 0 to 2 move focus whatever page is showing.
            If m.WParam = CType(0, IntPtr) Then
                ' Focus returns False and changes nothing when the slider cannot take focus, for
                ' example while it is hidden or disabled. The result is not checked, so in that
                ' case the key press has no visible effect.
                MusicVolTrack.Focus()
            ElseIf m.WParam = CType(1, IntPtr) Then
                MicVolTrack.Focus()
            ElseIf m.WParam = CType(2, IntPtr) Then
                EffectVolTrack.Focus()
            ElseIf m.WParam = CType(3, IntPtr) And PageIndex = 2 Then
                EchoVolTrabar.Focus()
            ElseIf m.WParam = CType(4, IntPtr) And PageIndex = 2 Then
                EchoDirectVolTrabar.Focus()
            ElseIf m.WParam = CType(3, IntPtr) And PageIndex = 8 Then
                RevVolTrabar.Focus()
            ElseIf m.WParam = CType(4, IntPtr) And PageIndex = 8 Then
                RevDirectVolTrabar.Focus()
            End If
        End If
        ' This runs for every message, hotkeys included. Without it the form would stop its
        ' default handling of painting, input and every other message.
        MyBase.WndProc(m)
    End Sub
End Class
