Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("COMPASS.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  すべてについて、現在のスレッドの CurrentUICulture プロパティをオーバーライドします
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property clip_copy() As String
            Get
                Return ResourceManager.GetString("clip_copy", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property dlg_File() As String
            Get
                Return ResourceManager.GetString("dlg_File", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property err_001() As String
            Get
                Return ResourceManager.GetString("err_001", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property err_002() As String
            Get
                Return ResourceManager.GetString("err_002", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property err_014() As String
            Get
                Return ResourceManager.GetString("err_014", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property err_101() As String
            Get
                Return ResourceManager.GetString("err_101", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property fver_name() As String
            Get
                Return ResourceManager.GetString("fver_name", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property fver_title() As String
            Get
                Return ResourceManager.GetString("fver_title", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property inf_001() As String
            Get
                Return ResourceManager.GetString("inf_001", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_AppNum() As String
            Get
                Return ResourceManager.GetString("ini_AppNum", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_Apportion() As String
            Get
                Return ResourceManager.GetString("ini_Apportion", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_AxisNumber() As String
            Get
                Return ResourceManager.GetString("ini_AxisNumber", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_COMNumber() As String
            Get
                Return ResourceManager.GetString("ini_COMNumber", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_ConnectIP() As String
            Get
                Return ResourceManager.GetString("ini_ConnectIP", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_ConnectPort() As String
            Get
                Return ResourceManager.GetString("ini_ConnectPort", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_ConnectType() As String
            Get
                Return ResourceManager.GetString("ini_ConnectType", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_CountsMode() As String
            Get
                Return ResourceManager.GetString("ini_CountsMode", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_DataFolder() As String
            Get
                Return ResourceManager.GetString("ini_DataFolder", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_FileFormat() As String
            Get
                Return ResourceManager.GetString("ini_FileFormat", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_GainValue() As String
            Get
                Return ResourceManager.GetString("ini_GainValue", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_HPFValue() As String
            Get
                Return ResourceManager.GetString("ini_HPFValue", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_MaxAmplitude() As String
            Get
                Return ResourceManager.GetString("ini_MaxAmplitude", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_MaxCounts() As String
            Get
                Return ResourceManager.GetString("ini_MaxCounts", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_MaxEnergy() As String
            Get
                Return ResourceManager.GetString("ini_MaxEnergy", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_MaxRMS() As String
            Get
                Return ResourceManager.GetString("ini_MaxRMS", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_MaxTime() As String
            Get
                Return ResourceManager.GetString("ini_MaxTime", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_MelEAddress() As String
            Get
                Return ResourceManager.GetString("ini_MelEAddress", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_MelEPort() As String
            Get
                Return ResourceManager.GetString("ini_MelEPort", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_NetMask() As String
            Get
                Return ResourceManager.GetString("ini_NetMask", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_PcAddress() As String
            Get
                Return ResourceManager.GetString("ini_PcAddress", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_SensorCheck() As String
            Get
                Return ResourceManager.GetString("ini_SensorCheck", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_ThresholdValue() As String
            Get
                Return ResourceManager.GetString("ini_ThresholdValue", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_TxInterval() As String
            Get
                Return ResourceManager.GetString("ini_TxInterval", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_XGraphLower() As String
            Get
                Return ResourceManager.GetString("ini_XGraphLower", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_XGraphUpper() As String
            Get
                Return ResourceManager.GetString("ini_XGraphUpper", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_YGraphLower() As String
            Get
                Return ResourceManager.GetString("ini_YGraphLower", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ini_YGraphUpper() As String
            Get
                Return ResourceManager.GetString("ini_YGraphUpper", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property log_clip() As String
            Get
                Return ResourceManager.GetString("log_clip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property log_status() As String
            Get
                Return ResourceManager.GetString("log_status", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_axies() As String
            Get
                Return ResourceManager.GetString("main_axies", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_counts() As String
            Get
                Return ResourceManager.GetString("main_counts", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_counts_0v() As String
            Get
                Return ResourceManager.GetString("main_counts_0v", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_counts_thres() As String
            Get
                Return ResourceManager.GetString("main_counts_thres", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_elapsed() As String
            Get
                Return ResourceManager.GetString("main_elapsed", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_gain() As String
            Get
                Return ResourceManager.GetString("main_gain", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_grp_amp() As String
            Get
                Return ResourceManager.GetString("main_grp_amp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_grp_counts() As String
            Get
                Return ResourceManager.GetString("main_grp_counts", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_grp_eng() As String
            Get
                Return ResourceManager.GetString("main_grp_eng", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_grp_rms() As String
            Get
                Return ResourceManager.GetString("main_grp_rms", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_grp_time() As String
            Get
                Return ResourceManager.GetString("main_grp_time", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_hpf() As String
            Get
                Return ResourceManager.GetString("main_hpf", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_info_text() As String
            Get
                Return ResourceManager.GetString("main_info_text", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_interval() As String
            Get
                Return ResourceManager.GetString("main_interval", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_meas_info() As String
            Get
                Return ResourceManager.GetString("main_meas_info", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_measure() As String
            Get
                Return ResourceManager.GetString("main_measure", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_save() As String
            Get
                Return ResourceManager.GetString("main_save", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_setting() As String
            Get
                Return ResourceManager.GetString("main_setting", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_start() As String
            Get
                Return ResourceManager.GetString("main_start", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_stop() As String
            Get
                Return ResourceManager.GetString("main_stop", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property main_threshold() As String
            Get
                Return ResourceManager.GetString("main_threshold", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property menu_exit() As String
            Get
                Return ResourceManager.GetString("menu_exit", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property menu_file() As String
            Get
                Return ResourceManager.GetString("menu_file", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property menu_help() As String
            Get
                Return ResourceManager.GetString("menu_help", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property menu_manual() As String
            Get
                Return ResourceManager.GetString("menu_manual", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property menu_settei() As String
            Get
                Return ResourceManager.GetString("menu_settei", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property menu_ver() As String
            Get
                Return ResourceManager.GetString("menu_ver", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1() As String
            Get
                Return ResourceManager.GetString("rcv_com1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_ip() As String
            Get
                Return ResourceManager.GetString("rcv_com1_ip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_mask() As String
            Get
                Return ResourceManager.GetString("rcv_com1_mask", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_mes1() As String
            Get
                Return ResourceManager.GetString("rcv_com1_mes1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_mes2() As String
            Get
                Return ResourceManager.GetString("rcv_com1_mes2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_mes3() As String
            Get
                Return ResourceManager.GetString("rcv_com1_mes3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_mes4() As String
            Get
                Return ResourceManager.GetString("rcv_com1_mes4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_mes5() As String
            Get
                Return ResourceManager.GetString("rcv_com1_mes5", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com1_port() As String
            Get
                Return ResourceManager.GetString("rcv_com1_port", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com2() As String
            Get
                Return ResourceManager.GetString("rcv_com2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com2_ip() As String
            Get
                Return ResourceManager.GetString("rcv_com2_ip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com2_mes1() As String
            Get
                Return ResourceManager.GetString("rcv_com2_mes1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com2_mes2() As String
            Get
                Return ResourceManager.GetString("rcv_com2_mes2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com2_mes3() As String
            Get
                Return ResourceManager.GetString("rcv_com2_mes3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_com2_mes4() As String
            Get
                Return ResourceManager.GetString("rcv_com2_mes4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_sens() As String
            Get
                Return ResourceManager.GetString("rcv_sens", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_sens_axis() As String
            Get
                Return ResourceManager.GetString("rcv_sens_axis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_sens_history() As String
            Get
                Return ResourceManager.GetString("rcv_sens_history", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_sens_ref() As String
            Get
                Return ResourceManager.GetString("rcv_sens_ref", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_sens_rep() As String
            Get
                Return ResourceManager.GetString("rcv_sens_rep", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_sens_ver() As String
            Get
                Return ResourceManager.GetString("rcv_sens_ver", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start() As String
            Get
                Return ResourceManager.GetString("rcv_start", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l1() As String
            Get
                Return ResourceManager.GetString("rcv_start_l1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l2() As String
            Get
                Return ResourceManager.GetString("rcv_start_l2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l3() As String
            Get
                Return ResourceManager.GetString("rcv_start_l3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l4() As String
            Get
                Return ResourceManager.GetString("rcv_start_l4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l5() As String
            Get
                Return ResourceManager.GetString("rcv_start_l5", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l6() As String
            Get
                Return ResourceManager.GetString("rcv_start_l6", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l7() As String
            Get
                Return ResourceManager.GetString("rcv_start_l7", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_start_l8() As String
            Get
                Return ResourceManager.GetString("rcv_start_l8", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_stop() As String
            Get
                Return ResourceManager.GetString("rcv_stop", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_stop_l8() As String
            Get
                Return ResourceManager.GetString("rcv_stop_l8", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_time() As String
            Get
                Return ResourceManager.GetString("rcv_time", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_time_day() As String
            Get
                Return ResourceManager.GetString("rcv_time_day", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property rcv_time_l8() As String
            Get
                Return ResourceManager.GetString("rcv_time_l8", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Resources() As String
            Get
                Return ResourceManager.GetString("Resources", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property send_com1_mes1() As String
            Get
                Return ResourceManager.GetString("send_com1_mes1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property send_com1_mes2() As String
            Get
                Return ResourceManager.GetString("send_com1_mes2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property send_com1_mes3() As String
            Get
                Return ResourceManager.GetString("send_com1_mes3", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property send_com1_mes4() As String
            Get
                Return ResourceManager.GetString("send_com1_mes4", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property send_com2_mes1() As String
            Get
                Return ResourceManager.GetString("send_com2_mes1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property send_com2_mes2() As String
            Get
                Return ResourceManager.GetString("send_com2_mes2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_clip() As String
            Get
                Return ResourceManager.GetString("set_clip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_close() As String
            Get
                Return ResourceManager.GetString("set_close", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com1() As String
            Get
                Return ResourceManager.GetString("set_com1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com1_ip() As String
            Get
                Return ResourceManager.GetString("set_com1_ip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com1_mask() As String
            Get
                Return ResourceManager.GetString("set_com1_mask", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com1_read() As String
            Get
                Return ResourceManager.GetString("set_com1_read", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com1_udp() As String
            Get
                Return ResourceManager.GetString("set_com1_udp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com1_write() As String
            Get
                Return ResourceManager.GetString("set_com1_write", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com2() As String
            Get
                Return ResourceManager.GetString("set_com2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com2_ip() As String
            Get
                Return ResourceManager.GetString("set_com2_ip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com2_read() As String
            Get
                Return ResourceManager.GetString("set_com2_read", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_com2_write() As String
            Get
                Return ResourceManager.GetString("set_com2_write", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_con_com() As String
            Get
                Return ResourceManager.GetString("set_con_com", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_con_connect() As String
            Get
                Return ResourceManager.GetString("set_con_connect", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_con_ip() As String
            Get
                Return ResourceManager.GetString("set_con_ip", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_con_list() As String
            Get
                Return ResourceManager.GetString("set_con_list", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_con_net() As String
            Get
                Return ResourceManager.GetString("set_con_net", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph() As String
            Get
                Return ResourceManager.GetString("set_graph", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_amp() As String
            Get
                Return ResourceManager.GetString("set_graph_amp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_counts() As String
            Get
                Return ResourceManager.GetString("set_graph_counts", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_disp() As String
            Get
                Return ResourceManager.GetString("set_graph_disp", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_eng() As String
            Get
                Return ResourceManager.GetString("set_graph_eng", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_lox() As String
            Get
                Return ResourceManager.GetString("set_graph_lox", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_loy() As String
            Get
                Return ResourceManager.GetString("set_graph_loy", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_max() As String
            Get
                Return ResourceManager.GetString("set_graph_max", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_pices() As String
            Get
                Return ResourceManager.GetString("set_graph_pices", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_rms() As String
            Get
                Return ResourceManager.GetString("set_graph_rms", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_sec() As String
            Get
                Return ResourceManager.GetString("set_graph_sec", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_time() As String
            Get
                Return ResourceManager.GetString("set_graph_time", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_upx() As String
            Get
                Return ResourceManager.GetString("set_graph_upx", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_graph_upy() As String
            Get
                Return ResourceManager.GetString("set_graph_upy", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_log() As String
            Get
                Return ResourceManager.GetString("set_log", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_par_read() As String
            Get
                Return ResourceManager.GetString("set_par_read", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_par_save() As String
            Get
                Return ResourceManager.GetString("set_par_save", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_save() As String
            Get
                Return ResourceManager.GetString("set_save", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_save_fol() As String
            Get
                Return ResourceManager.GetString("set_save_fol", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_sens() As String
            Get
                Return ResourceManager.GetString("set_sens", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_sens_axies() As String
            Get
                Return ResourceManager.GetString("set_sens_axies", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_sens_change() As String
            Get
                Return ResourceManager.GetString("set_sens_change", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_sens_read() As String
            Get
                Return ResourceManager.GetString("set_sens_read", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_sens_write() As String
            Get
                Return ResourceManager.GetString("set_sens_write", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time() As String
            Get
                Return ResourceManager.GetString("set_time", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_day() As String
            Get
                Return ResourceManager.GetString("set_time_day", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_hour() As String
            Get
                Return ResourceManager.GetString("set_time_hour", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_min() As String
            Get
                Return ResourceManager.GetString("set_time_min", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_month() As String
            Get
                Return ResourceManager.GetString("set_time_month", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_pc() As String
            Get
                Return ResourceManager.GetString("set_time_pc", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_read() As String
            Get
                Return ResourceManager.GetString("set_time_read", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_sec() As String
            Get
                Return ResourceManager.GetString("set_time_sec", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_write() As String
            Get
                Return ResourceManager.GetString("set_time_write", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_time_year() As String
            Get
                Return ResourceManager.GetString("set_time_year", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property set_title() As String
            Get
                Return ResourceManager.GetString("set_title", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property start_btn1() As String
            Get
                Return ResourceManager.GetString("start_btn1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property start_btn2() As String
            Get
                Return ResourceManager.GetString("start_btn2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property start_exit() As String
            Get
                Return ResourceManager.GetString("start_exit", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property start_l1() As String
            Get
                Return ResourceManager.GetString("start_l1", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property start_l2() As String
            Get
                Return ResourceManager.GetString("start_l2", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property start_title() As String
            Get
                Return ResourceManager.GetString("start_title", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
