Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets any Handles clause on these fields attach automatically. Assigning a new
    ''' control to a field moves its handlers to the new control, and assigning Nothing detaches
    ''' them, so replace a control only through its field.
    ''' </summary>
    Friend WithEvents Mic2BypassEQ10 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ9 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents Label191 As System.Windows.Forms.Label
    Friend WithEvents Label197 As System.Windows.Forms.Label
    Friend WithEvents Label198 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DomainUpDown holds its choices as Items and exposes the current one as Text, which is a
    ''' string. Numeric frequency, gain and Q values must be parsed from that text, and the text may
    ''' not match any item if the control is not read-only.
    ''' </summary>
    Friend WithEvents Mic2FreqEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ9 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ9 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ9 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ9 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2BypassEQ7 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ6 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ5 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ4 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ3 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ2 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2BypassEQ1 As System.Windows.Forms.CheckBox
    Friend WithEvents Mic2FreqEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ7 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ5 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ1 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2FreqEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ6 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ4 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2TypeEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2QEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ3 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2GainEQ2 As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2Pic As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Mic2BassLable and Mic2HpfLable are editable TextBoxes, not Labels, so their Text can differ
    ''' from the matching trackbar's position.
    ''' </summary>
    Friend WithEvents Mic2BassLable As System.Windows.Forms.TextBox
    Friend WithEvents Mic2HpfLable As System.Windows.Forms.TextBox
    Friend WithEvents FeedBack2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' TrackBar.Value is always an integer between Minimum and Maximum, so any fractional bass or
    ''' high-pass value has to be mapped from that integer.
    ''' </summary>
    Friend WithEvents Mic2HpfTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents Mic2BassTrabar As System.Windows.Forms.TrackBar
    Friend WithEvents Mic2LimiterPic As System.Windows.Forms.PictureBox
    Friend WithEvents Mic2Knee As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2Ratio As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2DecTime As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2Threshold As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2AttTime As System.Windows.Forms.DomainUpDown
    Friend WithEvents Mic2ResetEQ As System.Windows.Forms.Button
    ''' <summary>
    ''' Mic2BypassEQ is a single Button, separate from the per-band Mic2BypassEQn CheckBoxes.
    ''' Clicking it does not change their Checked state unless a handler does so.
    ''' </summary>
    Friend WithEvents Mic2BypassEQ As System.Windows.Forms.Button
    Friend WithEvents RecallAllPreset As System.Windows.Forms.Button
    Friend WithEvents SaveAllPresetToPc As System.Windows.Forms.Button
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
End Class
