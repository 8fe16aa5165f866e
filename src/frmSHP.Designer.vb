<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSHP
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkOverwrite As System.Windows.Forms.CheckBox
	Public WithEvents btnOk As System.Windows.Forms.Button
	Public WithEvents btnExit As System.Windows.Forms.Button
	Public WithEvents btnSHPFile As System.Windows.Forms.Button
	Public WithEvents txtMaxRadius As System.Windows.Forms.TextBox
	Public WithEvents lblMaxRadus As System.Windows.Forms.Label
	Public WithEvents frameScale As System.Windows.Forms.GroupBox
	Public WithEvents txtXCentre As System.Windows.Forms.TextBox
	Public WithEvents txtYCentre As System.Windows.Forms.TextBox
	Public WithEvents lblX As System.Windows.Forms.Label
	Public WithEvents lblY As System.Windows.Forms.Label
	Public WithEvents frameMetric As System.Windows.Forms.GroupBox
	Public WithEvents txtLatitude As System.Windows.Forms.TextBox
	Public WithEvents txtLongitude As System.Windows.Forms.TextBox
	Public WithEvents txtLatDeg As System.Windows.Forms.TextBox
	Public WithEvents txtLatMin As System.Windows.Forms.TextBox
	Public WithEvents txtLatSec As System.Windows.Forms.TextBox
	Public WithEvents txtLonDeg As System.Windows.Forms.TextBox
	Public WithEvents txtLonMin As System.Windows.Forms.TextBox
	Public WithEvents txtLonSec As System.Windows.Forms.TextBox
	Public WithEvents lblLatitude As System.Windows.Forms.Label
	Public WithEvents lblLongitude As System.Windows.Forms.Label
	Public WithEvents lblOr1 As System.Windows.Forms.Label
	Public WithEvents lblOr2 As System.Windows.Forms.Label
	Public WithEvents frameLonLat As System.Windows.Forms.GroupBox
	Public WithEvents frameWindRoseCentre As System.Windows.Forms.GroupBox
	Public ComDiaOpen As System.Windows.Forms.OpenFileDialog
    Public ComDiaSave As System.Windows.Forms.SaveFileDialog
    Public ComDiaFont As System.Windows.Forms.FontDialog
    Public ComDiaColor As System.Windows.Forms.ColorDialog
    Public ComDiaPrint As System.Windows.Forms.PrintDialog
	'**************************************************************
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSHP))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkOverwrite = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnSHPFile = New System.Windows.Forms.Button()
        Me.frameScale = New System.Windows.Forms.GroupBox()
        Me.txtMaxRadius = New System.Windows.Forms.TextBox()
        Me.lblMaxRadus = New System.Windows.Forms.Label()
        Me.frameWindRoseCentre = New System.Windows.Forms.GroupBox()
        Me.chkDegDec = New System.Windows.Forms.CheckBox()
        Me.chkMetric = New System.Windows.Forms.CheckBox()
        Me.frameMetric = New System.Windows.Forms.GroupBox()
        Me.txtXCentre = New System.Windows.Forms.TextBox()
        Me.txtYCentre = New System.Windows.Forms.TextBox()
        Me.lblX = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.frameLonLat = New System.Windows.Forms.GroupBox()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.txtLatDeg = New System.Windows.Forms.TextBox()
        Me.txtLatMin = New System.Windows.Forms.TextBox()
        Me.txtLatSec = New System.Windows.Forms.TextBox()
        Me.txtLonDeg = New System.Windows.Forms.TextBox()
        Me.txtLonMin = New System.Windows.Forms.TextBox()
        Me.txtLonSec = New System.Windows.Forms.TextBox()
        Me.lblLatitude = New System.Windows.Forms.Label()
        Me.lblLongitude = New System.Windows.Forms.Label()
        Me.lblOr1 = New System.Windows.Forms.Label()
        Me.lblOr2 = New System.Windows.Forms.Label()
        Me.ComDiaOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ComDiaSave = New System.Windows.Forms.SaveFileDialog()
        Me.ComDiaFont = New System.Windows.Forms.FontDialog()
        Me.ComDiaColor = New System.Windows.Forms.ColorDialog()
        Me.ComDiaPrint = New System.Windows.Forms.PrintDialog()
        Me.txtSHPFile = New System.Windows.Forms.TextBox()
        Me.frameScale.SuspendLayout()
        Me.frameWindRoseCentre.SuspendLayout()
        Me.frameMetric.SuspendLayout()
        Me.frameLonLat.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkOverwrite
        '
        Me.chkOverwrite.BackColor = System.Drawing.Color.Transparent
        Me.chkOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOverwrite.Location = New System.Drawing.Point(12, 39)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOverwrite.Size = New System.Drawing.Size(162, 16)
        Me.chkOverwrite.TabIndex = 30
        Me.chkOverwrite.Text = "Overwrite if file already exists"
        Me.chkOverwrite.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(521, 245)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 6
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(222, 245)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 5
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnSHPFile
        '
        Me.btnSHPFile.BackColor = System.Drawing.SystemColors.Control
        Me.btnSHPFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSHPFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSHPFile.Image = CType(resources.GetObject("btnSHPFile.Image"), System.Drawing.Image)
        Me.btnSHPFile.Location = New System.Drawing.Point(8, 8)
        Me.btnSHPFile.Name = "btnSHPFile"
        Me.btnSHPFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSHPFile.Size = New System.Drawing.Size(25, 25)
        Me.btnSHPFile.TabIndex = 4
        Me.btnSHPFile.UseVisualStyleBackColor = False
        '
        'frameScale
        '
        Me.frameScale.BackColor = System.Drawing.Color.Transparent
        Me.frameScale.Controls.Add(Me.txtMaxRadius)
        Me.frameScale.Controls.Add(Me.lblMaxRadus)
        Me.frameScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameScale.Location = New System.Drawing.Point(12, 221)
        Me.frameScale.Name = "frameScale"
        Me.frameScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameScale.Size = New System.Drawing.Size(204, 49)
        Me.frameScale.TabIndex = 1
        Me.frameScale.TabStop = False
        Me.frameScale.Text = "Scale"
        '
        'txtMaxRadius
        '
        Me.txtMaxRadius.AcceptsReturn = True
        Me.txtMaxRadius.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxRadius.Location = New System.Drawing.Point(96, 21)
        Me.txtMaxRadius.MaxLength = 0
        Me.txtMaxRadius.Name = "txtMaxRadius"
        Me.txtMaxRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxRadius.Size = New System.Drawing.Size(81, 20)
        Me.txtMaxRadius.TabIndex = 2
        '
        'lblMaxRadus
        '
        Me.lblMaxRadus.AutoSize = True
        Me.lblMaxRadus.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxRadus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxRadus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxRadus.Location = New System.Drawing.Point(8, 24)
        Me.lblMaxRadus.Name = "lblMaxRadus"
        Me.lblMaxRadus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxRadus.Size = New System.Drawing.Size(75, 13)
        Me.lblMaxRadus.TabIndex = 3
        Me.lblMaxRadus.Text = "Max radius (m)"
        '
        'frameWindRoseCentre
        '
        Me.frameWindRoseCentre.BackColor = System.Drawing.Color.Transparent
        Me.frameWindRoseCentre.Controls.Add(Me.chkDegDec)
        Me.frameWindRoseCentre.Controls.Add(Me.chkMetric)
        Me.frameWindRoseCentre.Controls.Add(Me.frameMetric)
        Me.frameWindRoseCentre.Controls.Add(Me.frameLonLat)
        Me.frameWindRoseCentre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameWindRoseCentre.Location = New System.Drawing.Point(8, 64)
        Me.frameWindRoseCentre.Name = "frameWindRoseCentre"
        Me.frameWindRoseCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameWindRoseCentre.Size = New System.Drawing.Size(538, 151)
        Me.frameWindRoseCentre.TabIndex = 0
        Me.frameWindRoseCentre.TabStop = False
        Me.frameWindRoseCentre.Text = "Wind rose centre"
        '
        'chkDegDec
        '
        Me.chkDegDec.AutoSize = True
        Me.chkDegDec.Location = New System.Drawing.Point(12, 42)
        Me.chkDegDec.Name = "chkDegDec"
        Me.chkDegDec.Size = New System.Drawing.Size(275, 17)
        Me.chkDegDec.TabIndex = 32
        Me.chkDegDec.Text = "Check for decimal degrees, uncheck for deg min sec"
        Me.chkDegDec.UseVisualStyleBackColor = True
        '
        'chkMetric
        '
        Me.chkMetric.AutoSize = True
        Me.chkMetric.Location = New System.Drawing.Point(12, 19)
        Me.chkMetric.Name = "chkMetric"
        Me.chkMetric.Size = New System.Drawing.Size(328, 17)
        Me.chkMetric.TabIndex = 30
        Me.chkMetric.Text = "Check for metric coordinates, uncheck for longitude and latitude"
        Me.chkMetric.UseVisualStyleBackColor = True
        '
        'frameMetric
        '
        Me.frameMetric.BackColor = System.Drawing.Color.Transparent
        Me.frameMetric.Controls.Add(Me.txtXCentre)
        Me.frameMetric.Controls.Add(Me.txtYCentre)
        Me.frameMetric.Controls.Add(Me.lblX)
        Me.frameMetric.Controls.Add(Me.lblY)
        Me.frameMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameMetric.Location = New System.Drawing.Point(12, 62)
        Me.frameMetric.Name = "frameMetric"
        Me.frameMetric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameMetric.Size = New System.Drawing.Size(136, 76)
        Me.frameMetric.TabIndex = 23
        Me.frameMetric.TabStop = False
        Me.frameMetric.Text = "Metric"
        '
        'txtXCentre
        '
        Me.txtXCentre.AcceptsReturn = True
        Me.txtXCentre.BackColor = System.Drawing.SystemColors.Window
        Me.txtXCentre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXCentre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXCentre.Location = New System.Drawing.Point(24, 19)
        Me.txtXCentre.MaxLength = 0
        Me.txtXCentre.Name = "txtXCentre"
        Me.txtXCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXCentre.Size = New System.Drawing.Size(89, 20)
        Me.txtXCentre.TabIndex = 25
        '
        'txtYCentre
        '
        Me.txtYCentre.AcceptsReturn = True
        Me.txtYCentre.BackColor = System.Drawing.SystemColors.Window
        Me.txtYCentre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYCentre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYCentre.Location = New System.Drawing.Point(24, 45)
        Me.txtYCentre.MaxLength = 0
        Me.txtYCentre.Name = "txtYCentre"
        Me.txtYCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYCentre.Size = New System.Drawing.Size(89, 20)
        Me.txtYCentre.TabIndex = 24
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.BackColor = System.Drawing.Color.Transparent
        Me.lblX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.Location = New System.Drawing.Point(8, 22)
        Me.lblX.Name = "lblX"
        Me.lblX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblX.Size = New System.Drawing.Size(14, 13)
        Me.lblX.TabIndex = 27
        Me.lblX.Text = "X"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.BackColor = System.Drawing.Color.Transparent
        Me.lblY.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblY.Location = New System.Drawing.Point(8, 48)
        Me.lblY.Name = "lblY"
        Me.lblY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblY.Size = New System.Drawing.Size(14, 13)
        Me.lblY.TabIndex = 26
        Me.lblY.Text = "Y"
        '
        'frameLonLat
        '
        Me.frameLonLat.BackColor = System.Drawing.Color.Transparent
        Me.frameLonLat.Controls.Add(Me.txtLatitude)
        Me.frameLonLat.Controls.Add(Me.txtLongitude)
        Me.frameLonLat.Controls.Add(Me.txtLatDeg)
        Me.frameLonLat.Controls.Add(Me.txtLatMin)
        Me.frameLonLat.Controls.Add(Me.txtLatSec)
        Me.frameLonLat.Controls.Add(Me.txtLonDeg)
        Me.frameLonLat.Controls.Add(Me.txtLonMin)
        Me.frameLonLat.Controls.Add(Me.txtLonSec)
        Me.frameLonLat.Controls.Add(Me.lblLatitude)
        Me.frameLonLat.Controls.Add(Me.lblLongitude)
        Me.frameLonLat.Controls.Add(Me.lblOr1)
        Me.frameLonLat.Controls.Add(Me.lblOr2)
        Me.frameLonLat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameLonLat.Location = New System.Drawing.Point(152, 62)
        Me.frameLonLat.Name = "frameLonLat"
        Me.frameLonLat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameLonLat.Size = New System.Drawing.Size(376, 76)
        Me.frameLonLat.TabIndex = 8
        Me.frameLonLat.TabStop = False
        Me.frameLonLat.Text = "Lon / Lat"
        '
        'txtLatitude
        '
        Me.txtLatitude.AcceptsReturn = True
        Me.txtLatitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatitude.Location = New System.Drawing.Point(62, 19)
        Me.txtLatitude.MaxLength = 0
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatitude.Size = New System.Drawing.Size(89, 20)
        Me.txtLatitude.TabIndex = 18
        '
        'txtLongitude
        '
        Me.txtLongitude.AcceptsReturn = True
        Me.txtLongitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLongitude.Location = New System.Drawing.Point(62, 45)
        Me.txtLongitude.MaxLength = 0
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLongitude.Size = New System.Drawing.Size(89, 20)
        Me.txtLongitude.TabIndex = 17
        '
        'txtLatDeg
        '
        Me.txtLatDeg.AcceptsReturn = True
        Me.txtLatDeg.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatDeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatDeg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatDeg.Location = New System.Drawing.Point(187, 19)
        Me.txtLatDeg.MaxLength = 0
        Me.txtLatDeg.Name = "txtLatDeg"
        Me.txtLatDeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatDeg.Size = New System.Drawing.Size(41, 20)
        Me.txtLatDeg.TabIndex = 14
        '
        'txtLatMin
        '
        Me.txtLatMin.AcceptsReturn = True
        Me.txtLatMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatMin.Location = New System.Drawing.Point(250, 19)
        Me.txtLatMin.MaxLength = 0
        Me.txtLatMin.Name = "txtLatMin"
        Me.txtLatMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatMin.Size = New System.Drawing.Size(41, 20)
        Me.txtLatMin.TabIndex = 13
        '
        'txtLatSec
        '
        Me.txtLatSec.AcceptsReturn = True
        Me.txtLatSec.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatSec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatSec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatSec.Location = New System.Drawing.Point(312, 19)
        Me.txtLatSec.MaxLength = 0
        Me.txtLatSec.Name = "txtLatSec"
        Me.txtLatSec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatSec.Size = New System.Drawing.Size(41, 20)
        Me.txtLatSec.TabIndex = 12
        '
        'txtLonDeg
        '
        Me.txtLonDeg.AcceptsReturn = True
        Me.txtLonDeg.BackColor = System.Drawing.SystemColors.Window
        Me.txtLonDeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLonDeg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLonDeg.Location = New System.Drawing.Point(187, 45)
        Me.txtLonDeg.MaxLength = 0
        Me.txtLonDeg.Name = "txtLonDeg"
        Me.txtLonDeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLonDeg.Size = New System.Drawing.Size(41, 20)
        Me.txtLonDeg.TabIndex = 11
        '
        'txtLonMin
        '
        Me.txtLonMin.AcceptsReturn = True
        Me.txtLonMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtLonMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLonMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLonMin.Location = New System.Drawing.Point(250, 45)
        Me.txtLonMin.MaxLength = 0
        Me.txtLonMin.Name = "txtLonMin"
        Me.txtLonMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLonMin.Size = New System.Drawing.Size(41, 20)
        Me.txtLonMin.TabIndex = 10
        '
        'txtLonSec
        '
        Me.txtLonSec.AcceptsReturn = True
        Me.txtLonSec.BackColor = System.Drawing.SystemColors.Window
        Me.txtLonSec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLonSec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLonSec.Location = New System.Drawing.Point(312, 45)
        Me.txtLonSec.MaxLength = 0
        Me.txtLonSec.Name = "txtLonSec"
        Me.txtLonSec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLonSec.Size = New System.Drawing.Size(41, 20)
        Me.txtLonSec.TabIndex = 9
        '
        'lblLatitude
        '
        Me.lblLatitude.AutoSize = True
        Me.lblLatitude.BackColor = System.Drawing.Color.Transparent
        Me.lblLatitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLatitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLatitude.Location = New System.Drawing.Point(8, 22)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLatitude.Size = New System.Drawing.Size(45, 13)
        Me.lblLatitude.TabIndex = 22
        Me.lblLatitude.Text = "Latitude"
        '
        'lblLongitude
        '
        Me.lblLongitude.AutoSize = True
        Me.lblLongitude.BackColor = System.Drawing.Color.Transparent
        Me.lblLongitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLongitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLongitude.Location = New System.Drawing.Point(8, 48)
        Me.lblLongitude.Name = "lblLongitude"
        Me.lblLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLongitude.Size = New System.Drawing.Size(54, 13)
        Me.lblLongitude.TabIndex = 21
        Me.lblLongitude.Text = "Longitude"
        '
        'lblOr1
        '
        Me.lblOr1.AutoSize = True
        Me.lblOr1.BackColor = System.Drawing.Color.Transparent
        Me.lblOr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOr1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOr1.Location = New System.Drawing.Point(165, 22)
        Me.lblOr1.Name = "lblOr1"
        Me.lblOr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOr1.Size = New System.Drawing.Size(16, 13)
        Me.lblOr1.TabIndex = 20
        Me.lblOr1.Text = "or"
        '
        'lblOr2
        '
        Me.lblOr2.AutoSize = True
        Me.lblOr2.BackColor = System.Drawing.Color.Transparent
        Me.lblOr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOr2.Location = New System.Drawing.Point(165, 48)
        Me.lblOr2.Name = "lblOr2"
        Me.lblOr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOr2.Size = New System.Drawing.Size(16, 13)
        Me.lblOr2.TabIndex = 19
        Me.lblOr2.Text = "or"
        '
        'ComDiaFont
        '
        Me.ComDiaFont.Color = System.Drawing.SystemColors.ControlText
        '
        'txtSHPFile
        '
        Me.txtSHPFile.Location = New System.Drawing.Point(39, 12)
        Me.txtSHPFile.Name = "txtSHPFile"
        Me.txtSHPFile.Size = New System.Drawing.Size(473, 20)
        Me.txtSHPFile.TabIndex = 31
        '
        'frmSHP
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(556, 279)
        Me.Controls.Add(Me.txtSHPFile)
        Me.Controls.Add(Me.chkOverwrite)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSHPFile)
        Me.Controls.Add(Me.frameScale)
        Me.Controls.Add(Me.frameWindRoseCentre)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSHP"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SHP file options"
        Me.frameScale.ResumeLayout(False)
        Me.frameScale.PerformLayout()
        Me.frameWindRoseCentre.ResumeLayout(False)
        Me.frameWindRoseCentre.PerformLayout()
        Me.frameMetric.ResumeLayout(False)
        Me.frameMetric.PerformLayout()
        Me.frameLonLat.ResumeLayout(False)
        Me.frameLonLat.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSHPFile As System.Windows.Forms.TextBox
    Friend WithEvents chkMetric As System.Windows.Forms.CheckBox
    Friend WithEvents chkDegDec As System.Windows.Forms.CheckBox
#End Region
End Class
