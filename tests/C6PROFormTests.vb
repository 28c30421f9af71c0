Imports WindowsApplication1

Public Class C6PROFormTests

    ''' <summary>Opens the C6PRO panel the way a user does: MainForm's 机型选择 → C6PRO效果器.</summary>
    Friend Shared Function OpenC6PRO() As C6PROForm
        WindowsApplication1.My.Settings("UnitAddress") = If(Environment.GetEnvironmentVariable("UNIT_ADDRESS"), "127.0.0.1")
        Dim main = WindowsApplication1.My.MyProject.Forms.MainForm
        main.Show()
        ' A panel left open by a failed test goes first.
        For Each child In main.MdiChildren
            child.Close()
        Next
        main.C6PRO效果器.PerformClick()
        Return WindowsApplication1.My.MyProject.Forms.C6PROForm
    End Function

    <Fact>
    Public Sub MenuItemOpensThePanelAndEachTabDrawsItsGraph()
        Ui.Run(Sub()
                   Dim f = OpenC6PRO()
                   Assert.True(f.Visible)
                   Assert.Same(WindowsApplication1.My.MyProject.Forms.MainForm, f.MdiParent)
                   Assert.Equal(12, f.Table.TabCount)
                   ' A block of the flow page opens its tab.
                   GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.EffectLb2, New Object() {EventArgs.Empty})
                   Assert.Same(f.Echo, f.Table.SelectedTab)
                   ' Mic1's page: its EQ graph and the limiter graph are drawn when the tab is shown.
                   f.Table.SelectedTab = f.Mic1
                   Assert.NotNull(f.MicPic.Image)
                   Assert.NotNull(f.MicLimiterPic.Image)
                   Dim before = f.MainPic.Image
                   f.Table.SelectedTab = f.MainOut
                   Assert.NotNull(f.MainPic.Image)
                   Assert.NotSame(before, f.MainPic.Image)
                   f.Close()
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

End Class
