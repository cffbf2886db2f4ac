''' <summary>
''' Version box that shows a localized caption and name and the product version, and closes on any
''' key the form previews or any mouse press on it or its controls.
''' </summary>
Public Class fVersion
	Inherits System.Windows.Forms.Form

	Private Sub fVersion_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
		Me.Close()
	End Sub

	Private Sub fVersion_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
		Me.Close()
	End Sub

	Private Sub fVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Me.Text = mApp.GetCulcString("Version", "fver_title")
		lblSensor.Text = mApp.GetCulcString("Compass for Early Observer MEL-E", "fver_name")
		' Application.ProductVersion comes from the assembly's version attributes, giving text
		' such as Ver.1.0.0.0.
		lblVer.Text = String.Format("Ver.{0}", Application.ProductVersion)

	End Sub

	''' <summary>
	''' A press on a child control goes to that control and not to the form, so each one needs its
	''' own close handler.
	''' </summary>
	Private Sub lblTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseDown
		Me.Close()

	End Sub

	Private Sub lblSensor_MouseDown(sender As Object, e As MouseEventArgs) Handles lblSensor.MouseDown
		Me.Close()

	End Sub

	Private Sub lblVer_MouseDown(sender As Object, e As MouseEventArgs) Handles lblVer.MouseDown
		Me.Close()

	End Sub

	Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
		Me.Close()

	End Sub

End Class
