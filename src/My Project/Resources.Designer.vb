Namespace My.Resources

    ''' <summary>
    ''' The program's own images, embedded in the assembly: mute and unmute are the images of the
    ''' music, mic and effect mute buttons.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private Function GetImage(ByVal name As String) As System.Drawing.Bitmap
            Using s As System.IO.Stream = GetType(Resources).Assembly.GetManifestResourceStream(name)
                Return New System.Drawing.Bitmap(s)
            End Using
        End Function

        Friend ReadOnly Property mute() As System.Drawing.Bitmap
            Get
                Return GetImage("mute.png")
            End Get
        End Property

        Friend ReadOnly Property unmute() As System.Drawing.Bitmap
            Get
                Return GetImage("unmute.png")
            End Get
        End Property
    End Module
End Namespace
