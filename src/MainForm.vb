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

    Private Sub C6效果器_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C6效果器.Click
        ShowModelForm(C6Form)
    End Sub

End Class
