<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSelect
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
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSelect))
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.btnUno = New System.Windows.Forms.Button()
		Me.btnQuattro = New System.Windows.Forms.Button()
		Me.btnExit = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		'
		'btnUno
		'
		resources.ApplyResources(Me.btnUno, "btnUno")
		Me.btnUno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnUno.Name = "btnUno"
		Me.btnUno.UseVisualStyleBackColor = True
		'
		'btnQuattro
		'
		resources.ApplyResources(Me.btnQuattro, "btnQuattro")
		Me.btnQuattro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnQuattro.Name = "btnQuattro"
		Me.btnQuattro.UseVisualStyleBackColor = True
		'
		'btnExit
		'
		resources.ApplyResources(Me.btnExit, "btnExit")
		Me.btnExit.Name = "btnExit"
		Me.btnExit.UseVisualStyleBackColor = True
		'
		'fSelect
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.btnQuattro)
		Me.Controls.Add(Me.btnUno)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "fSelect"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents Label1 As Label
	Friend WithEvents Label2 As Label
	Friend WithEvents btnUno As Button
	Friend WithEvents btnQuattro As Button
	Friend WithEvents btnExit As Button
End Class
