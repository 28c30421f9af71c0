Imports WindowsApplication1

''' <summary>C8PROForm as MainForm's C8PRO menu item opens it.</summary>
Public Class C8PROFormTests

    Friend Shared ReadOnly Property UnitAddress As String
        Get
            ' The environment variable wins when it is set; otherwise the loopback address is
            ' used.
            Return If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
        End Get
    End Property

    ''' <summary>Opens the form through MainForm's C8PRO效果器 item; the default instance is shown.</summary>
    Friend Shared Function Open() As C8PROForm
        ' This is written before the menu click, so the address is already in the settings when
        ' C8PROForm is created.
        WindowsApplication1.My.Settings("UnitAddress") = UnitAddress
        Dim main = WindowsApplication1.My.MyProject.Forms.MainForm
        main.Show()
        ' A panel left open by a failed test goes first.
        For Each child In main.MdiChildren
            child.Close()
        Next
        main.C8PRO效果器.PerformClick()
        Dim f = WindowsApplication1.My.MyProject.Forms.C8PROForm
        ' DoEvents runs the messages queued by the click before callers touch the form.
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub MenuItemOpensFormAndEveryTabDrawsItsGraph()
        Ui.Run(Sub()
                   Dim f = Open()
                   Assert.True(f.Visible)
                   Assert.Same(WindowsApplication1.My.MyProject.Forms.MainForm, f.MdiParent)
                   ' Each tab is selected in turn, with DoEvents after each one, so every page has
                   ' had its chance to draw before the ten pictures are checked together.
                   For Each page As TabPage In f.Table.TabPages
                       f.Table.SelectedTab = page
                       Application.DoEvents()
                   Next
                   Assert.Equal(10, f.PicArray.Count)
                   For Each pic As PictureBox In f.PicArray
                       Assert.NotNull(pic.Image)
                   Next
                   Assert.NotNull(f.MicLimiterPic.Image)
                   f.Close()
               End Sub)
    End Sub

End Class
