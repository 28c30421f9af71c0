''' <summary>
''' Asks for the password and keeps the outcome in KeyDlgOK: each showing clears it, OK sets it when
''' the typed text equals Module1's key or SuperKey, and Cancel clears it. OK closes with
''' DialogResult.OK even on a wrong password, so only KeyDlgOK tells a match from a mismatch.
''' </summary>
Public Class KeySureDialog

    Private _keyDlgOK As Boolean = False

    ''' <summary>True only when the text typed at the last show equals key or SuperKey.</summary>
    Public ReadOnly Property KeyDlgOK() As Boolean
        Get
            Return _keyDlgOK
        End Get
    End Property

    Private Sub KeySureDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        _keyDlgOK = False
        PasswordTextBox.Focus()
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        _keyDlgOK = (PasswordTextBox.Text = key Or PasswordTextBox.Text = SuperKey)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        _keyDlgOK = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
