Imports WindowsApplication1

''' <summary>C8Form as MainForm's C8 menu item opens it.</summary>
Public Class C8FormTests

    <Fact>
    Public Sub C8MenuItemOpensC8FormWithItsGraphs()
        Ui.Run(Sub()
                   ' The environment variable is used when it is set and the loopback address
                   ' otherwise; the setting is written before the menu click that creates C8Form.
                   WindowsApplication1.My.Settings("UnitAddress") = If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
                   Dim main = WindowsApplication1.My.MyProject.Forms.MainForm
                   main.Show()
                   main.C8效果器.PerformClick()
                   Dim c8 = WindowsApplication1.My.MyProject.Forms.C8Form
                   Assert.True(c8.Visible)
                   Assert.Same(main, c8.MdiParent)
                   ' Switching tabs redraws the new page's graph.
                   For pg = 1 To 9
                       ' Pages 1 to 9 are visited, and DoEvents lets the redraw caused by each
                       ' selection run before the images are read.
                       c8.Table.SelectedIndex = pg
                       Application.DoEvents()
                       For Each pic As PictureBox In c8.PicArray
                           ' Only pictures placed on the selected tab are checked, so a page
                           ' holding no PictureBox passes with no assertion.
                           If c8.Table.SelectedTab.Contains(pic) Then Assert.NotNull(pic.Image)
                       Next
                   Next
                   c8.Table.SelectedIndex = 1
                   Assert.NotNull(c8.MusicPic.Image)
                   c8.Close()
                   ' Closing a form opened with Show disposes it, which this assertion checks.
                   Assert.True(c8.IsDisposed)
               End Sub)
    End Sub

End Class
