<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents MnuExport As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnulin2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents MnuPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Mnuln1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents MnuExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MnuAbout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MnuHelp2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents lblAngle As System.Windows.Forms.Label
	Public WithEvents lblDistance As System.Windows.Forms.Label
	Public WithEvents lblVGain As System.Windows.Forms.Label
	Public WithEvents lblHGain As System.Windows.Forms.Label
	Public WithEvents gbGain As System.Windows.Forms.GroupBox
	Public WithEvents lblDCR As System.Windows.Forms.Label
	Public WithEvents lblDCRFeatures As System.Windows.Forms.Label
	Public WithEvents lblImportant As System.Windows.Forms.Label
	Public WithEvents lblImportantNote As System.Windows.Forms.Label
	Public WithEvents rbRelativeField As System.Windows.Forms.RadioButton
	Public WithEvents rbLogMagnitude As System.Windows.Forms.RadioButton
	Public WithEvents cbFreq As System.Windows.Forms.ComboBox
	Public WithEvents cbAntennaType As System.Windows.Forms.ComboBox
	Public WithEvents cbMountStyle As System.Windows.Forms.ComboBox
	Public WithEvents cbTowerSize As System.Windows.Forms.ComboBox
	Public WithEvents lbPatterns As System.Windows.Forms.ListBox
	Public WithEvents lblFrequency As System.Windows.Forms.Label
	Public WithEvents lblAzimuthPatterns As System.Windows.Forms.Label
	Public WithEvents lblAntennaType As System.Windows.Forms.Label
	Public WithEvents lblMountStyle As System.Windows.Forms.Label
	Public WithEvents lblTowerSize As System.Windows.Forms.Label
    Friend WithEvents txtHGain As System.Windows.Forms.TextBox
    Friend WithEvents txtVGain As System.Windows.Forms.TextBox
    Friend WithEvents txtVGainDB As System.Windows.Forms.TextBox
    Friend WithEvents txtHGainDB As System.Windows.Forms.TextBox
    Private WithEvents gbDCRM As System.Windows.Forms.GroupBox
    Private WithEvents gbDisclaimer As System.Windows.Forms.GroupBox
    Private WithEvents gbAntennaParameters As System.Windows.Forms.GroupBox
    Private WithEvents gbTowerParameters As System.Windows.Forms.GroupBox
    Private WithEvents pbLogo As System.Windows.Forms.PictureBox
    Private WithEvents pnlPattern As FMPatternViewer.DoubleBufferedPanel
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Private WithEvents gbCustomerInformation As System.Windows.Forms.GroupBox
    Public WithEvents TxtCustomer As System.Windows.Forms.TextBox
    Public WithEvents TxtLoc As System.Windows.Forms.TextBox
    Public WithEvents TxtCall As System.Windows.Forms.TextBox
    Public WithEvents lblCustomer As System.Windows.Forms.Label
    Public WithEvents lblLocation As System.Windows.Forms.Label
    Public WithEvents lblCallLetters As System.Windows.Forms.Label
    Friend WithEvents IntroductionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupressPrintoutWarningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbRotation As System.Windows.Forms.GroupBox
    Friend WithEvents tbRotation As System.Windows.Forms.TrackBar
    Friend WithEvents lblDegrees As System.Windows.Forms.Label
    Friend WithEvents numRotationAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbEnableRotation As System.Windows.Forms.CheckBox
    Friend WithEvents rbComposite As System.Windows.Forms.RadioButton
    Friend WithEvents RBHV As System.Windows.Forms.RadioButton
    Friend WithEvents gbDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPoleDiameter As System.Windows.Forms.TextBox
    Public WithEvents lblPoleDiameter As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.MnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnulin2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnuln1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupressPrintoutWarningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelp2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntroductionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbTowerParameters = New System.Windows.Forms.GroupBox()
        Me.txtDistance = New System.Windows.Forms.TextBox()
        Me.txtPoleDiameter = New System.Windows.Forms.TextBox()
        Me.lblPoleDiameter = New System.Windows.Forms.Label()
        Me.txtAngle = New System.Windows.Forms.TextBox()
        Me.lblAngle = New System.Windows.Forms.Label()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.gbGain = New System.Windows.Forms.GroupBox()
        Me.txtVGain = New System.Windows.Forms.TextBox()
        Me.txtVGainDB = New System.Windows.Forms.TextBox()
        Me.txtHGainDB = New System.Windows.Forms.TextBox()
        Me.txtHGain = New System.Windows.Forms.TextBox()
        Me.lblVGain = New System.Windows.Forms.Label()
        Me.lblHGain = New System.Windows.Forms.Label()
        Me.gbAntennaParameters = New System.Windows.Forms.GroupBox()
        Me.rbRelativeField = New System.Windows.Forms.RadioButton()
        Me.rbLogMagnitude = New System.Windows.Forms.RadioButton()
        Me.cbFreq = New System.Windows.Forms.ComboBox()
        Me.cbAntennaType = New System.Windows.Forms.ComboBox()
        Me.cbMountStyle = New System.Windows.Forms.ComboBox()
        Me.cbTowerSize = New System.Windows.Forms.ComboBox()
        Me.lbPatterns = New System.Windows.Forms.ListBox()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.lblAzimuthPatterns = New System.Windows.Forms.Label()
        Me.lblAntennaType = New System.Windows.Forms.Label()
        Me.lblMountStyle = New System.Windows.Forms.Label()
        Me.lblTowerSize = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.gbCustomerInformation = New System.Windows.Forms.GroupBox()
        Me.TxtCustomer = New System.Windows.Forms.TextBox()
        Me.TxtLoc = New System.Windows.Forms.TextBox()
        Me.TxtCall = New System.Windows.Forms.TextBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblCallLetters = New System.Windows.Forms.Label()
        Me.gbRotation = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbRotation = New System.Windows.Forms.TrackBar()
        Me.lblDegrees = New System.Windows.Forms.Label()
        Me.numRotationAngle = New System.Windows.Forms.NumericUpDown()
        Me.cbEnableRotation = New System.Windows.Forms.CheckBox()
        Me.rbComposite = New System.Windows.Forms.RadioButton()
        Me.RBHV = New System.Windows.Forms.RadioButton()
        Me.gbDisplay = New System.Windows.Forms.GroupBox()
        Me.pnlPattern = New FMPatternViewer.DoubleBufferedPanel()
        Me.gbDisclaimer = New System.Windows.Forms.GroupBox()
        Me.lblImportant = New System.Windows.Forms.Label()
        Me.lblImportantNote = New System.Windows.Forms.Label()
        Me.gbDCRM = New System.Windows.Forms.GroupBox()
        Me.lblDCR = New System.Windows.Forms.Label()
        Me.lblDCRFeatures = New System.Windows.Forms.Label()
        Me.MainMenu1.SuspendLayout()
        Me.gbTowerParameters.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbGain.SuspendLayout()
        Me.gbAntennaParameters.SuspendLayout()
        Me.gbCustomerInformation.SuspendLayout()
        Me.gbRotation.SuspendLayout()
        CType(Me.tbRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRotationAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDisplay.SuspendLayout()
        Me.pnlPattern.SuspendLayout()
        Me.gbDisclaimer.SuspendLayout()
        Me.gbDCRM.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFile, Me.OptionsToolStripMenuItem, Me.MnuHelp2})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(829, 24)
        Me.MainMenu1.TabIndex = 62
        '
        'MnuFile
        '
        Me.MnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuExport, Me.mnulin2, Me.MnuPrint, Me.PrintPreviewToolStripMenuItem, Me.Mnuln1, Me.MnuExit})
        Me.MnuFile.Name = "MnuFile"
        Me.MnuFile.Size = New System.Drawing.Size(37, 20)
        Me.MnuFile.Text = "&File"
        '
        'MnuExport
        '
        Me.MnuExport.Image = My.Resources.Resources.saveHS
        Me.MnuExport.Name = "MnuExport"
        Me.MnuExport.Size = New System.Drawing.Size(152, 22)
        Me.MnuExport.Text = "&Export..."
        '
        'mnulin2
        '
        Me.mnulin2.Name = "mnulin2"
        Me.mnulin2.Size = New System.Drawing.Size(149, 6)
        '
        'MnuPrint
        '
        Me.MnuPrint.Image = My.Resources.Resources.PrintHS
        Me.MnuPrint.Name = "MnuPrint"
        Me.MnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MnuPrint.Size = New System.Drawing.Size(152, 22)
        Me.MnuPrint.Text = "&Print..."
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = My.Resources.Resources.PrintPreviewHS
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview..."
        '
        'Mnuln1
        '
        Me.Mnuln1.Name = "Mnuln1"
        Me.Mnuln1.Size = New System.Drawing.Size(149, 6)
        '
        'MnuExit
        '
        Me.MnuExit.Name = "MnuExit"
        Me.MnuExit.Size = New System.Drawing.Size(152, 22)
        Me.MnuExit.Text = "E&xit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupressPrintoutWarningToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'SupressPrintoutWarningToolStripMenuItem
        '
        Me.SupressPrintoutWarningToolStripMenuItem.Name = "SupressPrintoutWarningToolStripMenuItem"
        Me.SupressPrintoutWarningToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SupressPrintoutWarningToolStripMenuItem.Text = "Supress Printout Remarks..."
        '
        'MnuHelp2
        '
        Me.MnuHelp2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntroductionToolStripMenuItem, Me.MnuHelp, Me.ToolStripSeparator1, Me.MnuAbout})
        Me.MnuHelp2.Name = "MnuHelp2"
        Me.MnuHelp2.Size = New System.Drawing.Size(44, 20)
        Me.MnuHelp2.Text = "&Help"
        '
        'IntroductionToolStripMenuItem
        '
        Me.IntroductionToolStripMenuItem.Name = "IntroductionToolStripMenuItem"
        Me.IntroductionToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.IntroductionToolStripMenuItem.Text = "&Introduction..."
        '
        'MnuHelp
        '
        Me.MnuHelp.Name = "MnuHelp"
        Me.MnuHelp.Size = New System.Drawing.Size(215, 22)
        Me.MnuHelp.Text = "&How to use..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(212, 6)
        '
        'MnuAbout
        '
        Me.MnuAbout.Name = "MnuAbout"
        Me.MnuAbout.Size = New System.Drawing.Size(215, 22)
        Me.MnuAbout.Text = "&About FM Pattern Viewer..."
        '
        'gbTowerParameters
        '
        Me.gbTowerParameters.Controls.Add(Me.txtDistance)
        Me.gbTowerParameters.Controls.Add(Me.txtPoleDiameter)
        Me.gbTowerParameters.Controls.Add(Me.lblPoleDiameter)
        Me.gbTowerParameters.Controls.Add(Me.txtAngle)
        Me.gbTowerParameters.Controls.Add(Me.lblAngle)
        Me.gbTowerParameters.Controls.Add(Me.lblDistance)
        Me.gbTowerParameters.Location = New System.Drawing.Point(12, 440)
        Me.gbTowerParameters.Name = "gbTowerParameters"
        Me.gbTowerParameters.Size = New System.Drawing.Size(230, 101)
        Me.gbTowerParameters.TabIndex = 60
        Me.gbTowerParameters.TabStop = False
        Me.gbTowerParameters.Text = "Tower Parameters"
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(139, 19)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.ReadOnly = True
        Me.txtDistance.Size = New System.Drawing.Size(84, 20)
        Me.txtDistance.TabIndex = 5
        '
        'txtPoleDiameter
        '
        Me.txtPoleDiameter.Enabled = False
        Me.txtPoleDiameter.Location = New System.Drawing.Point(139, 71)
        Me.txtPoleDiameter.Name = "txtPoleDiameter"
        Me.txtPoleDiameter.ReadOnly = True
        Me.txtPoleDiameter.Size = New System.Drawing.Size(84, 20)
        Me.txtPoleDiameter.TabIndex = 4
        '
        'lblPoleDiameter
        '
        Me.lblPoleDiameter.AutoSize = True
        Me.lblPoleDiameter.Enabled = False
        Me.lblPoleDiameter.Location = New System.Drawing.Point(5, 74)
        Me.lblPoleDiameter.Name = "lblPoleDiameter"
        Me.lblPoleDiameter.Size = New System.Drawing.Size(113, 14)
        Me.lblPoleDiameter.TabIndex = 0
        Me.lblPoleDiameter.Text = "Support Pole Diameter"
        '
        'txtAngle
        '
        Me.txtAngle.Location = New System.Drawing.Point(140, 45)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.ReadOnly = True
        Me.txtAngle.Size = New System.Drawing.Size(84, 20)
        Me.txtAngle.TabIndex = 4
        '
        'lblAngle
        '
        Me.lblAngle.AutoSize = True
        Me.lblAngle.Location = New System.Drawing.Point(6, 48)
        Me.lblAngle.Name = "lblAngle"
        Me.lblAngle.Size = New System.Drawing.Size(89, 14)
        Me.lblAngle.TabIndex = 0
        Me.lblAngle.Text = "Orientation Angle"
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(6, 22)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(108, 14)
        Me.lblDistance.TabIndex = 1
        Me.lblDistance.Text = "Distance from Tower"
        '
        'pbLogo
        '
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(12, 32)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(230, 69)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbLogo.TabIndex = 34
        Me.pbLogo.TabStop = False
        '
        'gbGain
        '
        Me.gbGain.Controls.Add(Me.txtVGain)
        Me.gbGain.Controls.Add(Me.txtVGainDB)
        Me.gbGain.Controls.Add(Me.txtHGainDB)
        Me.gbGain.Controls.Add(Me.txtHGain)
        Me.gbGain.Controls.Add(Me.lblVGain)
        Me.gbGain.Controls.Add(Me.lblHGain)
        Me.gbGain.Location = New System.Drawing.Point(12, 360)
        Me.gbGain.Name = "gbGain"
        Me.gbGain.Size = New System.Drawing.Size(230, 74)
        Me.gbGain.TabIndex = 21
        Me.gbGain.TabStop = False
        Me.gbGain.Text = "Gain"
        '
        'txtVGain
        '
        Me.txtVGain.Location = New System.Drawing.Point(121, 45)
        Me.txtVGain.Name = "txtVGain"
        Me.txtVGain.ReadOnly = True
        Me.txtVGain.Size = New System.Drawing.Size(37, 20)
        Me.txtVGain.TabIndex = 35
        '
        'txtVGainDB
        '
        Me.txtVGainDB.Location = New System.Drawing.Point(164, 45)
        Me.txtVGainDB.Name = "txtVGainDB"
        Me.txtVGainDB.ReadOnly = True
        Me.txtVGainDB.Size = New System.Drawing.Size(60, 20)
        Me.txtVGainDB.TabIndex = 35
        '
        'txtHGainDB
        '
        Me.txtHGainDB.Location = New System.Drawing.Point(164, 19)
        Me.txtHGainDB.Name = "txtHGainDB"
        Me.txtHGainDB.ReadOnly = True
        Me.txtHGainDB.Size = New System.Drawing.Size(60, 20)
        Me.txtHGainDB.TabIndex = 35
        '
        'txtHGain
        '
        Me.txtHGain.Location = New System.Drawing.Point(121, 19)
        Me.txtHGain.Name = "txtHGain"
        Me.txtHGain.ReadOnly = True
        Me.txtHGain.Size = New System.Drawing.Size(37, 20)
        Me.txtHGain.TabIndex = 35
        '
        'lblVGain
        '
        Me.lblVGain.AutoSize = True
        Me.lblVGain.Location = New System.Drawing.Point(6, 48)
        Me.lblVGain.Name = "lblVGain"
        Me.lblVGain.Size = New System.Drawing.Size(101, 14)
        Me.lblVGain.TabIndex = 29
        Me.lblVGain.Text = "Vertical Polarization"
        Me.lblVGain.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHGain
        '
        Me.lblHGain.AutoSize = True
        Me.lblHGain.Location = New System.Drawing.Point(6, 22)
        Me.lblHGain.Name = "lblHGain"
        Me.lblHGain.Size = New System.Drawing.Size(113, 14)
        Me.lblHGain.TabIndex = 30
        Me.lblHGain.Text = "Horizontal Polarization"
        Me.lblHGain.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbAntennaParameters
        '
        Me.gbAntennaParameters.Controls.Add(Me.rbRelativeField)
        Me.gbAntennaParameters.Controls.Add(Me.rbLogMagnitude)
        Me.gbAntennaParameters.Controls.Add(Me.cbFreq)
        Me.gbAntennaParameters.Controls.Add(Me.cbAntennaType)
        Me.gbAntennaParameters.Controls.Add(Me.cbMountStyle)
        Me.gbAntennaParameters.Controls.Add(Me.cbTowerSize)
        Me.gbAntennaParameters.Controls.Add(Me.lbPatterns)
        Me.gbAntennaParameters.Controls.Add(Me.lblFrequency)
        Me.gbAntennaParameters.Controls.Add(Me.lblAzimuthPatterns)
        Me.gbAntennaParameters.Controls.Add(Me.lblAntennaType)
        Me.gbAntennaParameters.Controls.Add(Me.lblMountStyle)
        Me.gbAntennaParameters.Controls.Add(Me.lblTowerSize)
        Me.gbAntennaParameters.Location = New System.Drawing.Point(12, 103)
        Me.gbAntennaParameters.Name = "gbAntennaParameters"
        Me.gbAntennaParameters.Size = New System.Drawing.Size(230, 251)
        Me.gbAntennaParameters.TabIndex = 1
        Me.gbAntennaParameters.TabStop = False
        Me.gbAntennaParameters.Text = "Antenna Parameters"
        '
        'rbRelativeField
        '
        Me.rbRelativeField.Checked = True
        Me.rbRelativeField.Location = New System.Drawing.Point(18, 222)
        Me.rbRelativeField.Name = "rbRelativeField"
        Me.rbRelativeField.Size = New System.Drawing.Size(89, 17)
        Me.rbRelativeField.TabIndex = 17
        Me.rbRelativeField.TabStop = True
        Me.rbRelativeField.Text = "Relative Field"
        '
        'rbLogMagnitude
        '
        Me.rbLogMagnitude.Location = New System.Drawing.Point(114, 222)
        Me.rbLogMagnitude.Name = "rbLogMagnitude"
        Me.rbLogMagnitude.Size = New System.Drawing.Size(97, 17)
        Me.rbLogMagnitude.TabIndex = 16
        Me.rbLogMagnitude.TabStop = True
        Me.rbLogMagnitude.Text = "Log Magnitude"
        '
        'cbFreq
        '
        Me.cbFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFreq.Enabled = False
        Me.cbFreq.Location = New System.Drawing.Point(118, 32)
        Me.cbFreq.Name = "cbFreq"
        Me.cbFreq.Size = New System.Drawing.Size(89, 22)
        Me.cbFreq.TabIndex = 12
        '
        'cbAntennaType
        '
        Me.cbAntennaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAntennaType.Location = New System.Drawing.Point(22, 32)
        Me.cbAntennaType.Name = "cbAntennaType"
        Me.cbAntennaType.Size = New System.Drawing.Size(89, 22)
        Me.cbAntennaType.TabIndex = 4
        '
        'cbMountStyle
        '
        Me.cbMountStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMountStyle.Enabled = False
        Me.cbMountStyle.Location = New System.Drawing.Point(22, 73)
        Me.cbMountStyle.Name = "cbMountStyle"
        Me.cbMountStyle.Size = New System.Drawing.Size(89, 22)
        Me.cbMountStyle.TabIndex = 3
        '
        'cbTowerSize
        '
        Me.cbTowerSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTowerSize.Enabled = False
        Me.cbTowerSize.Location = New System.Drawing.Point(118, 73)
        Me.cbTowerSize.Name = "cbTowerSize"
        Me.cbTowerSize.Size = New System.Drawing.Size(89, 22)
        Me.cbTowerSize.TabIndex = 2
        '
        'lbPatterns
        '
        Me.lbPatterns.Enabled = False
        Me.lbPatterns.ItemHeight = 14
        Me.lbPatterns.Location = New System.Drawing.Point(30, 114)
        Me.lbPatterns.Name = "lbPatterns"
        Me.lbPatterns.Size = New System.Drawing.Size(169, 102)
        Me.lbPatterns.TabIndex = 10
        '
        'lblFrequency
        '
        Me.lblFrequency.Location = New System.Drawing.Point(118, 16)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(89, 17)
        Me.lblFrequency.TabIndex = 13
        Me.lblFrequency.Text = "Frequency"
        Me.lblFrequency.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAzimuthPatterns
        '
        Me.lblAzimuthPatterns.Location = New System.Drawing.Point(22, 98)
        Me.lblAzimuthPatterns.Name = "lblAzimuthPatterns"
        Me.lblAzimuthPatterns.Size = New System.Drawing.Size(185, 17)
        Me.lblAzimuthPatterns.TabIndex = 9
        Me.lblAzimuthPatterns.Text = "Azimuth Patterns"
        Me.lblAzimuthPatterns.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAntennaType
        '
        Me.lblAntennaType.Location = New System.Drawing.Point(22, 16)
        Me.lblAntennaType.Name = "lblAntennaType"
        Me.lblAntennaType.Size = New System.Drawing.Size(89, 17)
        Me.lblAntennaType.TabIndex = 7
        Me.lblAntennaType.Text = "Antenna Type"
        Me.lblAntennaType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMountStyle
        '
        Me.lblMountStyle.Location = New System.Drawing.Point(22, 57)
        Me.lblMountStyle.Name = "lblMountStyle"
        Me.lblMountStyle.Size = New System.Drawing.Size(89, 17)
        Me.lblMountStyle.TabIndex = 6
        Me.lblMountStyle.Text = "Mount Style"
        Me.lblMountStyle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTowerSize
        '
        Me.lblTowerSize.Location = New System.Drawing.Point(118, 57)
        Me.lblTowerSize.Name = "lblTowerSize"
        Me.lblTowerSize.Size = New System.Drawing.Size(89, 17)
        Me.lblTowerSize.TabIndex = 5
        Me.lblTowerSize.Text = "Tower Size"
        Me.lblTowerSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "FM Pattern"
        Me.PrintDocument1.OriginAtMargins = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.UseAntiAlias = True
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'gbCustomerInformation
        '
        Me.gbCustomerInformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbCustomerInformation.Controls.Add(Me.TxtCustomer)
        Me.gbCustomerInformation.Controls.Add(Me.TxtLoc)
        Me.gbCustomerInformation.Controls.Add(Me.TxtCall)
        Me.gbCustomerInformation.Controls.Add(Me.lblCustomer)
        Me.gbCustomerInformation.Controls.Add(Me.lblLocation)
        Me.gbCustomerInformation.Controls.Add(Me.lblCallLetters)
        Me.gbCustomerInformation.Location = New System.Drawing.Point(248, 438)
        Me.gbCustomerInformation.Name = "gbCustomerInformation"
        Me.gbCustomerInformation.Size = New System.Drawing.Size(230, 103)
        Me.gbCustomerInformation.TabIndex = 64
        Me.gbCustomerInformation.TabStop = False
        Me.gbCustomerInformation.Text = "Customer Information"
        '
        'TxtCustomer
        '
        Me.TxtCustomer.Location = New System.Drawing.Point(71, 71)
        Me.TxtCustomer.MaxLength = 20
        Me.TxtCustomer.Name = "TxtCustomer"
        Me.TxtCustomer.Size = New System.Drawing.Size(153, 20)
        Me.TxtCustomer.TabIndex = 8
        '
        'TxtLoc
        '
        Me.TxtLoc.Location = New System.Drawing.Point(71, 45)
        Me.TxtLoc.MaxLength = 20
        Me.TxtLoc.Name = "TxtLoc"
        Me.TxtLoc.Size = New System.Drawing.Size(153, 20)
        Me.TxtLoc.TabIndex = 7
        '
        'TxtCall
        '
        Me.TxtCall.Location = New System.Drawing.Point(71, 19)
        Me.TxtCall.MaxLength = 10
        Me.TxtCall.Name = "TxtCall"
        Me.TxtCall.Size = New System.Drawing.Size(153, 20)
        Me.TxtCall.TabIndex = 3
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(6, 74)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(53, 14)
        Me.lblCustomer.TabIndex = 6
        Me.lblCustomer.Text = "Customer"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(6, 48)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(48, 14)
        Me.lblLocation.TabIndex = 5
        Me.lblLocation.Text = "Location"
        '
        'lblCallLetters
        '
        Me.lblCallLetters.AutoSize = True
        Me.lblCallLetters.Location = New System.Drawing.Point(6, 22)
        Me.lblCallLetters.Name = "lblCallLetters"
        Me.lblCallLetters.Size = New System.Drawing.Size(61, 14)
        Me.lblCallLetters.TabIndex = 4
        Me.lblCallLetters.Text = "Call Letters"
        '
        'gbRotation
        '
        Me.gbRotation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbRotation.Controls.Add(Me.Label1)
        Me.gbRotation.Controls.Add(Me.tbRotation)
        Me.gbRotation.Controls.Add(Me.lblDegrees)
        Me.gbRotation.Controls.Add(Me.numRotationAngle)
        Me.gbRotation.Controls.Add(Me.cbEnableRotation)
        Me.gbRotation.Location = New System.Drawing.Point(484, 438)
        Me.gbRotation.Name = "gbRotation"
        Me.gbRotation.Size = New System.Drawing.Size(230, 103)
        Me.gbRotation.TabIndex = 65
        Me.gbRotation.TabStop = False
        Me.gbRotation.Text = "Rotation"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 28)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Note: User must verify that there is a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "face/leg at the selected rotation."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbRotation
        '
        Me.tbRotation.Enabled = False
        Me.tbRotation.Location = New System.Drawing.Point(6, 44)
        Me.tbRotation.Maximum = 18
        Me.tbRotation.Minimum = -18
        Me.tbRotation.Name = "tbRotation"
        Me.tbRotation.Size = New System.Drawing.Size(218, 45)
        Me.tbRotation.TabIndex = 3
        '
        'lblDegrees
        '
        Me.lblDegrees.AutoSize = True
        Me.lblDegrees.Location = New System.Drawing.Point(176, 20)
        Me.lblDegrees.Name = "lblDegrees"
        Me.lblDegrees.Size = New System.Drawing.Size(48, 14)
        Me.lblDegrees.TabIndex = 2
        Me.lblDegrees.Text = "Degrees"
        '
        'numRotationAngle
        '
        Me.numRotationAngle.Enabled = False
        Me.numRotationAngle.Location = New System.Drawing.Point(115, 18)
        Me.numRotationAngle.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.numRotationAngle.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.numRotationAngle.Name = "numRotationAngle"
        Me.numRotationAngle.Size = New System.Drawing.Size(55, 20)
        Me.numRotationAngle.TabIndex = 1
        '
        'cbEnableRotation
        '
        Me.cbEnableRotation.AutoSize = True
        Me.cbEnableRotation.Location = New System.Drawing.Point(6, 19)
        Me.cbEnableRotation.Name = "cbEnableRotation"
        Me.cbEnableRotation.Size = New System.Drawing.Size(103, 18)
        Me.cbEnableRotation.TabIndex = 0
        Me.cbEnableRotation.Text = "Enable Rotation:"
        Me.cbEnableRotation.UseVisualStyleBackColor = True
        '
        'rbComposite
        '
        Me.rbComposite.AutoSize = True
        Me.rbComposite.Location = New System.Drawing.Point(6, 43)
        Me.rbComposite.Name = "rbComposite"
        Me.rbComposite.Size = New System.Drawing.Size(75, 18)
        Me.rbComposite.TabIndex = 5
        Me.rbComposite.Text = "Composite"
        Me.rbComposite.UseVisualStyleBackColor = True
        '
        'RBHV
        '
        Me.RBHV.AutoSize = True
        Me.RBHV.Checked = True
        Me.RBHV.Location = New System.Drawing.Point(6, 19)
        Me.RBHV.Name = "RBHV"
        Me.RBHV.Size = New System.Drawing.Size(89, 18)
        Me.RBHV.TabIndex = 4
        Me.RBHV.TabStop = True
        Me.RBHV.Text = "HPOL / VPOL"
        Me.RBHV.UseVisualStyleBackColor = True
        '
        'gbDisplay
        '
        Me.gbDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbDisplay.Controls.Add(Me.rbComposite)
        Me.gbDisplay.Controls.Add(Me.RBHV)
        Me.gbDisplay.Location = New System.Drawing.Point(720, 441)
        Me.gbDisplay.Name = "gbDisplay"
        Me.gbDisplay.Size = New System.Drawing.Size(101, 100)
        Me.gbDisplay.TabIndex = 66
        Me.gbDisplay.TabStop = False
        Me.gbDisplay.Text = "Display"
        '
        'pnlPattern
        '
        Me.pnlPattern.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPattern.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlPattern.Controls.Add(Me.gbDisclaimer)
        Me.pnlPattern.Controls.Add(Me.gbDCRM)
        Me.pnlPattern.Location = New System.Drawing.Point(248, 32)
        Me.pnlPattern.Name = "pnlPattern"
        Me.pnlPattern.Size = New System.Drawing.Size(571, 400)
        Me.pnlPattern.TabIndex = 63
        Me.pnlPattern.TabStop = True
        '
        'gbDisclaimer
        '
        Me.gbDisclaimer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.gbDisclaimer.Controls.Add(Me.lblImportant)
        Me.gbDisclaimer.Controls.Add(Me.lblImportantNote)
        Me.gbDisclaimer.Location = New System.Drawing.Point(99, 66)
        Me.gbDisclaimer.Name = "gbDisclaimer"
        Me.gbDisclaimer.Size = New System.Drawing.Size(369, 265)
        Me.gbDisclaimer.TabIndex = 65
        Me.gbDisclaimer.TabStop = False
        '
        'lblImportant
        '
        Me.lblImportant.Font = New System.Drawing.Font("Arial", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportant.ForeColor = System.Drawing.Color.Red
        Me.lblImportant.Location = New System.Drawing.Point(16, 40)
        Me.lblImportant.Name = "lblImportant"
        Me.lblImportant.Size = New System.Drawing.Size(337, 41)
        Me.lblImportant.TabIndex = 67
        Me.lblImportant.Text = "Important"
        Me.lblImportant.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblImportantNote
        '
        Me.lblImportantNote.BackColor = System.Drawing.Color.White
        Me.lblImportantNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblImportantNote.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportantNote.Location = New System.Drawing.Point(16, 88)
        Me.lblImportantNote.Name = "lblImportantNote"
        Me.lblImportantNote.Size = New System.Drawing.Size(337, 105)
        Me.lblImportantNote.TabIndex = 66
        Me.lblImportantNote.Text = "Typical azimuth patterns will be displayed.  Actual azimuth patterns will need to " & _
            "be measured using the actual tower section and any additional structures in the " & _
            "aperture of the antenna."
        Me.lblImportantNote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbDCRM
        '
        Me.gbDCRM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.gbDCRM.Controls.Add(Me.lblDCR)
        Me.gbDCRM.Controls.Add(Me.lblDCRFeatures)
        Me.gbDCRM.Location = New System.Drawing.Point(75, 34)
        Me.gbDCRM.Name = "gbDCRM"
        Me.gbDCRM.Size = New System.Drawing.Size(417, 329)
        Me.gbDCRM.TabIndex = 34
        Me.gbDCRM.TabStop = False
        Me.gbDCRM.Visible = False
        '
        'lblDCR
        '
        Me.lblDCR.AutoSize = True
        Me.lblDCR.Font = New System.Drawing.Font("Arial", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDCR.Location = New System.Drawing.Point(16, 16)
        Me.lblDCR.Name = "lblDCR"
        Me.lblDCR.Size = New System.Drawing.Size(152, 24)
        Me.lblDCR.TabIndex = 42
        Me.lblDCR.Text = "DCRM Antenna"
        '
        'lblDCRFeatures
        '
        Me.lblDCRFeatures.AutoSize = True
        Me.lblDCRFeatures.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDCRFeatures.Location = New System.Drawing.Point(32, 56)
        Me.lblDCRFeatures.Name = "lblDCRFeatures"
        Me.lblDCRFeatures.Size = New System.Drawing.Size(0, 18)
        Me.lblDCRFeatures.TabIndex = 43
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(829, 547)
        Me.Controls.Add(Me.gbDisplay)
        Me.Controls.Add(Me.gbRotation)
        Me.Controls.Add(Me.gbCustomerInformation)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.gbTowerParameters)
        Me.Controls.Add(Me.gbGain)
        Me.Controls.Add(Me.pnlPattern)
        Me.Controls.Add(Me.gbAntennaParameters)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(11, 57)
        Me.MinimumSize = New System.Drawing.Size(845, 555)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FM Pattern Viewer"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.gbTowerParameters.ResumeLayout(False)
        Me.gbTowerParameters.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbGain.ResumeLayout(False)
        Me.gbGain.PerformLayout()
        Me.gbAntennaParameters.ResumeLayout(False)
        Me.gbCustomerInformation.ResumeLayout(False)
        Me.gbCustomerInformation.PerformLayout()
        Me.gbRotation.ResumeLayout(False)
        Me.gbRotation.PerformLayout()
        CType(Me.tbRotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRotationAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDisplay.ResumeLayout(False)
        Me.gbDisplay.PerformLayout()
        Me.pnlPattern.ResumeLayout(False)
        Me.gbDisclaimer.ResumeLayout(False)
        Me.gbDCRM.ResumeLayout(False)
        Me.gbDCRM.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
