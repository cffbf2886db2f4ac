''' <summary>
''' Lets the user pick a type before anything else runs. Uno and Quattro store their constant in
''' mApp.TypeMelE, Exit stores -1, and each button then closes the form. Captions are set on Load
''' through SetLanguage.
''' </summary>
Public Class fSelect
	Private Sub SetLanguage()

		' Each caption comes from mApp.GetCulcString, given an English text and a key.
		Me.Text = mApp.GetCulcString("Early Observer MEL-E Type Selection", "start_title")
		Label1.Text = mApp.GetCulcString("Early Observer MEL-E", "start_l1")
		Label2.Text = mApp.GetCulcString("Please select the type you want to use.", "start_l2")
		btnUno.Text = mApp.GetCulcString("Uno", "start_btn1")
		btnQuattro.Text = mApp.GetCulcString("Quattro", "start_btn2")
		btnExit.Text = mApp.GetCulcString("Exit", "start_exit")  'exit

	End Sub
	Private Sub FSelect_Load(sender As Object, e As EventArgs) Handles Me.Load

		Call SetLanguage()

	End Sub
	Private Sub BtnUno_Click(sender As Object, e As EventArgs) Handles btnUno.Click
		mApp.TypeMelE = mApp.TypeUNO
		Me.Close()
	End Sub

	Private Sub BtnQuattro_Click(sender As Object, e As EventArgs) Handles btnQuattro.Click
		mApp.TypeMelE = mApp.TypeQUATTRO
		Me.Close()
	End Sub

	Private Sub BtnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
		mApp.TypeMelE = -1
		Me.Close()
	End Sub

End Class
