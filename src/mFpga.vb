' Decodes measurement frames from a sensor unit, feeds them to the graph and records them as CSV.
' SendCommand transmits the prepared command buffer over LAN or serial. GetDataStore checks a
' received frame's checksum and field ranges, unpacks it into the module's r fields, copies plot
' values into GCls.gData, calls DataSave when saving is on and then GraphUpdate. DataSave names
' the files on first use, buffers lines in mApp.datstr, writes them out when the buffer grows or
' time passes, and rolls to a new numbered file after MaxSaveLines lines.
Imports System.IO

Module mFpga
    ''' <summary>
    ''' Time of the last buffer write; it starts far in the past so the first line DataSave buffers
    ''' is written at once.
    ''' </summary>
    Private CheckSaveTime As DateTime = DateTime.Parse("2022/11/01 12:34:56")

    Public rAmp As Double
    Public rEng As Double
    Public rRms As Double
    Public rAmpdB As Double
    Public rCounts As Double
    Public rMeasMode As Integer
    Public rWire As Integer
    Public rPower As Integer
    Public rEdgeTime As Integer
    Public rApportion As Integer
    Public rGainHpf As Integer
    Public rThres As Integer
    Public rVer As Integer
    ''' <summary>
    ''' Frame time as "HH:mm:ss.fff" text, built by GetDataStore and written by DataSave.
    ''' </summary>
    Private rTime As String
    ''' <summary>
    ''' While it equals mApp.LANSTARTTIME no file has been started; the first frame then sets it to
    ''' Now and it names the folder and file.
    ''' </summary>
    Public fFileDate As Date
    ''' <summary>
    ''' CSV file DataSave last used; DisplayGraph writes leftover buffered text here when measuring
    ''' stops.
    ''' </summary>
    Public LastFileName As String
    Public Sub ClearBuffer(ByRef bf() As Byte)
        Dim k As Integer
        For k = LBound(bf) To UBound(bf)
            bf(k) = 0
        Next
    End Sub

    ''' <summary>
    ''' Adds bytes 1 to blen-1, skipping byte 0, and returns 0xFF minus the low byte of the sum.
    ''' Example: bytes 1 and 2 of 0x10 and 0x20 sum to 0x30, giving 0xCF.
    ''' </summary>
    Public Function GetSumCheck(ByRef bf() As Byte, blen As Integer) As Byte
        Dim w As Integer = 0
        For i = 1 To blen - 1
            w += (bf(i) And &HFF)
        Next
        Return (&HFF - (w And &HFF)) And &HFF
    End Function

    Public Function SendCommand(tLen As Integer) As Integer
        Dim tail As Integer = 0
        ' Clears the receive buffer so leftover bytes are not read as a reply to this command.
        Array.Clear(SerBuf, 0, SerBuf.Length)
        Dim i As Integer
        If mApp.pSys.Connect = ECON.LAN Then
            ' The LAN link is reopened for the two connection commands or when the stored ports or
            ' IP differ from the current connection settings, then the stored values are updated.
            If pSys.txBuf(0) = pSys.EC_COMM1 OrElse pSys.txBuf(0) = pSys.EC_COMM2 OrElse
            (WiFiUnit.EXPMyPort <> ConnectPort) OrElse (WiFiUnit.EXPSensorPort <> ConnectPort) OrElse (WiFiUnit.EXPSensorIp <> ConnectIp) Then
                WiFiUnit.EXPMyPort = ConnectPort
                WiFiUnit.EXPSensorPort = ConnectPort
                WiFiUnit.EXPSensorIp = ConnectIp
                WiFiUnit.closeWiFi()
                WiFiUnit.openWiFi()
            End If
            WiFiUnit.LanSendStatus(pSys.txBuf, tLen)
        Else
            ' On serial, the port is opened before writing; a failed write returns -1, while the
            ' LAN path always returns 0.
            SerialPortOpen()
            Try
                sPort.Write(pSys.txBuf, 0, tLen)
            Catch e As Exception
                Console.WriteLine("SendCommand:" & e.Message)
                tail = -1
            End Try
        End If
        ' Logs a label with the length, then each sent byte as two hex digits.
        Dim txx = String.Format("送信({0})", tLen)
        For i = 0 To tLen - 1
            txx = txx & " " & mApp.pSys.txBuf(i).ToString("X2")
        Next
        Console.WriteLine(txx)
        Return tail
    End Function
    Public Function GetDataStore() As Boolean
        Dim w As Integer = 0
        Dim i As Integer
        Dim n As Long
        Dim db As Double
        ' Checksum covers bytes 1 to RxAELEN-2; Not of the low byte equals 0xFF minus it, the same
        ' rule as GetSumCheck, and must match the last byte.
        For i = 1 To RxAELEN - 2
            w += SerBuf(i)
        Next i
        Dim cv As Byte = (Not (w And &HFF)) And &HFF
        If cv <> SerBuf(RxAELEN - 1) Then
            Return False
        End If

        ' A wrong start byte is only logged as a hex dump; parsing goes on.
        If SerBuf(0) <> pSys.EC_START Then
            Console.Write("Data Err: ")
            Dim j As Integer
            For j = 0 To RxAELEN - 1
                Console.Write(SerBuf(j).ToString("X2") + ":")
            Next
            Console.WriteLine()
        End If

        ' Time fields are big-endian 16-bit words in the order ms, s, min, h, and rTime is built
        ' right to left, so 7, 5, 3, 14 gives "14:03:05.007". A failed range check returns False;
        ' fields parsed so far keep their new values, but gData and the CSV are left untouched.
        i = 2
        rTime = ""
        n = SerBuf(i) * 256 + SerBuf(i + 1)
        If n < 0 OrElse n > 999 Then Return False
        rTime = n.ToString("D3")
        i += 2
        n = SerBuf(i) * 256 + SerBuf(i + 1)
        If n < 0 OrElse n > 59 Then Return False
        rTime = n.ToString("D2") + "." + rTime
        i += 2
        n = SerBuf(i) * 256 + SerBuf(i + 1)
        If n < 0 OrElse n > 59 Then Return False
        rTime = n.ToString("D2") + ":" + rTime
        i += 2
        n = SerBuf(i) * 256 + SerBuf(i + 1)
        ' Hours must be 0 to 23.
        If n < 0 OrElse n > &H17 Then Return False
        rTime = n.ToString("D2") + ":" + rTime
        i += 2

        db = SerBuf(i) * 256 + SerBuf(i + 1)
        If db < 0 OrElse db > 5000 Then Return False
        rAmp = Math.Floor(db)
        i += 2
        ' Energy is a 48-bit big-endian value accumulated in a Double, which holds it exactly.
        db = SerBuf(i)
        db = db * 256 + SerBuf(i + 1)
        db = db * 256 + SerBuf(i + 2)
        db = db * 256 + SerBuf(i + 3)
        db = db * 256 + SerBuf(i + 4)
        db = db * 256 + SerBuf(i + 5)
        rEng = Math.Floor(db)
        i += 6
        rRms = SerBuf(i) * 256 + SerBuf(i + 1)
        If rRms < 0 OrElse rRms > 5000 Then Return False
        i += 2
        rAmpdB = SerBuf(i)
        rAmpdB = rAmpdB * 256 + SerBuf(i + 1)
        i += 2
        rCounts = SerBuf(i)
        rCounts = rCounts * 256 + SerBuf(i + 1)
        rCounts = rCounts * 256 + SerBuf(i + 2)
        rCounts = rCounts * 256 + SerBuf(i + 3)
        i += 4
        ' One byte carries the edge time in its low nibble and the apportion in its high nibble,
        ' so 0x32 gives 2 and 3.
        rEdgeTime = SerBuf(i) And &HF
        rApportion = (SerBuf(i) >> 4) And &HF
        i += 1
        rWire = SerBuf(i)
        i += 1
        rPower = SerBuf(i)
        i += 1
        rGainHpf = SerBuf(i)
        i += 1
        rThres = SerBuf(i)
        i += 1
        rVer = SerBuf(i)

        ' Index 4 is not set because DrawXAxis treats channel 4 as time.
        GCls.gData(0) = rAmp
        GCls.gData(1) = rEng
        GCls.gData(2) = rRms
        GCls.gData(3) = rCounts
        GCls.gData(5) = rAmpdB

        ' DataSave records a line only when this flag is set.
        DataReadFlag = True
        If mApp.DataSaveFlag Then
            DataSave()
        Else
            ' Without saving, the first frame still resets the start time, so the time axis counts
            ' from the first received frame.
            If mApp.LANSTARTTIME = fFileDate Then
                fFileDate = Now
                GCls.MeasStartTime = fFileDate
                GCls.TimeOffset = Now.Subtract(GCls.MeasStartTime)
                GCls.TimeElapsed = Now.Subtract(GCls.MeasStartTime).Subtract(GCls.TimeOffset)
            End If
        End If
        ' With fDisplay fixed at 1, every frame triggers a graph update unless the previous update
        ' has not yet cleared fDataActive.
        mApp.fDisplay = 1

        mApp.ctDisplay += 1
        If mApp.fDataActive = False Then
            If mApp.ctDisplay >= mApp.fDisplay Then
                mApp.fDataActive = True
                GraphUpdate()
                mApp.ctDisplay = 0
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Val keeps the leading number of the interval list item at that index; for version 0x10,
    ''' indices above 3 use the text of item 0 unchanged.
    ''' </summary>
    Private Function GetEdgeString(edge As Integer) As String
        Dim str As String = Val(FMain.cmbMainInterval.Items(edge)).ToString
        If &H10 = rVer Then
            If edge > 3 Then
                str = FMain.cmbMainInterval.Items(0)
            End If
        End If
        Return str
    End Function
    ''' <summary>
    ''' Gain is the low nibble times 10, so 0x23 gives "30".
    ''' </summary>
    Private Function GetGainString(gain As Integer) As String
        Dim db As Integer = gain And &HF
        Dim gstr As String = (db * 10).ToString
        Return gstr
    End Function
    ''' <summary>
    ''' The high nibble of the same byte picks the high-pass cutoff, so 0x23 gives "50"; unknown
    ''' codes give "0".
    ''' </summary>
    Private Function GetHpfString(hpf As Integer) As String
        Dim hstr As String
        Select Case hpf And &HF0
            Case &H10
                hstr = "30"
            Case &H20
                hstr = "50"
            Case &H30
                hstr = "100"
            Case &H40
                hstr = "150"
            Case Else
                hstr = "0"
        End Select
        Return hstr
    End Function
    ''' <summary>
    ''' 0 means OK; any other status is written as NG with its number.
    ''' </summary>
    Private Function GetErrorString(stt As Integer) As String
        Dim str As String
        Select Case stt
            Case 0
                str = "OK"
            Case Else
                str = String.Format("NG({0})", stt)
        End Select
        Return str
    End Function

    ''' <summary>
    ''' Builds FOLDER\IP number (3 digits)\yyyyMMdd\axis number, creating each level as needed, and
    ''' a title of the form "\axis-yyyyMMdd-HHmmss-ms_" from fFileDate, to which DataSave adds a
    ''' five-digit counter and ".csv".
    ''' </summary>
    Private Sub CreateFileName()
        SaveFolName = pSys.FOLDER + String.Format("\{0}", IpNum.ToString("D3"))
        If Not My.Computer.FileSystem.DirectoryExists(SaveFolName) Then
            My.Computer.FileSystem.CreateDirectory(SaveFolName)
        End If
        SaveFolName = SaveFolName + "\" + fFileDate.ToString("yyyyMMdd")
        If Not My.Computer.FileSystem.DirectoryExists(SaveFolName) Then
            My.Computer.FileSystem.CreateDirectory(SaveFolName)
        End If
        SaveFolName = SaveFolName + "\" + (pSys.AxisSel + 1).ToString
        If Not My.Computer.FileSystem.DirectoryExists(SaveFolName) Then
            My.Computer.FileSystem.CreateDirectory(SaveFolName)
        End If
        SaveFileTitle = "\" + String.Format("{0}-{1}-{2}-{3}_", (pSys.AxisSel + 1), fFileDate.ToString("yyyyMMdd"), fFileDate.ToString("HHmmss"), fFileDate.Millisecond.ToString("D3"))
    End Sub

    Public Function DataSave() As Boolean
        ' Nothing is saved unless DataSaveFlag is 1 and a frame was just decoded.
        If DataSaveFlag <> 1 Then Return True
        If DataReadFlag = False Then Return True
        Dim L1 As Integer = 0
        If mApp.LANSTARTTIME = fFileDate Then
            fFileDate = Now
            CreateFileName()
            GCls.MeasStartTime = fFileDate
            GCls.TimeOffset = Now.Subtract(GCls.MeasStartTime)
            GCls.TimeElapsed = Now.Subtract(GCls.MeasStartTime).Subtract(GCls.TimeOffset)
        End If

        ' Rollover writes buffered lines to the old file first, then advances the counter;
        ' fFileDate is unchanged, so only the counter in the new name differs.
        If mApp.fLineCt >= GCls.MaxSaveLines Then
            If datstr.Length > 0 Then
                Using sw As New StreamWriter(LastFileName, True, Text.Encoding.GetEncoding(0))
                    sw.Write(datstr)
                End Using
                datstr = ""
            End If
            fCount += 1
            fLineCt = 0
            CreateFileName()
        End If

        Dim filename As String = SaveFolName + SaveFileTitle + String.Format("{0}.csv", fCount.ToString("D5"))
        ' A new file gets the header line, and the line count restarts.
        If Not My.Computer.FileSystem.FileExists(filename) Then
            Dim str As String = "Time(h:mm:ss.000),Amplitude(mV),Energy,RMS(mV),Amplitude(dB),Counts,Interval(ms),Wire,Power,"
            str = str & "Gain(dB),HPF(kHz),"
            str = str & "Threshold(%),"
            str = str & "Apportion,Version"
            Using sw As New StreamWriter(filename, True, Text.Encoding.GetEncoding(0))
                sw.WriteLine(str)
            End Using
            fLineCt = 0
        End If
        LastFileName = filename

        ' Buffer length before this line, so a failed line can be rolled back.
        L1 = datstr.Length
        Try
            datstr = datstr + rTime + ","
            datstr = datstr + rAmp.ToString() + ","
            datstr = datstr + rEng.ToString() + ","
            datstr = datstr + rRms.ToString() + ","
            datstr = datstr + rAmpdB.ToString() + ","
            datstr = datstr + rCounts.ToString() + ","
            datstr = datstr + GetEdgeString(rEdgeTime) + ","
            datstr = datstr + GetErrorString(rWire) + ","
            datstr = datstr + GetErrorString(rPower) + ","
            datstr = datstr + GetGainString(rGainHpf) + ","
            datstr = datstr + GetHpfString(rGainHpf) + ","
            ' Threshold comes from settings, not from rThres in the frame.
            datstr = datstr + pSys.Threshold.ToString() + ","
            datstr = datstr + rApportion.ToString() + ","
            datstr = datstr + rVer.ToString("X2")
            datstr = datstr + vbCrLf
            ' The buffer is written when it passes 30000 characters or 10 seconds have passed
            ' since the last write; the check runs only when a line is added.
            If datstr.Length > 30000 OrElse CheckSaveTime.AddSeconds(10).Ticks < Now.Ticks Then
                Using sw As New StreamWriter(filename, True, Text.Encoding.GetEncoding(0))
                    sw.Write(datstr)
                End Using
                datstr = ""
                CheckSaveTime = Now
            End If
        Catch e As Exception
            Console.WriteLine("DataSave" & e.Message)
            ' A line left unfinished is dropped, so that the next line does not run into it.
            If Not datstr.EndsWith(vbCrLf) Then datstr = datstr.Remove(L1)
        End Try

        ' Counts lines toward the MaxSaveLines rollover.
        fLineCt += 1

        Return True
    End Function
End Module
