' Stand-in for the karaoke effect unit (C6, C6PRO, C8, C8PRO), the device the program talks to
' over WIFI (TCP port 25000), USB (zyUSBDevAdv.dll, whose native stand-in libzyUSBDevAdv.so
' reaches port 25001) and a serial line (a socat pty pair linked at the serial path, whose other
' end reaches port 25002). It keeps one parameter image of the model, answers the handshake and
' the downloads, keeps the preset slots, writes preset names into the image and prints one line
' per frame received. Parameter writes are printed, not applied.
'   mono Unit.exe MODEL [--address A] [--serial PATH] [preset.lc]
Module Program

    ' Where each model keeps its parameters, from the forms' receive code and InitControlData.
    Private ImageLen, BootOffset, NameOffset, NameCount As Integer
    Private Image() As Byte
    Private ReadOnly Slots As New Dictionary(Of Integer, Byte())
    Private ReadOnly Handshake() As Byte = {&HFC, &HFD, &HCC, &HDD, &HEE, &HFF, &HFE, &HFF}
    Private ReadOnly Header() As Byte = {&HFC, &HFD, &H3, &HBB, &HCC, &HDD, &HFE, &HFF}

    Function Main(ByVal args() As String) As Integer
        Dim model As String = Nothing, address = "127.0.0.1", serial = "/dev/ttyUSB0", preset As String = Nothing
        Dim i As Integer = 0
        While i < args.Length
            If args(i) = "--address" And i + 1 < args.Length Then
                i += 1 : address = args(i)
            ElseIf args(i) = "--serial" And i + 1 < args.Length Then
                i += 1 : serial = args(i)
            ElseIf model Is Nothing Then
                model = args(i).ToUpperInvariant()
            Else
                preset = args(i)
            End If
            i += 1
        End While
        Select Case model
            Case "C6" : ImageLen = 784 : BootOffset = 578 : NameOffset = 582 : NameCount = 16
            Case "C8" : ImageLen = 897 : BootOffset = 688 : NameOffset = 692 : NameCount = 14
            Case "C6PRO", "C8PRO" : ImageLen = 921 : BootOffset = 714 : NameOffset = 718 : NameCount = 14
            Case Else
                Console.Error.WriteLine("usage: mono Unit.exe C6|C6PRO|C8|C8PRO [--address A] [--serial PATH] [preset.lc]")
                Return 2
        End Select
        ' A .lc file holds one byte per line in decimal, the image from its first byte on.
        Image = New Byte(ImageLen - 1) {}
        If preset IsNot Nothing Then
            Dim lines = File.ReadAllLines(preset)
            For i = 0 To Math.Min(lines.Length, ImageLen) - 1
                Image(i) = CByte(lines(i).Trim())
            Next
        End If

        Dim ip = IPAddress.Parse(address)
        Listen(New TcpListener(ip, 25000), "WIFI")
        Listen(New TcpListener(ip, 25001), "USB")
        Dim uart As New TcpListener(ip, 25002)
        uart.Start()
        Say("Unit " & model & ": image " & ImageLen & " bytes" & If(preset Is Nothing, "", " from " & preset) &
            ", WIFI " & address & ":25000, USB " & address & ":25001, serial " & serial)
        ' The pty pair: socat links one end at the serial path and joins the other to port 25002.
        ' It is started again should it stop, and stopped when the stand-in ends.
        Dim socat As Diagnostics.Process = Nothing
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Not socat.HasExited Then socat.Kill()
        Do
            socat = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("socat",
                "pty,link=" & serial & ",raw,echo=0 tcp:" & address & ":25002") With {.UseShellExecute = False})
            Dim client = uart.AcceptTcpClient()
            Say("ready")
            Serve(client, "UART")
            If Not socat.WaitForExit(1000) Then socat.Kill()
        Loop
    End Function

    Private Sub Listen(ByVal listener As TcpListener, ByVal link As String)
        listener.Start()
        Dim t As New Thread(Sub()
                                Do
                                    Dim client = listener.AcceptTcpClient()
                                    Dim t2 As New Thread(Sub() Serve(client, link)) With {.IsBackground = True}
                                    t2.Start()
                                Loop
                            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    ' Takes the link's bytes 8 at a time, a frame each, until the other side closes.
    Private Sub Serve(ByVal client As TcpClient, ByVal link As String)
        client.NoDelay = True
        Dim stream = client.GetStream()
        Dim frame(7) As Byte
        Try
            Do
                Dim got = 0
                While got < 8
                    Dim n = stream.Read(frame, got, 8 - got)
                    If n = 0 Then Exit Do
                    got += n
                End While
                Dim reply = Answer(frame, link)
                If reply Is Nothing Then Continue Do
                If link = "UART" Then
                    ' A serial line gives the bytes out a few at a time, at about 9600 baud.
                    For i = 0 To reply.Length - 1 Step 16
                        stream.Write(reply, i, Math.Min(16, reply.Length - i))
                        If reply.Length > 16 Then Thread.Sleep(16)
                    Next
                Else
                    stream.Write(reply, 0, reply.Length)
                End If
            Loop
        Catch ex As IOException
        End Try
        client.Close()
    End Sub

    ' Acts on one frame FC FD F Fn dataHi dataLo FE FF (a name frame is FC FD xx c0 c1 c2 c3 FF)
    ' and gives the reply, if any. USB answers every frame with 8 bytes, as its IN pipe does.
    Private Function Answer(ByVal frame() As Byte, ByVal link As String) As Byte()
        Dim F = frame(2), Fn = frame(3), data = CInt(frame(4)) << 8 Or frame(5)
        Dim what As String
        Dim reply() As Byte = Nothing
        SyncLock Slots
            If F >= &H10 And F <= &H3F Then
                Dim slot = F And &HF, part = (F >> 4) - 1
                what = "name preset " & (slot + 1) & " part " & (part + 1) & " """ & Text.Encoding.ASCII.GetString(frame, 3, 4) & """"
                If slot < NameCount Then Array.Copy(frame, 3, Image, NameOffset + slot * 12 + part * 4, 4)
            ElseIf F = 0 Then
                what = "heartbeat"
            ElseIf F = 2 Then
                what = "offline"
            ElseIf F = 6 And Fn = &HBB Then
                what = "handshake"
                reply = Handshake
            ElseIf F = 5 And Fn = &HBB Then
                what = "download " & data
                If link = "USB" Then
                    reply = New Byte(7) {}
                    If data * 8 < ImageLen Then Array.Copy(Image, data * 8, reply, 0, Math.Min(8, ImageLen - data * 8))
                Else
                    reply = New Byte(Header.Length + ImageLen - 1) {}
                    Header.CopyTo(reply, 0)
                    Image.CopyTo(reply, Header.Length)
                End If
            ElseIf F = 8 And Fn = &HDC Then
                what = "store preset " & (data + 1)
                Slots(data) = CType(Image.Clone(), Byte())
            ElseIf F = 8 And Fn = &HDD Then
                what = "load preset " & (data + 1)
                If Slots.ContainsKey(data) Then
                    ' The preset names and the boot preset belong to the unit, not to a preset.
                    Dim kept = CType(Image.Clone(), Byte())
                    Image = CType(Slots(data).Clone(), Byte())
                    Image(BootOffset) = kept(BootOffset)
                    Array.Copy(kept, NameOffset, Image, NameOffset, NameCount * 12)
                Else
                    what &= " (empty)"
                End If
            ElseIf F = 8 And Fn = &HE9 Then
                what = "boot preset " & (data + 1)
                Image(BootOffset) = CByte(data And &HFF)
            Else
                what = "write " & F & " " & Fn.ToString("X2") & " " & data
            End If
        End SyncLock
        Say(link & " " & BitConverter.ToString(frame).Replace("-", " ") & "  " & what)
        If reply Is Nothing And link = "USB" Then reply = CType(frame.Clone(), Byte())
        Return reply
    End Function

    Private Sub Say(ByVal line As String)
        SyncLock Console.Out
            Console.WriteLine(line)
            Console.Out.Flush()
        End SyncLock
    End Sub

End Module
