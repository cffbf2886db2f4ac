<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMain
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMain))
        Me.picUpper = New System.Windows.Forms.PictureBox()
        Me.picLower = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblUpTitle = New System.Windows.Forms.Label()
        Me.lblLoTitle = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblLoXMax = New System.Windows.Forms.Label()
        Me.lblLoXTitle = New System.Windows.Forms.Label()
        Me.lblUpYMax = New System.Windows.Forms.Label()
        Me.lblLoYMax = New System.Windows.Forms.Label()
        Me.lblLoYMin = New System.Windows.Forms.Label()
        Me.lblUpYMin = New System.Windows.Forms.Label()
        Me.lblUpXMax = New System.Windows.Forms.Label()
        Me.lblUpXMin = New System.Windows.Forms.Label()
        Me.lblUpXTitle = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblStatusAcquire = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.chkDataSave = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.grpMenu = New System.Windows.Forms.GroupBox()
        Me.nudMainApportion = New System.Windows.Forms.NumericUpDown()
        Me.lblMainApport = New System.Windows.Forms.Label()
        Me.lblMainAxies = New System.Windows.Forms.Label()
        Me.cmbMainAxis = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbMainInterval = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbMainCounts = New System.Windows.Forms.ComboBox()
        Me.cmbMainHpf = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudMainThreshold = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbMainGain = New System.Windows.Forms.ComboBox()
        Me.lblElapsedTime = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.txtDummy = New System.Windows.Forms.TextBox()
        Me.lblDebug = New System.Windows.Forms.Label()
        CType(Me.picUpper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLower, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpMenu.SuspendLayout()
        CType(Me.nudMainApportion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMainThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picUpper
        '
        Me.picUpper.BackColor = System.Drawing.SystemColors.Window
        Me.picUpper.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.picUpper, "picUpper")
        Me.picUpper.Name = "picUpper"
        Me.picUpper.TabStop = False
        '
        'picLower
        '
        Me.picLower.BackColor = System.Drawing.SystemColors.Window
        Me.picLower.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.picLower, "picLower")
        Me.picLower.Name = "picLower"
        Me.picLower.TabStop = False
        '
        'MenuStrip1
        '
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        resources.ApplyResources(Me.SettingToolStripMenuItem, "SettingToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualToolStripMenuItem, Me.VersionToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        resources.ApplyResources(Me.ManualToolStripMenuItem, "ManualToolStripMenuItem")
        '
        'VersionToolStripMenuItem
        '
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        resources.ApplyResources(Me.VersionToolStripMenuItem, "VersionToolStripMenuItem")
        '
        'lblUpTitle
        '
        resources.ApplyResources(Me.lblUpTitle, "lblUpTitle")
        Me.lblUpTitle.Name = "lblUpTitle"
        '
        'lblLoTitle
        '
        resources.ApplyResources(Me.lblLoTitle, "lblLoTitle")
        Me.lblLoTitle.Name = "lblLoTitle"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'lblLoXMax
        '
        resources.ApplyResources(Me.lblLoXMax, "lblLoXMax")
        Me.lblLoXMax.Name = "lblLoXMax"
        '
        'lblLoXTitle
        '
        resources.ApplyResources(Me.lblLoXTitle, "lblLoXTitle")
        Me.lblLoXTitle.Name = "lblLoXTitle"
        '
        'lblUpYMax
        '
        resources.ApplyResources(Me.lblUpYMax, "lblUpYMax")
        Me.lblUpYMax.Name = "lblUpYMax"
        '
        'lblLoYMax
        '
        resources.ApplyResources(Me.lblLoYMax, "lblLoYMax")
        Me.lblLoYMax.Name = "lblLoYMax"
        '
        'lblLoYMin
        '
        resources.ApplyResources(Me.lblLoYMin, "lblLoYMin")
        Me.lblLoYMin.Name = "lblLoYMin"
        '
        'lblUpYMin
        '
        resources.ApplyResources(Me.lblUpYMin, "lblUpYMin")
        Me.lblUpYMin.Name = "lblUpYMin"
        '
        'lblUpXMax
        '
        resources.ApplyResources(Me.lblUpXMax, "lblUpXMax")
        Me.lblUpXMax.Name = "lblUpXMax"
        '
        'lblUpXMin
        '
        resources.ApplyResources(Me.lblUpXMin, "lblUpXMin")
        Me.lblUpXMin.Name = "lblUpXMin"
        '
        'lblUpXTitle
        '
        resources.ApplyResources(Me.lblUpXTitle, "lblUpXTitle")
        Me.lblUpXTitle.Name = "lblUpXTitle"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblStatusAcquire)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblStatusAcquire
        '
        Me.lblStatusAcquire.BackColor = System.Drawing.SystemColors.Window
        Me.lblStatusAcquire.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblStatusAcquire, "lblStatusAcquire")
        Me.lblStatusAcquire.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatusAcquire.Name = "lblStatusAcquire"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnStart)
        Me.GroupBox2.Controls.Add(Me.chkDataSave)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btnStart
        '
        resources.ApplyResources(Me.btnStart, "btnStart")
        Me.btnStart.Name = "btnStart"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'chkDataSave
        '
        resources.ApplyResources(Me.chkDataSave, "chkDataSave")
        Me.chkDataSave.Name = "chkDataSave"
        Me.chkDataSave.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'grpMenu
        '
        Me.grpMenu.Controls.Add(Me.nudMainApportion)
        Me.grpMenu.Controls.Add(Me.lblMainApport)
        Me.grpMenu.Controls.Add(Me.lblMainAxies)
        Me.grpMenu.Controls.Add(Me.cmbMainAxis)
        Me.grpMenu.Controls.Add(Me.Label11)
        Me.grpMenu.Controls.Add(Me.cmbMainInterval)
        Me.grpMenu.Controls.Add(Me.Label9)
        Me.grpMenu.Controls.Add(Me.cmbMainCounts)
        Me.grpMenu.Controls.Add(Me.cmbMainHpf)
        Me.grpMenu.Controls.Add(Me.Label1)
        Me.grpMenu.Controls.Add(Me.Label6)
        Me.grpMenu.Controls.Add(Me.Label5)
        Me.grpMenu.Controls.Add(Me.nudMainThreshold)
        Me.grpMenu.Controls.Add(Me.Label4)
        Me.grpMenu.Controls.Add(Me.Label3)
        Me.grpMenu.Controls.Add(Me.cmbMainGain)
        resources.ApplyResources(Me.grpMenu, "grpMenu")
        Me.grpMenu.Name = "grpMenu"
        Me.grpMenu.TabStop = False
        '
        'nudMainApportion
        '
        resources.ApplyResources(Me.nudMainApportion, "nudMainApportion")
        Me.nudMainApportion.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudMainApportion.Name = "nudMainApportion"
        '
        'lblMainApport
        '
        resources.ApplyResources(Me.lblMainApport, "lblMainApport")
        Me.lblMainApport.Name = "lblMainApport"
        '
        'lblMainAxies
        '
        resources.ApplyResources(Me.lblMainAxies, "lblMainAxies")
        Me.lblMainAxies.Name = "lblMainAxies"
        '
        'cmbMainAxis
        '
        Me.cmbMainAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMainAxis.FormattingEnabled = True
        Me.cmbMainAxis.Items.AddRange(New Object() {resources.GetString("cmbMainAxis.Items"), resources.GetString("cmbMainAxis.Items1"), resources.GetString("cmbMainAxis.Items2"), resources.GetString("cmbMainAxis.Items3")})
        resources.ApplyResources(Me.cmbMainAxis, "cmbMainAxis")
        Me.cmbMainAxis.Name = "cmbMainAxis"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cmbMainInterval
        '
        Me.cmbMainInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMainInterval.FormattingEnabled = True
        Me.cmbMainInterval.Items.AddRange(New Object() {resources.GetString("cmbMainInterval.Items"), resources.GetString("cmbMainInterval.Items1"), resources.GetString("cmbMainInterval.Items2"), resources.GetString("cmbMainInterval.Items3"), resources.GetString("cmbMainInterval.Items4"), resources.GetString("cmbMainInterval.Items5")})
        resources.ApplyResources(Me.cmbMainInterval, "cmbMainInterval")
        Me.cmbMainInterval.Name = "cmbMainInterval"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cmbMainCounts
        '
        Me.cmbMainCounts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMainCounts.FormattingEnabled = True
        Me.cmbMainCounts.Items.AddRange(New Object() {resources.GetString("cmbMainCounts.Items"), resources.GetString("cmbMainCounts.Items1")})
        resources.ApplyResources(Me.cmbMainCounts, "cmbMainCounts")
        Me.cmbMainCounts.Name = "cmbMainCounts"
        '
        'cmbMainHpf
        '
        Me.cmbMainHpf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMainHpf.FormattingEnabled = True
        Me.cmbMainHpf.Items.AddRange(New Object() {resources.GetString("cmbMainHpf.Items"), resources.GetString("cmbMainHpf.Items1"), resources.GetString("cmbMainHpf.Items2"), resources.GetString("cmbMainHpf.Items3"), resources.GetString("cmbMainHpf.Items4")})
        resources.ApplyResources(Me.cmbMainHpf, "cmbMainHpf")
        Me.cmbMainHpf.Name = "cmbMainHpf"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'nudMainThreshold
        '
        resources.ApplyResources(Me.nudMainThreshold, "nudMainThreshold")
        Me.nudMainThreshold.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudMainThreshold.Name = "nudMainThreshold"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbMainGain
        '
        Me.cmbMainGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMainGain.FormattingEnabled = True
        Me.cmbMainGain.Items.AddRange(New Object() {resources.GetString("cmbMainGain.Items"), resources.GetString("cmbMainGain.Items1"), resources.GetString("cmbMainGain.Items2"), resources.GetString("cmbMainGain.Items3"), resources.GetString("cmbMainGain.Items4"), resources.GetString("cmbMainGain.Items5")})
        resources.ApplyResources(Me.cmbMainGain, "cmbMainGain")
        Me.cmbMainGain.Name = "cmbMainGain"
        '
        'lblElapsedTime
        '
        Me.lblElapsedTime.BackColor = System.Drawing.SystemColors.Window
        Me.lblElapsedTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblElapsedTime.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.lblElapsedTime, "lblElapsedTime")
        Me.lblElapsedTime.Name = "lblElapsedTime"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'SerialPort1
        '
        '
        'txtDummy
        '
        resources.ApplyResources(Me.txtDummy, "txtDummy")
        Me.txtDummy.Name = "txtDummy"
        '
        'lblDebug
        '
        Me.lblDebug.BackColor = System.Drawing.SystemColors.Window
        Me.lblDebug.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebug.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.lblDebug, "lblDebug")
        Me.lblDebug.Name = "lblDebug"
        '
        'FMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ControlBox = False
        Me.Controls.Add(Me.lblDebug)
        Me.Controls.Add(Me.lblElapsedTime)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grpMenu)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblUpXTitle)
        Me.Controls.Add(Me.lblUpXMin)
        Me.Controls.Add(Me.lblUpXMax)
        Me.Controls.Add(Me.lblUpYMin)
        Me.Controls.Add(Me.lblLoYMin)
        Me.Controls.Add(Me.lblLoYMax)
        Me.Controls.Add(Me.lblUpYMax)
        Me.Controls.Add(Me.lblLoXTitle)
        Me.Controls.Add(Me.lblLoXMax)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.lblLoTitle)
        Me.Controls.Add(Me.lblUpTitle)
        Me.Controls.Add(Me.picLower)
        Me.Controls.Add(Me.picUpper)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.txtDummy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FMain"
        CType(Me.picUpper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLower, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpMenu.ResumeLayout(False)
        Me.grpMenu.PerformLayout()
        CType(Me.nudMainApportion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMainThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents picLower As PictureBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblUpTitle As Label
    Friend WithEvents lblLoTitle As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents lblLoXMax As Label
    Friend WithEvents lblLoXTitle As Label
    Friend WithEvents lblUpYMax As Label
    Friend WithEvents lblLoYMax As Label
    Friend WithEvents lblLoYMin As Label
    Friend WithEvents lblUpYMin As Label
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SettingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents picUpper As PictureBox
    Friend WithEvents lblUpXMax As Label
    Friend WithEvents lblUpXMin As Label
    Friend WithEvents lblUpXTitle As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblStatusAcquire As Label
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btnStart As Button
    Friend WithEvents chkDataSave As CheckBox
    Friend WithEvents ManualToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VersionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer1 As Timer
    Friend WithEvents grpMenu As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbMainGain As ComboBox
    Friend WithEvents nudMainThreshold As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblElapsedTime As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents cmbMainCounts As ComboBox
    Friend WithEvents cmbMainHpf As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents cmbMainInterval As ComboBox
    Friend WithEvents lblMainAxies As Label
    Friend WithEvents cmbMainAxis As ComboBox
    Friend WithEvents nudMainApportion As NumericUpDown
    Friend WithEvents lblMainApport As Label
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents txtDummy As TextBox
    Friend WithEvents lblDebug As Label
End Class
