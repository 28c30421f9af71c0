' Declares, as Friend WithEvents fields, the Windows Forms controls of a form with two tab pages,
' Music and Mic1, held in the Table tab control. Each page carries equalizer controls: reset and
' bypass buttons, a picture box, and per-band spinners and check boxes. The Mic1 page adds two
' track bars, a combo box, and a group of spinners beside a second picture box. WithEvents lets
' methods attach to these controls with Handles clauses, and those handlers move to any new
' instance assigned to the field. Friend makes every control reachable from other code in the same
' assembly.
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A LineShape draws only while it sits in a ShapeContainer's Shapes collection, so
    ''' EchoLockLine depends on ShapeContainer1 being present on the form.
    ''' </summary>
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents EchoLockLine As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents MusicPic As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A DomainUpDown holds a list of text items, and its Text is a string, so any numeric setting
    ''' read from it must be parsed. Text typed outside the list is accepted unless ReadOnly is set.
    ''' </summary>
    Friend WithEvents SubQEQ2 As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' Controls on a TabPage that is not selected still exist and keep their values; they are only
    ''' hidden.
    ''' </summary>
    Friend WithEvents Table As System.Windows.Forms.TabControl
    Friend WithEvents Music As System.Windows.Forms.TabPage
    Friend WithEvents MusicGrp As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Both buttons act through their Click events, which fire only from the user or PerformClick,
    ''' not when other controls change.
    ''' </summary>
    Friend WithEvents MusicBypassEQ As System.Windows.Forms.Button
    Friend WithEvents MusicResetEQ As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The Fir spinners come in start-frequency, end-frequency and gain groups named High, MidHigh,
    ''' Midlow and Low. Each value is text from its own item list.
    ''' </summary>
    Friend WithEvents FirHighGain As System.Windows.Forms.DomainUpDown
    Friend WithEvents DomainUpDown14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirHighStartFreq As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirMidHighGain As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirMidHighEndFreq As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirMidHighStartFreq As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirMidlowGain As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirLowGain As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirMidlowEndfreq As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirLowEndfreq As System.Windows.Forms.DomainUpDown
    Friend WithEvents FirMidlowStartfreq As System.Windows.Forms.DomainUpDown
    Friend WithEvents DomainUpDown11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Check boxes raise CheckedChanged whether Checked is changed by the user or set from code, so
    ''' handlers run during programmatic resets too.
    ''' </summary>
    Friend WithEvents MusicBypassEQ7 As System.Windows.Forms.CheckBox
    Friend WithEvents MusicBypassEQ6 As System.Windows.Forms.CheckBox
    Friend WithEvents MusicBypassEQ5 As System.Windows.Forms.CheckBox
    Friend WithEvents MusicBypassEQ4 As System.Windows.Forms.CheckBox
    Friend WithEvents MusicBypassEQ3 As System.Windows.Forms.CheckBox
    Friend WithEvents MusicBypassEQ2 As System.Windows.Forms.CheckBox
    Friend WithEvents MusicBypassEQ1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label200 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Bands 1 to 7 each have four spinners (Type, Freq, Q, Gain) and one bypass check box; the
    ''' band number is the trailing digit, and declaration order does not follow band order.
    ''' </summary>
    Friend WithEvents MusicFreqEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicFreqEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicTypeEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicTypeEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicQEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicQEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicGainEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicGainEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicGainEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicFreqEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicTypeEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicFreqEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicQEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicTypeEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicFreqEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicQEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicTypeEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicFreqEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicQEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicTypeEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicFreqEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicQEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicGainEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicGainEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicTypeEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicQEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents MusicGainEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MusicGainEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic1 As System.Windows.Forms.TabPage
    Friend WithEvents MicGrp As System.Windows.Forms.GroupBox
    Friend WithEvents MicBypassEQ As System.Windows.Forms.Button
    Friend WithEvents MicResetEQ As System.Windows.Forms.Button
    Friend WithEvents MicPic As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox36 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' SelectedIndex is -1 while no item is chosen, so a reader must handle that case before
    ''' indexing.
    ''' </summary>
    Friend WithEvents FeedBack As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label220 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each TrackBar Value is an integer that must stay between Minimum and Maximum. Assigning a
    ''' value outside that range throws ArgumentOutOfRangeException rather than clamping.
    ''' </summary>
    Friend WithEvents MicHpfTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents MicBassTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents MicLimGrp As System.Windows.Forms.GroupBox
    Friend WithEvents MicLimiterPic As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label221 As System.Windows.Forms.Label
    ''' <summary>
    ''' The MicKnee, MicRatio, MicDecTime and MicAttTime spinners sit in the MicLimGrp group beside
    ''' MicLimiterPic.
    ''' </summary>
    Friend WithEvents MicKnee As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicRatio As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicDecTime As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicAttTime As System.Windows.Forms.DomainUpDown
    Friend WithEvents GroupBox38 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The Mic bypass check boxes follow the same trailing-digit band numbering as the Music ones.
    ''' </summary>
    Friend WithEvents MicBypassEQ7 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ6 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ5 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ4 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ3 As System.Windows.Forms.CheckBox
End Class
