' Stand-in for what Mono's SerialPort lacks: Mono never raises SerialPort.DataReceived, the only
' way the forms read serial replies. The forms' SerialPort1 is made as this class.
Namespace Stubs
    Public Class SerialPortEx
        Inherits System.IO.Ports.SerialPort

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub
    End Class
End Namespace
