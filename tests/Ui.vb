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
