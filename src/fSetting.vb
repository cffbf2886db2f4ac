' Settings dialog that shows the values held in mApp and mApp.pSys, lets the user edit them, and
' sends configuration commands to the connected unit. Each edit box is clamped to its range when
' it loses focus or gets Enter, and the result is written straight back to the shared settings.
' Every command follows the same steps: clear mApp.pSys.txBuf, fill its bytes, put the checksum at
' index TXLENGTH, then call CommandOut. Replies are not awaited inline. A fast timer polls
' mSerial.SerInf, then formats mSerial.SerBuf into txtRxLog according to the command code in byte
' 0. Load fills the controls, Activated starts the polling, and closing stops it.
Imports System.IO
Public Class fSetting

    ''' <summary>
    ''' Polling timer for replies. Its Tick handler is attached in Setting_Load, its interval is set
    ''' and it is enabled in Setting_Activate, and it is stopped in FormClosing and BtnClose_Click.
    ''' </summary>
    Private tNowTimer As New Timer
    ''' <summary>
    ''' Declared with upper bound 256, so it has 257 elements, but only indexes 0 to 64 are ever
    ''' written. It carries the comm-setting-1 reply across to the tick that handles the
    ''' comm-setting-2 reply.
    ''' </summary>
    Private BakSerBuf(256) As Byte
    ''' <summary>
    ''' Adds the Win32 CS_NOCLOSE class style, which disables the window's Close command. That
    ''' leaves btnClose as the usual way out, and btnClose runs the clock wait before closing.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
        Get
            Const CS_NOCLOSE As Integer = &H200
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_NOCLOSE
            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Pulls every caption through mApp.GetCulcString, passing an English default and a lookup key.
    ''' It must run before DisplayItem, because it clears and refills the graph combos, and clearing
    ''' a combo drops its selection.
    ''' </summary>
    Private Sub SetLanguage()
        Me.Text = mApp.GetCulcString("Setting", "set_title")
        GroupBox1.Text = mApp.GetCulcString("Connection setting (MEL-E side)", "set_con_connect")                 '接続設定(MEL-E側)
        rbCOM.Text = mApp.GetCulcString("COM port number", "set_con_com")                                         'COMポート番号
        btnComm.Text = mApp.GetCulcString("COM port number list update", "set_con_list")                          'COMポート番号一覧更新
        rbNetwork.Text = mApp.GetCulcString("Network", "set_con_net")                                             'ネットワーク
        lblIp.Text = mApp.GetCulcString("IP address", "set_con_ip")                                               'IPアドレス

        GroupBox8.Text = mApp.GetCulcString("Graph settings", "set_graph")                                        'グラフの設定
        GroupBox9.Text = mApp.GetCulcString("Display graph settings", "set_graph_disp")                           '表示グラフ設定
        Label21.Text = mApp.GetCulcString("Upper vertical axis", "set_graph_upy")                                 '上　　縦軸
        Label10.Text = mApp.GetCulcString("Upper horizontal axis", "set_graph_upx")                               '上　　横軸
        ' Clearing first keeps a repeated call from doubling the list. Item order is Amplitude,
        ' Energy, RMS, Counts, Time, and the position in that order is the index stored in
        ' mApp.pSys.XGRAPH.
        cmbUpXGraph.Items.Clear()
        cmbUpXGraph.Items.Add(mApp.GetCulcString("Amplitude", "set_graph_amp"))                                   '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007764
        cmbUpXGraph.Items.Add(mApp.GetCulcString("Energy", "set_graph_eng"))                                      '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007766
        cmbUpXGraph.Items.Add(mApp.GetCulcString("RMS", "set_graph_rms"))                                         '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007767
        cmbUpXGraph.Items.Add(mApp.GetCulcString("Counts", "set_graph_counts"))                                   '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007768
        cmbUpXGraph.Items.Add(mApp.GetCulcString("Time", "set_graph_time"))                                       '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007780
        Label24.Text = mApp.GetCulcString("Lower vertical axis", "set_graph_loy")                                 '下　　縦軸
        Label13.Text = mApp.GetCulcString("Lower horizontal axis", "set_graph_lox")                               '下　　横軸
        ' The lower combo is filled in the same order as the upper one, so index 2 means RMS in
        ' both.
        cmbLoXGraph.Items.Clear()
        cmbLoXGraph.Items.Add(mApp.GetCulcString("Amplitude", "set_graph_amp"))                                   '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007764
        cmbLoXGraph.Items.Add(mApp.GetCulcString("Energy", "set_graph_eng"))                                      '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007766
        cmbLoXGraph.Items.Add(mApp.GetCulcString("RMS", "set_graph_rms"))                                         '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007767
        cmbLoXGraph.Items.Add(mApp.GetCulcString("Counts", "set_graph_counts"))                                   '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007768
        cmbLoXGraph.Items.Add(mApp.GetCulcString("Time", "set_graph_time"))                                       '　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007780
        GroupBox11.Text = mApp.GetCulcString("Maximum value", "set_graph_max")                                    '最大値
        Label16.Text = mApp.GetCulcString("Amplitude", "set_graph_amp")                                           '振幅
        Label17.Text = mApp.GetCulcString("Energy", "set_graph_eng")                                              'エネルギー
        Label18.Text = mApp.GetCulcString("RMS", "set_graph_rms")                                                 'RMS
        lblMaxCounts.Text = mApp.GetCulcString("Counts", "set_graph_counts")                                      'カウント
        lblUnitCounts.Text = mApp.GetCulcString("Pcs", "set_graph_pices")                                         '　　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007770
        Label4.Text = mApp.GetCulcString("Time", "set_graph_time")                                                '　　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007780
        Label9.Text = mApp.GetCulcString("Sec", "set_graph_sec")                                                  '　　　　　　　アプリ内部で使用しパラメータファイルの中身は日本語400007782
        GroupBox19.Text = mApp.GetCulcString("Communication log", "log_status")                                   '通信ログ
        btnClip.Text = mApp.GetCulcString("Copy to the clipboard.", "log_clip")                                   'クリップボードにコピー

        GroupBox2.Text = mApp.GetCulcString("Measurement", "set_time")                                            '計測時間
        Label20.Text = mApp.GetCulcString("Year", "set_time_year")                                                '年
        Label63.Text = mApp.GetCulcString("Month", "set_time_month")                                              '月
        Label65.Text = mApp.GetCulcString("Day", "set_time_day")                                                  '日
        Label66.Text = mApp.GetCulcString("Hour", "set_time_hour")                                                '時
        Label68.Text = mApp.GetCulcString("Min.", "set_time_min")                                                 '分
        Label70.Text = mApp.GetCulcString("Sec.", "set_time_sec")                                                 '秒
        btnTimeTx.Text = mApp.GetCulcString("Write", "set_time_write")                                            '書き込み
        btnTimeRx.Text = mApp.GetCulcString("Confirm", "set_time_read")                                           '確認
        btnPcTime.Text = mApp.GetCulcString("Write PC time", "set_time_pc")                                       'PC時刻書き込み

        grpComm1.Text = mApp.GetCulcString("Communication setting 1 (MEL-E side)", "set_com1")                    '通信設定1(MEL-E側)
        Label3.Text = mApp.GetCulcString("IP address", "set_com1_ip")                                             'IPアドレス
        Label5.Text = mApp.GetCulcString("Net mask", "set_com1_mask")                                             'Netマスク
        Label6.Text = mApp.GetCulcString("UDP port number", "set_com1_udp")                                       'UDPポート番号
        btnComm1Tx.Text = mApp.GetCulcString("Write", "set_com1_write")                                           '書き込み
        btnComm1Rx.Text = mApp.GetCulcString("Confirm", "set_com1_read")                                          '確認

        grpComm2.Text = mApp.GetCulcString("Communication setting 2 (MELSEC/PC side)", "set_com2")                '通信設定2(MELSEC/PC側)
        Label14.Text = mApp.GetCulcString("IP address", "set_com2_ip")                                            'IPアドレス
        btnComm2Tx.Text = mApp.GetCulcString("Write", "set_com2_write")                                           '書き込み
        btnComm2Rx.Text = mApp.GetCulcString("Confirm", "set_com2_read")                                          '確認

        GroupBox5.Text = mApp.GetCulcString("Sensor signal check", "set_sens")                                    'センサ信号確認
        chkSensor.Text = mApp.GetCulcString("Sensor replacement", "set_sens_change")                              'センサー交換時
        lblAxis.Text = mApp.GetCulcString("Axis number", "set_sens_axies")                                        '軸番号
        btnSensorTx.Text = mApp.GetCulcString("Write", "set_sens_write")                                          '書き込み
        btnSensorRx.Text = mApp.GetCulcString("Confirm", "set_sens_read")                                         '確認

        grpSaveFolder.Text = mApp.GetCulcString("Measurement data storage settings", "set_save")                  '計測データ保存設定
        btnBrowse.Text = mApp.GetCulcString("Folder selection", "set_save_fol")                                   'フォルダ選択

        btnSave.Text = mApp.GetCulcString("Save settings", "set_par_save")                                       '設定保存
        btnRead.Text = mApp.GetCulcString("Read settings", "set_par_read")                                    '設定読込
        btnClose.Text = mApp.GetCulcString("Close dialog (&C)", "set_close")                                    'ダイアログ閉じる
    End Sub

    ''' <summary>
    ''' Load order matters. Captions come first so the combos have items. The date and time boxes
    ''' are seeded from the PC clock, and DisplayItem copies the stored settings into the controls.
    ''' Then any leftover reply state is wiped and the Tick handler is attached, so polling can only
    ''' begin once everything is filled.
    ''' </summary>
    Private Sub Setting_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetLanguage()
        ' When the unit type equals mApp.TypeUNO, the axis picker is hidden. cmbAxis is still set
        ' to index 0 below, so the sensor commands then always carry axis 0.
        If mApp.TypeMelE = mApp.TypeUNO Then
            lblAxis.Visible = False
            cmbAxis.Visible = False
        ElseIf mApp.TypeMelE = mApp.TypeQUATTRO Then    'WiFiモードの時
        End If

        ' Now is read once, so all six fields come from the same instant. For example, a time of
        ' 9:05:07 fills the boxes with 9, 5 and 7, without padding.
        Dim dtNow As DateTime = Now
        txtYear.Text = dtNow.Year.ToString
        txtMonth.Text = dtNow.Month.ToString
        txtDay.Text = dtNow.Day.ToString
        txtHour.Text = dtNow.Hour.ToString
        txtMinute.Text = dtNow.Minute.ToString
        txtSecond.Text = dtNow.Second.ToString
        ' The axis index is zero-based and is sent as txBuf(4). The sensor reply adds 1 for
        ' display, so index 0 is shown as axis 1.
        cmbAxis.SelectedIndex = 0
        ' mApp.iniflag is True only while DisplayItem fills the controls during Load, and it is
        ' set back to False at the end of this handler.
        mApp.iniflag = True
        DisplayItem()
        If mApp.pSys.Connect = ECON.LAN Then
            mApp.WiFiUnit.openWiFi()
        End If
        ' Dropping SerInf and zeroing SerBuf throws away any reply that came in before the dialog
        ' opened. Otherwise the first tick would log it, and byte 31 would already carry an old
        ' version number.
        mSerial.SerInf = False
        Array.Clear(mSerial.SerBuf, 0, mSerial.SerBuf.Length)
        txtRxLog.Text = ""
        ' The handler is attached here rather than with Handles, so that FormClosing can remove it
        ' again with RemoveHandler.
        AddHandler tNowTimer.Tick, AddressOf TNowTimer_Tick
        mApp.iniflag = False
    End Sub

    ''' <summary>
    ''' Activated fires every time the dialog regains focus. Setting the same interval and enabling
    ''' an already running timer has no further effect.
    ''' </summary>
    Private Sub Setting_Activate(sender As Object, e As EventArgs) Handles Me.Activated
        ' The Windows Forms timer counts its interval in milliseconds, so this asks for a tick
        ' every 5 ms.
        tNowTimer.Interval = 5
        tNowTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops polling however the form is closed. The handler is detached as well: under Mono an
    ''' Activated can still arrive after the close and start the timer again, and a closed dialog's
    ''' timer would then take the replies meant for the next one.
    ''' </summary>
    Private Sub FSetting_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        tNowTimer.Enabled = False
        RemoveHandler tNowTimer.Tick, AddressOf TNowTimer_Tick
    End Sub

    ''' <summary>
    ''' Runs on every timer tick. It only does work when FMain's start button shows sAcquireButton.
    ''' Replies that arrive during a measurement (mApp.fMeasFlag) are discarded. Otherwise a flagged
    ''' reply is dumped as hex to the console and then decoded into txtRxLog, with the decoding
    ''' chosen by the command code in byte 0.
    ''' </summary>
    Private Sub TNowTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)

        Dim l As Integer
        Dim z, m As String


        ' While the main form's start button shows anything other than sAcquireButton, the tick
        ' returns at once. SerInf then stays set, and the reply is handled on the first tick after
        ' the text matches again.
        If FMain.btnStart.Text <> FMain.sAcquireButton Then Exit Sub

        ' In LAN mode, openWiFi is called on every tick before SerInf is checked.
        If mApp.pSys.Connect = ECON.LAN Then mApp.WiFiUnit.openWiFi()
        ' During a measurement the reply flag is cleared without reading the buffer. Such a reply
        ' is never shown, even after the measurement ends.
        If mApp.fMeasFlag Then
            mSerial.SerInf = False
        ElseIf mSerial.SerInf Then
            mSerial.SerInf = False
            ' Every reply carries the version at byte 31. BtnClose_Click waits for melVer to
            ' become nonzero.
            mApp.melVer = mSerial.SerBuf(31)
            txtRxLog.Clear()
            ' The console line starts with the byte count and then lists each byte as two hex
            ' digits. For example, a 3-byte reply of 1, 162 and 255 prints as "Receive(3) 01 A2
            ' FF".
            z = String.Format("Receive({0})", mSerial.SerSize)
            For l = 0 To mSerial.SerSize - 1
                z &= " " & mSerial.SerBuf(l).ToString("X2")
            Next
            Console.WriteLine(z)
            z = ""
            ' Masking with &H7F clears the top bit that the read buttons set (EC_xxx Or &H80). A
            ' reply whose byte 0 carries that bit therefore lands in the same case as the reply to
            ' a write.
            Select Case mSerial.SerBuf(0) And &H7F          'コマンドコードの判断
                Case mApp.pSys.EC_START                     '計測開始
                    z = mApp.GetCulcString("Measurement start response", "rcv_start") & vbCrLf    '計測開始応答
                    ' The start reply's status fields sit in bytes 24 to 31, one field per byte,
                    ' and each is printed as two hex digits. For example, 10 is printed as 0A.
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Measurement mode :", "rcv_start_l1"), mSerial.SerBuf(24).ToString("X2")) & vbCrLf                          '計測開始応答Measurement mode
                    z &= String.Format("{0}{1}", mApp.GetCulcString("AlarmY           :", "rcv_start_l2"), mSerial.SerBuf(25).ToString("X2")) & vbCrLf                              'AlarmY           :
                    z &= String.Format("{0}{1}", mApp.GetCulcString("AlarmR           :", "rcv_start_l3"), mSerial.SerBuf(26).ToString("X2")) & vbCrLf                              'AlarmR           :
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Cable information:", "rcv_start_l4"), mSerial.SerBuf(27).ToString("X2")) & vbCrLf                        'Cable information:
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Internal voltage :", "rcv_start_l5"), mSerial.SerBuf(28).ToString("X2")) & vbCrLf                        'Internal voltage :
                    z &= String.Format("{0}{1}", mApp.GetCulcString("HPF&GAIN         :", "rcv_start_l6"), mSerial.SerBuf(29).ToString("X2")) & vbCrLf                      'HPF&GAIN         :
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Threshold        :", "rcv_start_l7"), mSerial.SerBuf(30).ToString("X2")) & vbCrLf                      'Threshold        :
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Version          :", "rcv_start_l8"), mSerial.SerBuf(31).ToString("X2")) & vbCrLf                      'Version          :
                Case mApp.pSys.EC_STOP                      '計測停止
                    z = mApp.GetCulcString("Measurement stop response", "rcv_stop") & vbCrLf              '計測停止応答
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Version:", "rcv_stop_l8"), mSerial.SerBuf(31).ToString("X2")) & vbCrLf       'Version:
                Case mApp.pSys.EC_TIME                      '時刻設定
                    z = mApp.GetCulcString("Time response", "rcv_time") & vbCrLf                     '時刻設定応答
                    ' The time fields sit at the odd indexes 3 to 15, the same layout that
                    ' BtnTimeTx_Click writes. The year byte holds only two digits, so 2000 is
                    ' added. For example, a byte of 30 prints as 2030. The other fields are
                    ' zero-padded to two digits, so 7 prints as 07.
                    z &= (2000 + mSerial.SerBuf(15)).ToString("D4") & "/"
                    z &= mSerial.SerBuf(13).ToString("D2") & "/"
                    z &= mSerial.SerBuf(11).ToString("D2") & " "
                    z &= mSerial.SerBuf(7).ToString("D2") & ":"
                    z &= mSerial.SerBuf(5).ToString("D2") & ":"
                    z &= mSerial.SerBuf(3).ToString("D2") & " "
                    ' The day of week is read as a big-endian 16-bit value from bytes 8 and 9. For
                    ' example, 0 and 3 give 0*256+3 = 3. BtnPcTime_Click puts DayOfWeek in byte 9,
                    ' where Sunday is 0. BtnTimeTx_Click always puts 0 there.
                    z &= mApp.GetCulcString("Day of week:", "rcv_time_day") & (mSerial.SerBuf(8) * 256 + mSerial.SerBuf(9)).ToString & vbCrLf               'Day of week:
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Version:", "rcv_time_l8"), mSerial.SerBuf(31).ToString("X2")) & vbCrLf             'Version:
                Case mApp.pSys.EC_COMM1                     '通信設定1
                    z = ""
                    ' txBuf(0) equals plain EC_COMM1 only when BtnComm1Tx_Click sent the last
                    ' command. After a read, txBuf(0) holds EC_COMM1 Or &H80, so that reply takes
                    ' the Else branch below.
                    If mApp.pSys.txBuf(0) = mApp.pSys.EC_COMM1 Then
                        z = mApp.GetCulcString("Communication setting 1 response (MEL-E side)", "rcv_com1") & vbCrLf                                        '通信設定1応答(MEL-E側)
                        ' Each address octet arrives as a big-endian 16-bit pair. For example,
                        ' bytes 0 and 192 give 0*256+192 = 192. Bytes 18 and 19 give the port, so
                        ' 40 and 102 give 40*256+102 = 10342.
                        z &= mApp.GetCulcString("IP address :", "rcv_com1_ip") & (mSerial.SerBuf(2) * 256 + mSerial.SerBuf(3)).ToString & "."       'IPアドレス
                        z &= (mSerial.SerBuf(4) * 256 + mSerial.SerBuf(5)).ToString & "."
                        z &= (mSerial.SerBuf(6) * 256 + mSerial.SerBuf(7)).ToString & "."
                        z &= (mSerial.SerBuf(8) * 256 + mSerial.SerBuf(9)).ToString & vbCrLf
                        z &= mApp.GetCulcString("Net mask   :", "rcv_com1_mask") & (mSerial.SerBuf(10) * 256 + mSerial.SerBuf(11)).ToString & "."      'Netマスク
                        z &= (mSerial.SerBuf(12) * 256 + mSerial.SerBuf(13)).ToString & "."
                        z &= (mSerial.SerBuf(14) * 256 + mSerial.SerBuf(15)).ToString & "."
                        z &= (mSerial.SerBuf(16) * 256 + mSerial.SerBuf(17)).ToString & vbCrLf
                        z &= mApp.GetCulcString("Port number:", "rcv_com1_port") & (mSerial.SerBuf(18) * 256 + mSerial.SerBuf(19)).ToString & vbCrLf        'ポート番号
                        '通信設定1応答(MEL-E側)送信メッセージ
                        m = mApp.GetCulcString("The following contents have been set in MEL-E.", "rcv_com1_mes1") & vbCrLf            'MEL-Eに下記内容が設定されています。
                        ' The message box uses only the low byte of each octet pair (the odd
                        ' indexes), while the log above combines both bytes. The two agree
                        ' whenever the even bytes are zero, as BtnComm1Tx_Click sends them.
                        m &= String.Format(" {0} {1}.{2}.{3}.{4}", mApp.GetCulcString("MEL-E IP address :", "rcv_com1_mes2"), mSerial.SerBuf(3), mSerial.SerBuf(5), mSerial.SerBuf(7), mSerial.SerBuf(9)) & vbCrLf        'MEL-E IPアドレス:
                        m &= String.Format(" {0} {1}.{2}.{3}.{4}", mApp.GetCulcString("MEL-E Net mask   :", "rcv_com1_mes3"), mSerial.SerBuf(11), mSerial.SerBuf(13), mSerial.SerBuf(15), mSerial.SerBuf(17)) & vbCrLf         'MEL-E Netマスク:
                        m &= String.Format(" {0} {1}", mApp.GetCulcString("MEL-E Port number:", "rcv_com1_mes4"), mSerial.SerBuf(18) * 256 + mSerial.SerBuf(19)) & vbCrLf                            'MEL-E PortNo:
                        m &= mApp.GetCulcString("Disconnect the PC connection cable and turn the power of MEL-E off / on.", "rcv_com1_mes5")           'PC接続ケーブルを抜き、MEL-Eの電源をOFF/ONしてください。
                        FMain.OpenMess(m, 0, 0, False, True, 0)
                        ' Zeroing the command byte stops a later EC_COMM1 or EC_COMM2 reply from
                        ' being reported as a write acknowledgement again.
                        mApp.pSys.txBuf(0) = 0
                    Else
                        ' The comm-setting-1 reply is copied to BakSerBuf because SerBuf is
                        ' overwritten by the comm-setting-2 reply. The EC_COMM2 case prints both
                        ' from there.
                        For l = 0 To 64                    '元のバッファに保存
                            BakSerBuf(l) = mSerial.SerBuf(l)
                        Next
                        ' This sends the comm-setting-2 read at once. z stays empty, so the log is
                        ' blank until the EC_COMM2 reply arrives.
                        mFpga.ClearBuffer(mApp.pSys.txBuf)
                        ' The high bit makes txBuf(0) equal EC_COMM2 Or &H80. That is not plain
                        ' EC_COMM2, so the EC_COMM2 reply is routed to its Else branch, which
                        ' prints both halves.
                        mApp.pSys.txBuf(0) = mApp.pSys.EC_COMM2 Or &H80
                        ' The checksum is taken from the buffer as it stands, so every other byte
                        ' must already be set before this line. All command builders in this class
                        ' keep the order clear, fill, checksum, send.
                        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
                        CommandOut(mApp.TxAELEN)
                    End If
                Case mApp.pSys.EC_COMM2                     '通信設定2
                    ' The same test as in the EC_COMM1 case: plain EC_COMM2 here means
                    ' BtnComm2Tx_Click sent the last command. The chained read leaves EC_COMM2 Or
                    ' &H80 instead.
                    If mApp.pSys.txBuf(0) = mApp.pSys.EC_COMM2 Then
                        z = mApp.GetCulcString("Communication setting 2 response (MELSEC/PC side)", "rcv_com2") & vbCrLf                                       '通信設定2応答(MELSEC/PC側)
                        ' Here the octets are zero-padded to three digits, so 10 prints as 010.
                        ' The comm-setting-1 log prints the same value as 10.
                        z &= mApp.GetCulcString("IP address :", "rcv_com2_ip") & (mSerial.SerBuf(2) * 256 + mSerial.SerBuf(3)).ToString("D3") & "."       'IPアドレス
                        z &= (mSerial.SerBuf(4) * 256 + mSerial.SerBuf(5)).ToString("D3") & "."
                        z &= (mSerial.SerBuf(6) * 256 + mSerial.SerBuf(7)).ToString("D3") & "."
                        z &= (mSerial.SerBuf(8) * 256 + mSerial.SerBuf(9)).ToString("D3") & vbCrLf
                        '通信設定2応答(MELSEC/PC側)送信メッセージ
                        m = mApp.GetCulcString("The following contents have been set in MEL-E.", "rcv_com2_mes1") & vbCrLf            'MEL-Eに下記内容が設定されています。
                        m &= String.Format(" {0} {1}.{2}.{3}.{4}", mApp.GetCulcString("MELSEC/PC IP address:", "rcv_com2_mes2"), mSerial.SerBuf(3), mSerial.SerBuf(5), mSerial.SerBuf(7), mSerial.SerBuf(9)) & vbCrLf 'MELSEC/PC IPアドレス:
                        m &= mApp.GetCulcString("Please change the IP address of MELSEC/PC as described above.", "rcv_com2_mes3") & vbCrLf            'MELSEC/PCのIPアドレスは上記変更してください。
                        m &= mApp.GetCulcString("Disconnect the PC connection cable and turn the power of MEL-E off / on.", "rcv_com2_mes4")           'PC接続ケーブルを抜き、MEL-Eの電源をOFF/ONしてください。
                        FMain.OpenMess(m, 0, 0, False, True, 0)
                        mApp.pSys.txBuf(0) = 0
                    Else
                        ' This is the second half of the read chained from the EC_COMM1 case, so
                        ' the saved comm-setting-1 values are printed before this reply.
                        z = mApp.GetCulcString("Communication setting 1 response (MEL-E side)", "rcv_com1") & vbCrLf                                        '通信設定1応答(MEL-E側)
                        ' These values come from the last copy saved in the EC_COMM1 Else branch.
                        ' Before any such copy, BakSerBuf is still all zeros and every field
                        ' prints as 0.
                        z &= mApp.GetCulcString("IP address :", "rcv_com1_ip") & (BakSerBuf(2) * 256 + BakSerBuf(3)).ToString & "."  'IPアドレス
                        z &= (BakSerBuf(4) * 256 + BakSerBuf(5)).ToString & "."
                        z &= (BakSerBuf(6) * 256 + BakSerBuf(7)).ToString & "."
                        z &= (BakSerBuf(8) * 256 + BakSerBuf(9)).ToString & vbCrLf
                        z &= mApp.GetCulcString("Net mask   :", "rcv_com1_mask") & (BakSerBuf(10) * 256 + BakSerBuf(11)).ToString & "."        'Netマスク
                        z &= (BakSerBuf(12) * 256 + BakSerBuf(13)).ToString & "."
                        z &= (BakSerBuf(14) * 256 + BakSerBuf(15)).ToString & "."
                        z &= (BakSerBuf(16) * 256 + BakSerBuf(17)).ToString & vbCrLf
                        z &= mApp.GetCulcString("Port number:", "rcv_com1_port") & (BakSerBuf(18) * 256 + BakSerBuf(19)).ToString & vbCrLf & vbCrLf        'ポート番号

                        ' The second block comes from the current SerBuf, which now holds the
                        ' comm-setting-2 reply.
                        z &= mApp.GetCulcString("Communication setting 2 response (MELSEC/PC side)", "rcv_com2") & vbCrLf                                       '通信設定2応答(MELSEC/PC側)
                        z &= mApp.GetCulcString("IP address :", "rcv_com2_ip") & (mSerial.SerBuf(2) * 256 + mSerial.SerBuf(3)).ToString("D3") & "."       'IPアドレス
                        z &= (mSerial.SerBuf(4) * 256 + mSerial.SerBuf(5)).ToString("D3") & "."
                        z &= (mSerial.SerBuf(6) * 256 + mSerial.SerBuf(7)).ToString("D3") & "."
                        z &= (mSerial.SerBuf(8) * 256 + mSerial.SerBuf(9)).ToString("D3") & vbCrLf
                    End If
                Case mApp.pSys.EC_SENSOR                    'センサ信号確認
                    z = mApp.GetCulcString("Sensor signal check response", "rcv_sens") & vbCrLf                        'センサ信号確認応答
                    ' Byte 26 holds the zero-based axis, so a byte of 0 is shown as "1", matching
                    ' the index that the sensor buttons send.
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Axis number:", "rcv_sens_axis"), (mSerial.SerBuf(26) + 1).ToString) & vbCrLf            'Axis number:
                    ' The replacement flag in byte 2 is printed as a plain number. Val("&H0" &
                    ' hex) rebuilds a big-endian 16-bit value from bytes 4 and 5: for 1 and 244,
                    ' "&H001F4" gives 500, the same as 1*256+244. The {1,5} format right-aligns
                    ' the value in five characters.
                    z &= mApp.GetCulcString("Sensor replacement:", "rcv_sens_rep") & mSerial.SerBuf(2).ToString & String.Format("　{0}{1,5}", mApp.GetCulcString("Reference value:", "rcv_sens_ref"), Val("&H0" & mSerial.SerBuf(4).ToString("X2") & mSerial.SerBuf(5).ToString("X2"))) & vbCrLf      'Sensor replacement: Reference value:
                    'Historyは00ではなく01から
                    z &= String.Format("{0}01:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(6).ToString("X2") & mSerial.SerBuf(7).ToString("X2")).ToString)            'Record
                    z &= String.Format("{0}02:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(8).ToString("X2") & mSerial.SerBuf(9).ToString("X2")).ToString) & vbCrLf          'Record
                    z &= String.Format("{0}03:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(10).ToString("X2") & mSerial.SerBuf(11).ToString("X2")).ToString)            'Record
                    z &= String.Format("{0}04:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(12).ToString("X2") & mSerial.SerBuf(13).ToString("X2")).ToString) & vbCrLf          'Record
                    z &= String.Format("{0}05:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(14).ToString("X2") & mSerial.SerBuf(15).ToString("X2")).ToString)            'Record
                    z &= String.Format("{0}06:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(16).ToString("X2") & mSerial.SerBuf(17).ToString("X2")).ToString) & vbCrLf          'Record
                    z &= String.Format("{0}07:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(18).ToString("X2") & mSerial.SerBuf(19).ToString("X2")).ToString)            'Record
                    z &= String.Format("{0}08:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(20).ToString("X2") & mSerial.SerBuf(21).ToString("X2")).ToString) & vbCrLf          'Record
                    z &= String.Format("{0}09:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(22).ToString("X2") & mSerial.SerBuf(23).ToString("X2")).ToString)            'Record
                    z &= String.Format("{0}10:{1,5}　　", mApp.GetCulcString("Record", "rcv_sens_history"), Val("&H0" & mSerial.SerBuf(24).ToString("X2") & mSerial.SerBuf(25).ToString("X2")).ToString) & vbCrLf          'Record
                    z &= String.Format("{0}{1}", mApp.GetCulcString("Version:", "rcv_sens_ver"), mSerial.SerBuf(31).ToString("X2"))     'Version:
                Case Else
                    ' For an unknown command code the raw reply is shown as hex bytes, each
                    ' followed by a colon. For example, bytes 1 and 162 show as "01:A2:".
                    For l = 0 To mSerial.SerSize - 1
                        z &= mSerial.SerBuf(l).ToString("X2") & ":"
                    Next
            End Select
            txtRxLog.Text = z
        End If
    End Sub

    ''' <summary>
    ''' Reads the radio buttons at send time, so the connection choice applies to this command even
    ''' if it was never saved. Every caller in this class passes mApp.TxAELEN as the length for
    ''' mFpga.SendCommand.
    ''' </summary>
    Private Sub CommandOut(ln As Integer)
        If rbCOM.Checked Then
            mApp.pSys.Connect = ECON.USB
        Else
            mApp.pSys.Connect = ECON.LAN
        End If
        mFpga.SendCommand(ln)
    End Sub

    ''' <summary>
    ''' Rebuilds the port list from the system's serial port names and preselects the one equal to
    ''' mApp.pSys.NumCom. If none matches, or NumCom is empty, b stays 0 and the first port is
    ''' chosen. The counter a relies on Integer starting at 0.
    ''' </summary>
    Private Sub CommList()
        Dim a As Integer, sPort As String, b As Integer
        b = 0
        cmbCOM.Items.Clear()
        For Each sPort In My.Computer.Ports.SerialPortNames
            cmbCOM.Items.Add(sPort)
            If mApp.pSys.NumCom <> "" AndAlso mApp.pSys.NumCom = sPort Then
                b = a
            End If
            a += 1            '繰り返し回数を進める
        Next
        Try
            ' With no serial ports the list is empty, so index 0 is out of range and throws. The
            ' Catch then adds "COM1" and selects it. Either way, the selection fires
            ' CmbCOM_SelectedIndexChanged, which stores the chosen name in NumCom.
            cmbCOM.SelectedIndex = b
        Catch ex As Exception
            Console.WriteLine("CommList:" & ex.Message)
            cmbCOM.Items.Add("COM1")
            cmbCOM.SelectedIndex = b
        End Try
    End Sub

    ''' <summary>
    ''' Copies the stored settings into the controls. It is called from Load and after a settings
    ''' file is read. Each address string must split on "." into at least four parts, or indexing
    ''' Ips(3) throws. Val drops leading zeros and turns non-numeric text into 0, so "010" is shown
    ''' as 10.
    ''' </summary>
    Private Sub DisplayItem()                                   '初期値表示
        Dim Ips() As String

        '接続設定
        If mApp.pSys.Connect = ECON.USB Then rbCOM.Checked = True Else rbNetwork.Checked = True

        'COMポート番号一覧更新設定
        CommList()

        'IPアドレス (MEL-E 側)設定
        Ips = mApp.pSys.MelEAddr.Split(".")
        txtnIp1.Text = Val(Ips(0)).ToString
        txtnIp2.Text = Val(Ips(1)).ToString
        txtnIp3.Text = Val(Ips(2)).ToString
        txtnIp4.Text = Val(Ips(3)).ToString
        'IPアドレス (MELSEC/PC 側)設定
        Ips = mApp.pSys.MelSecPcAddr.Split(".")
        txtpIp1.Text = Val(Ips(0)).ToString
        txtpIp2.Text = Val(Ips(1)).ToString
        txtpIp3.Text = Val(Ips(2)).ToString
        txtpIp4.Text = Val(Ips(3)).ToString
        'IPアドレス PC 側）設定
        Ips = mApp.ConnectIp.Split(".")
        txtIp1.Text = Val(Ips(0)).ToString
        txtIp2.Text = Val(Ips(1)).ToString
        txtIp3.Text = Val(Ips(2)).ToString
        txtIp4.Text = Val(Ips(3)).ToString

        '最大値設定
        txtMaxAmp.Text = mApp.pSys.MAXVALUE(0).ToString     '振幅
        txtMaxEng.Text = mApp.pSys.MAXVALUE(1).ToString     'エネルギー
        txtMaxRMS.Text = mApp.pSys.MAXVALUE(2).ToString     'RMS
        txtMaxCounts.Text = mApp.pSys.MAXVALUE(3).ToString  'CNT
        ' NumericUpDown throws if Value is set outside its Minimum to Maximum range, so
        ' MAXVALUE(4) must lie within the range set on udMaxTime.
        udMaxTime.Value = mApp.pSys.MAXVALUE(4)             'TIME

        '表示グラフ設定
        cmbUpYGraph.SelectedIndex = mApp.pSys.YGRAPH(0)
        cmbUpXGraph.SelectedIndex = mApp.pSys.XGRAPH(0)
        cmbUpXGraph.Enabled = False
        cmbLoYGraph.SelectedIndex = mApp.pSys.YGRAPH(1)
        cmbLoXGraph.SelectedIndex = mApp.pSys.XGRAPH(1)
        cmbLoXGraph.Enabled = False

        ' The net mask is split like the addresses and needs four dot-separated parts as well.
        Ips = mApp.pSys.NetMask.Split(".")
        txtMask1.Text = Val(Ips(0)).ToString
        txtMask2.Text = Val(Ips(1)).ToString
        txtMask3.Text = Val(Ips(2)).ToString
        txtMask4.Text = Val(Ips(3)).ToString

        txtUdp1.Text = mApp.pSys.MelEPort
        txtUdpT.Text = mApp.ConnectPort
        ' Any nonzero SensCheck shows as checked. When the box state changes,
        ' ChkSensor_CheckedChanged writes SensCheck back as exactly 1 or 0.
        chkSensor.Checked = IIf(mApp.pSys.SensCheck = 0, False, True)

        'フォルダ場所
        lblBrowse.Text = mApp.pSys.FOLDER               '計算を入れるフォルダの場所
    End Sub

    ''' <summary>
    ''' Stores the connection choice from the radio buttons before saving. The chosen CSV path then
    ''' goes to mApp.AccessDefaultFile with True. BtnRead_Click passes False, which is the only
    ''' difference between the two calls. Cancelling the dialog writes nothing, but the connection
    ''' choice has already been stored.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim sFileRef As SaveFileDialog
        sFileRef = New SaveFileDialog

        If rbCOM.Checked Then
            mApp.pSys.Connect = ECON.USB
        Else
            mApp.pSys.Connect = ECON.LAN
        End If
        sFileRef.Filter = mApp.GetCulcString("CSV file|*.csv", "dlg_File")
        sFileRef.DefaultExt = "csv"
        sFileRef.InitialDirectory = mApp.DEFFOLDER      'ファイル初期表示項目
        sFileRef.FileName = mApp.DEFFILE

        If DialogResult.OK = sFileRef.ShowDialog() Then
            mApp.AccessDefaultFile(sFileRef.FileName, True)
        End If
        sFileRef.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the same default folder and file as BtnSave_Click. After a successful read,
    ''' DisplayItem redraws every control from the values just loaded.
    ''' </summary>
    Private Sub BtnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click

        Dim rFileRef As OpenFileDialog
        rFileRef = New OpenFileDialog With {
            .Filter = mApp.GetCulcString("CSV file|*.csv", "dlg_File"),
            .DefaultExt = "csv",
            .InitialDirectory = mApp.DEFFOLDER,      'ファイル初期表示項目
            .FileName = mApp.DEFFILE
        }

        If DialogResult.OK = rFileRef.ShowDialog() Then
            mApp.AccessDefaultFile(rFileRef.FileName, False)
            DisplayItem()
        End If
        rFileRef.Dispose()
    End Sub


    ''' <summary>
    ''' Stores the radio-button connection, then, for mApp.TypeUNO units only, asks the unit for its
    ''' clock and waits. The timer is disabled before Close, so no tick runs while the form is
    ''' closing.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Dim pcTime As DateTime

        If rbCOM.Checked Then
            mApp.pSys.Connect = ECON.USB
        Else
            mApp.pSys.Connect = ECON.LAN
        End If

        ' Requests the device clock, then waits at most 2 seconds. melVer is zeroed first, so it
        ' stops early only once this reply sets it.
        If mApp.TypeMelE = mApp.TypeUNO Then
            mApp.melVer = 0
            btnTimeRx.PerformClick()
            ' The deadline is Now plus 2 seconds, compared in ticks. The loop spins without
            ' sleeping until the deadline passes or melVer becomes nonzero.
            pcTime = Now.AddSeconds(2)
            Do
                If mApp.pSys.Connect = ECON.LAN Then mApp.WiFiUnit.openWiFi()
                If pcTime.Ticks < Now.Ticks Then Exit Do
                If mApp.melVer <> 0 Then Exit Do
            Loop
        End If
        tNowTimer.Enabled = False
        Close()
    End Sub
    ''' <summary>
    ''' The folder dialog starts at the path currently shown. Only OK updates both the label and
    ''' mApp.pSys.FOLDER. Cancel leaves both unchanged.
    ''' </summary>
    Private Sub BtnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim FolderBrowserDialog1 As New FolderBrowserDialog

        FolderBrowserDialog1.SelectedPath = lblBrowse.Text
        If FolderBrowserDialog1.ShowDialog(Me) = DialogResult.OK Then
            lblBrowse.Text = FolderBrowserDialog1.SelectedPath
            mApp.pSys.FOLDER = lblBrowse.Text
        End If
        FolderBrowserDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Runs when udMaxTime loses focus. The control's current Value is written back to its Text, so
    ''' the box shows the committed number, and the same number is stored as MAXVALUE(4).
    ''' </summary>
    Private Sub Nud_LostFocus(sender As Object, e As EventArgs) Handles udMaxTime.Leave
        DirectCast(sender, NumericUpDown).Text = DirectCast(sender, NumericUpDown).Value
        mApp.pSys.MAXVALUE(4) = DirectCast(sender, NumericUpDown).Value
    End Sub

    ''' <summary>
    ''' Stores the selected item's text as the port name. The list is filled only with port-name
    ''' strings and, as a fallback, "COM1".
    ''' </summary>
    Private Sub CmbCOM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCOM.SelectedIndexChanged
        mApp.pSys.NumCom = DirectCast(sender, ComboBox).Items(DirectCast(sender, ComboBox).SelectedIndex)
    End Sub

    ''' <summary>
    ''' Clamps one address box to 0 to 255 and then rebuilds the whole dotted address that the box
    ''' belongs to. Val reads only the leading number, so "12a" gives 12, empty text gives 0 and
    ''' "300" gives 255. Val returns a Double, which is rounded when it is assigned to l, so "12.6"
    ''' gives 13.
    ''' </summary>
    Private Sub InIPCheck(ByRef sender As Object)
        Dim l As Integer
        l = Val(DirectCast(sender, TextBox).Text)
        If l < 0 Then l = 0
        If l > 255 Then l = 255
        DirectCast(sender, TextBox).Text = l.ToString
        With DirectCast(sender, TextBox)
            ' The target address is chosen by a substring of the control's name. "txtIp" is found
            ' in txtIp1 to txtIp4 but not in txtnIp or txtpIp names, so each of the four prefixes
            ' must stay distinct for the routing to hold.
            If .Name.IndexOf("txtIp") >= 0 Then
                mApp.ConnectIp = String.Format("{0}.{1}.{2}.{3}", txtIp1.Text, txtIp2.Text, txtIp3.Text, txtIp4.Text)      'IPアドレス(PC 側)設定
            ElseIf .Name.IndexOf("txtnIp") >= 0 Then
                mApp.pSys.MelEAddr = String.Format("{0}.{1}.{2}.{3}", txtnIp1.Text, txtnIp2.Text, txtnIp3.Text, txtnIp4.Text)      'IPアドレス (MEL-E 側)設定
            ElseIf .Name.IndexOf("txtpIp") >= 0 Then
                mApp.pSys.MelSecPcAddr = String.Format("{0}.{1}.{2}.{3}", txtpIp1.Text, txtpIp2.Text, txtpIp3.Text, txtpIp4.Text)      'IPアドレス (MELSEC/PC 側)設定
            ElseIf .Name.IndexOf("txtMask") >= 0 Then
                mApp.pSys.NetMask = String.Format("{0}.{1}.{2}.{3}", txtMask1.Text, txtMask2.Text, txtMask3.Text, txtMask4.Text)      'ネットマスク
            End If
        End With
    End Sub

    ''' <summary>
    ''' One handler serves all sixteen address and mask boxes. Leaving a box and pressing Enter in
    ''' it both run the same check.
    ''' </summary>
    Private Sub TxtIp1_LostFocus(sender As Object, e As EventArgs) Handles txtIp1.Leave, txtIp2.Leave, txtIp3.Leave, txtIp4.Leave, txtnIp1.Leave, txtnIp2.Leave, txtnIp3.Leave, txtnIp4.Leave, txtpIp1.Leave, txtpIp2.Leave, txtpIp3.Leave, txtpIp4.Leave, txtMask1.Leave, txtMask2.Leave, txtMask3.Leave, txtMask4.Leave
        InIPCheck(sender)

    End Sub

    Private Sub TxtIp1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtIp1.PreviewKeyDown, txtIp2.PreviewKeyDown, txtIp3.PreviewKeyDown, txtIp4.PreviewKeyDown, txtnIp1.PreviewKeyDown, txtnIp2.PreviewKeyDown, txtnIp3.PreviewKeyDown, txtnIp4.PreviewKeyDown, txtpIp1.PreviewKeyDown, txtpIp2.PreviewKeyDown, txtpIp3.PreviewKeyDown, txtpIp4.PreviewKeyDown, txtMask1.PreviewKeyDown, txtMask2.PreviewKeyDown, txtMask3.PreviewKeyDown, txtMask4.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            InIPCheck(sender)
        End If
    End Sub

    ''' <summary>
    ''' Clamps a port box to 0 to 65535. For example, "70000" becomes 65535. txtUdpT sets
    ''' mApp.ConnectPort. Any other box, which here is only txtUdp1, sets mApp.pSys.MelEPort.
    ''' </summary>
    Private Sub CheckUdpPort(ByRef sender As Object)
        Dim l As Integer
        l = Val(DirectCast(sender, TextBox).Text)
        If l < 0 Then l = 0
        If l > 65535 Then l = 65535
        DirectCast(sender, TextBox).Text = l.ToString
        With DirectCast(sender, TextBox)
            If .Name.IndexOf("txtUdpT") >= 0 Then                       'テスト接続
                mApp.ConnectPort = DirectCast(sender, TextBox).Text
            Else                                                        '常時接続
                mApp.pSys.MelEPort = DirectCast(sender, TextBox).Text  'Data
            End If
        End With
    End Sub

    Private Sub TxtUdp1_Leave(sender As Object, e As EventArgs) Handles txtUdp1.Leave, txtUdpT.Leave
        CheckUdpPort(sender)
    End Sub

    Private Sub TxtUdp1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtUdp1.PreviewKeyDown, txtUdpT.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            CheckUdpPort(sender)
        End If
    End Sub

    ''' <summary>
    ''' Applies a floor of 100 to boxes whose name contains "txtMax", which both of its callers do;
    ''' other boxes get a floor of 0. The ceiling is 5000. For example, "50" becomes 100. Only
    ''' txtMaxAmp and txtMaxRMS are stored, into MAXVALUE(0) and MAXVALUE(2).
    ''' </summary>
    Private Sub AmpRmsCheck(ByRef sender As Object)
        Dim m As Integer
        Dim l As Integer
        m = 0
        If DirectCast(sender, TextBox).Name.IndexOf("txtMax") >= 0 Then m = 100
        l = Val(DirectCast(sender, TextBox).Text)
        If l < m Then l = m
        If l > 5000 Then l = 5000
        '補正した値を表示
        DirectCast(sender, TextBox).Text = l.ToString
        With DirectCast(sender, TextBox)
            '補完した値をメモリに書き込み
            If .Name.IndexOf("txtMaxAmp") >= 0 Then             '最大分布値:振幅に格納
                mApp.pSys.MAXVALUE(0) = l
            ElseIf .Name.IndexOf("txtMaxRMS") >= 0 Then       '最大分布値:RMSに格納
                mApp.pSys.MAXVALUE(2) = l
            End If
        End With
    End Sub

    Private Sub Amplitude_Leave(sender As Object, e As EventArgs) Handles txtMaxAmp.Leave, txtMaxRMS.Leave
        AmpRmsCheck(sender)
    End Sub

    Private Sub Amplitude_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtMaxAmp.PreviewKeyDown, txtMaxRMS.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            AmpRmsCheck(sender)
        End If
    End Sub

    ''' <summary>
    ''' Uses Double so that values up to Int32.MaxValue survive the clamp. At the low end, "500" is
    ''' raised to 1000 and shown as "1e+003". The result is stored only for txtMaxEng, into
    ''' MAXVALUE(1).
    ''' </summary>
    Private Sub EnergyCheck(ByRef sender As Object)
        Dim m As Double
        Dim l As Double
        m = 0
        ' The range is 1000 to 2147483647. The value is shown in exponent form with all its
        ' digits, so 123456789 is shown as 1.23456789e+008 and 100000000 as 1e+008.
        If DirectCast(sender, TextBox).Name.IndexOf("txtMax") >= 0 Then m = 1000
        l = Val(DirectCast(sender, TextBox).Text)
        If l < m Then l = m
        If l > 2147483647 Then l = 2147483647
        '補正した値を表示
        DirectCast(sender, TextBox).Text = l.ToString("0.#########e+000")
        With DirectCast(sender, TextBox)
            '補完した値をメモリに書き込み
            If .Name.IndexOf("txtMaxEng") >= 0 Then          '最大分布値:エネルギー
                mApp.pSys.MAXVALUE(1) = l
            End If
        End With
    End Sub

    Private Sub Energy_Leave(sender As Object, e As EventArgs) Handles txtMaxEng.Leave
        EnergyCheck(sender)
    End Sub

    Private Sub Energy_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtMaxEng.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            EnergyCheck(sender)
        End If
    End Sub

    ''' <summary>
    ''' Clamps the counts maximum to 100 to 65535 and stores it in MAXVALUE(3). For example, "0"
    ''' becomes 100.
    ''' </summary>
    Private Sub CountsCheck(ByRef sender As Object)
        Dim m As Integer
        Dim l As Integer
        m = 0
        If DirectCast(sender, TextBox).Name.IndexOf("txtMax") >= 0 Then m = 100
        l = Val(DirectCast(sender, TextBox).Text)
        If l < m Then l = m
        If l > 65535 Then l = 65535
        '補正した値を表示
        DirectCast(sender, TextBox).Text = l.ToString
        With DirectCast(sender, TextBox)
            '補完した値をメモリに書き込み
            If .Name.IndexOf("txtMaxCounts") >= 0 Then       '最大分布値:カウント
                mApp.pSys.MAXVALUE(3) = l
            ElseIf .Name.IndexOf("txtMaxCounts") >= 0 Then   '最大分布値:カウント
                mApp.pSys.MAXVALUE(3) = l
            End If
        End With
    End Sub

    Private Sub Counts_Leave(sender As Object, e As EventArgs) Handles txtMaxCounts.Leave
        CountsCheck(sender)
    End Sub
    Private Sub Counts_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtMaxCounts.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            CountsCheck(sender)
        End If
    End Sub
    ''' <summary>
    ''' Sends the time from the text boxes. Second, minute, hour, day, month and year go into the
    ''' odd bytes 3 to 15, the layout that the EC_TIME reply case reads back. Only the last two
    ''' digits of the year are sent. For example, 2031 Mod 100 = 31.
    ''' </summary>
    Private Sub BtnTimeTx_Click(sender As Object, e As EventArgs) Handles btnTimeTx.Click
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_TIME
        mApp.pSys.txBuf(3) = Val(txtSecond.Text)            '秒
        mApp.pSys.txBuf(5) = Val(txtMinute.Text)            '分
        mApp.pSys.txBuf(7) = Val(txtHour.Text)              '時
        mApp.pSys.txBuf(9) = 0                              '曜日　00で固定
        mApp.pSys.txBuf(11) = Val(txtDay.Text)              '日
        mApp.pSys.txBuf(13) = Val(txtMonth.Text)            '月
        mApp.pSys.txBuf(15) = Val(txtYear.Text) Mod 100     '年
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub

    ''' <summary>
    ''' A read request is only the command byte with its top bit set, plus the checksum. All other
    ''' bytes stay cleared.
    ''' </summary>
    Private Sub BtnTimeRx_Click(sender As Object, e As EventArgs) Handles btnTimeRx.Click
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_TIME Or &H80
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub

    ''' <summary>
    ''' Sends the PC clock in the same layout as BtnTimeTx_Click, but also fills the day of week
    ''' from DayOfWeek (Sunday 0 to Saturday 6). It does not update the time boxes on the form.
    ''' </summary>
    Private Sub BtnPcTime_Click(sender As Object, e As EventArgs) Handles btnPcTime.Click
        Dim ltime As DateTime
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        ltime = Now
        mApp.pSys.txBuf(0) = mApp.pSys.EC_TIME
        mApp.pSys.txBuf(3) = ltime.Second                   '秒
        mApp.pSys.txBuf(5) = ltime.Minute                   '分
        mApp.pSys.txBuf(7) = ltime.Hour                     '時
        mApp.pSys.txBuf(9) = ltime.DayOfWeek                '曜日
        mApp.pSys.txBuf(11) = ltime.Day                     '日
        mApp.pSys.txBuf(13) = ltime.Month                   '月
        mApp.pSys.txBuf(15) = ltime.Year Mod 100            '年
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub

    '通信設定１書き込み
    Private Sub BtnComm1Tx_Click(sender As Object, e As EventArgs) Handles btnComm1Tx.Click
        Dim z As String
        Dim l As Integer

        z = mApp.GetCulcString("The following contents are written to MEL-E.", "send_com1_mes1") & vbCrLf             'MEL-Eに下記内容を書き込みます。
        z &= String.Format(" {0} {1}.{2}.{3}.{4}", mApp.GetCulcString("MEL-E IP address :", "send_com1_mes2"), txtnIp1.Text, txtnIp2.Text, txtnIp3.Text, txtnIp4.Text) & vbCrLf             'MEL-E IPアドレス:
        z &= String.Format(" {0} {1}.{2}.{3}.{4}", mApp.GetCulcString("MEL-E Net mask   :", "send_com1_mes3"), txtMask1.Text, txtMask2.Text, txtMask3.Text, txtMask4.Text) & vbCrLf             'MEL-E Netマスク
        z &= String.Format(" {0} {1}", mApp.GetCulcString("MEL-E Port number:", "send_com1_mes4"), txtUdp1.Text) & vbCrLf                        'MEL-E ポート番号:
        FMain.OpenMess(z, 0, 0, False, True, 1)
        If FMain.msgRet < 0 Then Exit Sub
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        l = Val(txtUdp1.Text)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_COMM1
        ' CByte needs text that converts to 0 to 255. The Leave and Enter checks keep these boxes
        ' within that range, while non-numeric text would make CByte throw.
        mApp.pSys.txBuf(3) = CByte(txtnIp1.Text)             'IPアドレス(MEL-E側) 192.168.10.50
        mApp.pSys.txBuf(5) = CByte(txtnIp2.Text)
        mApp.pSys.txBuf(7) = CByte(txtnIp3.Text)
        mApp.pSys.txBuf(9) = CByte(txtnIp4.Text)
        mApp.pSys.txBuf(11) = CByte(txtMask1.Text)           'Netマスク(MEL-E側) 255.255.255.0
        mApp.pSys.txBuf(13) = CByte(txtMask2.Text)
        mApp.pSys.txBuf(15) = CByte(txtMask3.Text)
        mApp.pSys.txBuf(17) = CByte(txtMask4.Text)
        ' The port is split big-endian over two bytes. For example, 10342 gives 10342 >> 8 = 40
        ' and 10342 And 255 = 102. Since the box is clamped to 65535, both parts fit in a byte.
        mApp.pSys.txBuf(18) = l >> 8                         'ポート番号(MEL-E側) 10342
        mApp.pSys.txBuf(19) = l And &HFF
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub

    ''' <summary>
    ''' Both Confirm buttons send the comm-setting-1 read. The comm-setting-2 values then arrive
    ''' through the read chained in the EC_COMM1 case.
    ''' </summary>
    Private Sub BtnComm1Rx_Click(sender As Object, e As EventArgs) Handles btnComm1Rx.Click, btnComm2Rx.Click
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_COMM1 Or &H80
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub

    ''' <summary>
    ''' Shows the address for confirmation, then sends it only if FMain.msgRet is not negative. The
    ''' plain EC_COMM2 left in txBuf(0) marks this as a write for the EC_COMM2 reply case.
    ''' </summary>
    Private Sub BtnComm2Tx_Click(sender As Object, e As EventArgs) Handles btnComm2Tx.Click
        Dim z As String
        '通信設定2書き込み
        z = mApp.GetCulcString("The following contents are written to MEL-E.", "send_com2_mes1") & vbCrLf             'MEL-Eに下記内容を書き込みます。
        z &= String.Format(" {0} {1}.{2}.{3}.{4}", mApp.GetCulcString("MELSEC/PC IP address:", "send_com2_mes2"), txtpIp1.Text, txtpIp2.Text, txtpIp3.Text, txtpIp4.Text) & vbCrLf             'MELSEC/PC IPアドレス:
        FMain.OpenMess(z, 0, 0, False, True, 1)             '確認メッセージ
        If FMain.msgRet < 0 Then Exit Sub
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_COMM2
        mApp.pSys.txBuf(3) = CByte(txtpIp1.Text)            'IPアドレス(MELSEC/PC 192.168.10.68
        mApp.pSys.txBuf(5) = CByte(txtpIp2.Text)
        mApp.pSys.txBuf(7) = CByte(txtpIp3.Text)
        mApp.pSys.txBuf(9) = CByte(txtpIp4.Text)
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub
    Private Sub BtnComm2Rx_Click(sender As Object, e As EventArgs)
        '通信設定2読込
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_COMM2 Or &H80
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub

    ''' <summary>
    ''' Byte 2 carries the replacement flag as 1 or 0, and byte 4 carries the zero-based axis from
    ''' cmbAxis.
    ''' </summary>
    Private Sub BtnSensorTx_Click(sender As Object, e As EventArgs) Handles btnSensorTx.Click
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_SENSOR
        mApp.pSys.txBuf(2) = IIf(chkSensor.Checked, 1, 0)
        mApp.pSys.txBuf(4) = cmbAxis.SelectedIndex
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub

    ''' <summary>
    ''' The read request also carries the selected axis in byte 4. The reply's axis is shown from
    ''' byte 26, plus 1.
    ''' </summary>
    Private Sub BtnSensorRx_Click(sender As Object, e As EventArgs) Handles btnSensorRx.Click
        mFpga.ClearBuffer(mApp.pSys.txBuf)
        mApp.pSys.txBuf(0) = mApp.pSys.EC_SENSOR Or &H80
        mApp.pSys.txBuf(4) = cmbAxis.SelectedIndex
        mApp.pSys.txBuf(mApp.pSys.TXLENGTH) = mFpga.GetSumCheck(mApp.pSys.txBuf, mApp.pSys.TXLENGTH)
        CommandOut(mApp.TxAELEN)
    End Sub
    ''' <summary>
    ''' Index 0 of YGRAPH and XGRAPH belongs to the upper graph, index 1 to the lower. These
    ''' handlers also fire when DisplayItem sets the selections.
    ''' </summary>
    Private Sub CmbUpYGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUpYGraph.SelectedIndexChanged
        mApp.pSys.YGRAPH(0) = cmbUpYGraph.SelectedIndex
    End Sub
    Private Sub CmbUpXGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUpXGraph.SelectedIndexChanged
        mApp.pSys.XGRAPH(0) = cmbUpXGraph.SelectedIndex
    End Sub
    Private Sub CmbLoYGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLoYGraph.SelectedIndexChanged
        mApp.pSys.YGRAPH(1) = cmbLoYGraph.SelectedIndex
    End Sub
    Private Sub CmbLoXGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLoXGraph.SelectedIndexChanged
        mApp.pSys.XGRAPH(1) = cmbLoXGraph.SelectedIndex
    End Sub
    ''' <summary>
    ''' Stores the box state as 1 or 0. BtnSensorTx_Click reads the box itself, not SensCheck.
    ''' </summary>
    Private Sub ChkSensor_CheckedChanged(sender As Object, e As EventArgs) Handles chkSensor.CheckedChanged
        mApp.pSys.SensCheck = IIf(chkSensor.Checked, 1, 0)
    End Sub
    ''' <summary>
    ''' Allows 0 to 9999. Only the last two digits reach the unit, because BtnTimeTx_Click sends the
    ''' year Mod 100.
    ''' </summary>
    Private Sub CheckYearData(ByRef sender As Object)
        Dim l As Integer
        l = Val(DirectCast(sender, TextBox).Text)
        If l < 0 Then l = 0
        If l > 9999 Then l = 9999
        DirectCast(sender, TextBox).Text = l.ToString
    End Sub

    Private Sub TxtYear_Leave(sender As Object, e As EventArgs) Handles txtYear.Leave
        CheckYearData(sender)
    End Sub
    Private Sub TxtYear_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtYear.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            CheckYearData(sender)
        End If
    End Sub
    ''' <summary>
    ''' Clamps the month to 1 to 12. For example, "0" becomes 1 and "13" becomes 12.
    ''' </summary>
    Private Sub CheckMonthData(ByRef sender As Object)

        Dim l As Integer
        l = Val(DirectCast(sender, TextBox).Text)
        If l < 1 Then l = 1
        If l > 12 Then l = 12
        DirectCast(sender, TextBox).Text = l.ToString
    End Sub

    Private Sub TxtMonth_Leave(sender As Object, e As EventArgs) Handles txtMonth.Leave
        CheckMonthData(sender)
    End Sub
    Private Sub TxtMonth_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtMonth.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            CheckMonthData(sender)
        End If
    End Sub
    ''' <summary>
    ''' Allows 1 to 31 whatever the month, so the day is not checked against the month length.
    ''' </summary>
    Private Sub CheckDayData(ByRef sender As Object)
        Dim l As Integer
        l = Val(DirectCast(sender, TextBox).Text)
        If l < 1 Then l = 1
        If l > 31 Then l = 31
        DirectCast(sender, TextBox).Text = l.ToString
    End Sub

    Private Sub TxtDay_Leave(sender As Object, e As EventArgs) Handles txtDay.Leave
        CheckDayData(sender)
    End Sub
    Private Sub TxtDay_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtDay.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            CheckDayData(sender)
        End If
    End Sub
    ''' <summary>
    ''' Clamps the hour to the 24-hour range 0 to 23.
    ''' </summary>
    Private Sub CheckHourData(ByRef sender As Object)
        Dim l As Integer
        l = Val(DirectCast(sender, TextBox).Text)
        If l < 0 Then l = 0
        If l > 23 Then l = 23
        DirectCast(sender, TextBox).Text = l.ToString
    End Sub

    Private Sub TxtHour_Leave(sender As Object, e As EventArgs) Handles txtHour.Leave
        CheckHourData(sender)
    End Sub
    Private Sub TxtHour_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtHour.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            CheckHourData(sender)
        End If
    End Sub
    ''' <summary>
    ''' Shared by the minute and second boxes, with a range of 0 to 59.
    ''' </summary>
    Private Sub CheckMinSecData(ByRef sender As Object)
        Dim l As Integer
        l = Val(DirectCast(sender, TextBox).Text)
        If l < 0 Then l = 0
        If l > 59 Then l = 59
        DirectCast(sender, TextBox).Text = l.ToString
    End Sub

    Private Sub TxtMinute_Leave(sender As Object, e As EventArgs) Handles txtMinute.Leave, txtSecond.Leave
        CheckMinSecData(sender)
    End Sub
    Private Sub TxtMinute_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtMinute.PreviewKeyDown, txtSecond.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            CheckMinSecData(sender)
        End If
    End Sub
    ''' <summary>
    ''' Clipboard.SetText throws on an empty string, so an empty log returns before it is called.
    ''' </summary>
    Private Sub BtnClip_Click(sender As Object, e As EventArgs) Handles btnClip.Click
        If txtRxLog.Text = "" Then Exit Sub
        Clipboard.SetText(txtRxLog.Text)
        FMain.OpenMess(mApp.GetCulcString("Copied to the clipboard.", "clip_copy"), 0, 0, False, True, 0)   'クリップボードにコピーしました
    End Sub

    ''' <summary>
    ''' Rereads the system port list. The stored NumCom is reselected if that port is still present,
    ''' otherwise the first port is selected.
    ''' </summary>
    Private Sub BtnComm_Click(sender As Object, e As EventArgs) Handles btnComm.Click
        CommList()
    End Sub
End Class
