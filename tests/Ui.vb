Imports System.Threading
Imports WindowsApplication1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread, as the program does: the forms' default instances (My.Forms)
''' belong to the thread that made them. Modal dialogs that a job opens are answered by the
''' Answer queue; message boxes are closed and their text kept in Messages.
''' </summary>
Public Module Ui
    Private uiThread As Thread
    Private marshal As Control
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Public ReadOnly Messages As New List(Of String)

    Private Sub Start()
        If marshal IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                  marshal = New Control()
                                  marshal.CreateControl()
                                  Dim h = marshal.Handle
                                  Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
                                  AddHandler t.Tick, AddressOf AnswerDialogs
                                  t.Start()
                                  ready.Set()
                                  Application.Run()
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs the code on the UI thread and waits for it; its exception is raised here.</summary>
    Public Sub Run(ByVal code As Action)
        Start()
        Dim err As Exception = Nothing
        marshal.Invoke(Sub()
                           Try
                               code()
                           Catch ex As Exception
                               err = ex
                           End Try
                       End Sub)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>Answers the next modal dialog (not a message box) with this code.</summary>
    Public Sub Answer(ByVal code As Action(Of Form))
        SyncLock answers
            answers.Enqueue(code)
        End SyncLock
    End Sub

    ''' <summary>Pumps the UI thread's messages (from UI code) until the condition holds or the time is up.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim until = DateTime.Now.AddMilliseconds(ms)
        While Not condition()
            If DateTime.Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return True
    End Function

    '''<summary>Raises a control's event through its protected On... method, as the control does.</summary>
    Public Sub Raise(ByVal c As Control, ByVal name As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(c, New Object() {args})
    End Sub

    Public Function Mouse(ByVal p As Drawing.Point) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
    End Function

    '''<summary>Types Q "2", then "q1", into an EQ band's Q field: "2" is one change; "q1" is refused and changes nothing.</summary>
    Public Sub TypeQ(ByVal q As DomainUpDown)
        Dim changes As New List(Of Integer)
        AddHandler q.SelectedItemChanged, Sub() changes.Add(q.SelectedIndex)
        For Each typed In {"2", "q1"}
            q.Text = typed
            Raise(q, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Next
        Assert.Equal({q.SelectedIndex}, changes)
        Assert.Equal("2", CStr(q.SelectedItem))
    End Sub

    '''<summary>Types the frequency "ak", which is no number: the format message shows and the band keeps its frequency.</summary>
    Public Sub TypeBadFreq(ByVal freq As DomainUpDown)
        Dim was = freq.SelectedIndex
        Messages.Clear()
        freq.Text = "ak"
        Raise(freq, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal({"请输入正确的频率格式，如：120或120hz或12khz"}, Messages)
        Assert.Equal(was, freq.SelectedIndex)
    End Sub

    '''<summary>The last EQ page bypassed whole, then reloaded from the unit, where it is not: its button goes back.</summary>
    Public Sub LastPageBypassGoesBackOnReload(ByVal table As TabControl, ByVal page As TabPage, ByVal bypass As Button, ByVal reload As ToolStripMenuItem)
        table.SelectedTab = page
        bypass.PerformClick()
        Assert.Equal("Open all EQ", bypass.Text)
        reload.PerformClick()
        Assert.Equal("bypass all EQ", bypass.Text)
    End Sub

    '''<summary>A reload over WIFI (the work mode changed) leaves one heartbeat timer running.</summary>
    Public Sub ReloadKeepsOneHeartbeat(ByVal workMode As ComboBox, ByVal timer As Func(Of Timers.Timer))
        Dim first = timer()
        workMode.SelectedIndex = (workMode.SelectedIndex + 1) Mod 3
        Assert.False(first.Enabled)
        Assert.True(timer().Enabled)
    End Sub

    '''<summary>MainForm's title, where the forms write their status line.</summary>
    Public Function Title() As String
        Return WindowsApplication1.My.MyProject.Forms.MainForm.Text
    End Function

    '''<summary>Answers the next file dialog with this path, as a user types it and presses Save/Open.</summary>
    Public Sub AnswerFile(ByVal dialog As FileDialog, ByVal path As String)
        Answer(Sub(d)
                   Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                   CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = path
                   CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
               End Sub)
    End Sub

    '''<summary>Clicks the button with this caption somewhere in a dialog (Mono's file dialogs).</summary>
    Public Function ClickButton(ByVal d As Control, ByVal text As String) As Boolean
        For Each c As Control In d.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then
                CType(c, Button).PerformClick()
                Return True
            End If
            If ClickButton(c, text) Then Return True
        Next
        Return False
    End Function

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                ' A Yes/No box is answered Yes, any other OK.
                Dim buttons = f.GetType().GetField("msgbox_buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim kind = If(buttons Is Nothing, MessageBoxButtons.OK, CType(buttons.GetValue(f), MessageBoxButtons))
                f.DialogResult = If(kind = MessageBoxButtons.YesNo Or kind = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK)
                f.Close()
            Else
                Dim code As Action(Of Form) = Nothing
                SyncLock answers
                    If answers.Count > 0 Then code = answers.Dequeue()
                End SyncLock
                If code IsNot Nothing Then code(f)
            End If
        Next
    End Sub
End Module
