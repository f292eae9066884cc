<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents pbLogo As System.Windows.Forms.PictureBox
	Public WithEvents lblProductName As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents lblCopyright As System.Windows.Forms.Label
	Public WithEvents lblDescription As System.Windows.Forms.Label
	Public WithEvents btnOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.pbLogo = New System.Windows.Forms.PictureBox
		Me.lblProductName = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.btnOK = New System.Windows.Forms.Button
		CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pbLogo
		'
		Me.pbLogo.Image = My.Resources.Resources.DielectricLogo
		Me.pbLogo.Location = New System.Drawing.Point(12, 12)
		Me.pbLogo.Name = "pbLogo"
		Me.pbLogo.Size = New System.Drawing.Size(295, 88)
		Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
		Me.pbLogo.TabIndex = 0
		Me.pbLogo.TabStop = False
		'
		'lblProductName
		'
		Me.lblProductName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProductName.Location = New System.Drawing.Point(12, 112)
		Me.lblProductName.Name = "lblProductName"
		Me.lblProductName.Size = New System.Drawing.Size(295, 20)
		Me.lblProductName.TabIndex = 1
		'
		'lblVersion
		'
		Me.lblVersion.Location = New System.Drawing.Point(12, 136)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(295, 17)
		Me.lblVersion.TabIndex = 2
		'
		'lblCopyright
		'
		Me.lblCopyright.Location = New System.Drawing.Point(12, 157)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.Size = New System.Drawing.Size(295, 17)
		Me.lblCopyright.TabIndex = 3
		'
		'lblDescription
		'
		Me.lblDescription.Location = New System.Drawing.Point(12, 178)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.Size = New System.Drawing.Size(295, 34)
		Me.lblDescription.TabIndex = 4
		'
		'btnOK
		'
		Me.btnOK.Location = New System.Drawing.Point(234, 220)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(73, 23)
		Me.btnOK.TabIndex = 5
		Me.btnOK.Text = "OK"
		'
		'frmAbout
		'
		Me.AcceptButton = Me.btnOK
		Me.CancelButton = Me.btnOK
		Me.ClientSize = New System.Drawing.Size(319, 255)
		Me.Controls.Add(Me.pbLogo)
		Me.Controls.Add(Me.lblProductName)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.lblCopyright)
		Me.Controls.Add(Me.lblDescription)
		Me.Controls.Add(Me.btnOK)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
