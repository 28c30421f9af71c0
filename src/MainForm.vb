Public Class MainForm

    ''' <summary>
    ''' Shows one model form as the MDI child; the form shown before is closed first, so its timers
    ''' stop and its link is dropped.
    ''' </summary>
    Private Sub ShowModelForm(ByVal ModelForm As Form)
        For Each child As Form In Me.MdiChildren
            If child IsNot ModelForm Then child.Close()
        Next
        ModelForm.MdiParent = Me
        ModelForm.WindowState = FormWindowState.Maximized
        ModelForm.Show()
    End Sub

    ''' <summary>
    ''' Captions of the model form shown: 中文 (tag 0) leaves them as they are, 英文 (tag 1) gives
    ''' the English ones (each form's LangeugeChange).
    ''' </summary>
    Private Sub Language_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中文ToolStripMenuItem.Click, 英文ToolStripMenuItem.Click
        If Me.ActiveMdiChild IsNot Nothing Then CallByName(Me.ActiveMdiChild, "LangeugeChange", CallType.Method, CByte(sender.Tag))
    End Sub

    Private Sub C6PRO效果器_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C6PRO效果器.Click
        ShowModelForm(C6PROForm)
    End Sub

    Private Sub C8PRO效果器_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C8PRO效果器.Click
        ShowModelForm(C8PROForm)
    End Sub

    Private Sub C8效果器_Click(ByVal sender As Object, ByVal e As EventArgs) Handles C8效果器.Click
        ShowModelForm(C8Form)
    End Sub

    Private Sub C6效果器_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C6效果器.Click
        ShowModelForm(C6Form)
    End Sub

End Class
