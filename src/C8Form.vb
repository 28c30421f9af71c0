' Declares the controls of a Windows Forms window as assembly-visible, event-bound fields. They
' cover main-channel gain, mute, delay and filter inputs, and a center-output tab that holds
' numbered EQ band inputs, a limiter group, volume sliders with phase buttons, and picture boxes.
' Each field is Nothing until a control is assigned to it, so using one before then throws a
' NullReferenceException. Because the fields are WithEvents, any Handles clause naming them
' follows the assignment: putting a new control into a field detaches its handlers from the old
' control and attaches them to the new one.
Partial Public Class C8Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label72 As System.Windows.Forms.Label
    ''' <summary>
    ''' DomainUpDown keeps its choices as an item collection of objects and reports the choice
    ''' through Text and SelectedIndex, so code reading these gain, delay and filter inputs gets a
    ''' string or an index that it must convert itself. SelectedIndex is -1 when no item is
    ''' selected.
    ''' </summary>
    Friend WithEvents MainGainEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MainGainEQ2 As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' A Button keeps no on/off state and only raises Click, so any muted or unmuted state must be
    ''' stored and shown by other code.
    ''' </summary>
    Friend WithEvents MainMuteR As System.Windows.Forms.Button
    Friend WithEvents MainMuteL As System.Windows.Forms.Button
    Friend WithEvents MainDelayR As System.Windows.Forms.DomainUpDown
    Friend WithEvents MainDelayL As System.Windows.Forms.DomainUpDown
    Friend WithEvents MainHpf As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' The group, picture box and inputs declared after this field are reachable in code at all
    ''' times, even while this tab is not the one shown.
    ''' </summary>
    Friend WithEvents CenOut As System.Windows.Forms.TabPage
    Friend WithEvents CenGrp As System.Windows.Forms.GroupBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents CenHpfSlope As System.Windows.Forms.ComboBox
    Friend WithEvents CenBypassEQ As System.Windows.Forms.Button
    Friend WithEvents CenResetEQ As System.Windows.Forms.Button
    Friend WithEvents CenPic As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents CenWorkMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    ''' <summary>
    ''' These phase buttons sit beside volume track bars of the same prefix. Pairing each button
    ''' with its slider relies only on matching names.
    ''' </summary>
    Friend WithEvents CenRevVolPhase As System.Windows.Forms.Button
    Friend WithEvents CenEchoVolPhase As System.Windows.Forms.Button
    Friend WithEvents CenMicVolPhase As System.Windows.Forms.Button
    Friend WithEvents CenMusicVolPhase As System.Windows.Forms.Button
    ''' <summary>
    ''' TrackBar.Value is an Integer held within Minimum to Maximum. Assigning a value outside that
    ''' range throws ArgumentOutOfRangeException, so stored settings should be clamped before they
    ''' are loaded into these sliders.
    ''' </summary>
    Friend WithEvents CenEchoVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents CenMicVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents CenMusicVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents CenRevVolTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents CenLimGrp As System.Windows.Forms.GroupBox
    Friend WithEvents CenLimiterPic As System.Windows.Forms.PictureBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    ''' <summary>
    ''' The limiter inputs are DomainUpDown controls like the EQ inputs. Their values arrive as item
    ''' text, not as numbers.
    ''' </summary>
    Friend WithEvents CenKneeGain As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenRatio As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenThrehold As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenDecayTime As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenAttTime As System.Windows.Forms.DomainUpDown
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' CheckedChanged fires when Checked is set from code as well as from a click, so bypass
    ''' handlers also run while settings are being loaded.
    ''' </summary>
    Friend WithEvents CenBypassEQ7 As System.Windows.Forms.CheckBox
    Friend WithEvents CenBypassEQ6 As System.Windows.Forms.CheckBox
    Friend WithEvents CenBypassEQ5 As System.Windows.Forms.CheckBox
    Friend WithEvents CenBypassEQ4 As System.Windows.Forms.CheckBox
    Friend WithEvents CenBypassEQ3 As System.Windows.Forms.CheckBox
    Friend WithEvents CenBypassEQ2 As System.Windows.Forms.CheckBox
    Friend WithEvents CenBypassEQ1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents CenEQ As System.Windows.Forms.Label
    ''' <summary>
    ''' The numeric suffix on the Freq, Type, Q and Gain fields marks the EQ band. Declaration order
    ''' is mixed, so match fields by suffix, not by position.
    ''' </summary>
    Friend WithEvents CenFreqEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenFreqEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenTypeEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenTypeEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenTypeEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenTypeEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenTypeEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenQEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenQEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenGainEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenGainEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenGainEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenFreqEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenFreqEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenQEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenFreqEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenQEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenFreqEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenQEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenFreqEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenQEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenGainEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenGainEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenTypeEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents CenTypeEQ2 As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' These labels have no behavior of their own. Only their Text and position matter.
    ''' </summary>
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
End Class
