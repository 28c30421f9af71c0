''' <summary>
''' Native zyUSBDevAdv.dll calls that write or read len bytes of a buffer on a USB pipe, with a wait
''' time.
''' </summary>
Module USBDriver

    Public Declare Function zyUSBAdv_WriteData Lib "zyUSBDevAdv.dll" (ByVal pipenum As Integer, ByVal sendbuffer() As Byte, ByVal len As Integer, ByVal waittime As Integer) As Integer
    Public Declare Function zyUSBAdv_ReadData Lib "zyUSBDevAdv.dll" (ByVal pipenum As Integer, ByVal recbuffer() As Byte, ByVal len As Integer, ByVal waittime As Integer) As Integer

End Module
