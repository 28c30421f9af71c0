Imports WindowsApplication1

Public Class MainFormTests

    <Fact>
    Public Sub ProgramStartCreatesMainFormWithModelMenu()
        Ui.Run(Sub()
                   Dim app As New WindowsApplication1.My.MyApplication()
                   ' OnCreateMainForm is protected on WindowsFormsApplicationBase, so it is called
                   ' by reflection, as application startup would, to build the main form.
                   GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(app, Nothing)
                   ' The MainForm property is looked up with both public and non-public flags, so
                   ' it is found whatever its access.
                   Dim main As MainForm = CType(app.GetType().GetProperty("MainForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).GetValue(app), MainForm)
                   ' Startup must reuse the My.Forms default instance, not make a second MainForm.
                   Assert.Same(WindowsApplication1.My.MyProject.Forms.MainForm, main)
                   Assert.True(main.IsMdiContainer)
                   Assert.Equal(4, main.机型选择ToolStripMenuItem.DropDownItems.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeySureDialogTakesOnlyTheKeyOrSuperKey()
        Ui.Run(Sub()
                   Module1.key = "1234" : Module1.SuperKey = "1210"
                   ' Only "9999" matches neither key, so it alone should leave KeyDlgOK False.
                   For Each typed In {"9999", "1234", "1210"}
                       ' The answer is queued before ShowDialog, because ShowDialog blocks; Ui's
                       ' timer then types the key and clicks OK.
                       Ui.Answer(Sub(f)
                                     CType(f, KeySureDialog).PasswordTextBox.Text = typed
                                     CType(f, KeySureDialog).OK.PerformClick()
                                 End Sub)
                       WindowsApplication1.My.MyProject.Forms.KeySureDialog.ShowDialog()
                       Assert.Equal(typed <> "9999", WindowsApplication1.My.MyProject.Forms.KeySureDialog.KeyDlgOK)
                   Next
               End Sub)
    End Sub

End Class
