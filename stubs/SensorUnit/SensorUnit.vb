' Stand-in for the MEL-E sensor unit, which is a device and is not rebuilt here. It listens for
' the program's commands on a loopback UDP address, answers them in the unit's 33-byte reply
' format, keeps what is written to it (clock, communication settings, sensor check), and after a
' start command sends a measurement frame every interval until a stop command.
' Start: mono stubs/SensorUnit/bin/Debug/net48/SensorUnit.exe [address] [port]   (default 127.0.0.2 10342)
Imports System.Net
Imports System.Net.Sockets

Public Module SensorUnit
    Private Const VERSION As Byte = &H21
    Private ReadOnly IntervalMs() As Integer = {10, 20, 50, 100, 1000, 2000}

    Private clockOffset As TimeSpan = TimeSpan.Zero
    Private unitIp() As Byte = {192, 168, 0, 100}
    Private netMask() As Byte = {255, 255, 255, 0}
    Private unitPort As Integer = 10342
    Private pcIp() As Byte = {192, 168, 0, 200}
    Private replaced As Byte = 0
    Private reference(3) As Integer
    Private history(3, 9) As Integer
    Private measuring As Boolean = False
    Private startCmd(12) As Byte
    Private started As DateTime

    Sub Main(args() As String)
        Dim address As IPAddress = IPAddress.Parse(If(args.Length > 0, args(0), "127.0.0.2"))
        Dim port As Integer = If(args.Length > 1, Integer.Parse(args(1)), 10342)
        Dim sock As New UdpClient()
        ' The program listens on the same port on all addresses of this machine.
        sock.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        sock.Client.Bind(New IPEndPoint(address, port))
        Console.WriteLine("Sensor unit stand-in listening on {0}:{1}", address, port)
        Dim peer As IPEndPoint = Nothing
        Dim nextFrame As DateTime = Now
        Do
            If sock.Client.Poll(1000, SelectMode.SelectRead) Then
                Dim remote As IPEndPoint = Nothing
                Dim cmd() As Byte = sock.Receive(remote)
                peer = New IPEndPoint(remote.Address, port)
                Console.WriteLine("command from {0}: {1}", remote, BitConverter.ToString(cmd))
                Dim reply() As Byte = Handle(cmd)
                If reply IsNot Nothing Then Send(sock, reply, peer)
                nextFrame = Now
            End If
            If measuring AndAlso Now >= nextFrame Then
                Send(sock, MeasurementFrame(), peer)
                nextFrame = nextFrame.AddMilliseconds(IntervalMs(Math.Min(startCmd(5) And &HF, 5)))
            End If
        Loop
    End Sub

    ''' <summary>Applies one command and returns its reply, or Nothing when it has none.</summary>
    Private Function Handle(cmd() As Byte) As Byte()
        If cmd.Length < 2 Then Return Nothing
        Dim write As Boolean = (cmd(0) And &H80) = 0
        Dim f() As Byte = NewFrame(cmd(0) And &H7F)
        Select Case cmd(0) And &H7F
            Case &H70
                If Not write Then Return Nothing
                Array.Copy(cmd, startCmd, Math.Min(cmd.Length, startCmd.Length))
                measuring = True
                started = Now
                Return Nothing
            Case &H72
                measuring = False
                PutTime(f)
            Case &H60
                If write Then
                    Try
                        clockOffset = New DateTime(2000 + cmd(15), cmd(13), cmd(11), cmd(7), cmd(5), cmd(3)) - Now
                    Catch ex As ArgumentOutOfRangeException
                        Console.WriteLine("time write ignored: " & ex.Message)
                    End Try
                End If
                PutTime(f)
            Case &H50
                If write Then
                    unitIp = {cmd(3), cmd(5), cmd(7), cmd(9)}
                    netMask = {cmd(11), cmd(13), cmd(15), cmd(17)}
                    unitPort = cmd(18) * 256 + cmd(19)
                End If
                For k = 0 To 3
                    Put16(f, 2 + 2 * k, unitIp(k))
                    Put16(f, 10 + 2 * k, netMask(k))
                Next
                Put16(f, 18, unitPort)
            Case &H52
                If write Then pcIp = {cmd(3), cmd(5), cmd(7), cmd(9)}
                For k = 0 To 3
                    Put16(f, 2 + 2 * k, pcIp(k))
                Next
            Case &H20
                Dim axis As Integer = cmd(4) And 3
                If write Then
                    replaced = cmd(2)
                    ' A check takes a new reference value and moves the old one into the history.
                    For k = 9 To 1 Step -1
                        history(axis, k) = history(axis, k - 1)
                    Next
                    history(axis, 0) = reference(axis)
                    reference(axis) = Amplitude((Now - started).TotalSeconds + axis)
                End If
                f(2) = replaced
                Put16(f, 4, reference(axis))
                For k = 0 To 9
                    Put16(f, 6 + 2 * k, history(axis, k))
                Next
                f(26) = CByte(axis)
            Case Else
                Return Nothing
        End Select
        Return f
    End Function

    ''' <summary>A measurement frame: the unit's clock, then values that follow a slow wave.</summary>
    Private Function MeasurementFrame() As Byte()
        Dim f() As Byte = NewFrame(&H70)
        Dim t As DateTime = Now + clockOffset
        Put16(f, 2, t.Millisecond)
        Put16(f, 4, t.Second)
        Put16(f, 6, t.Minute)
        Put16(f, 8, t.Hour)
        Dim amp As Integer = Amplitude((Now - started).TotalSeconds)
        Put16(f, 10, amp)
        Dim energy As Long = CLng(amp) * amp * 4
        For k = 0 To 5
            f(12 + k) = CByte((energy >> (8 * (5 - k))) And &HFF)
        Next
        Put16(f, 18, CInt(amp * 0.707))
        Put16(f, 20, CInt(20 * Math.Log10(Math.Max(amp, 1))))
        Dim counts As Long = amp \ 50
        For k = 0 To 3
            f(22 + k) = CByte((counts >> (8 * (3 - k))) And &HFF)
        Next
        ' Interval index and apportion, wire and power status (0 is OK), gain/HPF and threshold
        ' as the start command set them.
        f(26) = CByte((startCmd(5) And &HF) Or ((startCmd(6) And &HF) << 4))
        f(27) = 0
        f(28) = 0
        f(29) = startCmd(8)
        f(30) = startCmd(9)
        Return f
    End Function

    Private Function Amplitude(seconds As Double) As Integer
        Return CInt(2500 + 2000 * Math.Sin(2 * Math.PI * seconds / 10))
    End Function

    Private Function NewFrame(cmd As Integer) As Byte()
        Dim f(32) As Byte
        f(0) = CByte(cmd)
        f(31) = VERSION
        Return f
    End Function

    Private Sub PutTime(f() As Byte)
        Dim t As DateTime = Now + clockOffset
        f(3) = CByte(t.Second)
        f(5) = CByte(t.Minute)
        f(7) = CByte(t.Hour)
        Put16(f, 8, t.DayOfWeek)
        f(11) = CByte(t.Day)
        f(13) = CByte(t.Month)
        f(15) = CByte(t.Year - 2000)
    End Sub

    Private Sub Put16(f() As Byte, i As Integer, v As Integer)
        f(i) = CByte((v >> 8) And &HFF)
        f(i + 1) = CByte(v And &HFF)
    End Sub

    ''' <summary>Byte 32 is &amp;HFF less the low byte of the sum of bytes 1 to 31.</summary>
    Private Sub Send(sock As UdpClient, f() As Byte, peer As IPEndPoint)
        Dim sum As Integer = 0
        For i = 1 To 31
            sum += f(i)
        Next
        f(32) = CByte(&HFF - (sum And &HFF))
        sock.Send(f, f.Length, peer)
    End Sub
End Module
