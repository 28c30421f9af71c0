''' <summary>
''' The window a channel's "EQ" label opens. Nothing is handed to it; it opens and closes.
''' </summary>
Public Class Form2
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "EQ"
        Me.ClientSize = New System.Drawing.Size(300, 200)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

End Class
