' Manages one shared serial port: it chooses the port name, sets it to 115200 baud, 8 data bits,
' no parity and one stop bit, opens and closes it, and builds fixed-length frames of RxAELEN bytes
' from it. ReadSerialPort gathers bytes in a private buffer over several calls, using SerReadCt as
' the fill count. When a frame is complete it copies the frame to SerBuf and, while measuring,
' passes it to mFpga.GetDataStore. SerialPortOpen creates sPort, so it must run before the other
' routines. Opening and closing reset SerReadCt and discard pending input, so old bytes never mix
' with a new frame.
Option Explicit On
Imports System.IO.Ports

Module mSerial
    Public SERIALBUFFERSIZE = 131072
    Public sPort As SerialPort
    ''' <summary>
    ''' SerBuf holds the last complete frame and SerSize holds its length; like rdbs, it has
    ''' SERIALBUFFERSIZE + 1 elements because VB array bounds are inclusive.
    ''' </summary>
    Public SerBuf(SERIALBUFFERSIZE) As Byte
    Public SerSize As Integer
    Private ReadOnly rdbs(SERIALBUFFERSIZE) As Byte
    Public SerInf As Boolean = False

    ''' <summary>
    ''' Keeps pSys.NumCom if that port still exists and fills an empty setting with the first listed
    ''' port; otherwise it falls back to the last listed port, or "" when no port exists, so COM5
    ''' with COM1 and COM3 present becomes COM3.
    ''' </summary>
    Public Sub LoadComName()
        Dim pn As String = ""
        For Each s As String In My.Computer.Ports.SerialPortNames
            If s = pSys.NumCom Then Return
            If "" = pSys.NumCom Then
                pSys.NumCom = s
                Return
            End If
            pn = s
        Next
        pSys.NumCom = pn
    End Sub


    'serialPortのパラメータ設定を行う
    Public Sub COMSet() '115200にしたけど大丈夫かな・・まいっか
        Try
            If sPort.IsOpen Then sPort.Close()
            sPort.PortName = pSys.NumCom
            sPort.BaudRate = 115200
            sPort.DataBits = 8
            sPort.StopBits = StopBits.One
            sPort.Parity = Parity.None
            Dim p As Integer = sPort.ReadBufferSize
            sPort.ReadBufferSize = SERIALBUFFERSIZE
            sPort.ReadTimeout = 1000
            sPort.WriteTimeout = 1000
            FMain.lblDebug.Text = String.Format("{0}   {1}   {2}", p, sPort.ReadBufferSize, sPort.WriteBufferSize)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    '開く処理
    Public Function SerialPortOpen() As Boolean
        '2020/12/22 上位から呼ばれるので
        If IsNothing(sPort) Then
            sPort = New SerialPort
        Else
            If sPort.IsOpen Then
                ' An already open port is reused only when its name and speed match; otherwise it
                ' is closed and set up again by COMSet.
                If sPort.PortName = pSys.NumCom AndAlso sPort.BaudRate = 115200 Then
                    Return True
                Else
                    Try
                        sPort.Close()
                    Catch ex As Exception
                        FMain.OpenMess(ERR_001 & vbNewLine & ex.Message, 0, 0, False, True, 0)
                        Return False
                    End Try
                End If
            End If
        End If
        Call COMSet()
        Try
            sPort.Open()
        Catch ex As Exception
            Dim tm As String = ex.Message
            If 0 <= tm.IndexOf(ERR_002A) Then
                tm = tm.Replace(ERR_002A, ERR_002B)
            End If
            FMain.OpenMess(ERR_002 & vbNewLine & tm, 0, 0, False, True, 0)
            sPort.Close()
            Return False
        End Try
        'ReadBufへの値不足を防ぐためにいったん0にしておく
        SerReadCt = 0
        sPort.DiscardInBuffer()
        Return True

    End Function
    '閉じる処理
    Public Sub SerialPortClose()
        'serialPort.Readを止めてスレッドrun()が終了しシリアルオブジェクトが解放されない場合は
        'メッセージループが同じスレッドで処理されるように.SynchronizingObject を設定して下さい
        If IsNothing(sPort) Then Return
        Try
            If sPort.IsOpen Then
                'ReadBufへの値不足を防ぐためにいったん0にしておく
                SerReadCt = 0
                sPort.DiscardInBuffer()
                sPort.Close()
            End If
        Catch ex As Exception
            Console.WriteLine("serialPortClose" & ex.Message)
        End Try
    End Sub

    '計測データを1フレーム読み込む（USB接続時の受信スレッドから呼ばれる）
    Public Sub ReadSerialPort()
        Try
            ' Only the rest of the current frame is read, so later bytes stay for the next frame.
            SerReadCt += sPort.Read(rdbs, SerReadCt, RxAELEN - SerReadCt)
        Catch ex As TimeoutException
            Return
        Catch ex As Exception
            Console.WriteLine("ReadSerialPort:" & ex.Message)
            Return
        End Try
        ' With RxAELEN 64 and 40 bytes held, Read asks for at most 24 more, and the frame is
        ' finished only at exactly 64.
        If SerReadCt < RxAELEN Then Return
        Array.Copy(rdbs, SerBuf, RxAELEN)
        SerSize = RxAELEN
        ' Resetting the count makes the next call start a new frame at offset 0 in rdbs.
        SerReadCt = 0
        If mApp.fMeasFlag = True Then
            Call mFpga.GetDataStore()
        End If
    End Sub

End Module
