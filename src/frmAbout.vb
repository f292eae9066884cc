Option Strict Off
Option Explicit On

Friend Class frmAbout
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs on Load, before the box is first painted, so the caption and the four labels never show
	''' their designer text.
	''' </summary>
	Private Sub FrmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Everything shown comes from the assembly's own product, version, copyright and
		' description.
		Me.Text = "About " & My.Application.Info.ProductName
		lblProductName.Text = My.Application.Info.ProductName
		lblVersion.Text = "Version " & My.Application.Info.Version.ToString
		lblCopyright.Text = My.Application.Info.Copyright
		lblDescription.Text = My.Application.Info.Description
	End Sub

	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Me.Close()
	End Sub
End Class
