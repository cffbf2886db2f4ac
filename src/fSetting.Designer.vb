<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbLoXGraph = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbUpXGraph = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbLoYGraph = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbUpYGraph = New System.Windows.Forms.ComboBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.udMaxTime = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblUnitCounts = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMaxCounts = New System.Windows.Forms.Label()
        Me.txtMaxCounts = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMaxEng = New System.Windows.Forms.TextBox()
        Me.txtMaxRMS = New System.Windows.Forms.TextBox()
        Me.txtMaxAmp = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnComm = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUdpT = New System.Windows.Forms.TextBox()
        Me.lblIp = New System.Windows.Forms.Label()
        Me.txtIp4 = New System.Windows.Forms.TextBox()
        Me.txtIp3 = New System.Windows.Forms.TextBox()
        Me.txtIp2 = New System.Windows.Forms.TextBox()
        Me.txtIp1 = New System.Windows.Forms.TextBox()
        Me.rbNetwork = New System.Windows.Forms.RadioButton()
        Me.rbCOM = New System.Windows.Forms.RadioButton()
        Me.cmbCOM = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSecond = New System.Windows.Forms.TextBox()
        Me.txtMinute = New System.Windows.Forms.TextBox()
        Me.txtHour = New System.Windows.Forms.TextBox()
        Me.txtDay = New System.Windows.Forms.TextBox()
        Me.txtMonth = New System.Windows.Forms.TextBox()
        Me.txtYear = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btnPcTime = New System.Windows.Forms.Button()
        Me.btnTimeRx = New System.Windows.Forms.Button()
        Me.btnTimeTx = New System.Windows.Forms.Button()
        Me.grpComm1 = New System.Windows.Forms.GroupBox()
        Me.txtnIp4 = New System.Windows.Forms.TextBox()
        Me.txtnIp3 = New System.Windows.Forms.TextBox()
        Me.txtnIp2 = New System.Windows.Forms.TextBox()
        Me.txtnIp1 = New System.Windows.Forms.TextBox()
        Me.btnComm1Rx = New System.Windows.Forms.Button()
        Me.btnComm1Tx = New System.Windows.Forms.Button()
        Me.txtUdp1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMask4 = New System.Windows.Forms.TextBox()
        Me.txtMask3 = New System.Windows.Forms.TextBox()
        Me.txtMask2 = New System.Windows.Forms.TextBox()
        Me.txtMask1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.cmbAxis = New System.Windows.Forms.ComboBox()
        Me.btnSensorRx = New System.Windows.Forms.Button()
        Me.btnSensorTx = New System.Windows.Forms.Button()
        Me.chkSensor = New System.Windows.Forms.CheckBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.btnClip = New System.Windows.Forms.Button()
        Me.txtRxLog = New System.Windows.Forms.RichTextBox()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.grpSaveFolder = New System.Windows.Forms.GroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblBrowse = New System.Windows.Forms.Label()
        Me.grpComm2 = New System.Windows.Forms.GroupBox()
        Me.txtpIp4 = New System.Windows.Forms.TextBox()
        Me.txtpIp3 = New System.Windows.Forms.TextBox()
        Me.txtpIp2 = New System.Windows.Forms.TextBox()
        Me.txtpIp1 = New System.Windows.Forms.TextBox()
        Me.btnComm2Rx = New System.Windows.Forms.Button()
        Me.btnComm2Tx = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.udMaxTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpComm1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.grpSaveFolder.SuspendLayout()
        Me.grpComm2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(710, 448)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(102, 32)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close dialog(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Controls.Add(Me.GroupBox11)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 102)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(397, 181)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Graph settings"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.cmbLoXGraph)
        Me.GroupBox9.Controls.Add(Me.Label10)
        Me.GroupBox9.Controls.Add(Me.cmbUpXGraph)
        Me.GroupBox9.Controls.Add(Me.Label24)
        Me.GroupBox9.Controls.Add(Me.cmbLoYGraph)
        Me.GroupBox9.Controls.Add(Me.Label21)
        Me.GroupBox9.Controls.Add(Me.cmbUpYGraph)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(211, 150)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Display graph settings"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(5, 99)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 12)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Lower horizontal axis"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbLoXGraph
        '
        Me.cmbLoXGraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoXGraph.FormattingEnabled = True
        Me.cmbLoXGraph.Items.AddRange(New Object() {"Amplitude", "Energy", "RMS", "Counts", "時間"})
        Me.cmbLoXGraph.Location = New System.Drawing.Point(123, 96)
        Me.cmbLoXGraph.Name = "cmbLoXGraph"
        Me.cmbLoXGraph.Size = New System.Drawing.Size(82, 20)
        Me.cmbLoXGraph.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(5, 46)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 12)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Upper horizontal axis"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbUpXGraph
        '
        Me.cmbUpXGraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUpXGraph.FormattingEnabled = True
        Me.cmbUpXGraph.Items.AddRange(New Object() {"Amplitude", "Energy", "RMS", "Counts", "時間"})
        Me.cmbUpXGraph.Location = New System.Drawing.Point(123, 44)
        Me.cmbUpXGraph.Name = "cmbUpXGraph"
        Me.cmbUpXGraph.Size = New System.Drawing.Size(82, 20)
        Me.cmbUpXGraph.TabIndex = 3
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.Location = New System.Drawing.Point(5, 73)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(113, 12)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Lower vertical axis"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbLoYGraph
        '
        Me.cmbLoYGraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoYGraph.FormattingEnabled = True
        Me.cmbLoYGraph.Items.AddRange(New Object() {"Amplitude", "Energy", "RMS", "Counts"})
        Me.cmbLoYGraph.Location = New System.Drawing.Point(123, 70)
        Me.cmbLoYGraph.Name = "cmbLoYGraph"
        Me.cmbLoYGraph.Size = New System.Drawing.Size(82, 20)
        Me.cmbLoYGraph.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.Location = New System.Drawing.Point(5, 21)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 12)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Upper vertical axis"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbUpYGraph
        '
        Me.cmbUpYGraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUpYGraph.FormattingEnabled = True
        Me.cmbUpYGraph.Items.AddRange(New Object() {"Amplitude", "Energy", "RMS", "Counts"})
        Me.cmbUpYGraph.Location = New System.Drawing.Point(123, 18)
        Me.cmbUpYGraph.Name = "cmbUpYGraph"
        Me.cmbUpYGraph.Size = New System.Drawing.Size(82, 20)
        Me.cmbUpYGraph.TabIndex = 1
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label4)
        Me.GroupBox11.Controls.Add(Me.udMaxTime)
        Me.GroupBox11.Controls.Add(Me.Label9)
        Me.GroupBox11.Controls.Add(Me.lblUnitCounts)
        Me.GroupBox11.Controls.Add(Me.Label12)
        Me.GroupBox11.Controls.Add(Me.Label11)
        Me.GroupBox11.Controls.Add(Me.Label1)
        Me.GroupBox11.Controls.Add(Me.lblMaxCounts)
        Me.GroupBox11.Controls.Add(Me.txtMaxCounts)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Controls.Add(Me.Label16)
        Me.GroupBox11.Controls.Add(Me.txtMaxEng)
        Me.GroupBox11.Controls.Add(Me.txtMaxRMS)
        Me.GroupBox11.Controls.Add(Me.txtMaxAmp)
        Me.GroupBox11.Location = New System.Drawing.Point(223, 18)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(168, 150)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Maximum value"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Time"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'udMaxTime
        '
        Me.udMaxTime.Location = New System.Drawing.Point(66, 118)
        Me.udMaxTime.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.udMaxTime.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udMaxTime.Name = "udMaxTime"
        Me.udMaxTime.Size = New System.Drawing.Size(68, 19)
        Me.udMaxTime.TabIndex = 13
        Me.udMaxTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udMaxTime.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(140, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 12)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Sec"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnitCounts
        '
        Me.lblUnitCounts.Location = New System.Drawing.Point(139, 96)
        Me.lblUnitCounts.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblUnitCounts.Name = "lblUnitCounts"
        Me.lblUnitCounts.Size = New System.Drawing.Size(24, 12)
        Me.lblUnitCounts.TabIndex = 11
        Me.lblUnitCounts.Text = "Pcs"
        Me.lblUnitCounts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(139, 71)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 14)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "mV"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(139, 47)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 12)
        Me.Label11.TabIndex = 5
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(139, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "mV"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaxCounts
        '
        Me.lblMaxCounts.Location = New System.Drawing.Point(5, 96)
        Me.lblMaxCounts.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMaxCounts.Name = "lblMaxCounts"
        Me.lblMaxCounts.Size = New System.Drawing.Size(56, 12)
        Me.lblMaxCounts.TabIndex = 9
        Me.lblMaxCounts.Text = "Counts"
        Me.lblMaxCounts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMaxCounts
        '
        Me.txtMaxCounts.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxCounts.Location = New System.Drawing.Point(66, 93)
        Me.txtMaxCounts.MaxLength = 8
        Me.txtMaxCounts.Name = "txtMaxCounts"
        Me.txtMaxCounts.Size = New System.Drawing.Size(68, 19)
        Me.txtMaxCounts.TabIndex = 10
        Me.txtMaxCounts.Text = "100"
        Me.txtMaxCounts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(5, 71)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 14)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "RMS"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(5, 46)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 12)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Energy"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(5, 21)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 12)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Amplitude"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMaxEng
        '
        Me.txtMaxEng.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxEng.Location = New System.Drawing.Point(66, 43)
        Me.txtMaxEng.MaxLength = 10
        Me.txtMaxEng.Name = "txtMaxEng"
        Me.txtMaxEng.Size = New System.Drawing.Size(68, 19)
        Me.txtMaxEng.TabIndex = 4
        Me.txtMaxEng.Text = "123456789"
        Me.txtMaxEng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMaxRMS
        '
        Me.txtMaxRMS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxRMS.Location = New System.Drawing.Point(66, 68)
        Me.txtMaxRMS.MaxLength = 8
        Me.txtMaxRMS.Name = "txtMaxRMS"
        Me.txtMaxRMS.Size = New System.Drawing.Size(68, 19)
        Me.txtMaxRMS.TabIndex = 7
        Me.txtMaxRMS.Text = "1600"
        Me.txtMaxRMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMaxAmp
        '
        Me.txtMaxAmp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxAmp.Location = New System.Drawing.Point(66, 18)
        Me.txtMaxAmp.MaxLength = 4
        Me.txtMaxAmp.Name = "txtMaxAmp"
        Me.txtMaxAmp.Size = New System.Drawing.Size(68, 19)
        Me.txtMaxAmp.TabIndex = 1
        Me.txtMaxAmp.Text = "5000"
        Me.txtMaxAmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(415, 448)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 32)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save settings"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnComm)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtUdpT)
        Me.GroupBox1.Controls.Add(Me.lblIp)
        Me.GroupBox1.Controls.Add(Me.txtIp4)
        Me.GroupBox1.Controls.Add(Me.txtIp3)
        Me.GroupBox1.Controls.Add(Me.txtIp2)
        Me.GroupBox1.Controls.Add(Me.txtIp1)
        Me.GroupBox1.Controls.Add(Me.rbNetwork)
        Me.GroupBox1.Controls.Add(Me.rbCOM)
        Me.GroupBox1.Controls.Add(Me.cmbCOM)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 84)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Connection setting (MEL-E side)"
        '
        'btnComm
        '
        Me.btnComm.Location = New System.Drawing.Point(209, 14)
        Me.btnComm.Margin = New System.Windows.Forms.Padding(2)
        Me.btnComm.Name = "btnComm"
        Me.btnComm.Size = New System.Drawing.Size(183, 24)
        Me.btnComm.TabIndex = 2
        Me.btnComm.Text = "COM port number list update"
        Me.btnComm.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(326, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = ":"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUdpT
        '
        Me.txtUdpT.Location = New System.Drawing.Point(344, 44)
        Me.txtUdpT.MaxLength = 9
        Me.txtUdpT.Name = "txtUdpT"
        Me.txtUdpT.Size = New System.Drawing.Size(47, 19)
        Me.txtUdpT.TabIndex = 10
        Me.txtUdpT.Text = "10342"
        Me.txtUdpT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIp
        '
        Me.lblIp.AutoSize = True
        Me.lblIp.Location = New System.Drawing.Point(105, 47)
        Me.lblIp.Name = "lblIp"
        Me.lblIp.Size = New System.Drawing.Size(59, 12)
        Me.lblIp.TabIndex = 4
        Me.lblIp.Text = "IP address"
        Me.lblIp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIp4
        '
        Me.txtIp4.Location = New System.Drawing.Point(287, 44)
        Me.txtIp4.MaxLength = 9
        Me.txtIp4.Name = "txtIp4"
        Me.txtIp4.Size = New System.Drawing.Size(33, 19)
        Me.txtIp4.TabIndex = 8
        Me.txtIp4.Text = "100"
        Me.txtIp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIp3
        '
        Me.txtIp3.Location = New System.Drawing.Point(248, 44)
        Me.txtIp3.MaxLength = 9
        Me.txtIp3.Name = "txtIp3"
        Me.txtIp3.Size = New System.Drawing.Size(33, 19)
        Me.txtIp3.TabIndex = 7
        Me.txtIp3.Text = "0"
        Me.txtIp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIp2
        '
        Me.txtIp2.Location = New System.Drawing.Point(209, 44)
        Me.txtIp2.MaxLength = 9
        Me.txtIp2.Name = "txtIp2"
        Me.txtIp2.Size = New System.Drawing.Size(33, 19)
        Me.txtIp2.TabIndex = 6
        Me.txtIp2.Text = "168"
        Me.txtIp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIp1
        '
        Me.txtIp1.Location = New System.Drawing.Point(170, 44)
        Me.txtIp1.MaxLength = 9
        Me.txtIp1.Name = "txtIp1"
        Me.txtIp1.Size = New System.Drawing.Size(33, 19)
        Me.txtIp1.TabIndex = 5
        Me.txtIp1.Text = "192"
        Me.txtIp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbNetwork
        '
        Me.rbNetwork.AutoSize = True
        Me.rbNetwork.Location = New System.Drawing.Point(6, 45)
        Me.rbNetwork.Name = "rbNetwork"
        Me.rbNetwork.Size = New System.Drawing.Size(65, 16)
        Me.rbNetwork.TabIndex = 3
        Me.rbNetwork.Text = "Network"
        Me.rbNetwork.UseVisualStyleBackColor = True
        '
        'rbCOM
        '
        Me.rbCOM.AutoSize = True
        Me.rbCOM.Checked = True
        Me.rbCOM.Location = New System.Drawing.Point(6, 18)
        Me.rbCOM.Name = "rbCOM"
        Me.rbCOM.Size = New System.Drawing.Size(113, 16)
        Me.rbCOM.TabIndex = 0
        Me.rbCOM.TabStop = True
        Me.rbCOM.Text = "COM port number"
        Me.rbCOM.UseVisualStyleBackColor = True
        '
        'cmbCOM
        '
        Me.cmbCOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCOM.FormattingEnabled = True
        Me.cmbCOM.Location = New System.Drawing.Point(125, 17)
        Me.cmbCOM.Name = "cmbCOM"
        Me.cmbCOM.Size = New System.Drawing.Size(79, 20)
        Me.cmbCOM.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSecond)
        Me.GroupBox2.Controls.Add(Me.txtMinute)
        Me.GroupBox2.Controls.Add(Me.txtHour)
        Me.GroupBox2.Controls.Add(Me.txtDay)
        Me.GroupBox2.Controls.Add(Me.txtMonth)
        Me.GroupBox2.Controls.Add(Me.txtYear)
        Me.GroupBox2.Controls.Add(Me.Label70)
        Me.GroupBox2.Controls.Add(Me.Label68)
        Me.GroupBox2.Controls.Add(Me.Label66)
        Me.GroupBox2.Controls.Add(Me.Label65)
        Me.GroupBox2.Controls.Add(Me.Label63)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.btnPcTime)
        Me.GroupBox2.Controls.Add(Me.btnTimeRx)
        Me.GroupBox2.Controls.Add(Me.btnTimeTx)
        Me.GroupBox2.Location = New System.Drawing.Point(415, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(397, 84)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Time setting"
        '
        'txtSecond
        '
        Me.txtSecond.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSecond.Location = New System.Drawing.Point(226, 44)
        Me.txtSecond.MaxLength = 2
        Me.txtSecond.Name = "txtSecond"
        Me.txtSecond.Size = New System.Drawing.Size(38, 19)
        Me.txtSecond.TabIndex = 13
        Me.txtSecond.Text = "56"
        Me.txtSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinute
        '
        Me.txtMinute.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMinute.Location = New System.Drawing.Point(182, 44)
        Me.txtMinute.MaxLength = 2
        Me.txtMinute.Name = "txtMinute"
        Me.txtMinute.Size = New System.Drawing.Size(38, 19)
        Me.txtMinute.TabIndex = 12
        Me.txtMinute.Text = "34"
        Me.txtMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHour
        '
        Me.txtHour.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHour.Location = New System.Drawing.Point(138, 44)
        Me.txtHour.MaxLength = 2
        Me.txtHour.Name = "txtHour"
        Me.txtHour.Size = New System.Drawing.Size(38, 19)
        Me.txtHour.TabIndex = 11
        Me.txtHour.Text = "12"
        Me.txtHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDay
        '
        Me.txtDay.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDay.Location = New System.Drawing.Point(94, 44)
        Me.txtDay.MaxLength = 2
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Size = New System.Drawing.Size(38, 19)
        Me.txtDay.TabIndex = 10
        Me.txtDay.Text = "1"
        Me.txtDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMonth
        '
        Me.txtMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMonth.Location = New System.Drawing.Point(50, 44)
        Me.txtMonth.MaxLength = 2
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Size = New System.Drawing.Size(38, 19)
        Me.txtMonth.TabIndex = 9
        Me.txtMonth.Text = "9"
        Me.txtMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYear
        '
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtYear.Location = New System.Drawing.Point(6, 44)
        Me.txtYear.MaxLength = 4
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(38, 19)
        Me.txtYear.TabIndex = 8
        Me.txtYear.Text = "2020"
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(226, 22)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(38, 19)
        Me.Label70.TabIndex = 5
        Me.Label70.Text = "Sec."
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(182, 22)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(38, 19)
        Me.Label68.TabIndex = 4
        Me.Label68.Text = "Min."
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(138, 22)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(38, 19)
        Me.Label66.TabIndex = 3
        Me.Label66.Text = "Hour"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(94, 22)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(38, 19)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = "Day"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(50, 22)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(38, 19)
        Me.Label63.TabIndex = 1
        Me.Label63.Text = "Month"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 19)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Year"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPcTime
        '
        Me.btnPcTime.Location = New System.Drawing.Point(276, 50)
        Me.btnPcTime.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPcTime.Name = "btnPcTime"
        Me.btnPcTime.Size = New System.Drawing.Size(116, 24)
        Me.btnPcTime.TabIndex = 1
        Me.btnPcTime.Text = "PC time writing"
        Me.btnPcTime.UseVisualStyleBackColor = True
        '
        'btnTimeRx
        '
        Me.btnTimeRx.Location = New System.Drawing.Point(336, 17)
        Me.btnTimeRx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnTimeRx.Name = "btnTimeRx"
        Me.btnTimeRx.Size = New System.Drawing.Size(56, 24)
        Me.btnTimeRx.TabIndex = 0
        Me.btnTimeRx.Text = "Confirm"
        Me.btnTimeRx.UseVisualStyleBackColor = True
        '
        'btnTimeTx
        '
        Me.btnTimeTx.Location = New System.Drawing.Point(276, 17)
        Me.btnTimeTx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnTimeTx.Name = "btnTimeTx"
        Me.btnTimeTx.Size = New System.Drawing.Size(56, 24)
        Me.btnTimeTx.TabIndex = 14
        Me.btnTimeTx.Text = "Writing"
        Me.btnTimeTx.UseVisualStyleBackColor = True
        '
        'grpComm1
        '
        Me.grpComm1.Controls.Add(Me.txtnIp4)
        Me.grpComm1.Controls.Add(Me.txtnIp3)
        Me.grpComm1.Controls.Add(Me.txtnIp2)
        Me.grpComm1.Controls.Add(Me.txtnIp1)
        Me.grpComm1.Controls.Add(Me.btnComm1Rx)
        Me.grpComm1.Controls.Add(Me.btnComm1Tx)
        Me.grpComm1.Controls.Add(Me.txtUdp1)
        Me.grpComm1.Controls.Add(Me.Label6)
        Me.grpComm1.Controls.Add(Me.Label5)
        Me.grpComm1.Controls.Add(Me.txtMask4)
        Me.grpComm1.Controls.Add(Me.txtMask3)
        Me.grpComm1.Controls.Add(Me.txtMask2)
        Me.grpComm1.Controls.Add(Me.txtMask1)
        Me.grpComm1.Controls.Add(Me.Label3)
        Me.grpComm1.Location = New System.Drawing.Point(415, 102)
        Me.grpComm1.Name = "grpComm1"
        Me.grpComm1.Size = New System.Drawing.Size(397, 73)
        Me.grpComm1.TabIndex = 4
        Me.grpComm1.TabStop = False
        Me.grpComm1.Text = "Communication setting 1 (MEL-E side)"
        '
        'txtnIp4
        '
        Me.txtnIp4.Location = New System.Drawing.Point(204, 20)
        Me.txtnIp4.MaxLength = 9
        Me.txtnIp4.Name = "txtnIp4"
        Me.txtnIp4.Size = New System.Drawing.Size(33, 19)
        Me.txtnIp4.TabIndex = 4
        Me.txtnIp4.Text = "100"
        Me.txtnIp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtnIp3
        '
        Me.txtnIp3.Location = New System.Drawing.Point(165, 20)
        Me.txtnIp3.MaxLength = 9
        Me.txtnIp3.Name = "txtnIp3"
        Me.txtnIp3.Size = New System.Drawing.Size(33, 19)
        Me.txtnIp3.TabIndex = 3
        Me.txtnIp3.Text = "0"
        Me.txtnIp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtnIp2
        '
        Me.txtnIp2.Location = New System.Drawing.Point(126, 20)
        Me.txtnIp2.MaxLength = 9
        Me.txtnIp2.Name = "txtnIp2"
        Me.txtnIp2.Size = New System.Drawing.Size(33, 19)
        Me.txtnIp2.TabIndex = 2
        Me.txtnIp2.Text = "168"
        Me.txtnIp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtnIp1
        '
        Me.txtnIp1.Location = New System.Drawing.Point(87, 20)
        Me.txtnIp1.MaxLength = 9
        Me.txtnIp1.Name = "txtnIp1"
        Me.txtnIp1.Size = New System.Drawing.Size(33, 19)
        Me.txtnIp1.TabIndex = 1
        Me.txtnIp1.Text = "192"
        Me.txtnIp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnComm1Rx
        '
        Me.btnComm1Rx.Location = New System.Drawing.Point(336, 42)
        Me.btnComm1Rx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnComm1Rx.Name = "btnComm1Rx"
        Me.btnComm1Rx.Size = New System.Drawing.Size(56, 24)
        Me.btnComm1Rx.TabIndex = 13
        Me.btnComm1Rx.Text = "Confirm"
        Me.btnComm1Rx.UseVisualStyleBackColor = True
        '
        'btnComm1Tx
        '
        Me.btnComm1Tx.Location = New System.Drawing.Point(276, 42)
        Me.btnComm1Tx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnComm1Tx.Name = "btnComm1Tx"
        Me.btnComm1Tx.Size = New System.Drawing.Size(56, 24)
        Me.btnComm1Tx.TabIndex = 12
        Me.btnComm1Tx.Text = "Writing"
        Me.btnComm1Tx.UseVisualStyleBackColor = True
        '
        'txtUdp1
        '
        Me.txtUdp1.Location = New System.Drawing.Point(350, 20)
        Me.txtUdp1.MaxLength = 9
        Me.txtUdp1.Name = "txtUdp1"
        Me.txtUdp1.Size = New System.Drawing.Size(41, 19)
        Me.txtUdp1.TabIndex = 6
        Me.txtUdp1.Text = "10342"
        Me.txtUdp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(251, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "UDP port number"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(22, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 14)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Net mask"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMask4
        '
        Me.txtMask4.Location = New System.Drawing.Point(204, 45)
        Me.txtMask4.MaxLength = 9
        Me.txtMask4.Name = "txtMask4"
        Me.txtMask4.Size = New System.Drawing.Size(33, 19)
        Me.txtMask4.TabIndex = 11
        Me.txtMask4.Text = "0"
        Me.txtMask4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMask3
        '
        Me.txtMask3.Location = New System.Drawing.Point(165, 45)
        Me.txtMask3.MaxLength = 9
        Me.txtMask3.Name = "txtMask3"
        Me.txtMask3.Size = New System.Drawing.Size(33, 19)
        Me.txtMask3.TabIndex = 10
        Me.txtMask3.Text = "255"
        Me.txtMask3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMask2
        '
        Me.txtMask2.Location = New System.Drawing.Point(126, 45)
        Me.txtMask2.MaxLength = 9
        Me.txtMask2.Name = "txtMask2"
        Me.txtMask2.Size = New System.Drawing.Size(33, 19)
        Me.txtMask2.TabIndex = 9
        Me.txtMask2.Text = "255"
        Me.txtMask2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMask1
        '
        Me.txtMask1.Location = New System.Drawing.Point(87, 45)
        Me.txtMask1.MaxLength = 9
        Me.txtMask1.Name = "txtMask1"
        Me.txtMask1.Size = New System.Drawing.Size(33, 19)
        Me.txtMask1.TabIndex = 8
        Me.txtMask1.Text = "255"
        Me.txtMask1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(22, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "IP address"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblAxis)
        Me.GroupBox5.Controls.Add(Me.cmbAxis)
        Me.GroupBox5.Controls.Add(Me.btnSensorRx)
        Me.GroupBox5.Controls.Add(Me.btnSensorTx)
        Me.GroupBox5.Controls.Add(Me.chkSensor)
        Me.GroupBox5.Location = New System.Drawing.Point(415, 276)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(397, 48)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Sensor signal check"
        '
        'lblAxis
        '
        Me.lblAxis.Location = New System.Drawing.Point(153, 23)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.Size = New System.Drawing.Size(69, 12)
        Me.lblAxis.TabIndex = 1
        Me.lblAxis.Text = "Axis number"
        Me.lblAxis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbAxis
        '
        Me.cmbAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAxis.FormattingEnabled = True
        Me.cmbAxis.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbAxis.Location = New System.Drawing.Point(228, 20)
        Me.cmbAxis.Name = "cmbAxis"
        Me.cmbAxis.Size = New System.Drawing.Size(43, 20)
        Me.cmbAxis.TabIndex = 2
        '
        'btnSensorRx
        '
        Me.btnSensorRx.Location = New System.Drawing.Point(336, 17)
        Me.btnSensorRx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSensorRx.Name = "btnSensorRx"
        Me.btnSensorRx.Size = New System.Drawing.Size(56, 24)
        Me.btnSensorRx.TabIndex = 4
        Me.btnSensorRx.Text = "Confirm"
        Me.btnSensorRx.UseVisualStyleBackColor = True
        '
        'btnSensorTx
        '
        Me.btnSensorTx.Location = New System.Drawing.Point(276, 17)
        Me.btnSensorTx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSensorTx.Name = "btnSensorTx"
        Me.btnSensorTx.Size = New System.Drawing.Size(56, 24)
        Me.btnSensorTx.TabIndex = 3
        Me.btnSensorTx.Text = "Writing"
        Me.btnSensorTx.UseVisualStyleBackColor = True
        '
        'chkSensor
        '
        Me.chkSensor.AutoSize = True
        Me.chkSensor.Location = New System.Drawing.Point(6, 22)
        Me.chkSensor.Name = "chkSensor"
        Me.chkSensor.Size = New System.Drawing.Size(125, 16)
        Me.chkSensor.TabIndex = 0
        Me.chkSensor.Text = "Sensor replacement"
        Me.chkSensor.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.btnClip)
        Me.GroupBox19.Controls.Add(Me.txtRxLog)
        Me.GroupBox19.Location = New System.Drawing.Point(12, 289)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(397, 191)
        Me.GroupBox19.TabIndex = 2
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Communication log"
        '
        'btnClip
        '
        Me.btnClip.Location = New System.Drawing.Point(306, 56)
        Me.btnClip.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClip.Name = "btnClip"
        Me.btnClip.Size = New System.Drawing.Size(86, 60)
        Me.btnClip.TabIndex = 1
        Me.btnClip.Text = "Copied to the clipboard."
        Me.btnClip.UseVisualStyleBackColor = True
        '
        'txtRxLog
        '
        Me.txtRxLog.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRxLog.Location = New System.Drawing.Point(6, 18)
        Me.txtRxLog.Name = "txtRxLog"
        Me.txtRxLog.Size = New System.Drawing.Size(295, 158)
        Me.txtRxLog.TabIndex = 0
        Me.txtRxLog.Text = ""
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(545, 448)
        Me.btnRead.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(115, 32)
        Me.btnRead.TabIndex = 9
        Me.btnRead.Text = "Read settings"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'grpSaveFolder
        '
        Me.grpSaveFolder.Controls.Add(Me.btnBrowse)
        Me.grpSaveFolder.Controls.Add(Me.lblBrowse)
        Me.grpSaveFolder.Location = New System.Drawing.Point(415, 329)
        Me.grpSaveFolder.Margin = New System.Windows.Forms.Padding(2)
        Me.grpSaveFolder.Name = "grpSaveFolder"
        Me.grpSaveFolder.Padding = New System.Windows.Forms.Padding(2)
        Me.grpSaveFolder.Size = New System.Drawing.Size(397, 62)
        Me.grpSaveFolder.TabIndex = 7
        Me.grpSaveFolder.TabStop = False
        Me.grpSaveFolder.Text = "Measurement data storage settings"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(4, 16)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(79, 37)
        Me.btnBrowse.TabIndex = 0
        Me.btnBrowse.Text = "Folder selection"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblBrowse
        '
        Me.lblBrowse.BackColor = System.Drawing.SystemColors.Window
        Me.lblBrowse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBrowse.Location = New System.Drawing.Point(85, 16)
        Me.lblBrowse.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBrowse.Name = "lblBrowse"
        Me.lblBrowse.Size = New System.Drawing.Size(306, 37)
        Me.lblBrowse.TabIndex = 1
        Me.lblBrowse.Text = "c:\test\Document"
        '
        'grpComm2
        '
        Me.grpComm2.Controls.Add(Me.txtpIp4)
        Me.grpComm2.Controls.Add(Me.txtpIp3)
        Me.grpComm2.Controls.Add(Me.txtpIp2)
        Me.grpComm2.Controls.Add(Me.txtpIp1)
        Me.grpComm2.Controls.Add(Me.btnComm2Rx)
        Me.grpComm2.Controls.Add(Me.btnComm2Tx)
        Me.grpComm2.Controls.Add(Me.Label14)
        Me.grpComm2.Location = New System.Drawing.Point(415, 181)
        Me.grpComm2.Name = "grpComm2"
        Me.grpComm2.Size = New System.Drawing.Size(397, 50)
        Me.grpComm2.TabIndex = 5
        Me.grpComm2.TabStop = False
        Me.grpComm2.Text = "Communication setting 2 (MELSEC/PC side)"
        '
        'txtpIp4
        '
        Me.txtpIp4.Location = New System.Drawing.Point(204, 20)
        Me.txtpIp4.MaxLength = 9
        Me.txtpIp4.Name = "txtpIp4"
        Me.txtpIp4.Size = New System.Drawing.Size(33, 19)
        Me.txtpIp4.TabIndex = 4
        Me.txtpIp4.Text = "200"
        Me.txtpIp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtpIp3
        '
        Me.txtpIp3.Location = New System.Drawing.Point(165, 20)
        Me.txtpIp3.MaxLength = 9
        Me.txtpIp3.Name = "txtpIp3"
        Me.txtpIp3.Size = New System.Drawing.Size(33, 19)
        Me.txtpIp3.TabIndex = 3
        Me.txtpIp3.Text = "0"
        Me.txtpIp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtpIp2
        '
        Me.txtpIp2.Location = New System.Drawing.Point(126, 20)
        Me.txtpIp2.MaxLength = 9
        Me.txtpIp2.Name = "txtpIp2"
        Me.txtpIp2.Size = New System.Drawing.Size(33, 19)
        Me.txtpIp2.TabIndex = 2
        Me.txtpIp2.Text = "168"
        Me.txtpIp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtpIp1
        '
        Me.txtpIp1.Location = New System.Drawing.Point(87, 20)
        Me.txtpIp1.MaxLength = 9
        Me.txtpIp1.Name = "txtpIp1"
        Me.txtpIp1.Size = New System.Drawing.Size(33, 19)
        Me.txtpIp1.TabIndex = 1
        Me.txtpIp1.Text = "192"
        Me.txtpIp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnComm2Rx
        '
        Me.btnComm2Rx.Location = New System.Drawing.Point(336, 17)
        Me.btnComm2Rx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnComm2Rx.Name = "btnComm2Rx"
        Me.btnComm2Rx.Size = New System.Drawing.Size(56, 24)
        Me.btnComm2Rx.TabIndex = 6
        Me.btnComm2Rx.Text = "Confirm"
        Me.btnComm2Rx.UseVisualStyleBackColor = True
        '
        'btnComm2Tx
        '
        Me.btnComm2Tx.Location = New System.Drawing.Point(276, 17)
        Me.btnComm2Tx.Margin = New System.Windows.Forms.Padding(2)
        Me.btnComm2Tx.Name = "btnComm2Tx"
        Me.btnComm2Tx.Size = New System.Drawing.Size(56, 24)
        Me.btnComm2Tx.TabIndex = 5
        Me.btnComm2Tx.Text = "Writing"
        Me.btnComm2Tx.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(22, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 14)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "IP address"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(824, 501)
        Me.Controls.Add(Me.grpComm2)
        Me.Controls.Add(Me.grpSaveFolder)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.GroupBox19)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.grpComm1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "fSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setting"
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.udMaxTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpComm1.ResumeLayout(False)
        Me.grpComm1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.grpSaveFolder.ResumeLayout(False)
        Me.grpComm2.ResumeLayout(False)
        Me.grpComm2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As Button
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents Label24 As Label
    Friend WithEvents cmbLoYGraph As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents cmbUpYGraph As ComboBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtMaxEng As TextBox
    Friend WithEvents txtMaxRMS As TextBox
    Friend WithEvents txtMaxAmp As TextBox
    Friend WithEvents btnSave As Button
    Friend WithEvents lblMaxCounts As Label
    Friend WithEvents txtMaxCounts As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblUnitCounts As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents cmbLoXGraph As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cmbUpXGraph As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents udMaxTime As NumericUpDown
    Friend WithEvents Label9 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblIp As Label
    Friend WithEvents txtIp4 As TextBox
    Friend WithEvents txtIp3 As TextBox
    Friend WithEvents txtIp2 As TextBox
    Friend WithEvents txtIp1 As TextBox
    Friend WithEvents rbNetwork As RadioButton
    Friend WithEvents rbCOM As RadioButton
    Friend WithEvents cmbCOM As ComboBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents grpComm1 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtUdp1 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtMask4 As TextBox
    Friend WithEvents txtMask3 As TextBox
    Friend WithEvents txtMask2 As TextBox
    Friend WithEvents txtMask1 As TextBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents chkSensor As CheckBox
    Friend WithEvents btnTimeRx As Button
    Friend WithEvents btnTimeTx As Button
    Friend WithEvents btnComm1Rx As Button
    Friend WithEvents btnComm1Tx As Button
    Friend WithEvents btnSensorRx As Button
    Friend WithEvents btnSensorTx As Button
    Friend WithEvents GroupBox19 As GroupBox
    Friend WithEvents txtRxLog As RichTextBox
    Friend WithEvents btnRead As Button
    Friend WithEvents txtnIp4 As TextBox
    Friend WithEvents txtnIp3 As TextBox
    Friend WithEvents txtnIp2 As TextBox
    Friend WithEvents txtnIp1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtUdpT As TextBox
    Friend WithEvents Label63 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents btnPcTime As Button
    Friend WithEvents Label65 As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents txtSecond As TextBox
    Friend WithEvents txtMinute As TextBox
    Friend WithEvents txtHour As TextBox
    Friend WithEvents txtDay As TextBox
    Friend WithEvents txtMonth As TextBox
    Friend WithEvents txtYear As TextBox
    Friend WithEvents lblAxis As Label
    Friend WithEvents cmbAxis As ComboBox
    Friend WithEvents grpSaveFolder As GroupBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents lblBrowse As Label
    Friend WithEvents grpComm2 As GroupBox
    Friend WithEvents txtpIp4 As TextBox
    Friend WithEvents txtpIp3 As TextBox
    Friend WithEvents txtpIp2 As TextBox
    Friend WithEvents txtpIp1 As TextBox
    Friend WithEvents btnComm2Rx As Button
    Friend WithEvents btnComm2Tx As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents btnClip As Button
    Friend WithEvents btnComm As Button
End Class
