' Draws live measurement data onto two picture boxes. DisplayGraph prepares bitmaps, grid and axis
' settings, drains stale input, then keeps a reader task running while the UI thread pumps
' messages. GetDataStore in mFpga stores each decoded sample in GCls.gData and calls GraphUpdate,
' which first computes each area's x position and then plots that area's Y channel at it.
' DisplayGraphScale writes the axis titles and full-scale labels. GCls and the lastDraw arrays are
' module state shared across calls, so GraphUpdate needs DisplayGraph to have created GCls.
Imports System.IO
Module mDisplay

    ''' <summary>
    ''' Replaced on each DisplayGraph call; mFpga writes samples and timing into this same instance.
    ''' </summary>
    Public GCls As ClsGRAPH
    ''' <summary>
    ''' Side in pixels of each plotted dot, and the smallest plotted height, so a zero value still
    ''' shows as a dot at the bottom edge.
    ''' </summary>
    Private Const DOTSIZE As Integer = 4
    ''' <summary>
    ''' Last point drawn per channel, used to join line segments on a time axis; -1 in lastDrawy
    ''' means there is no previous point.
    ''' </summary>
    Dim lastDrawx(mApp.GRAPH_MAX) As Single
    Dim lastDrawy(mApp.GRAPH_MAX) As Single
    ''' <summary>
    ''' Sets up both bitmaps and scales, then runs a background reader task and pumps UI messages
    ''' until stopFlag becomes nonzero. On exit it clears fMeasFlag, which ends the reader loop,
    ''' waits for the reader, and writes any buffered CSV text to LastFileName.
    ''' </summary>
    Public Sub DisplayGraph(ByRef pUpper As PictureBox, ByRef pLower As PictureBox)
        mApp.fDatBrk = True
        ' Empties the CSV buffer so that no text from an earlier run is written into this run's
        ' file.
        mApp.datstr = ""
        GCls = New ClsGRAPH
        GCls.Width = pUpper.Width
        GCls.Height = pUpper.Height
        ' Full scale equals the pixel size, so scaled values come out directly in pixels.
        GCls.Ymax = GCls.Height
        GCls.Xmax = GCls.Width
        FMain.picUpper.Image = New Bitmap(GCls.Width, GCls.Height)
        FMain.picLower.Image = New Bitmap(GCls.Width, GCls.Height)
        GCls.gArea(0) = Graphics.FromImage(FMain.picUpper.Image)
        GCls.gArea(1) = Graphics.FromImage(FMain.picLower.Image)
        ' Column 0 holds the channel shown on Y and column 1 the channel on X, both from settings;
        ' X channel 4 means time.
        GCls.GraphArea(0, 0) = mApp.pSys.YGRAPH(0)
        GCls.GraphArea(0, 1) = mApp.pSys.XGRAPH(0)
        GCls.GraphArea(1, 0) = mApp.pSys.YGRAPH(1)
        GCls.GraphArea(1, 1) = mApp.pSys.XGRAPH(1)
        ' Full-scale values are looked up by channel index, so each area scales by the limits of
        ' the channels it shows.
        GCls.GraphMax(0, 0) = mApp.pSys.MAXVALUE(GCls.GraphArea(0, 0))
        GCls.GraphMax(0, 1) = mApp.pSys.MAXVALUE(GCls.GraphArea(0, 1))
        GCls.GraphMax(1, 0) = mApp.pSys.MAXVALUE(GCls.GraphArea(1, 0))
        GCls.GraphMax(1, 1) = mApp.pSys.MAXVALUE(GCls.GraphArea(1, 1))
        ' DataSave starts a new numbered CSV file after this many lines.
        GCls.MaxSaveLines = 60000

        GCls.XPos(0) = 0
        GCls.XPos(1) = 0

        GCls.gArea(0).FillRectangle(Brushes.White, 0, 0, GCls.Width, GCls.Height)
        GCls.gArea(1).FillRectangle(Brushes.White, 0, 0, GCls.Width, GCls.Height)
        ScaleLineWrite(GCls)
        ' Only channels 0 to 4 are reset; -1 makes DrawYAxis begin a fresh segment at the first
        ' point instead of joining to one from an earlier run.
        lastDrawx(0) = -1
        lastDrawx(3) = -1
        lastDrawx(1) = -1
        lastDrawx(2) = -1
        lastDrawx(4) = -1
        lastDrawy(0) = -1
        lastDrawy(3) = -1
        lastDrawy(1) = -1
        lastDrawy(2) = -1
        lastDrawy(4) = -1

        ' On serial, input is discarded for one second and then once more, so the first frames
        ' read belong to this run; SerReadCt is reset with the buffer.
        Select Case mApp.pSys.Connect
            Case ECON.LAN
                mApp.WiFiUnit.openWiFi()
            Case Else
                If sPort.IsOpen Then
                    Dim txd As DateTime = Now.AddSeconds(1)
                    While txd.Ticks >= Now.Ticks
                        If sPort.BytesToRead > 0 Then
                            mApp.SerReadCt = 0
                            sPort.DiscardInBuffer()
                        End If
                    End While
                    mApp.SerReadCt = 0
                    sPort.DiscardInBuffer()
                End If
        End Select
        GCls.MeasStartTime = Now
        ' TimeOffset starts at about zero; GetDataStore and DataSave later reset the start time
        ' and offset when the first frame arrives.
        GCls.TimeOffset = Now.Subtract(Now)
        ' Keeps the reader loop below running until the stop sequence clears it.
        mApp.fMeasFlag = True

        ' Each pass clears DataReadFlag and then reads; a nonzero Connect takes the WiFi path,
        ' zero the serial reader.
        Dim thd As Task = Task.Run(
            Sub()
                While True
                    mApp.DataReadFlag = False
                    If mApp.pSys.Connect Then
                        mApp.WiFiUnit.openWiFi()
                    Else
                        ReadSerialPort()
                    End If
                    ' Checked after the read, so the loop always makes at least one pass and a
                    ' stop takes effect only once the current read returns.
                    If mApp.fMeasFlag = False Then Exit While
                End While
            End Sub)

        ' Runs until other code sets stopFlag; DoEvents lets UI events run meanwhile.
        Do While mApp.stopFlag = 0
            Application.DoEvents()
            mApp.fDatBrk = False
        Loop
        ' The reader is ended and waited for first, so that it adds no line after the write. WaitAny
        ' does not rethrow what may have stopped the reader.
        mApp.fMeasFlag = False
        Task.WaitAny(thd)
        ' Buffered lines are written only when saving is on; encoding 0 selects the system default
        ' code page.
        If mApp.DataSaveFlag AndAlso mApp.datstr <> "" Then
            Using sw As New StreamWriter(LastFileName, True, Text.Encoding.GetEncoding(0))
                sw.Write(mApp.datstr)
            End Using
            mApp.datstr = ""
        End If
        ' Reset so the next DisplayGraph call enters its wait loop.
        mApp.stopFlag = 0
    End Sub
    ''' <summary>
    ''' Runs only after GetDataStore set fDataActive; x positions must be computed first because
    ''' DrawYAxis plots at XPos. All four channels are offered to each area but only the area's Y
    ''' channel is drawn. Clearing the flag at the end lets GetDataStore start the next update.
    ''' </summary>
    Public Sub GraphUpdate()
        Dim mClear As Boolean = False
        If mApp.fDataActive = False Then Exit Sub
        DrawXAxis(0)
        DrawXAxis(1)
        DrawYAxis(GCls, mClear, 0, 0)
        DrawYAxis(GCls, mClear, 0, 1)
        DrawYAxis(GCls, mClear, 0, 2)
        DrawYAxis(GCls, mClear, 0, 3)
        DrawYAxis(GCls, mClear, 1, 0)
        DrawYAxis(GCls, mClear, 1, 1)
        DrawYAxis(GCls, mClear, 1, 2)
        DrawYAxis(GCls, mClear, 1, 3)
        mApp.fDataActive = False
    End Sub
    ''' <summary>
    ''' Draws a 10 by 5 grid on both areas, whichever area triggered it. For a 500 by 200 bitmap,
    ''' xsize is 50 and ysize 40, so vertical lines fall at 50 to 500 and horizontal lines at 0 to
    ''' 200.
    ''' </summary>
    Private Sub ScaleLineWrite(ByRef GCls As ClsGRAPH)
        Dim xsize As Integer = GCls.Xmax / 10
        Dim ysize As Integer = GCls.Ymax / 5
        Dim i As Integer
        For i = 1 To 10
            GCls.gArea(0).DrawLine(mApp.GRPPENMARK, i * xsize, 0, i * xsize, GCls.Height)
        Next
        For i = 0 To 5
            GCls.gArea(0).DrawLine(mApp.GRPPENMARK, 0, i * ysize, GCls.Width, i * ysize)
        Next

        For i = 1 To 10
            GCls.gArea(1).DrawLine(mApp.GRPPENMARK, i * xsize, 0, i * xsize, GCls.Height)
        Next
        For i = 0 To 5
            GCls.gArea(1).DrawLine(mApp.GRPPENMARK, 0, i * ysize, GCls.Width, i * ysize)
        Next
    End Sub

    ''' <summary>
    ''' Acts only when grp is this area's Y channel. Example: Ymax 200, full scale 5000, value 2500
    ''' gives YWorkData 100, so the point sits at y 100; results are clamped to DOTSIZE..Height.
    ''' </summary>
    Private Sub DrawYAxis(ByRef GCls As ClsGRAPH, reflag As Boolean, area As Integer, grp As Integer)
        Dim idx As Integer
        Dim bflag As Boolean = False
        If GCls.GraphArea(area, 0) = grp Then
            GCls.YWorkData = GCls.gData(grp) * GCls.Ymax / GCls.GraphMax(area, 0)
            If GCls.YWorkData >= GCls.Height Then
                GCls.YWorkData = GCls.Height
            End If
            If GCls.YWorkData < DOTSIZE Then
                GCls.YWorkData = DOTSIZE
            End If
            Dim p As New Pen(mApp.GRPLINE, 1)
            ' With reflag or bflag set, the previous point moves to the left edge and the bottom
            ' instead of drawing; GraphUpdate always passes False.
            If reflag Or bflag Then
                lastDrawx(grp) = 0
                For idx = 0 To GCls.XPos(area)
                    lastDrawy(grp) = GCls.Height
                Next
            Else
                ' A non-time X axis gives a scatter of dots; a time axis joins each point to the
                ' previous one with a line.
                If GCls.GraphArea(area, 1) <> 4 Then
                    GCls.gArea(area).FillRectangle(mApp.GRPLINE, CSng(GCls.XPos(area)), CSng(GCls.Ymax - GCls.YWorkData), DOTSIZE, DOTSIZE)
                Else
                    ' When x has wrapped back past the previous point, or there is none, the
                    ' segment starts at the current point so no line crosses the plot.
                    If lastDrawx(grp) > GCls.XPos(area) Or lastDrawy(grp) < 0 Then
                        lastDrawx(grp) = GCls.XPos(area)
                        lastDrawy(grp) = GCls.Ymax - GCls.YWorkData
                    End If
                    GCls.gArea(area).DrawLine(p, lastDrawx(grp), lastDrawy(grp), CSng(GCls.XPos(area)), CSng(GCls.Ymax - GCls.YWorkData))
                    lastDrawx(grp) = GCls.XPos(area)
                    lastDrawy(grp) = GCls.Ymax - GCls.YWorkData
                End If
            End If
            p.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' For a time X axis, elapsed milliseconds wrap at full scale (seconds times 1000) and are
    ''' scaled to the width. Example: full scale 10 s, elapsed 23500 ms, width 500 gives 3500 ms and
    ''' x 175. Any other X channel is its value scaled to the width, floored at 0.
    ''' </summary>
    Private Sub DrawXAxis(area As Integer)
        Dim pt As Double
        Dim TimeElapsed As TimeSpan = Now.Subtract(GCls.MeasStartTime).Subtract(GCls.TimeOffset)
        Dim smax As Double = GCls.GraphMax(area, 1) * 1000
        Select Case GCls.GraphArea(area, 1)
            Case 4
                pt = TimeElapsed.Ticks / 10000
                pt = pt Mod smax
                pt = GCls.Width / smax * pt
                ' A smaller x than last time means the sweep wrapped, so the area is cleared and
                ' the grid redrawn before plotting.
                If pt < GCls.XPos(area) Then
                    GCls.gArea(area).FillRectangle(mApp.GRPBACK, 0, 0, GCls.Width, GCls.Height)
                    ScaleLineWrite(GCls)
                End If
                GCls.XPos(area) = pt
                If GCls.XPos(area) < 0 Then
                    GCls.XPos(area) = 0
                End If
            Case Else
                GCls.XPos(area) = GCls.gData(GCls.GraphArea(area, 1)) * GCls.Width / GCls.GraphMax(area, 1)
                If GCls.XPos(area) < 0 Then
                    GCls.XPos(area) = 0
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Values below 10000 use default formatting; larger ones use scientific notation with one
    ''' decimal, so 25000 becomes "2.5E+004".
    ''' </summary>
    Private Function GetMaxString(vl As Double) As String
        Dim str As String
        If vl < 10000 Then
            str = vl.ToString
        Else
            str = vl.ToString("E1")
        End If
        Return str
    End Function
    ''' <summary>
    ''' X selections 0 to 3 name a channel and anything else means time; the X labels get that title
    ''' and full scale. Y selections 0 to 3 build a "Y vs X" title; any other Y value leaves the Y
    ''' labels showing the X title and X maximum. Texts come from GetCulcString, given a default
    ''' English text and a key.
    ''' </summary>
    Private Sub DisplayTitle(area As Integer, ByRef XTitle As Label, ByRef XMax As Label, ByRef GTitle As Label, ByRef YMax As Label)
        Dim str1, str2 As String
        Dim sJus As String = mApp.GetCulcString("Amplitude (mV)", "main_grp_amp")
        Dim sEng As String = mApp.GetCulcString("Energy", "main_grp_eng")
        Dim sRms As String = mApp.GetCulcString("RMS (mV)", "main_grp_rms")
        Dim sCnt As String = mApp.GetCulcString("Counts (pcs)", "main_grp_counts")
        Dim sTime As String = mApp.GetCulcString("Time (sec)", "main_grp_time")
        Dim Xstr As String
        Dim sep As String = " vs "

        Select Case mApp.pSys.XGRAPH(area)
            Case 0
                str1 = sJus : str2 = GetMaxString(mApp.pSys.MAXVALUE(0))
            Case 1
                str1 = sEng : str2 = GetMaxString(mApp.pSys.MAXVALUE(1))
            Case 2
                str1 = sRms : str2 = GetMaxString(mApp.pSys.MAXVALUE(2))
            Case 3
                str1 = sCnt : str2 = GetMaxString(mApp.pSys.MAXVALUE(3))
            Case Else
                str1 = sTime : str2 = GetMaxString(mApp.pSys.MAXVALUE(4))
        End Select
        XMax.Text = str2
        XTitle.Text = str1
        Xstr = str1

        Select Case mApp.pSys.YGRAPH(area)
            Case 0
                str2 = GetMaxString(mApp.pSys.MAXVALUE(0)) : str1 = sJus & sep & Xstr
            Case 1
                str2 = GetMaxString(mApp.pSys.MAXVALUE(1)) : str1 = sEng & sep & Xstr
            Case 2
                str2 = GetMaxString(mApp.pSys.MAXVALUE(2)) : str1 = sRms & sep & Xstr
            Case 3
                str2 = GetMaxString(mApp.pSys.MAXVALUE(3)) : str1 = sCnt & sep & Xstr
            Case Else
        End Select
        YMax.Text = str2
        GTitle.Text = str1
    End Sub
    ''' <summary>
    ''' Area 0 fills the upper graph's labels, area 1 the lower graph's.
    ''' </summary>
    Public Sub DisplayGraphScale()
        DisplayTitle(0, FMain.lblUpXTitle, FMain.lblUpXMax, FMain.lblUpTitle, FMain.lblUpYMax)
        DisplayTitle(1, FMain.lblLoXTitle, FMain.lblLoXMax, FMain.lblLoTitle, FMain.lblLoYMax)
    End Sub
End Module
