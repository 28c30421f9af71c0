' Gives keyboard focus to one of seven volume track bars when a global hotkey message reaches the
' form. The hotkey identifier carried in WParam picks the control, and every message then
' continues to the standard form handler.
Partial Public Class C6Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents RecallAllPreset As System.Windows.Forms.Button
    Friend WithEvents SaveAllPresetToPc As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog_all As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Delete_Preset As System.Windows.Forms.Button
    Friend WithEvents 语言ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中文ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 英文ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Windows message number for WM_HOTKEY, whose wParam holds the identifier the hotkey was
    ''' registered with.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312

    Protected Overrides Sub WndProc(ByRef m As Message)
        If (m.Msg = WM_HOTKEY) Then
            ' Identifiers 0 through 6 map in order to the music, mic, effect, echo, echo direct,
            ' reverb and reverb direct controls; any other identifier changes no focus.
            If m.WParam = New IntPtr(0) Then
                MusicVolTrack.Focus()
            ElseIf m.WParam = New IntPtr(1) Then
                MicVolTrack.Focus()
            ElseIf m.WParam = New IntPtr(2) Then
                EffectVolTrack.Focus()
            ElseIf m.WParam = New IntPtr(3) Then
                EchoVolTrabar.Focus()
            ElseIf m.WParam = New IntPtr(4) Then
                EchoDirectVolTrabar.Focus()
            ElseIf m.WParam = New IntPtr(5) Then
                RevVolTrabar.Focus()
            ElseIf m.WParam = New IntPtr(6) Then
                RevDirectVolTrabar.Focus()
            End If
        End If
        ' Called for every message, hotkey or not, so normal window processing is never skipped.
        MyBase.WndProc(m)
    End Sub
End Class
