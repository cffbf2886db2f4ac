''' <summary>
''' Message dialog that reports which button closed it through FMain.msgRet and clears
''' FMain.messflag. Set Mess, fTop, fLeft and fBtn before showing it, because Load reads them.
''' </summary>
Public Class fMessage
	Public Mess As String
	' Whether OK is shown. Load reads this, because a button reports itself hidden until the form is.
	Public fBtn As Boolean = True
	Public fTop As Integer
	Public fLeft As Integer

	'------------------------------------------------------------------------------------------------
	'	フォームロード
	'------------------------------------------------------------------------------------------------
	Private Sub fMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		Me.Text = Application.ProductName
		Me.Top = fTop
		Me.Left = fLeft
		Label1.Text = Mess

		' Widens the form when the label comes within 30 pixels of its edge or runs past it. For
		' example, a label at 20 with width 500 ends at 520, which is beyond 454 - 30, so the width
		' becomes 550.
		If Label1.Left + Label1.Width > Me.Width - 30 Then
			Me.Width = Label1.Left + Label1.Width + 30
		End If

		'応答をセット（キャンセル以外）
		FMain.msgRet = 0
		If fBtn = True Then

			' Only a msgButton value of 1 shows Cancel. Every other value leaves OK alone.
			Select Case FMain.msgButton
				Case 0

				Case 1

					'キャンセルボタン表示の場合
					' 配置を入れ替える
					Dim BtnLoc As Point

					' The positions are swapped so that Cancel takes the rightmost slot and OK
					' moves left of it.
					BtnLoc = Button1.Location
					Dim BtnLoc2 As Point
					BtnLoc2 = Button2.Location
					Button1.Location = BtnLoc2
					Button2.Location = BtnLoc
					Button2.Visible = True

				Case Else

			End Select

		End If


	End Sub
	'------------------------------------------------------------------------------------------------
	'	Closing
	'------------------------------------------------------------------------------------------------
	Private Sub fMessage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
		' Closing with the title-bar button leaves msgRet at 0 and does not change messflag.
		Mess = ""
	End Sub
	'------------------------------------------------------------------------------------------------
	'	OKボタンクリック
	'------------------------------------------------------------------------------------------------
	Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
		FMain.messflag = False
		Me.Close()
	End Sub
	'------------------------------------------------------------------------------------------------
	'	キャンセルボタン
	'------------------------------------------------------------------------------------------------
	Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
		FMain.messflag = False
		' OK leaves msgRet at the 0 set in Load. Only Cancel sets it to -1.
		FMain.msgRet = -1
		Me.Close()
	End Sub
End Class
