' Holds the application's shared state: message texts, enums, display settings and connection
' values, plus the startup routine that loads or creates the settings file. AppInitial first
' creates pSys. It then reads the settings file with AccessDefaultFile, or fills in defaults with
' SetDefaltValue and writes them out, and last makes sure the data folder exists.
' AccessDefaultFile gets every key name from GetCulcString, so the keys in the file depend on
' AppCulture, and AppCulture must be assigned before AppInitial runs. GetIpAddr turns each stored
' address into a zero-padded form on read.
Imports System.Globalization
Imports System.IO

Module mApp
    Public logSw As StreamWriter
    Public AppCulture As CultureInfo
    ''' <summary>
    ''' Written as the first line of the settings file. A read returns False unless that line equals
    ''' this text exactly, so changing it means every existing settings file is replaced by defaults
    ''' on the next start.
    ''' </summary>
    Private Const FILEVERSION As String = "AE SYSTEM SUPPORT TOOL PARAMETER FILE 2022.01.18"

    ' システムパラメータ
    Public MAXEDGE As Integer
    Public Const VOLTMAX As Double = 5000.0    ' 最大入力電圧
    Public Const MCOEF As Double = 0.6104260774020266 ' 波高値変換係数

    ' エラー定義
    Public ERR_001 As String
    Public ERR_002 As String
    Public Const ERR_003 As String = "[ポート]COMポート番号が不正です。(E003)"
    Public Const ERR_004 As String = "[ポート]COMポートが使用できません。(E004)" & vbCrLf & vbCrLf & _
                                     "センサが接続されているか確認して下さい。"
    Public Const ERR_011 As String = "[計測]受信したデータが無効です。(E011)"
    Public Const ERR_012 As String = "[計測]データの受信中にエラーが発生しました。(E012)" & vbCrLf & vbCrLf & _
                                     "再接続試行中です。計測を中止する場合は「OK」を押して下さい。"
    Public Const ERR_013 As String = "[計測]パラメータの設定に失敗しました。(E013)"
    Public ERR_014 As String
    Public Const ERR_015 As String = "[計測]センサとの接続に失敗しました。(E015)" & vbCrLf & vbCrLf & _
                                     "センサのバッテリ状態を確認した後に、センサを再起動して下さい。"
    Public Const ERR_021 As String = "[波形]コマンドの送信に失敗しました。(E021)"
    Public Const ERR_022 As String = "[波形]計測を開始する事が出来ません。(E022)"
    Public Const ERR_023 As String = "[波形]データの取得に失敗しました。(E023)"
    Public Const ERR_031 As String = "[Zigbee]DIOの設定に失敗しました。(E031)"
    Public Const ERR_041 As String = "[WiFi]使用できるネットワークアダプタがありません。(E041)"
    Public ERR_101 As String
    Public Const ERR_102 As String = "[ファイル]データの読込に失敗しました。(E102)"
    Public Const ERR_103 As String = "[ファイル]データがありません。(E103)"
    Public Const ERR_201 As String = "[グラフ]グラフ表示に、同じ計測データが設定されています。(E201)" & vbCrLf & vbCrLf & _
                                     "上側と下側は別の計測データを設定してください。"
    Public INF_001 As String
    Public Const INF_010 As String = "センサを起動しています。" & vbCrLf & "しばらくお待ちください。"
    Public Const INF_011 As String = "センサを待機状態にしています。" & vbCrLf & "しばらくお待ちください。"

    Public ERR_002A As String = "The given port name does not start with COM/com or does not resolve to a valid serial port."
    Public ERR_002B As String = "The given port name does not start with COM/com, or it is not a valid serial port."

    ' Wifi
    Public WiFiUnit As clsWiFi

    Public IpNum As Integer
    Public DataSaveFlag As Integer
    Public Sdatetime As Date
    Public SerReadCt As Integer

    ' パラメータ定義
    Public pSys As ClsVar
    ''' <summary>
    ''' ConnectIp and ConnectPort live in the module rather than in pSys, but they are saved and
    ''' loaded in the same settings file. The address is held in the zero-padded form that GetIpAddr
    ''' produces.
    ''' </summary>
    Public ConnectIp As String
    Public ConnectPort As String

    ' 計測データ一時保存
    Public SaveFolName As String = ""
    Public SaveFileTitle As String = ""

    Public APPBUILD As String

    Public readIp As String = ""
    Public stopFlag As Integer = 0
    Public datstr As String = ""

    Public fMeasFlag As Boolean = False
    Public fDatBrk As Boolean = True
    Public DataReadFlag As Boolean = False
    Public fDataActive As Boolean = False

    ' 共通変数
    Public sTitleName As String

    ''' <summary>
    ''' Declared with upper bound 8192, so it holds 8193 bytes, indexes 0 through 8192.
    ''' </summary>
    Public RcvDataBuf() As Byte = New Byte(8192) {}
    Public fCount As Integer
    Public fLineCt As Integer

    Public fDisplay As Integer
    Public ctDisplay As Integer

    Public Enum EPARA
        Analog
        Battery
        Mode
        Gain
        Threshold
        Version
    End Enum

    ' 仕様定義
    Public Const TypeUNO As Integer = 0
    Public Const TypeQUATTRO As Integer = 1

    Public TypeMelE As Integer
    Public SERIAL_DEBUG As Boolean = False
    Public dbgString As String

    ''' <summary>
    ''' Members take the default numbering CH01 = 0 through CH08 = 7, so a zero-based channel index
    ''' converts directly.
    ''' </summary>
    Public Enum ECH
        CH01
        CH02
        CH03
        CH04
        CH05
        CH06
        CH07
        CH08
    End Enum

    Public Enum EAXIES
        Y
        X
    End Enum

    Public Enum EAREA
        Upper
        Lower
    End Enum

    Public Enum ECON
        USB
        LAN
    End Enum

    Public Enum EFORMAT
        CSV
        JSON
    End Enum

    ''' <summary>
    ''' AREA_MAX and AXIES_MAX equal the member counts of EAREA and EAXIES, which have two members
    ''' each.
    ''' </summary>
    Public AREA_MAX As Integer = 2
    Public AXIES_MAX As Integer = 2

    Public Enum EALARM
        UPPER
        LOWER
        TIME
        COUNTS
    End Enum

    Public Enum EGRAPH
        AMPLITUDE
        ENERGY
        RMS
        COUNTS
        TIME
        DB
    End Enum

    Public GRAPH_MAX As Integer = 8
    Public Enum EITEM
        AMPR
        AMPY
        ENGR
        ENGY
        RMSR
        RMSY
        COUNTSR
        COUNTSY
        DBR
        DBY
    End Enum

    ''' <summary>
    ''' Six labels, indexes 0 to 5.
    ''' </summary>
    Public EdgeTable() As String = {"10msec", "20msec", "50msec", "100msec", "1000msec", "2000msec"}

    Public GRPINIBACK As Color = Color.White
    Public GRPBACK As Brush = Brushes.White
    Public GRPLINE As Brush = Brushes.Black
    Public GRPPENBACK As Pen = Pens.White
    Public GRPPENMARK As Pen = Pens.Gray
    Public GRPPENTHRES As Pen = Pens.Red

    Public bAppClose As Boolean = False
    Public melVer As Integer

    ' パラメータ
    Public EDGE_UNO As Integer = 5
    Public EDGE_QUATTRO As Integer = 3

    ' 色定義
    Public COLNORMAL As Color = SystemColors.Window
    Public COLACTIVE As Color = Color.LightGreen

    Public LANSTARTTIME As Date = "2022/11/11 09:00:00"
    ' ファイル定義
    Public DEFFOLDER As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & _
                        Application.CompanyName & "\" & Application.ProductName
    Public DEFFILE As String = "defaultsettings.csv"

    ''' <summary>
    ''' Depends on DEFFOLDER, which is declared above it. Module field initializers run in
    ''' declaration order, so moving this line above DEFFOLDER would build the path from Nothing.
    ''' </summary>
    Private ReadOnly DEFSAVEFOLDER As String = DEFFOLDER & "\" & "SaveData"

    Public TxAELEN As Integer = 23
    Public RxAELEN As Integer = 33
    Public iniflag As Boolean = True

    ''' <summary>
    ''' Startup sequence, which must run before the settings in pSys are used. It creates pSys,
    ''' stamps the build, ensures the settings folder exists and loads or regenerates the settings
    ''' file, then ensures the data folder named in the settings exists.
    ''' </summary>
    Public Sub AppInitial()
        pSys = New ClsVar()
        ' Build stamp taken from the executable's last write time: month and day as four digits, a
        ' dot, then hour and minute as four digits.
        APPBUILD = File.GetLastWriteTime(Application.ExecutablePath).ToString("MMdd.HHmm")

        ' The settings file is written into this folder, so the folder has to exist before the
        ' write below.
        If My.Computer.FileSystem.DirectoryExists(DEFFOLDER) = False Then
            My.Computer.FileSystem.CreateDirectory(DEFFOLDER)
        End If

        sTitleName = Application.ProductName & String.Format(" Ver.{0}", Application.ProductVersion)
        ' A missing file is created from defaults. An existing file is read, and a failed read
        ' also falls back to defaults and overwrites the file; a read fails on a wrong first line
        ' or on any exception.
        If My.Computer.FileSystem.FileExists(DEFFOLDER & "\" & DEFFILE) = False Then
            SetDefaltValue()
            AccessDefaultFile(DEFFOLDER & "\" & DEFFILE, True)
        Else
            If AccessDefaultFile(DEFFOLDER & "\" & DEFFILE, False) = False Then
                SetDefaltValue()
                AccessDefaultFile(DEFFOLDER & "\" & DEFFILE, True)
            End If
            ' A file can read without error and still lack the TeldebexEAddress line, for example
            ' when it was saved under another culture or a blank line cut the read short. A
            ' Nothing address is treated as the signal to reset everything and rewrite the file.
            If pSys.MelEAddr Is Nothing Then
                SetDefaltValue()
                AccessDefaultFile(DEFFOLDER & "\" & DEFFILE, True)
            End If
        End If

        ' Runs after the settings are loaded, so it uses the folder taken from the file. If
        ' creating it throws, the default save folder replaces it in memory only, because the file
        ' is not rewritten here. The second CreateDirectory is outside the Try, so an exception
        ' there leaves AppInitial.
        Try
            If Not My.Computer.FileSystem.DirectoryExists(pSys.FOLDER) Then
                My.Computer.FileSystem.CreateDirectory(pSys.FOLDER)
            End If
        Catch ex As Exception
            Console.WriteLine("AppInitial:" & ex.Message)
            pSys.FOLDER = DEFSAVEFOLDER
            My.Computer.FileSystem.CreateDirectory(pSys.FOLDER)
        End Try

    End Sub

    ''' <summary>
    ''' Returns rstr unchanged under any culture other than ja-JP. Under ja-JP it returns the
    ''' resource picked by selstr, or an empty string for a selstr not listed. AppCulture must be
    ''' assigned before the first call. Because AccessDefaultFile uses this for its key names, a
    ''' settings file written under one culture has keys that a read under the other culture does
    ''' not recognise.
    ''' </summary>
    Public Function GetCulcString(rstr As String, selstr As String) As String
        Dim str As String = ""

        If AppCulture.Name <> "ja-JP" Then
            Return rstr
        End If
        Select Case selstr
            Case "clip_copy" : str = My.Resources.clip_copy
            Case "dlg_File" : str = My.Resources.dlg_File
            Case "err_001" : str = My.Resources.err_001
            Case "err_002" : str = My.Resources.err_002
            Case "err_014" : str = My.Resources.err_014
            Case "err_101" : str = My.Resources.err_101
            Case "fver_name" : str = My.Resources.fver_name
            Case "fver_title" : str = My.Resources.fver_title
            Case "inf_001" : str = My.Resources.inf_001
            Case "ini_AppNum" : str = My.Resources.ini_AppNum
            Case "ini_AxisNumber" : str = My.Resources.ini_AxisNumber
            Case "ini_COMNumber" : str = My.Resources.ini_COMNumber
            Case "ini_ConnectIP" : str = My.Resources.ini_ConnectIP
            Case "ini_ConnectPort" : str = My.Resources.ini_ConnectPort
            Case "ini_ConnectType" : str = My.Resources.ini_ConnectType
            Case "ini_CountsMode" : str = My.Resources.ini_CountsMode
            Case "ini_DataFolder" : str = My.Resources.ini_DataFolder
            Case "ini_FileFormat" : str = My.Resources.ini_FileFormat
            Case "ini_GainValue" : str = My.Resources.ini_GainValue
            Case "ini_HPFValue" : str = My.Resources.ini_HPFValue
            Case "ini_Apportion" : str = My.Resources.ini_Apportion
            Case "ini_MaxAmplitude" : str = My.Resources.ini_MaxAmplitude
            Case "ini_MaxCounts" : str = My.Resources.ini_MaxCounts
            Case "ini_MaxEnergy" : str = My.Resources.ini_MaxEnergy
            Case "ini_MaxRMS" : str = My.Resources.ini_MaxRMS
            Case "ini_MaxTime" : str = My.Resources.ini_MaxTime
            ' The two TeldebexE selectors read resources that carry MelE in their names. These are
            ' the only cases where the selector text and the resource name differ.
            Case "ini_TeldebexEAddress" : str = My.Resources.ini_MelEAddress
            Case "ini_TeldebexEPort" : str = My.Resources.ini_MelEPort
            Case "ini_NetMask" : str = My.Resources.ini_NetMask
            Case "ini_PcAddress" : str = My.Resources.ini_PcAddress
            Case "ini_SensorCheck" : str = My.Resources.ini_SensorCheck
            Case "ini_ThresholdValue" : str = My.Resources.ini_ThresholdValue
            Case "ini_TxInterval" : str = My.Resources.ini_TxInterval
            Case "ini_XGraphLower" : str = My.Resources.ini_XGraphLower
            Case "ini_XGraphUpper" : str = My.Resources.ini_XGraphUpper
            Case "ini_YGraphLower" : str = My.Resources.ini_YGraphLower
            Case "ini_YGraphUpper" : str = My.Resources.ini_YGraphUpper
            Case "log_status" : str = My.Resources.log_status
            Case "log_clip" : str = My.Resources.log_clip
            Case "main_axies" : str = My.Resources.main_axies
            Case "main_counts" : str = My.Resources.main_counts
            Case "main_counts_0v" : str = My.Resources.main_counts_0v
            Case "main_counts_thres" : str = My.Resources.main_counts_thres
            Case "main_elapsed" : str = My.Resources.main_elapsed
            Case "main_gain" : str = My.Resources.main_gain
            Case "main_grp_amp" : str = My.Resources.main_grp_amp
            Case "main_grp_counts" : str = My.Resources.main_grp_counts
            Case "main_grp_eng" : str = My.Resources.main_grp_eng
            Case "main_grp_rms" : str = My.Resources.main_grp_rms
            Case "main_grp_time" : str = My.Resources.main_grp_time
            Case "main_hpf" : str = My.Resources.main_hpf
            Case "main_info_text" : str = My.Resources.main_info_text
            Case "main_interval" : str = My.Resources.main_interval
            Case "main_meas_info" : str = My.Resources.main_meas_info
            Case "main_measure" : str = My.Resources.main_measure
            Case "main_save" : str = My.Resources.main_save
            Case "main_setting" : str = My.Resources.main_setting
            Case "main_start" : str = My.Resources.main_start
            Case "main_stop" : str = My.Resources.main_stop
            Case "main_threshold" : str = My.Resources.main_threshold
            Case "menu_exit" : str = My.Resources.menu_exit
            Case "menu_file" : str = My.Resources.menu_file
            Case "menu_help" : str = My.Resources.menu_help
            Case "menu_manual" : str = My.Resources.menu_manual
            Case "menu_settei" : str = My.Resources.menu_settei
            Case "menu_ver" : str = My.Resources.menu_ver
            Case "rcv_com1" : str = My.Resources.rcv_com1
            Case "rcv_com1_ip" : str = My.Resources.rcv_com1_ip
            Case "rcv_com1_mask" : str = My.Resources.rcv_com1_mask
            Case "rcv_com1_mes1" : str = My.Resources.rcv_com1_mes1
            Case "rcv_com1_mes2" : str = My.Resources.rcv_com1_mes2
            Case "rcv_com1_mes3" : str = My.Resources.rcv_com1_mes3
            Case "rcv_com1_mes4" : str = My.Resources.rcv_com1_mes4
            Case "rcv_com1_mes5" : str = My.Resources.rcv_com1_mes5
            Case "rcv_com1_port" : str = My.Resources.rcv_com1_port
            Case "rcv_com2" : str = My.Resources.rcv_com2
            Case "rcv_com2_ip" : str = My.Resources.rcv_com2_ip
            Case "rcv_com2_mes1" : str = My.Resources.rcv_com2_mes1
            Case "rcv_com2_mes2" : str = My.Resources.rcv_com2_mes2
            Case "rcv_com2_mes3" : str = My.Resources.rcv_com2_mes3
            Case "rcv_com2_mes4" : str = My.Resources.rcv_com2_mes4
            Case "rcv_sens" : str = My.Resources.rcv_sens
            Case "rcv_sens_axis" : str = My.Resources.rcv_sens_axis
            Case "rcv_sens_history" : str = My.Resources.rcv_sens_history
            Case "rcv_sens_ref" : str = My.Resources.rcv_sens_ref
            Case "rcv_sens_rep" : str = My.Resources.rcv_sens_rep
            Case "rcv_sens_ver" : str = My.Resources.rcv_sens_ver
            Case "rcv_start" : str = My.Resources.rcv_start
            Case "rcv_start_l1" : str = My.Resources.rcv_start_l1
            Case "rcv_start_l2" : str = My.Resources.rcv_start_l2
            Case "rcv_start_l3" : str = My.Resources.rcv_start_l3
            Case "rcv_start_l4" : str = My.Resources.rcv_start_l4
            Case "rcv_start_l5" : str = My.Resources.rcv_start_l5
            Case "rcv_start_l6" : str = My.Resources.rcv_start_l6
            Case "rcv_start_l7" : str = My.Resources.rcv_start_l7
            Case "rcv_start_l8" : str = My.Resources.rcv_start_l8
            Case "rcv_stop" : str = My.Resources.rcv_stop
            Case "rcv_stop_l8" : str = My.Resources.rcv_stop_l8
            Case "rcv_time" : str = My.Resources.rcv_time
            Case "rcv_time_day" : str = My.Resources.rcv_time_day
            Case "rcv_time_l8" : str = My.Resources.rcv_time_l8
            Case "send_com1_mes1" : str = My.Resources.send_com1_mes1
            Case "send_com1_mes2" : str = My.Resources.send_com1_mes2
            Case "send_com1_mes3" : str = My.Resources.send_com1_mes3
            Case "send_com1_mes4" : str = My.Resources.send_com1_mes4
            Case "send_com2_mes1" : str = My.Resources.send_com2_mes1
            Case "send_com2_mes2" : str = My.Resources.send_com2_mes2
            Case "set_close" : str = My.Resources.set_close
            Case "set_com1" : str = My.Resources.set_com1
            Case "set_com1_ip" : str = My.Resources.set_com1_ip
            Case "set_com1_mask" : str = My.Resources.set_com1_mask
            Case "set_com1_read" : str = My.Resources.set_com1_read
            Case "set_com1_udp" : str = My.Resources.set_com1_udp
            Case "set_com1_write" : str = My.Resources.set_com1_write
            Case "set_com2" : str = My.Resources.set_com2
            Case "set_com2_ip" : str = My.Resources.set_com2_ip
            Case "set_com2_read" : str = My.Resources.set_com2_read
            Case "set_com2_write" : str = My.Resources.set_com2_write
            Case "set_con_com" : str = My.Resources.set_con_com
            Case "set_con_connect" : str = My.Resources.set_con_connect
            Case "set_con_ip" : str = My.Resources.set_con_ip
            Case "set_con_list" : str = My.Resources.set_con_list
            Case "set_con_net" : str = My.Resources.set_con_net
            Case "set_graph" : str = My.Resources.set_graph
            Case "set_graph_amp" : str = My.Resources.set_graph_amp
            Case "set_graph_counts" : str = My.Resources.set_graph_counts
            Case "set_graph_disp" : str = My.Resources.set_graph_disp
            Case "set_graph_eng" : str = My.Resources.set_graph_eng
            Case "set_graph_lox" : str = My.Resources.set_graph_lox
            Case "set_graph_loy" : str = My.Resources.set_graph_loy
            Case "set_graph_max" : str = My.Resources.set_graph_max
            Case "set_graph_pices" : str = My.Resources.set_graph_pices
            Case "set_graph_rms" : str = My.Resources.set_graph_rms
            Case "set_graph_sec" : str = My.Resources.set_graph_sec
            Case "set_graph_time" : str = My.Resources.set_graph_time
            Case "set_graph_upx" : str = My.Resources.set_graph_upx
            Case "set_graph_upy" : str = My.Resources.set_graph_upy
            Case "set_par_read" : str = My.Resources.set_par_read
            Case "set_par_save" : str = My.Resources.set_par_save
            Case "set_save" : str = My.Resources.set_save
            Case "set_save_fol" : str = My.Resources.set_save_fol
            Case "set_sens" : str = My.Resources.set_sens
            Case "set_sens_axies" : str = My.Resources.set_sens_axies
            Case "set_sens_change" : str = My.Resources.set_sens_change
            Case "set_sens_read" : str = My.Resources.set_sens_read
            Case "set_sens_write" : str = My.Resources.set_sens_write
            Case "set_time" : str = My.Resources.set_time
            Case "set_time_day" : str = My.Resources.set_time_day
            Case "set_time_hour" : str = My.Resources.set_time_hour
            Case "set_time_min" : str = My.Resources.set_time_min
            Case "set_time_month" : str = My.Resources.set_time_month
            Case "set_time_pc" : str = My.Resources.set_time_pc
            Case "set_time_read" : str = My.Resources.set_time_read
            Case "set_time_sec" : str = My.Resources.set_time_sec
            Case "set_time_write" : str = My.Resources.set_time_write
            Case "set_time_year" : str = My.Resources.set_time_year
            Case "set_title" : str = My.Resources.set_title
            Case "start_btn1" : str = My.Resources.start_btn1
            Case "start_btn2" : str = My.Resources.start_btn2
            Case "start_exit" : str = My.Resources.start_exit
            Case "start_l1" : str = My.Resources.start_l1
            Case "start_l2" : str = My.Resources.start_l2
            Case "start_title" : str = My.Resources.start_title

        End Select
        Return str

    End Function

    Public Function GetIpAddr(ipstr As String) As String
        Dim ips As String()
        ips = ipstr.Split(".")
        Return CInt(ips(0)).ToString("D3") & "." & CInt(ips(1)).ToString("D3") & "." & CInt(ips(2)).ToString("D3") & "." & CInt(ips(3)).ToString("D3")
    End Function

    ''' <summary>
    ''' With sel True, replaces fname with the current settings. With sel False, loads fname into
    ''' pSys and the module's connection fields. Returns False if the first line is not FILEVERSION
    ''' or if anything throws. Values read before an exception keep their new contents.
    ''' </summary>
    Public Function AccessDefaultFile(fname As String, sel As Boolean) As Boolean
        Dim fstr As String
        Dim item() As String
        Dim itm As String

        AccessDefaultFile = True
        Try
            If sel = True Then
                ' Code page 0 is used for both writing and reading, so Japanese keys written under
                ' ja-JP read back unchanged. Passing False for append replaces the file instead of
                ' extending it.
                Using writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding(0))
                    writer.WriteLine(FILEVERSION)
                    ' Each line is key,value, with the key chosen by GetCulcString. A later read
                    ' matches a key only when the culture is the same as when it was written.
                    writer.WriteLine("{0},{1}", GetCulcString("ConnectType", "ini_ConnectType"), pSys.Connect.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("COMNumber", "ini_COMNumber"), pSys.NumCom)
                    writer.WriteLine("{0},{1}", GetCulcString("ConnectIP", "ini_ConnectIP"), ConnectIp)
                    writer.WriteLine("{0},{1}", GetCulcString("ConnectPort", "ini_ConnectPort"), ConnectPort)
                    writer.WriteLine("{0},{1}", GetCulcString("TeldebexEAddress", "ini_TeldebexEAddress"), pSys.MelEAddr)
                    writer.WriteLine("{0},{1}", GetCulcString("TeldebexEPort", "ini_TeldebexEPort"), pSys.MelEPort)
                    writer.WriteLine("{0},{1}", GetCulcString("NetMask", "ini_NetMask"), pSys.NetMask)
                    ' Unlike its neighbours, this key's non-Japanese text keeps the ini_ prefix.
                    ' The read case uses the same text, so the two must be changed together.
                    writer.WriteLine("{0},{1}", GetCulcString("ini_PcAddress", "ini_PcAddress"), pSys.MelSecPcAddr)

                    writer.WriteLine("{0},{1}", GetCulcString("YGraphUpper", "ini_YGraphUpper"), pSys.YGRAPH(0).ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("YGraphLower", "ini_YGraphLower"), pSys.YGRAPH(1).ToString())
                    ' Both X graph lines write the constant 4 whatever pSys.XGRAPH holds, and the
                    ' matching read cases set 4 whatever value is found.
                    writer.WriteLine("{0},{1}", GetCulcString("XGraphUpper", "ini_XGraphUpper"), 4.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("XGraphLower", "ini_XGraphLower"), 4.ToString())

                    ' MAXVALUE order is 0 amplitude, 1 energy, 2 RMS, 3 counts, 4 time, the same
                    ' in the read cases and in SetDefaltValue.
                    writer.WriteLine("{0},{1}", GetCulcString("MaxAmplitude", "ini_MaxAmplitude"), pSys.MAXVALUE(0).ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("MaxEnergy", "ini_MaxEnergy"), pSys.MAXVALUE(1).ToString())    ' Energy
                    writer.WriteLine("{0},{1}", GetCulcString("MaxRMS", "ini_MaxRMS"), pSys.MAXVALUE(2).ToString())                ' rms
                    writer.WriteLine("{0},{1}", GetCulcString("MaxCounts", "ini_MaxCounts"), pSys.MAXVALUE(3).ToString())          ' Counts
                    writer.WriteLine("{0},{1}", GetCulcString("MaxTime", "ini_MaxTime"), pSys.MAXVALUE(4).ToString())
                    ' Values must not contain commas, because the read splits each line on commas
                    ' and keeps only item(1). A folder path with a comma would load back cut off
                    ' at that comma.
                    writer.WriteLine("{0},{1}", GetCulcString("DataFolder", "ini_DataFolder"), pSys.FOLDER)

                    writer.WriteLine("{0},{1}", GetCulcString("GainValue", "ini_GainValue"), pSys.Gain.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("HPFValue", "ini_HPFValue"), pSys.Hpf.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("CountsMode", "ini_CountsMode"), pSys.Cross.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("ThresholdValue", "ini_ThresholdValue"), pSys.Threshold.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("TxInterval", "ini_TxInterval"), pSys.TxInterval.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("AxisNumber", "ini_AxisNumber"), pSys.AxisSel.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("Apportion", "ini_Apportion"), pSys.Apportion.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("SensorCheck", "ini_SensorCheck"), pSys.SensCheck)
                    writer.WriteLine("{0},{1}", GetCulcString("ApplicationNumber", "ini_AppNum"), pSys.AppNum.ToString())
                    writer.WriteLine("{0},{1}", GetCulcString("FileFormat", "ini_FileFormat"), pSys.FORMAT.ToString())
                End Using

            Else
                Using reader As New System.IO.StreamReader(fname, System.Text.Encoding.GetEncoding(0))
                    ' Compared exactly with FILEVERSION. A mismatch returns False before any value
                    ' in pSys is touched.
                    fstr = reader.ReadLine()
                    If fstr <> FILEVERSION Then
                        AccessDefaultFile = False
                        Exit Function
                    End If
                    ' Reading stops at end of file or at the first blank line; ReadLine then gives
                    ' Nothing, which VB compares equal to "". It also stops at the first line
                    ' without a comma, so any lines after it are ignored.
                    While True
                        fstr = reader.ReadLine()
                        If fstr = "" Then
                            Exit While
                        End If
                        item = fstr.Split(",")
                        If UBound(item) < 1 Then Exit While
                        itm = item(0)
                        ' Each Case calls GetCulcString in turn until one matches. Unknown keys
                        ' fall to Case Else and are skipped, and a key that appears twice keeps
                        ' the later value.
                        Select Case itm
                            ' Val reads the leading number and gives 0 for text that does not
                            ' start with one, e.g. "2abc" gives 2 and "abc" gives 0. A malformed
                            ' number therefore loads as a value rather than failing the read.
                            Case GetCulcString("ConnectType", "ini_ConnectType") : pSys.Connect = Val(item(1))
                            Case GetCulcString("COMNumber", "ini_COMNumber") : pSys.NumCom = item(1)
                            ' Addresses pass through GetIpAddr, so they are stored zero-padded,
                            ' and a malformed one throws and abandons the rest of the file through
                            ' the Catch.
                            Case GetCulcString("ConnectIP", "ini_ConnectIP") : ConnectIp = GetIpAddr(item(1))
                            Case GetCulcString("ConnectPort", "ini_ConnectPort") : ConnectPort = item(1)
                            Case GetCulcString("TeldebexEAddress", "ini_TeldebexEAddress") : pSys.MelEAddr = GetIpAddr(item(1))
                            Case GetCulcString("TeldebexEPort", "ini_TeldebexEPort") : pSys.MelEPort = item(1)
                            Case GetCulcString("NetMask", "ini_NetMask") : pSys.NetMask = GetIpAddr(item(1))
                            Case GetCulcString("ini_PcAddress", "ini_PcAddress") : pSys.MelSecPcAddr = GetIpAddr(item(1))
                            Case GetCulcString("YGraphUpper", "ini_YGraphUpper") : pSys.YGRAPH(0) = Val(item(1))
                            Case GetCulcString("YGraphLower", "ini_YGraphLower") : pSys.YGRAPH(1) = Val(item(1))
                            Case GetCulcString("XGraphUpper", "ini_XGraphUpper") : pSys.XGRAPH(0) = 4
                            Case GetCulcString("XGraphLower", "ini_XGraphLower") : pSys.XGRAPH(1) = 4
                            Case GetCulcString("MaxAmplitude", "ini_MaxAmplitude") : pSys.MAXVALUE(0) = Val(item(1))
                            Case GetCulcString("MaxEnergy", "ini_MaxEnergy") : pSys.MAXVALUE(1) = Val(item(1))
                            Case GetCulcString("MaxRMS", "ini_MaxRMS") : pSys.MAXVALUE(2) = Val(item(1))
                            Case GetCulcString("MaxCounts", "ini_MaxCounts") : pSys.MAXVALUE(3) = Val(item(1))
                            Case GetCulcString("MaxTime", "ini_MaxTime") : pSys.MAXVALUE(4) = Val(item(1))
                            Case GetCulcString("DataFolder", "ini_DataFolder") : pSys.FOLDER = item(1)
                            Case GetCulcString("GainValue", "ini_GainValue") : pSys.Gain = Val(item(1))
                            Case GetCulcString("HPFValue", "ini_HPFValue") : pSys.Hpf = Val(item(1))
                            Case GetCulcString("CountsMode", "ini_CountsMode") : pSys.Cross = Val(item(1))
                            Case GetCulcString("ThresholdValue", "ini_ThresholdValue") : pSys.Threshold = Val(item(1))
                            Case GetCulcString("TxInterval", "ini_TxInterval") : pSys.TxInterval = Val(item(1))
                            Case GetCulcString("AxisNumber", "ini_AxisNumber") : pSys.AxisSel = Val(item(1))
                            Case GetCulcString("Apportion", "ini_Apportion") : pSys.Apportion = Val(item(1))
                            Case GetCulcString("SensorCheck", "ini_SensorCheck") : pSys.SensCheck = Val(item(1))
                            Case GetCulcString("ApplicationNumber", "ini_AppNum") : pSys.AppNum = Val(item(1))
                            Case GetCulcString("FileFormat", "ini_FileFormat") : pSys.FORMAT = Val(item(1))
                            Case Else
                        End Select
                    End While
                End Using
            End If
        Catch ex As Exception
            ' Any exception, from opening the file, from the stream, or from GetIpAddr, is written
            ' to the console and reported as False. AppInitial responds by writing defaults.
            Console.WriteLine("AccessDefaultFile:" & ex.Message)
            AccessDefaultFile = False
        End Try
    End Function

    ''' <summary>
    ''' Assigns every value that AccessDefaultFile saves, so a write straight after this call
    ''' produces a complete file. It runs on a missing file, a failed read, or a missing TeldebexE
    ''' address.
    ''' </summary>
    Private Sub SetDefaltValue()
        pSys.Connect = ECON.USB
        pSys.NumCom = "COM1"
        ConnectIp = "192.168.000.100"
        ConnectPort = "10342"
        ' Copies the connection defaults just assigned, so both address and port pairs start out
        ' equal.
        pSys.MelEAddr = ConnectIp
        pSys.MelEPort = ConnectPort
        pSys.NetMask = "255.255.255.000"
        pSys.MelSecPcAddr = "192.168.000.200"

        ' YGRAPH(0) and YGRAPH(1) are the upper and lower selections saved under YGraphUpper and
        ' YGraphLower. They start as 0 and 1, so the two areas begin with different selections.
        pSys.YGRAPH(0) = 0
        pSys.YGRAPH(1) = 1
        pSys.XGRAPH(0) = 4
        pSys.XGRAPH(1) = 4

        ' The amplitude and counts maxima both start at VOLTMAX, and the time maximum at 60.
        pSys.MAXVALUE(0) = VOLTMAX
        pSys.MAXVALUE(1) = 100000000.0
        pSys.MAXVALUE(2) = 2500.0
        pSys.MAXVALUE(3) = VOLTMAX
        pSys.MAXVALUE(4) = 60.0
        ' The data folder defaults to the SaveData folder under DEFFOLDER, which is also where
        ' AppInitial falls back when the saved folder cannot be created.
        pSys.FOLDER = DEFSAVEFOLDER

        pSys.Gain = 1
        pSys.Hpf = 1
        pSys.Threshold = 0
        pSys.Cross = 0
        pSys.AxisSel = 0
        pSys.TxInterval = 0
        pSys.SensCheck = 0
        pSys.AppNum = 0
        pSys.FORMAT = 0
    End Sub
End Module
