' Declares part of a partial Windows Forms class that holds control fields: labels, DomainUpDown
' spinners and check boxes grouped by numbered mic equalizer band, buttons, group boxes, tab
' pages, a list view, a panel and PowerPacks line shapes. Each field is Friend WithEvents, so
' other parts of the same class can attach handlers with Handles clauses, and code in the same
' assembly can reach the controls directly. Declaring a field creates no control; each one stays
' Nothing until something assigns it.
Partial Public Class C8PROForm
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    ''' <summary>
    ''' DomainUpDown picks from a list of strings, so a gain value read here is the text of the
    ''' selected item, not a number, and any code that reads it must convert it.
    ''' </summary>
    Friend WithEvents MicGainEQ7 As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' Bypass check boxes carry their state in Checked; because they are WithEvents, a
    ''' CheckedChanged handler can be bound to each one with Handles.
    ''' </summary>
    Friend WithEvents MicBypassEQ15 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ14 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ13 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ12 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ11 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ10 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ9 As System.Windows.Forms.CheckBox
    Friend WithEvents MicBypassEQ8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    ''' <summary>
    ''' Frequency, Q and gain spinners are declared out of band order, and field order has no effect
    ''' at run time, so a control belongs to a band only through the number in its name.
    ''' </summary>
    Friend WithEvents MicFreqEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicFreqEQ9 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicFreqEQ15 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicFreqEQ14 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicFreqEQ12 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicFreqEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicFreqEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ8 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicFreqEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ13 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ11 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicQEQ9 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ10 As System.Windows.Forms.DomainUpDown
    Friend WithEvents MicGainEQ9 As System.Windows.Forms.DomainUpDown
    ''' <summary>
    ''' WithEvents lets a handler declared with Handles FirEQReset.Click run when this button is
    ''' pressed, without wiring it by AddHandler.
    ''' </summary>
    Friend WithEvents FirEQReset As System.Windows.Forms.Button
    ''' <summary>
    ''' A TabPage only shows controls that have been added to its Controls collection.
    ''' </summary>
    Friend WithEvents SysControl As System.Windows.Forms.TabPage
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ChangeL6PresetGrp As System.Windows.Forms.GroupBox
    Friend WithEvents SavePreset As System.Windows.Forms.Button
    Friend WithEvents RecallPreset As System.Windows.Forms.Button
    Friend WithEvents PcPresetGrp As System.Windows.Forms.GroupBox
    Friend WithEvents VolSetGrp As System.Windows.Forms.GroupBox
    Friend WithEvents FlowPic As System.Windows.Forms.TabPage
    ''' <summary>
    ''' ListView columns come from the ColumnHeader fields below and are shown only in Details view.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveParaToPC As System.Windows.Forms.Button
    Friend WithEvents StartAtPreset As System.Windows.Forms.Button
    Friend WithEvents Label215 As System.Windows.Forms.Label
    Friend WithEvents Label263 As System.Windows.Forms.Label
    Friend WithEvents Label250 As System.Windows.Forms.Label
    ''' <summary>
    ''' Visual Basic allows identifiers in any Unicode letters, so this name is referenced exactly
    ''' as written.
    ''' </summary>
    Friend WithEvents 低音输出 As System.Windows.Forms.Label
    Friend WithEvents Label238 As System.Windows.Forms.Label
    ''' <summary>
    ''' LineShape objects are drawn only when they are parented to a ShapeContainer such as this
    ''' one, which paints them over its host control.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape15 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape13 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape12 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape11 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape10 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape9 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape8 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label246 As System.Windows.Forms.Label
    Friend WithEvents LineShape17 As Microsoft.VisualBasic.PowerPacks.LineShape
    ''' <summary>
    ''' A Panel is a plain container; its child controls move and hide together with it.
    ''' </summary>
    Friend WithEvents Music2 As System.Windows.Forms.Panel
    Friend WithEvents LineShape14 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape

End Class
