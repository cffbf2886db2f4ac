' Main measurement window. On load it fixes the UI culture and localises the captions, then asks
' for the device type through fSelect. For type UNO it also sends a time command and waits up to
' two seconds for a reply carrying a version byte. PannelReset, ItemLoad and ItemStore keep the
' setting controls and mApp.pSys in step, and the combo and spin handlers write each change
' straight into pSys. The start button packs pSys into a 13-byte start command, locks the menus
' and runs AcquireStart; pressed again, the same button sends the stop command. Timer1 repaints
' both graphs every REFRESH_INTERVAL ms, and SerialPort1_DataReceived parses device replies only
' while no measurement runs.
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Public Class FMain
    ''' <summary>
    ''' Win32 call that tells Windows whether the system must stay awake. Load sets it with the
    ''' continuous flag and FormClosing resets it.
    ''' </summary>
    Private Declare Auto Function SetThreadExecutionState Lib "kernel32.dll" (ByVal esFlags As Integer) As Integer

    ''' <summary>
    ''' The flag values are ORed together. ES_CONTINUOUS is &amp;H80000000, which is the sign bit of
    ''' an Integer, so it is stored as a negative number.
    ''' </summary>
    Private Enum EXECUTION_STATE As Integer
        ES_SYSTEM_REQUIRED = &H1
        ES_DISPLAY_REQUIRED = &H2
        ES_CONTINUOUS = &H80000000
    End Enum

    ''' <summary>
    ''' Moment of the last elapsed-time label update, so that Timer1_Tick rewrites the label only
    ''' when the wall-clock second changes.
    ''' </summary>
    Private nTime As DateTime
    ''' <summary>
    ''' The message window currently shown by OpenMess. A modeless window stays referenced here
    ''' until CloseMess closes it.
    ''' </summary>
    Private fm As fMessage
    ''' <summary>
    ''' True only while a modeless message opened by OpenMess is on screen; while it is set, further
    ''' OpenMess calls do nothing.
    ''' </summary>
    Public messflag As Boolean = False
    Public msgButton As Integer
    Public msgRet As Integer

    Public LANG_ENGLISH As Boolean = False                      '表示言語選択 True:English  False:Japanese

    ''' <summary>
    ''' Used as Timer1.Interval, so the graphs are refreshed about 100 times a second.
    ''' </summary>
    Public REFRESH_INTERVAL As System.Int32 = 10                '描画間隔(ms)
    ''' <summary>
    ''' BtnStart_Click and SerialPort1_DataReceived compare the button text with this string to tell
    ''' idle from measuring, so the button must always show exactly this text or sStopButton.
    ''' </summary>
    Public sAcquireButton As String
    Public sStopButton As String

    ''' <summary>
    ''' Every caption comes from mApp.GetCulcString, given an English text and a key. Error texts
    ''' are stored in mApp as well, so later dialogs use the same language.
    ''' </summary>
    Private Sub SetLanguage()
        '画面
        FileToolStripMenuItem.Text = mApp.GetCulcString("File (&F)", "menu_file")
        ExitToolStripMenuItem.Text = mApp.GetCulcString("Exit (&X)", "menu_exit")
        SettingToolStripMenuItem.Text = mApp.GetCulcString("Setting (&S)", "menu_settei")
        HelpToolStripMenuItem.Text = mApp.GetCulcString("Help (&H)", "menu_help")
        ManualToolStripMenuItem.Text = mApp.GetCulcString("Manual (&U)", "menu_manual")
        VersionToolStripMenuItem.Text = mApp.GetCulcString("Version (&V)", "menu_ver")
        GroupBox1.Text = mApp.GetCulcString("Measurement information", "main_meas_info")
        lblStatusAcquire.Text = mApp.GetCulcString("During measurement", "main_info_text")
        Label2.Text = mApp.GetCulcString("Elapsed time", "main_elapsed")
        grpMenu.Text = mApp.GetCulcString("Setting", "main_setting")
        Label3.Text = mApp.GetCulcString("Gain", "main_gain")
        Label1.Text = mApp.GetCulcString("HPF selection", "main_hpf")
        Label9.Text = mApp.GetCulcString("Counts mode", "main_counts")
        ' The list is cleared before the two entries are re-added, so calling this again does not
        ' duplicate them. The order matters: index 0 is sent as count mode 1, and index 1 as mode
        ' 3.
        cmbMainCounts.Items.Clear()
        cmbMainCounts.Items.Add(mApp.GetCulcString("0V intrsec.", "main_counts_0v"))
        cmbMainCounts.Items.Add(mApp.GetCulcString("Threshold", "main_counts_thres"))
        Label4.Text = mApp.GetCulcString("Amp. threshold", "main_threshold")
        Label11.Text = mApp.GetCulcString("Tran. interval", "main_interval")
        lblMainAxies.Text = mApp.GetCulcString("Axis number", "main_axies")
        lblMainApport.Text = mApp.GetCulcString("Apportionment", "ini_Apportion")
        GroupBox2.Text = mApp.GetCulcString("Measurement", "main_measure")
        chkDataSave.Text = mApp.GetCulcString("Save measurement data", "main_save")
        sAcquireButton = mApp.GetCulcString("Start measurement (&A)", "main_start")
        sStopButton = mApp.GetCulcString("Stop measurement (&A)", "main_stop")
        btnStart.Text = mApp.GetCulcString(sAcquireButton, "main_start")
        '例外処理
        mApp.ERR_001 = mApp.GetCulcString("[Port] This port cannot be used. (E001)", "err_001")
        mApp.ERR_002 = mApp.GetCulcString("[Port] Failed to open the port. (E002)", "err_002")
        mApp.ERR_014 = mApp.GetCulcString("[Measure] Failed to send the command. (E014)", "err_014")
        mApp.ERR_101 = mApp.GetCulcString("[File] Unable to open the PDF file. (E101)", "err_101")
        mApp.INF_001 = mApp.GetCulcString("No data is saved.", "inf_001")
    End Sub

    ''' <summary>
    ''' Copies pSys into the controls. Setting SelectedIndex or Value fires the change handlers,
    ''' which write the same values back into pSys.
    ''' </summary>
    Private Sub ItemLoad()
        '設定ロード
        cmbMainGain.SelectedIndex = mApp.pSys.Gain                  'ゲイン
        nudMainThreshold.Value = mApp.pSys.Threshold                '振幅しきい値
        cmbMainHpf.SelectedIndex = mApp.pSys.Hpf                    'HPF選択
        cmbMainCounts.SelectedIndex = mApp.pSys.Cross               'カウントモード
        cmbMainInterval.SelectedIndex = mApp.pSys.TxInterval        '送信間隔

        ' Type 0 has a fixed axis count. Selecting index 0 also sets AxisSel to 0 through the
        ' change handler, so its data go under axis 1.
        If mApp.TypeMelE = mApp.TypeUNO Then
            cmbMainAxis.SelectedIndex = 0                           '観測軸数固定
        Else
            cmbMainAxis.SelectedIndex = mApp.pSys.AxisSel           '観測軸数
        End If

        nudMainApportion.Value = mApp.pSys.Apportion                '按分係数

    End Sub

    ''' <summary>
    ''' Reverse of ItemLoad: it reads the panel back into pSys before anything that sends or saves
    ''' settings. For type UNO, AxisSel is left as the change handler set it.
    ''' </summary>
    Private Sub ItemStore()
        '設定ストア
        mApp.pSys.Gain = cmbMainGain.SelectedIndex                  'ゲイン
        mApp.pSys.Hpf = cmbMainHpf.SelectedIndex                    'HPF選択
        mApp.pSys.Threshold = CInt(nudMainThreshold.Value)          '振幅しきい値
        mApp.pSys.Cross = cmbMainCounts.SelectedIndex               'カウントモード
        mApp.pSys.TxInterval = cmbMainInterval.SelectedIndex        '送信間隔
        If mApp.TypeMelE = mApp.TypeUNO Then
        Else
            mApp.pSys.AxisSel = cmbMainAxis.SelectedIndex           '観測軸数
        End If
        mApp.pSys.Apportion = CInt(nudMainApportion.Value)          '按分係数

    End Sub

    ''' <summary>
    ''' Rebuilds the panel for the selected device type. While it runs, iniflag stays True.
    ''' </summary>
    Private Sub PannelReset()

        mApp.iniflag = True

        btnStart.Text = sAcquireButton
        Me.chkDataSave.Enabled = True
        lblStatusAcquire.BackColor = mApp.COLNORMAL
        picUpper.BackColor = mApp.GRPINIBACK
        picLower.BackColor = mApp.GRPINIBACK

        ' The four base intervals are always present. Only UNO units whose version byte is neither
        ' 0 nor &H10 get the two slow entries.
        cmbMainInterval.Items.Clear()
        cmbMainInterval.Items.Add("10ms")
        cmbMainInterval.Items.Add("20ms")
        cmbMainInterval.Items.Add("50ms")
        cmbMainInterval.Items.Add("100ms")

        If mApp.TypeMelE = mApp.TypeUNO Then
            System.Console.WriteLine("Type Uno")
            Me.lblMainAxies.Visible = False                         '観測軸数固定
            Me.cmbMainAxis.Visible = False

            If mApp.melVer <> &H10 AndAlso mApp.melVer <> 0 Then
                Me.lblMainApport.Visible = True                     '按分係数
                Me.nudMainApportion.Visible = True
                Me.lblMainApport.Location = Me.lblMainAxies.Location
                Me.nudMainApportion.Location = Me.cmbMainAxis.Location
                cmbMainInterval.Items.Add("1000ms")
                cmbMainInterval.Items.Add("2000ms")
                ' MAXEDGE depends on the branch: EDGE_UNO for these units, EDGE_UNO - 2 for other
                ' UNO units, EDGE_QUATTRO for QUATTRO. For any other type it keeps its previous
                ' value.
                mApp.MAXEDGE = mApp.EDGE_UNO
            Else
                Me.lblMainApport.Visible = False                     '按分係数
                Me.nudMainApportion.Visible = False
                mApp.MAXEDGE = mApp.EDGE_UNO - 2
            End If
        ElseIf mApp.TypeMelE = mApp.TypeQUATTRO Then
            System.Console.WriteLine("Type Quattro")
            Me.lblMainApport.Visible = False
            Me.nudMainApportion.Visible = False
            mApp.MAXEDGE = mApp.EDGE_QUATTRO
        End If

        ' Clamps a saved interval to the list that now exists. For example, a saved index of 5
        ' (2000ms) on a four-entry list becomes 3 (100ms), so ItemLoad never sets an out-of-range
        ' SelectedIndex.
        If mApp.pSys.TxInterval > cmbMainInterval.Items.Count - 1 Then
            mApp.pSys.TxInterval = cmbMainInterval.Items.Count - 1
        End If

        Me.ItemLoad()

        mApp.iniflag = False

    End Sub


    ''' <summary>
    ''' Startup order: culture, captions, type dialog, AppInitial, version probe, panel, then timer.
    ''' PannelReset needs the button texts from SetLanguage and the melVer from the probe.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'AppCulture を設定
        mApp.AppCulture = System.Globalization.CultureInfo.CurrentCulture

        '日本語にカスタマイズ
        If LANG_ENGLISH Then
            ' Replaces the CurrentCulture assigned above, so only LANG_ENGLISH decides between
            ' en-US and ja-JP.
            mApp.AppCulture = System.Globalization.CultureInfo.GetCultureInfo("en-US")
        Else
            mApp.AppCulture = System.Globalization.CultureInfo.GetCultureInfo("ja-JP")
        End If

        'デフォルトスレッドにAppCultureを設定
        System.Threading.Thread.CurrentThread.CurrentUICulture = mApp.AppCulture
        'User-Interfaceスレッドにメッセージカルチャを設定
        Console.WriteLine("AppCulture is {0}.", mApp.AppCulture.Name)

        Console.WriteLine("CurrentCulture is {0}.", System.Globalization.CultureInfo.CurrentCulture.Name)
        Console.WriteLine("CurrentUICulture is {0}.", System.Globalization.CultureInfo.CurrentUICulture.Name)

        ' mSerial must hold this form's port before any serial call below uses it.
        mSerial.sPort = Me.SerialPort1

        SetLanguage()

        'Type選択
        Dim sel As New fSelect
        sel.ShowDialog()
        sel.Dispose()
        ' A negative TypeMelE means no type was chosen, and the form closes before anything else
        ' is set up.
        If mApp.TypeMelE < 0 Then Me.Close() : Exit Sub

        lblStatusAcquire.BackColor = mApp.COLNORMAL               '"#CCCCCC"
        btnStart.Text = sAcquireButton
        mApp.AppInitial()
        If mApp.SERIAL_DEBUG Then mApp.sTitleName = mApp.sTitleName + "  Serial Debug"
        Me.Text = mApp.sTitleName
        mApp.WiFiUnit = New clsWiFi

        mApp.melVer = 0
        'WiFiの接続探索

        mSerial.LoadComName()
        ' Only UNO units are probed. EC_TIME is sent with the high bit set, and the reply handler
        ' masks that bit off with &H7F before matching.
        If mApp.TypeMelE = mApp.TypeUNO Then
            Array.Clear(mSerial.SerBuf, 0, mSerial.SerBuf.Length)
            mFpga.ClearBuffer(mApp.pSys.txBuf)
            mApp.pSys.txBuf(0) = mApp.pSys.EC_TIME Or &H80
            ' The checksum over the first TXLENGTH bytes goes into byte TXLENGTH.
            mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
            If mApp.pSys.Connect = ECON.USB Then
                mSerial.COMSet()
                Try
                    mSerial.sPort.Open()
                    mApp.SerReadCt = 0
                    mSerial.sPort.DiscardInBuffer()
                    ' USB sends through the port directly, and errors are only logged. LAN sends
                    ' through mFpga.SendCommand.
                    mSerial.sPort.Write(mApp.pSys.txBuf, 0, mApp.TxAELEN)
                Catch ex As Exception
                    Console.WriteLine("Form1_Load:{0}", ex.Message)
                End Try
            Else
                mFpga.SendCommand(mApp.TxAELEN)
            End If

            ' Polls for up to two seconds. melVer is reset to 0 above and becomes nonzero when
            ' SerialPort1_DataReceived copies byte 31 of a reply, which ends the wait early. In
            ' LAN mode each pass also calls openWiFi.
            Dim stime As DateTime = Now.AddSeconds(2)
            Do
                If mApp.pSys.Connect = ECON.LAN Then
                    mApp.WiFiUnit.openWiFi()                                'WiFi 存在確認
                End If
                If stime.Ticks < Now.Ticks Then
                    Exit Do
                End If
                If mApp.melVer Then Exit Do
            Loop
        End If
        PannelReset()

        mDisplay.DisplayGraphScale()

        ' Keeps the system from sleeping until FormClosing resets the state with ES_CONTINUOUS
        ' alone.
        SetThreadExecutionState(EXECUTION_STATE.ES_SYSTEM_REQUIRED Or EXECUTION_STATE.ES_CONTINUOUS)

        Timer1.Interval = REFRESH_INTERVAL
        Timer1.Enabled = True


    End Sub


    Private Sub FMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' The File menu is disabled only during a measurement, so closing is refused until the
        ' measurement stops.
        If Not Me.FileToolStripMenuItem.Enabled Then
            e.Cancel = True
        Else
            Timer1.Enabled = False
            mApp.bAppClose = True
            SetThreadExecutionState(EXECUTION_STATE.ES_CONTINUOUS)
            mSerial.SerialPortClose()
            If Not IsNothing(mApp.WiFiUnit) Then
                mApp.WiFiUnit.closeWiFi()
            End If


        End If

    End Sub

    Private Sub FMain_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                Me.ManualToolStripMenuItem.PerformClick()
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' The button text selects the action. When it shows sAcquireButton, the settings are stored
    ''' and the start command is built; otherwise the stop command is sent.
    ''' </summary>
    Private Sub BtnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click


        If btnStart.Text = sAcquireButton Then
            Me.ItemStore()
            mFpga.ClearBuffer(mApp.pSys.txBuf)

            mApp.pSys.txBuf(0) = mApp.pSys.EC_START
            mApp.pSys.txBuf(1) = 0
            mApp.pSys.txBuf(2) = CByte(mApp.pSys.AppNum)
            mApp.pSys.txBuf(4) = CByte(mApp.pSys.FORMAT)
            mApp.pSys.txBuf(5) = CByte(mApp.pSys.TxInterval)
            mApp.pSys.txBuf(6) = CByte(mApp.pSys.Apportion)
            mApp.pSys.txBuf(7) = 0
            ' Hpf goes in the high nibble and Gain in the low one. For example, Hpf 1 and Gain 2
            ' give 1*16+2 = 18 (&H12).
            mApp.pSys.txBuf(8) = CByte(mApp.pSys.Hpf * 16 + mApp.pSys.Gain)
            ' Scales the threshold 0..99 onto 0..127 and sets bit 7. For example, 50*127/99 =
            ' 64.14, which rounds to 64; OR &H80 gives 192. A threshold of 99 gives 255.
            mApp.pSys.txBuf(9) = CByte(CByte(mApp.pSys.Threshold * 127 / 99.0) Or &H80)
            Dim st As Integer
            If mApp.TypeMelE = mApp.TypeUNO Then       '観測軸数固定
                st = 0
            Else
                st = mApp.pSys.AxisSel
            End If
            st = st * 16
            ' The axis index goes in the high nibble, and the count mode in the low one as 1 (0V
            ' crossing) or 3 (threshold). For example, AxisSel 2 with threshold mode gives 32+3 =
            ' 35.
            mApp.pSys.txBuf(10) = CByte(st + CByte(IIf(mApp.pSys.Cross = 0, 1, 3)))
            mApp.pSys.txBuf(11) = 0
            ' The checksum over bytes 0..11 goes in byte 12, and the whole 13 bytes are sent.
            mApp.pSys.txBuf(12) = mFpga.GetSumCheck(mApp.pSys.txBuf, 12)
            ' A negative result counts as a failed send: stopFlag is set and the panel stays idle.
            If 0 > mFpga.SendCommand(13) Then
                mApp.stopFlag = 1
            Else

                lblStatusAcquire.BackColor = mApp.COLACTIVE
                btnStart.Text = sStopButton

                ' While these menus are disabled, FormClosing refuses to close, and the setting
                ' controls cannot change pSys mid-measurement.
                FileToolStripMenuItem.Enabled = False
                SettingToolStripMenuItem.Enabled = False
                HelpToolStripMenuItem.Enabled = False
                chkDataSave.Enabled = False
                grpMenu.Enabled = False

                txtDummy.Focus()

                Me.Refresh()

                If mApp.SERIAL_DEBUG Then
                    ' The log name is log_yyyyMMdd_HHmmss.txt in the data folder, opened for
                    ' append. The stop branch closes it.
                    Dim logname As String = mApp.pSys.FOLDER & String.Format("\log_{0}_{1}.txt", Now.ToString("yyyyMMdd"), Now.ToString("HHmmss"))
                    mApp.logSw = New System.IO.StreamWriter(logname, True)
                End If

                mApp.stopFlag = 0

                Me.AcquireStart()

            End If
        Else
            ' Stop path: an EC_STOP frame, checksummed like the load-time probe, then stopFlag =
            ' 1.
            mFpga.ClearBuffer(mApp.pSys.txBuf)
            '計測中断
            mApp.pSys.txBuf(0) = mApp.pSys.EC_STOP
            mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
            mFpga.SendCommand(mApp.TxAELEN)
            If mApp.SERIAL_DEBUG Then
                mApp.logSw.Close()
            End If
            mApp.stopFlag = 1
        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub SettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingToolStripMenuItem.Click

        ' iniflag is raised and the panel saved before the dialog. PannelReset afterwards rebuilds
        ' the controls from whatever the dialog left in pSys and clears iniflag again.
        Dim setting As New fSetting
        mApp.iniflag = True
        Me.ItemStore()

        setting.ShowDialog()
        setting.Dispose()

        Me.PannelReset()

        mDisplay.DisplayGraphScale()


    End Sub

    Private Sub ManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManualToolStripMenuItem.Click
        Me.ItemStore()

        Try
            ' Opens "<ProductName>_UserManual.pdf" from the startup folder with its associated
            ' program. Any failure is shown as ERR_101 together with the exception text.
            System.Diagnostics.Process.Start(Application.StartupPath & "\" & Application.ProductName & "_UserManual.pdf")
        Catch ex As Exception
            OpenMess(mApp.ERR_101 & vbNewLine & ex.Message)
        End Try
    End Sub


    Private Sub VersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VersionToolStripMenuItem.Click

        Dim ver As New fVersion
        ver.ShowDialog()
        ver.Dispose()

    End Sub


    ''' <summary>
    ''' Blanks both graphs with GRPBACK, sets the save mode and resets the counters, then hands the
    ''' picture boxes to DisplayGraph. Afterwards it restores the idle panel that BtnStart_Click
    ''' locked.
    ''' </summary>
    Private Sub AcquireStart()

        Dim bmp As Bitmap = New Bitmap(picUpper.Width, picUpper.Height)
        Dim grp As Graphics = Graphics.FromImage(bmp)
        grp.FillRectangle(mApp.GRPBACK, 0, 0, picUpper.Width, picUpper.Height)
        grp.Dispose()
        picUpper.Image = bmp
        bmp = New Bitmap(picLower.Width, picLower.Height)
        grp = Graphics.FromImage(bmp)
        grp.FillRectangle(mApp.GRPBACK, 0, 0, picLower.Width, picLower.Height)
        grp.Dispose()
        picLower.Image = bmp
        mDisplay.DisplayGraphScale()

        If chkDataSave.Checked Then
            ' With saving on, the data folder is created when missing. With saving off, the user
            ' is told that nothing will be saved.
            mApp.DataSaveFlag = 1
            If Not My.Computer.FileSystem.DirectoryExists(mApp.pSys.FOLDER) Then
                My.Computer.FileSystem.CreateDirectory(mApp.pSys.FOLDER)
            End If
        Else
            mApp.DataSaveFlag = 0
            OpenMess(mApp.INF_001)
        End If

        mFpga.fFileDate = mApp.LANSTARTTIME
        ' rEdgeTime receives the interval index, not a time in ms.
        mFpga.rEdgeTime = mApp.pSys.TxInterval

        lblStatusAcquire.BackColor = mApp.COLACTIVE                      '"#00ff00"

        mApp.fCount = 1
        mApp.fLineCt = 0
        mApp.IpNum = 0

        mDisplay.DisplayGraph(picUpper, picLower)

        'スレッドの終了を待機
        Do While mApp.stopFlag = 1
            Application.DoEvents()
            ' Sleepだと描画ができない
        Loop

        Select Case mApp.pSys.Connect
            Case ECON.LAN
                mApp.WiFiUnit.closeWiFi()
            Case Else
                If mSerial.sPort.IsOpen Then
                End If
        End Select

        lblStatusAcquire.BackColor = mApp.COLNORMAL              '"#CCCCCC"
        btnStart.Text = sAcquireButton

        FileToolStripMenuItem.Enabled = True
        SettingToolStripMenuItem.Enabled = True
        HelpToolStripMenuItem.Enabled = True
        cmbMainGain.Enabled = True
        nudMainThreshold.Enabled = True
        grpMenu.Enabled = True
        chkDataSave.Enabled = True
        ' stopFlag is cleared so that the next start begins from the idle state.
        mApp.stopFlag = 0

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' The elapsed time is recomputed after the label is written, so the label shows the value from
    ''' the previous tick. The format prints days and then hh:mm:ss; for example, 26 hours 3 minutes
    ''' 4 seconds shows as "1 02:03:04".
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If mApp.fMeasFlag Then
            If nTime.Second <> Now.Second Then
                Me.lblElapsedTime.Text = mDisplay.GCls.TimeElapsed.ToString("d\ hh\:mm\:ss")
                nTime = Now()
            End If
            mDisplay.GCls.TimeElapsed = Now.Subtract(mDisplay.GCls.MeasStartTime).Subtract(mDisplay.GCls.TimeOffset)
        End If

        '再描画
        picUpper.Refresh()
        picLower.Refresh()

    End Sub

    ''' <summary>
    ''' A message at 0,0 is centred on this form: with Top 100, Height 600 and message height 200,
    ''' fTop = 100 + 400/2 = 300. sel = True shows it modeless and leaves messflag set until
    ''' CloseMess. Otherwise it is modal and disposed on return.
    ''' </summary>
    Public Sub OpenMess(mess As String, Optional ftop As Integer = 0, Optional fleft As Integer = 0, Optional sel As Boolean = False, Optional btn As Boolean = True, Optional btnsel As Integer = 0)

        If messflag Then Exit Sub

        fm = New fMessage
        If ftop = 0 AndAlso fleft = 0 Then
            fm.fTop = Me.Top + (Me.Height - fm.Height) / 2
            fm.fLeft = Me.Left + (Me.Width - fm.Width) / 2
        Else
            fm.fTop = ftop
            fm.fLeft = fleft
        End If


        fm.Mess = mess
        fm.Button1.Visible = btn
        fm.fBtn = btn
        Me.msgButton = btnsel
        If sel Then
            messflag = True
            fm.Show()
            fm.Refresh()
        Else
            fm.ShowDialog()
            fm.Dispose()
            messflag = False
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Closes any modeless message and clears messflag, so OpenMess works again.
    ''' </summary>
    Public Sub CloseMess()

        If fm Is Nothing Then
        Else
            fm.Close()
        End If
        fm = Nothing
        messflag = False
        Application.DoEvents()
    End Sub

    Public Function CheckMess() As Boolean

        Return messflag
    End Function

    Private Sub CmbMainGain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMainGain.SelectedIndexChanged
        mApp.pSys.Gain = CType(sender, ComboBox).SelectedIndex
    End Sub

    ''' <summary>
    ''' Also handles Leave. The value is rounded to an Integer, stored, written back, and the text
    ''' is reset, so the control shows exactly what pSys holds. The guard skips events raised while
    ''' pSys is Nothing.
    ''' </summary>
    Private Sub NudMainThreshold_ValueChanged(sender As Object, e As EventArgs) Handles nudMainThreshold.ValueChanged, nudMainThreshold.Leave
        If IsNothing(mApp.pSys) Then Exit Sub
        mApp.pSys.Threshold = CInt(CType(sender, NumericUpDown).Value)
        CType(sender, NumericUpDown).Value = mApp.pSys.Threshold
        sender.text = CType(sender, NumericUpDown).Value.ToString()
    End Sub

    Private Sub CmbMainHpf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMainHpf.SelectedIndexChanged
        mApp.pSys.Hpf = CType(sender, ComboBox).SelectedIndex
    End Sub

    ''' <summary>
    ''' For type UNO, ItemLoad selects index 0, so AxisSel becomes 0 here.
    ''' </summary>
    Private Sub CmbMainAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMainAxis.SelectedIndexChanged
        mApp.pSys.AxisSel = CType(sender, ComboBox).SelectedIndex
    End Sub

    Private Sub CmbMainCounts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMainCounts.SelectedIndexChanged
        mApp.pSys.Cross = CType(sender, ComboBox).SelectedIndex
    End Sub

    Private Sub CmbMainInterval_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMainInterval.SelectedIndexChanged
        mApp.pSys.TxInterval = CType(sender, ComboBox).SelectedIndex
    End Sub

    ''' <summary>
    ''' Same round-trip as the threshold handler, applied to the apportionment coefficient.
    ''' </summary>
    Private Sub NudMainApportion_ValueChanged(sender As Object, e As EventArgs) Handles nudMainApportion.ValueChanged, nudMainApportion.Leave
        If IsNothing(mApp.pSys) Then Exit Sub
        mApp.pSys.Apportion = CInt(CType(sender, NumericUpDown).Value)
        CType(sender, NumericUpDown).Value = mApp.pSys.Apportion
        sender.text = CType(sender, NumericUpDown).Value.ToString()
    End Sub

    ''' <summary>
    ''' Parses replies only while the button shows sAcquireButton and fMeasFlag is False. The first
    ''' byte is read alone, and its low seven bits select how the rest is handled.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        Dim len As Integer
        Dim st As Date

        If btnStart.Text = sAcquireButton Then
            If mApp.fMeasFlag = True Then Exit Sub

            If CType(sender, SerialPort).BytesToRead = 0 Then
                Exit Sub
            End If

            st = Now
            mSerial.SerSize = 0
            Array.Clear(mSerial.SerBuf, 0, mSerial.SerBuf.Length - 1)
            Try
                SerialPort1.Read(mSerial.SerBuf, mSerial.SerSize, 1)
            Catch ex As Exception
                Exit Sub
            End Try
            mSerial.SerSize = 1
            Select Case (mSerial.SerBuf(0) And &H7F)
                ' EC_START replies are read to their full RxAELEN length.
                Case mApp.pSys.EC_START                         'EEPROM WRITE COMPLITE
                    ' An EEPROM-write reply is read to its 33-byte end, however many reads
                    ' that takes, and then dropped.
                    Do While mSerial.SerSize < mApp.RxAELEN
                        mSerial.SerSize += SerialPort1.Read(mSerial.SerBuf, mSerial.SerSize, mApp.RxAELEN - mSerial.SerSize)
                    Loop
                    Exit Sub
                ' These replies are read in chunks until more than RXLENGTH bytes arrive. Then
                ' SerInf is set and byte 31 becomes melVer, which ends the load-time wait.
                Case mApp.pSys.EC_OFFSET, mApp.pSys.EC_SAVE, mApp.pSys.EC_SENSOR, mApp.pSys.EC_COMM1, mApp.pSys.EC_COMM2, mApp.pSys.EC_TIME, mApp.pSys.EC_STOP
                    Do
                        len = SerialPort1.Read(mSerial.SerBuf, mSerial.SerSize, mApp.RxAELEN - mSerial.SerSize)
                        If len > 0 Then
                            st = Now
                            mSerial.SerSize = mSerial.SerSize + len
                            If mSerial.SerSize > mApp.pSys.RXLENGTH Then
                                mSerial.SerInf = True
                                mApp.melVer = mSerial.SerBuf(31)
                                Exit Do
                            End If
                        End If
                        ' The 500 ms limit runs from the last chunk received. A stalled reply is
                        ' discarded whole.
                        If Now.Subtract(st).TotalMilliseconds > 500 Then
                            SerialPort1.DiscardInBuffer()
                            Exit Sub
                        End If

                    Loop
                Case Else
                    ' An unknown header byte drops everything pending, so the next read starts on
                    ' a fresh reply.
                    SerialPort1.DiscardInBuffer()
            End Select
        End If
    End Sub

End Class
