Option Explicit On
Imports System.Net
Imports System.Net.Sockets

Public Class clsWiFi
    Public EXPMyPort As String = "42570"
    Public EXPSensorIp As String = "10.0.1.138"
    Public EXPSensorPort As String = "42571"
    Public LanRcvAddr As String
    Public LanRcvPort As String

    ''' <summary>
    ''' Stays Nothing until the first openWiFi call binds it, and closeWiFi sets it back to Nothing.
    ''' </summary>
    Public WiFiModule As UdpClient = Nothing
    Public LanClose As Boolean = False

    'Wifiを閉じる
    Public Sub closeWiFi()
        LanClose = True
        If WiFiModule IsNot Nothing Then
            WiFiModule.Close()
            WiFiModule = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The first call only binds the listener, and each later call reads at most one waiting
    ''' datagram, so callers must call it repeatedly to poll.
    ''' </summary>
    Public Sub openWiFi()
        Dim remoteEndPoint As IPEndPoint = Nothing

        Try

            ' Reset on every call, so IpNum stays -1 whenever no datagram was read on this pass.
            mApp.IpNum = -1

            If WiFiModule IsNot Nothing Then
                If 0 < WiFiModule.Available Then
                    remoteEndPoint = Nothing
                    Dim bufer As Byte() = WiFiModule.Receive(remoteEndPoint)

                    mApp.readIp = remoteEndPoint.Address.ToString   'IPアドレスを取り出す
                    mApp.IpNum = Val(mApp.readIp.Substring(mApp.readIp.LastIndexOf(".") + 1))

                    Array.Copy(bufer, mSerial.SerBuf, bufer.Length)
                    mSerial.SerSize = bufer.Length

                    If mApp.fMeasFlag = True Then
                        Call mFpga.GetDataStore()
                    End If

                    mApp.melVer = mSerial.SerBuf(31)
                    mSerial.SerInf = True
                End If
            Else
                ' Integer.Parse throws on a non-numeric port; the Catch logs it and WiFiModule
                ' stays Nothing, so the next call tries to bind again.
                remoteEndPoint = New IPEndPoint(IPAddress.Any, Integer.Parse(mApp.ConnectPort))
                WiFiModule = New UdpClient(remoteEndPoint)
            End If
        Catch ex As Exception
            Console.WriteLine("openWiFi:" + ex.Message())
        End Try
    End Sub

    'ASPIRE2 20231104 STARTボタン押下時UDPブロードキャストを行う--------START
    Public Sub LanSendStatus(ByRef bbyte() As Byte, ByVal len As Integer)
        '-----------------------------------------------------
        'サーバーにデータを送信
        '-----------------------------------------------------

        Try
            ' A new client is used for each send, and Using disposes it afterwards.
            Using ipc As UdpClient = New UdpClient
                Dim csp() As String = mApp.ConnectIp.Split(".")

                Dim destIP As String =
                    Val(csp(0)).ToString & "." & Val(csp(1)).ToString & "." & Val(csp(2)).ToString & "." & Val(csp(3)).ToString

                ipc.Send(bbyte, len, destIP, Integer.Parse(mApp.ConnectPort))  'UDP送信
            End Using
        Catch ex As Exception
            Console.WriteLine("LanSendStatus" + ex.Message())
        End Try
    End Sub
    'ASPIRE2 20231104 STARTボタン押下時UDPブロードキャストを行う--------END

End Class
