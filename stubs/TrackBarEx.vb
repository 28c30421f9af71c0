' Stand-in for the CSharpWin.TrackBarEx control (the fine-adjust bar), which cannot be had here.
' A plain TrackBar does the work: Value, Minimum, Maximum, TickFrequency and ValueChanged.
Namespace CSharpWin
    Public Class TrackBarEx
        Inherits System.Windows.Forms.TrackBar
    End Class
End Namespace
