''' <summary>
''' Holds shared settings in plain public fields. These are one-byte ETX codes that tag each kind of
''' frame, the send and receive frame lengths, measurement parameters, address and port strings,
''' graph coordinate and maximum arrays, a folder path, and two byte buffers.
''' </summary>
Public Class ClsVar
    '	ETX-CODE
    Public EC_START As Byte = &H70
    Public EC_STOP As Byte = &H72
    Public EC_TIME As Byte = &H60
    Public EC_COMM1 As Byte = &H50
    Public EC_COMM2 As Byte = &H52
    Public EC_SENSOR As Byte = &H20
    Public EC_AMPR As Byte = &H40
    Public EC_AMPY As Byte = &H42
    Public EC_ENGR As Byte = &H44
    Public EC_ENGY As Byte = &H46
    Public EC_RMSR As Byte = &H48
    Public EC_RMSY As Byte = &H4A
    Public EC_COUNTSR As Byte = &H4C
    Public EC_COUNTSY As Byte = &H4E
    Public EC_DBR As Byte = &H30
    Public EC_DBY As Byte = &H32
    Public EC_OFFSET As Byte = &H10
    '2009.03.31
    Public EC_SAVE As Byte = &H12
    '	送信長
    Public TXLENGTH As Integer = 22
    '	受信長
    Public RXLENGTH As Integer = 32

    '20140312-----------------------------------------------
    Public Gain As Integer
    Public Threshold As Integer
    Public Hpf As Integer
    Public AxisSel As Integer
    Public Cross As Integer
    Public SensCheck As Integer
    Public Apportion As Integer
    Public TxInterval As Integer
    Public AppNum As Integer
    Public FORMAT As Integer


    Public Connect As Integer

    Public NumCom As String
    Public MelEAddr As String
    Public MelEPort As String
    Public NetMask As String
    Public MelSecPcAddr As String

    ''' <summary>
    ''' VB array bounds are upper indices, so each graph array has AREA_MAX + 1 or GRAPH_MAX + 1
    ''' elements.
    ''' </summary>
    Public YGRAPH(mApp.AREA_MAX) As Integer
    Public XGRAPH(mApp.AREA_MAX) As Integer
    Public MAXVALUE(mApp.GRAPH_MAX) As Double

    '20160914-----------------------------------------------
    Public FOLDER As String
    ''' <summary>
    ''' New Byte(48) gives 49 bytes (indices 0 to 48), which is larger than both TXLENGTH and
    ''' RXLENGTH.
    ''' </summary>
    Public txBuf As Byte() = New Byte(48) {}

    Public rxBuf As Byte() = New Byte(48) {}
End Class
