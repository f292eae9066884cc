<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
	Public WithEvents cbRenormalize As System.Windows.Forms.CheckBox
	Public WithEvents gbPolarization As System.Windows.Forms.GroupBox
	Public WithEvents btnBrowse As System.Windows.Forms.Button
	Public WithEvents gbFileType As System.Windows.Forms.GroupBox
	Public WithEvents txtRange1Max As System.Windows.Forms.TextBox
	Public WithEvents txtRange1Min As System.Windows.Forms.TextBox
	Public WithEvents txtRange1Increment As System.Windows.Forms.TextBox
	Public WithEvents lblDegrees As System.Windows.Forms.Label
	Public WithEvents lblTo As System.Windows.Forms.Label
	Public WithEvents lblFrom As System.Windows.Forms.Label
	Public WithEvents lblDegrees2 As System.Windows.Forms.Label
	Public WithEvents lblIncrement As System.Windows.Forms.Label
	Public WithEvents gbRange1 As System.Windows.Forms.GroupBox
	Public WithEvents txtRange2Increment As System.Windows.Forms.TextBox
	Public WithEvents txtRange2Min As System.Windows.Forms.TextBox
	Public WithEvents txtRange2Max As System.Windows.Forms.TextBox
	Public WithEvents lblIncrement2 As System.Windows.Forms.Label
	Public WithEvents lblDegrees4 As System.Windows.Forms.Label
	Public WithEvents lblFrom2 As System.Windows.Forms.Label
	Public WithEvents lblTo2 As System.Windows.Forms.Label
	Public WithEvents lblDegrees3 As System.Windows.Forms.Label
	Public WithEvents gbRange2 As System.Windows.Forms.GroupBox
	Public WithEvents cbSpecifyTwoRanges As System.Windows.Forms.CheckBox
	Public WithEvents btnOK As System.Windows.Forms.Button
	Public WithEvents btnCancel As System.Windows.Forms.Button
	Public WithEvents lblLocation As System.Windows.Forms.Label
	Public WithEvents lblHpolFileName As System.Windows.Forms.Label
	Public WithEvents lblVPolFileName As System.Windows.Forms.Label
	Public WithEvents lblFileNamePrefix As System.Windows.Forms.Label
	Public WithEvents lblHPol As System.Windows.Forms.Label
	Public WithEvents lblVPol As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cbRenormalize = New System.Windows.Forms.CheckBox
		Me.gbPolarization = New System.Windows.Forms.GroupBox
		Me.rbHorizontalOnly = New System.Windows.Forms.RadioButton
		Me.rbVerticalOnly = New System.Windows.Forms.RadioButton
		Me.rbBoth = New System.Windows.Forms.RadioButton
		Me.btnBrowse = New System.Windows.Forms.Button
		Me.txtPath = New System.Windows.Forms.TextBox
		Me.gbFileType = New System.Windows.Forms.GroupBox
		Me.rbEDX = New System.Windows.Forms.RadioButton
		Me.rbRadiosoft = New System.Windows.Forms.RadioButton
		Me.rbVSoft = New System.Windows.Forms.RadioButton
		Me.rbCustom = New System.Windows.Forms.RadioButton
		Me.txtFilename = New System.Windows.Forms.TextBox
		Me.gbCustom = New System.Windows.Forms.GroupBox
		Me.gbRange1 = New System.Windows.Forms.GroupBox
		Me.txtRange1Max = New System.Windows.Forms.TextBox
		Me.txtRange1Min = New System.Windows.Forms.TextBox
		Me.txtRange1Increment = New System.Windows.Forms.TextBox
		Me.lblDegrees = New System.Windows.Forms.Label
		Me.lblTo = New System.Windows.Forms.Label
		Me.lblFrom = New System.Windows.Forms.Label
		Me.lblDegrees2 = New System.Windows.Forms.Label
		Me.lblIncrement = New System.Windows.Forms.Label
		Me.cbIncludeMaxMin = New System.Windows.Forms.CheckBox
		Me.gbRange2 = New System.Windows.Forms.GroupBox
		Me.txtRange2Increment = New System.Windows.Forms.TextBox
		Me.txtRange2Min = New System.Windows.Forms.TextBox
		Me.txtRange2Max = New System.Windows.Forms.TextBox
		Me.lblIncrement2 = New System.Windows.Forms.Label
		Me.lblDegrees4 = New System.Windows.Forms.Label
		Me.lblFrom2 = New System.Windows.Forms.Label
		Me.lblTo2 = New System.Windows.Forms.Label
		Me.lblDegrees3 = New System.Windows.Forms.Label
		Me.cbSpecifyTwoRanges = New System.Windows.Forms.CheckBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.lblLocation = New System.Windows.Forms.Label
		Me.lblHpolFileName = New System.Windows.Forms.Label
		Me.lblVPolFileName = New System.Windows.Forms.Label
		Me.lblFileNamePrefix = New System.Windows.Forms.Label
		Me.lblHPol = New System.Windows.Forms.Label
		Me.lblVPol = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.gbPolarization.SuspendLayout()
		Me.gbFileType.SuspendLayout()
		Me.gbCustom.SuspendLayout()
		Me.gbRange1.SuspendLayout()
		Me.gbRange2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'cbRenormalize
		'
		Me.cbRenormalize.Location = New System.Drawing.Point(415, 74)
		Me.cbRenormalize.Name = "cbRenormalize"
		Me.cbRenormalize.Size = New System.Drawing.Size(129, 35)
		Me.cbRenormalize.TabIndex = 0
		Me.cbRenormalize.Text = "Renormalize to 100% Relative Field"
		'
		'gbPolarization
		'
		Me.gbPolarization.Controls.Add(Me.rbHorizontalOnly)
		Me.gbPolarization.Controls.Add(Me.rbVerticalOnly)
		Me.gbPolarization.Controls.Add(Me.rbBoth)
		Me.gbPolarization.Location = New System.Drawing.Point(12, 12)
		Me.gbPolarization.Name = "gbPolarization"
		Me.gbPolarization.Size = New System.Drawing.Size(153, 90)
		Me.gbPolarization.TabIndex = 1
		Me.gbPolarization.TabStop = False
		Me.gbPolarization.Text = "Polarization"
		'
		'rbHorizontalOnly
		'
		Me.rbHorizontalOnly.AutoSize = True
		Me.rbHorizontalOnly.Location = New System.Drawing.Point(6, 42)
		Me.rbHorizontalOnly.Name = "rbHorizontalOnly"
		Me.rbHorizontalOnly.Size = New System.Drawing.Size(99, 17)
		Me.rbHorizontalOnly.TabIndex = 0
		Me.rbHorizontalOnly.Text = "Horizontal Only "
		'
		'rbVerticalOnly
		'
		Me.rbVerticalOnly.AutoSize = True
		Me.rbVerticalOnly.Location = New System.Drawing.Point(6, 65)
		Me.rbVerticalOnly.Name = "rbVerticalOnly"
		Me.rbVerticalOnly.Size = New System.Drawing.Size(87, 17)
		Me.rbVerticalOnly.TabIndex = 1
		Me.rbVerticalOnly.Text = "Vertical Only "
		'
		'rbBoth
		'
		Me.rbBoth.AutoSize = True
		Me.rbBoth.Location = New System.Drawing.Point(6, 19)
		Me.rbBoth.Name = "rbBoth"
		Me.rbBoth.Size = New System.Drawing.Size(47, 17)
		Me.rbBoth.TabIndex = 2
		Me.rbBoth.Text = "Both"
		'
		'btnBrowse
		'
		Me.btnBrowse.Location = New System.Drawing.Point(445, 69)
		Me.btnBrowse.Name = "btnBrowse"
		Me.btnBrowse.Size = New System.Drawing.Size(81, 23)
		Me.btnBrowse.TabIndex = 42
		Me.btnBrowse.Text = "Browse..."
		'
		'txtPath
		'
		Me.txtPath.AcceptsReturn = True
		Me.txtPath.Location = New System.Drawing.Point(6, 71)
		Me.txtPath.MaxLength = 0
		Me.txtPath.Name = "txtPath"
		Me.txtPath.ReadOnly = True
		Me.txtPath.Size = New System.Drawing.Size(433, 20)
		Me.txtPath.TabIndex = 43
		'
		'gbFileType
		'
		Me.gbFileType.Controls.Add(Me.rbEDX)
		Me.gbFileType.Controls.Add(Me.rbRadiosoft)
		Me.gbFileType.Controls.Add(Me.rbVSoft)
		Me.gbFileType.Controls.Add(Me.rbCustom)
		Me.gbFileType.Location = New System.Drawing.Point(171, 12)
		Me.gbFileType.Name = "gbFileType"
		Me.gbFileType.Size = New System.Drawing.Size(217, 90)
		Me.gbFileType.TabIndex = 44
		Me.gbFileType.TabStop = False
		Me.gbFileType.Text = "File Type"
		'
		'rbEDX
		'
		Me.rbEDX.AutoSize = True
		Me.rbEDX.Location = New System.Drawing.Point(136, 21)
		Me.rbEDX.Name = "rbEDX"
		Me.rbEDX.Size = New System.Drawing.Size(47, 17)
		Me.rbEDX.TabIndex = 0
		Me.rbEDX.Text = "EDX"
		'
		'rbRadiosoft
		'
		Me.rbRadiosoft.AutoSize = True
		Me.rbRadiosoft.Location = New System.Drawing.Point(16, 52)
		Me.rbRadiosoft.Name = "rbRadiosoft"
		Me.rbRadiosoft.Size = New System.Drawing.Size(99, 17)
		Me.rbRadiosoft.TabIndex = 1
		Me.rbRadiosoft.Text = "Radiosoft (PT2)"
		'
		'rbVSoft
		'
		Me.rbVSoft.AutoSize = True
		Me.rbVSoft.Location = New System.Drawing.Point(16, 21)
		Me.rbVSoft.Name = "rbVSoft"
		Me.rbVSoft.Size = New System.Drawing.Size(103, 17)
		Me.rbVSoft.TabIndex = 2
		Me.rbVSoft.Text = "VSoft (Standard)"
		'
		'rbCustom
		'
		Me.rbCustom.AutoSize = True
		Me.rbCustom.Location = New System.Drawing.Point(136, 52)
		Me.rbCustom.Name = "rbCustom"
		Me.rbCustom.Size = New System.Drawing.Size(60, 17)
		Me.rbCustom.TabIndex = 3
		Me.rbCustom.Text = "Custom"
		'
		'txtFilename
		'
		Me.txtFilename.Location = New System.Drawing.Point(6, 32)
		Me.txtFilename.MaxLength = 0
		Me.txtFilename.Name = "txtFilename"
		Me.txtFilename.Size = New System.Drawing.Size(193, 20)
		Me.txtFilename.TabIndex = 8
		'
		'gbCustom
		'
		Me.gbCustom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.gbCustom.Controls.Add(Me.gbRange1)
		Me.gbCustom.Controls.Add(Me.cbIncludeMaxMin)
		Me.gbCustom.Controls.Add(Me.gbRange2)
		Me.gbCustom.Controls.Add(Me.cbSpecifyTwoRanges)
		Me.gbCustom.Location = New System.Drawing.Point(12, 218)
		Me.gbCustom.Name = "gbCustom"
		Me.gbCustom.Size = New System.Drawing.Size(532, 154)
		Me.gbCustom.TabIndex = 45
		Me.gbCustom.TabStop = False
		Me.gbCustom.Text = "Custom File Parameters"
		'
		'gbRange1
		'
		Me.gbRange1.Controls.Add(Me.txtRange1Max)
		Me.gbRange1.Controls.Add(Me.txtRange1Min)
		Me.gbRange1.Controls.Add(Me.txtRange1Increment)
		Me.gbRange1.Controls.Add(Me.lblDegrees)
		Me.gbRange1.Controls.Add(Me.lblTo)
		Me.gbRange1.Controls.Add(Me.lblFrom)
		Me.gbRange1.Controls.Add(Me.lblDegrees2)
		Me.gbRange1.Controls.Add(Me.lblIncrement)
		Me.gbRange1.Location = New System.Drawing.Point(18, 59)
		Me.gbRange1.Name = "gbRange1"
		Me.gbRange1.Size = New System.Drawing.Size(241, 83)
		Me.gbRange1.TabIndex = 0
		Me.gbRange1.TabStop = False
		Me.gbRange1.Text = "Range 1"
		'
		'txtRange1Max
		'
		Me.txtRange1Max.Location = New System.Drawing.Point(128, 22)
		Me.txtRange1Max.MaxLength = 0
		Me.txtRange1Max.Name = "txtRange1Max"
		Me.txtRange1Max.Size = New System.Drawing.Size(49, 20)
		Me.txtRange1Max.TabIndex = 0
		'
		'txtRange1Min
		'
		Me.txtRange1Min.Location = New System.Drawing.Point(48, 22)
		Me.txtRange1Min.MaxLength = 0
		Me.txtRange1Min.Name = "txtRange1Min"
		Me.txtRange1Min.Size = New System.Drawing.Size(49, 20)
		Me.txtRange1Min.TabIndex = 1
		'
		'txtRange1Increment
		'
		Me.txtRange1Increment.Location = New System.Drawing.Point(80, 52)
		Me.txtRange1Increment.MaxLength = 0
		Me.txtRange1Increment.Name = "txtRange1Increment"
		Me.txtRange1Increment.Size = New System.Drawing.Size(65, 20)
		Me.txtRange1Increment.TabIndex = 2
		'
		'lblDegrees
		'
		Me.lblDegrees.AutoSize = True
		Me.lblDegrees.Location = New System.Drawing.Point(184, 22)
		Me.lblDegrees.Name = "lblDegrees"
		Me.lblDegrees.Size = New System.Drawing.Size(47, 13)
		Me.lblDegrees.TabIndex = 3
		Me.lblDegrees.Text = "Degrees"
		'
		'lblTo
		'
		Me.lblTo.AutoSize = True
		Me.lblTo.Location = New System.Drawing.Point(104, 22)
		Me.lblTo.Name = "lblTo"
		Me.lblTo.Size = New System.Drawing.Size(23, 13)
		Me.lblTo.TabIndex = 4
		Me.lblTo.Text = "To:"
		'
		'lblFrom
		'
		Me.lblFrom.AutoSize = True
		Me.lblFrom.Location = New System.Drawing.Point(16, 22)
		Me.lblFrom.Name = "lblFrom"
		Me.lblFrom.Size = New System.Drawing.Size(33, 13)
		Me.lblFrom.TabIndex = 5
		Me.lblFrom.Text = "From:"
		'
		'lblDegrees2
		'
		Me.lblDegrees2.AutoSize = True
		Me.lblDegrees2.Location = New System.Drawing.Point(152, 52)
		Me.lblDegrees2.Name = "lblDegrees2"
		Me.lblDegrees2.Size = New System.Drawing.Size(47, 13)
		Me.lblDegrees2.TabIndex = 6
		Me.lblDegrees2.Text = "Degrees"
		'
		'lblIncrement
		'
		Me.lblIncrement.Location = New System.Drawing.Point(16, 52)
		Me.lblIncrement.Name = "lblIncrement"
		Me.lblIncrement.Size = New System.Drawing.Size(57, 16)
		Me.lblIncrement.TabIndex = 7
		Me.lblIncrement.Text = "Increment:"
		'
		'cbIncludeMaxMin
		'
		Me.cbIncludeMaxMin.AutoSize = True
		Me.cbIncludeMaxMin.Location = New System.Drawing.Point(232, 30)
		Me.cbIncludeMaxMin.Name = "cbIncludeMaxMin"
		Me.cbIncludeMaxMin.Size = New System.Drawing.Size(238, 17)
		Me.cbIncludeMaxMin.TabIndex = 1
		Me.cbIncludeMaxMin.Text = "Include all Maxima and Minima Within Range"
		'
		'gbRange2
		'
		Me.gbRange2.Controls.Add(Me.txtRange2Increment)
		Me.gbRange2.Controls.Add(Me.txtRange2Min)
		Me.gbRange2.Controls.Add(Me.txtRange2Max)
		Me.gbRange2.Controls.Add(Me.lblIncrement2)
		Me.gbRange2.Controls.Add(Me.lblDegrees4)
		Me.gbRange2.Controls.Add(Me.lblFrom2)
		Me.gbRange2.Controls.Add(Me.lblTo2)
		Me.gbRange2.Controls.Add(Me.lblDegrees3)
		Me.gbRange2.Enabled = False
		Me.gbRange2.Location = New System.Drawing.Point(274, 59)
		Me.gbRange2.Name = "gbRange2"
		Me.gbRange2.Size = New System.Drawing.Size(241, 83)
		Me.gbRange2.TabIndex = 2
		Me.gbRange2.TabStop = False
		Me.gbRange2.Text = "Range 2"
		'
		'txtRange2Increment
		'
		Me.txtRange2Increment.Location = New System.Drawing.Point(80, 52)
		Me.txtRange2Increment.MaxLength = 0
		Me.txtRange2Increment.Name = "txtRange2Increment"
		Me.txtRange2Increment.Size = New System.Drawing.Size(65, 20)
		Me.txtRange2Increment.TabIndex = 0
		'
		'txtRange2Min
		'
		Me.txtRange2Min.Location = New System.Drawing.Point(48, 22)
		Me.txtRange2Min.MaxLength = 0
		Me.txtRange2Min.Name = "txtRange2Min"
		Me.txtRange2Min.Size = New System.Drawing.Size(49, 20)
		Me.txtRange2Min.TabIndex = 1
		'
		'txtRange2Max
		'
		Me.txtRange2Max.Location = New System.Drawing.Point(128, 22)
		Me.txtRange2Max.MaxLength = 0
		Me.txtRange2Max.Name = "txtRange2Max"
		Me.txtRange2Max.Size = New System.Drawing.Size(49, 20)
		Me.txtRange2Max.TabIndex = 2
		'
		'lblIncrement2
		'
		Me.lblIncrement2.AutoSize = True
		Me.lblIncrement2.Location = New System.Drawing.Point(16, 52)
		Me.lblIncrement2.Name = "lblIncrement2"
		Me.lblIncrement2.Size = New System.Drawing.Size(57, 13)
		Me.lblIncrement2.TabIndex = 3
		Me.lblIncrement2.Text = "Increment:"
		'
		'lblDegrees4
		'
		Me.lblDegrees4.AutoSize = True
		Me.lblDegrees4.Location = New System.Drawing.Point(152, 52)
		Me.lblDegrees4.Name = "lblDegrees4"
		Me.lblDegrees4.Size = New System.Drawing.Size(47, 13)
		Me.lblDegrees4.TabIndex = 4
		Me.lblDegrees4.Text = "Degrees"
		'
		'lblFrom2
		'
		Me.lblFrom2.AutoSize = True
		Me.lblFrom2.Location = New System.Drawing.Point(16, 22)
		Me.lblFrom2.Name = "lblFrom2"
		Me.lblFrom2.Size = New System.Drawing.Size(33, 13)
		Me.lblFrom2.TabIndex = 5
		Me.lblFrom2.Text = "From:"
		'
		'lblTo2
		'
		Me.lblTo2.AutoSize = True
		Me.lblTo2.Location = New System.Drawing.Point(104, 22)
		Me.lblTo2.Name = "lblTo2"
		Me.lblTo2.Size = New System.Drawing.Size(23, 13)
		Me.lblTo2.TabIndex = 6
		Me.lblTo2.Text = "To:"
		'
		'lblDegrees3
		'
		Me.lblDegrees3.AutoSize = True
		Me.lblDegrees3.Location = New System.Drawing.Point(184, 22)
		Me.lblDegrees3.Name = "lblDegrees3"
		Me.lblDegrees3.Size = New System.Drawing.Size(47, 13)
		Me.lblDegrees3.TabIndex = 7
		Me.lblDegrees3.Text = "Degrees"
		'
		'cbSpecifyTwoRanges
		'
		Me.cbSpecifyTwoRanges.AutoSize = True
		Me.cbSpecifyTwoRanges.Location = New System.Drawing.Point(88, 30)
		Me.cbSpecifyTwoRanges.Name = "cbSpecifyTwoRanges"
		Me.cbSpecifyTwoRanges.Size = New System.Drawing.Size(125, 17)
		Me.cbSpecifyTwoRanges.TabIndex = 3
		Me.cbSpecifyTwoRanges.Text = "Specify Two Ranges"
		'
		'btnOK
		'
		Me.btnOK.Location = New System.Drawing.Point(464, 15)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(73, 23)
		Me.btnOK.TabIndex = 43
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(464, 45)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(73, 23)
		Me.btnCancel.TabIndex = 44
		Me.btnCancel.Text = "Cancel"
		'
		'lblLocation
		'
		Me.lblLocation.AutoSize = True
		Me.lblLocation.Location = New System.Drawing.Point(6, 55)
		Me.lblLocation.Name = "lblLocation"
		Me.lblLocation.Size = New System.Drawing.Size(51, 13)
		Me.lblLocation.TabIndex = 46
		Me.lblLocation.Text = "Location:"
		'
		'lblHpolFileName
		'
		Me.lblHpolFileName.AutoSize = True
		Me.lblHpolFileName.Location = New System.Drawing.Point(304, 17)
		Me.lblHpolFileName.Name = "lblHpolFileName"
		Me.lblHpolFileName.Size = New System.Drawing.Size(0, 13)
		Me.lblHpolFileName.TabIndex = 47
		'
		'lblVPolFileName
		'
		Me.lblVPolFileName.AutoSize = True
		Me.lblVPolFileName.Location = New System.Drawing.Point(304, 40)
		Me.lblVPolFileName.Name = "lblVPolFileName"
		Me.lblVPolFileName.Size = New System.Drawing.Size(0, 13)
		Me.lblVPolFileName.TabIndex = 48
		'
		'lblFileNamePrefix
		'
		Me.lblFileNamePrefix.AutoSize = True
		Me.lblFileNamePrefix.Location = New System.Drawing.Point(6, 16)
		Me.lblFileNamePrefix.Name = "lblFileNamePrefix"
		Me.lblFileNamePrefix.Size = New System.Drawing.Size(86, 13)
		Me.lblFileNamePrefix.TabIndex = 49
		Me.lblFileNamePrefix.Text = "File Name Prefix:"
		'
		'lblHPol
		'
		Me.lblHPol.AutoSize = True
		Me.lblHPol.Location = New System.Drawing.Point(216, 16)
		Me.lblHPol.Name = "lblHPol"
		Me.lblHPol.Size = New System.Drawing.Size(86, 13)
		Me.lblHPol.TabIndex = 50
		Me.lblHPol.Text = "H Pol File Name:"
		Me.lblHPol.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblVPol
		'
		Me.lblVPol.AutoSize = True
		Me.lblVPol.Location = New System.Drawing.Point(216, 35)
		Me.lblVPol.Name = "lblVPol"
		Me.lblVPol.Size = New System.Drawing.Size(85, 13)
		Me.lblVPol.TabIndex = 51
		Me.lblVPol.Text = "V Pol File Name:"
		Me.lblVPol.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.btnBrowse)
		Me.GroupBox1.Controls.Add(Me.txtPath)
		Me.GroupBox1.Controls.Add(Me.txtFilename)
		Me.GroupBox1.Controls.Add(Me.lblLocation)
		Me.GroupBox1.Controls.Add(Me.lblHpolFileName)
		Me.GroupBox1.Controls.Add(Me.lblVPolFileName)
		Me.GroupBox1.Controls.Add(Me.lblFileNamePrefix)
		Me.GroupBox1.Controls.Add(Me.lblHPol)
		Me.GroupBox1.Controls.Add(Me.lblVPol)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 108)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(532, 104)
		Me.GroupBox1.TabIndex = 52
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Filesname(s)"
		'
		'frmExport
		'
		Me.AcceptButton = Me.btnOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(556, 389)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.cbRenormalize)
		Me.Controls.Add(Me.gbPolarization)
		Me.Controls.Add(Me.gbFileType)
		Me.Controls.Add(Me.gbCustom)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnCancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmExport"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Export Azimuth Pattern Files"
		Me.gbPolarization.ResumeLayout(False)
		Me.gbPolarization.PerformLayout()
		Me.gbFileType.ResumeLayout(False)
		Me.gbFileType.PerformLayout()
		Me.gbCustom.ResumeLayout(False)
		Me.gbCustom.PerformLayout()
		Me.gbRange1.ResumeLayout(False)
		Me.gbRange1.PerformLayout()
		Me.gbRange2.ResumeLayout(False)
		Me.gbRange2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Private WithEvents cbIncludeMaxMin As System.Windows.Forms.CheckBox
	Private WithEvents gbCustom As System.Windows.Forms.GroupBox
	Private WithEvents txtPath As System.Windows.Forms.TextBox
	Private WithEvents rbEDX As System.Windows.Forms.RadioButton
	Private WithEvents rbRadiosoft As System.Windows.Forms.RadioButton
	Private WithEvents rbVSoft As System.Windows.Forms.RadioButton
	Private WithEvents rbCustom As System.Windows.Forms.RadioButton
	Private WithEvents txtFilename As System.Windows.Forms.TextBox
	Public WithEvents rbHorizontalOnly As System.Windows.Forms.RadioButton
	Public WithEvents rbVerticalOnly As System.Windows.Forms.RadioButton
	Public WithEvents rbBoth As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
#End Region
End Class
