' Stand-in for what Mono's SerialPort lacks: Mono never raises SerialPort.DataReceived, the only
' way the forms read serial replies. The forms' SerialPort1 is made as this class. Under Mono a
' timer looks at the port every few milliseconds while it is open and, when new bytes wait,
' raises DataReceived through Mono's own OnDataReceived, on the timer's thread as .NET raises it
' on a thread of its own. (Opening a pty under Mono also needs libttyshim.so: see the README.)
Namespace Stubs
    Public Class SerialPortEx
        Inherits System.IO.Ports.SerialPort

        Private Const PollMs As Integer = 5
        Private ReadOnly Poller As PortPoller
        Private LastCount As Integer

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
            If Type.GetType("Mono.Runtime") IsNot Nothing Then Poller = New PortPoller(Me)
        End Sub

        ' Raises DataReceived once for each change in the count of waiting bytes, so a handler
        ' that leaves them unread is not called again until more arrive.
        Private Sub Poll()
            Dim count = Waiting()
            If count > 0 And count <> LastCount Then
                Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                Dim args = Activator.CreateInstance(GetType(System.IO.Ports.SerialDataReceivedEventArgs), flags, Nothing, New Object() {System.IO.Ports.SerialData.Chars}, Nothing)
                GetType(System.IO.Ports.SerialPort).GetMethod("OnDataReceived", flags, Nothing, New Type() {args.GetType()}, Nothing).Invoke(Me, New Object() {args})
                count = Waiting()
            End If
            LastCount = count
        End Sub

        Private Function Waiting() As Integer
            Try
                Return If(IsOpen, BytesToRead, 0)
            Catch
                ' The port was closed meanwhile.
                Return 0
            End Try
        End Function

        ' Holds the port weakly, so the timer stops once the port is gone (Close only closes it).
        Private Class PortPoller
            Private ReadOnly Port As WeakReference
            Private ReadOnly Timer As System.Threading.Timer

            Public Sub New(ByVal port As SerialPortEx)
                Me.Port = New WeakReference(port)
                Timer = New System.Threading.Timer(AddressOf Tick)
                Timer.Change(PollMs, System.Threading.Timeout.Infinite)
            End Sub

            Private Sub Tick(ByVal state As Object)
                Dim p = TryCast(Port.Target, SerialPortEx)
                If p Is Nothing Then
                    Timer.Dispose()
                Else
                    p.Poll()
                    Timer.Change(PollMs, System.Threading.Timeout.Infinite)
                End If
            End Sub
        End Class
    End Class
End Namespace
