<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKML
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkLegend As System.Windows.Forms.CheckBox
    Public WithEvents frameLegend As System.Windows.Forms.GroupBox
    Public WithEvents txtMaxHeight As System.Windows.Forms.TextBox
    Public WithEvents txtMinHeight As System.Windows.Forms.TextBox
    Public WithEvents txtMaxRadius As System.Windows.Forms.TextBox
    Public WithEvents lblMaxHeight As System.Windows.Forms.Label
    Public WithEvents lblMinHeight As System.Windows.Forms.Label
    Public WithEvents lblMaxRadus As System.Windows.Forms.Label
    Public WithEvents frameGeometry As System.Windows.Forms.GroupBox
    Public WithEvents optOutline As System.Windows.Forms.RadioButton
    Public WithEvents optFill As System.Windows.Forms.RadioButton
    Public WithEvents optFillAndOutline As System.Windows.Forms.RadioButton
    Public WithEvents btnLineColor As System.Windows.Forms.Button
    Public WithEvents txtOpacity As System.Windows.Forms.TextBox
    Public WithEvents txtLineWidth As System.Windows.Forms.TextBox
    Public WithEvents lblLineColor As System.Windows.Forms.Label
    Public WithEvents lblOpacity As System.Windows.Forms.Label
    Public WithEvents lblLineWidth As System.Windows.Forms.Label
    Public WithEvents frameStyle As System.Windows.Forms.GroupBox
    Public WithEvents txtTilt As System.Windows.Forms.TextBox
    Public WithEvents txtHeading As System.Windows.Forms.TextBox
    Public WithEvents txtRange As System.Windows.Forms.TextBox
    Public WithEvents lblTilt As System.Windows.Forms.Label
    Public WithEvents lblHeading As System.Windows.Forms.Label
    Public WithEvents lblRange As System.Windows.Forms.Label
    Public WithEvents frameView As System.Windows.Forms.GroupBox
    Public WithEvents btnKMLFile As System.Windows.Forms.Button
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents chkLonLatUTM As System.Windows.Forms.CheckBox
    Public WithEvents txtEasting As System.Windows.Forms.TextBox
    Public WithEvents txtNorthing As System.Windows.Forms.TextBox
    Public WithEvents txtLonSec As System.Windows.Forms.TextBox
    Public WithEvents txtLonMin As System.Windows.Forms.TextBox
    Public WithEvents txtLonDeg As System.Windows.Forms.TextBox
    Public WithEvents txtLatSec As System.Windows.Forms.TextBox
    Public WithEvents txtLatMin As System.Windows.Forms.TextBox
    Public WithEvents txtLatDeg As System.Windows.Forms.TextBox
    Public WithEvents txtLongitude As System.Windows.Forms.TextBox
    Public WithEvents txtLatitude As System.Windows.Forms.TextBox
    Public WithEvents lblUTMZone As System.Windows.Forms.Label
    Public WithEvents lblNorthing As System.Windows.Forms.Label
    Public WithEvents lblEasting As System.Windows.Forms.Label
    Public WithEvents lblOr2 As System.Windows.Forms.Label
    Public WithEvents lblOr1 As System.Windows.Forms.Label
    Public WithEvents lblLongitude As System.Windows.Forms.Label
    Public WithEvents lblLatitude As System.Windows.Forms.Label
    Public WithEvents frameWindRoseCentre As System.Windows.Forms.GroupBox
    Public ComDiaOpen As System.Windows.Forms.OpenFileDialog
    Public ComDiaSave As System.Windows.Forms.SaveFileDialog
    Public ComDiaFont As System.Windows.Forms.FontDialog
    Public ComDiaColor As System.Windows.Forms.ColorDialog
    Public ComDiaPrint As System.Windows.Forms.PrintDialog
    Public WithEvents txtKMLFile As System.Windows.Forms.TextBox
    Public WithEvents chkConstantHeight As System.Windows.Forms.CheckBox
    Public WithEvents chkDegDec As System.Windows.Forms.CheckBox
    Public WithEvents btnLegendPosition As System.Windows.Forms.Button
    Public WithEvents lblLegendY As System.Windows.Forms.Label
    Public WithEvents lblLegendX As System.Windows.Forms.Label
    Public WithEvents txtLegendY As System.Windows.Forms.TextBox
    Public WithEvents txtLegendX As System.Windows.Forms.TextBox
    Public WithEvents lblLegendBackColor As System.Windows.Forms.Label
    Friend WithEvents btnLegendBackColor As System.Windows.Forms.Button
    Friend WithEvents cmbUTMZone As System.Windows.Forms.ComboBox
    Friend WithEvents chkSouthernHemisphere As System.Windows.Forms.CheckBox
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKML))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frameLegend = New System.Windows.Forms.GroupBox()
        Me.btnLegendBackColor = New System.Windows.Forms.Button()
        Me.lblLegendBackColor = New System.Windows.Forms.Label()
        Me.lblLegendY = New System.Windows.Forms.Label()
        Me.lblLegendX = New System.Windows.Forms.Label()
        Me.txtLegendY = New System.Windows.Forms.TextBox()
        Me.txtLegendX = New System.Windows.Forms.TextBox()
        Me.btnLegendPosition = New System.Windows.Forms.Button()
        Me.chkLegend = New System.Windows.Forms.CheckBox()
        Me.frameGeometry = New System.Windows.Forms.GroupBox()
        Me.chkConstantHeight = New System.Windows.Forms.CheckBox()
        Me.txtMaxHeight = New System.Windows.Forms.TextBox()
        Me.txtMinHeight = New System.Windows.Forms.TextBox()
        Me.txtMaxRadius = New System.Windows.Forms.TextBox()
        Me.lblMaxHeight = New System.Windows.Forms.Label()
        Me.lblMinHeight = New System.Windows.Forms.Label()
        Me.lblMaxRadus = New System.Windows.Forms.Label()
        Me.frameStyle = New System.Windows.Forms.GroupBox()
        Me.optOutline = New System.Windows.Forms.RadioButton()
        Me.optFill = New System.Windows.Forms.RadioButton()
        Me.optFillAndOutline = New System.Windows.Forms.RadioButton()
        Me.btnLineColor = New System.Windows.Forms.Button()
        Me.txtOpacity = New System.Windows.Forms.TextBox()
        Me.txtLineWidth = New System.Windows.Forms.TextBox()
        Me.lblLineColor = New System.Windows.Forms.Label()
        Me.lblOpacity = New System.Windows.Forms.Label()
        Me.lblLineWidth = New System.Windows.Forms.Label()
        Me.frameView = New System.Windows.Forms.GroupBox()
        Me.txtTilt = New System.Windows.Forms.TextBox()
        Me.txtHeading = New System.Windows.Forms.TextBox()
        Me.txtRange = New System.Windows.Forms.TextBox()
        Me.lblTilt = New System.Windows.Forms.Label()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.btnKMLFile = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.frameWindRoseCentre = New System.Windows.Forms.GroupBox()
        Me.cmbUTMZone = New System.Windows.Forms.ComboBox()
        Me.chkDegDec = New System.Windows.Forms.CheckBox()
        Me.chkLonLatUTM = New System.Windows.Forms.CheckBox()
        Me.txtEasting = New System.Windows.Forms.TextBox()
        Me.txtNorthing = New System.Windows.Forms.TextBox()
        Me.txtLonSec = New System.Windows.Forms.TextBox()
        Me.txtLonMin = New System.Windows.Forms.TextBox()
        Me.txtLonDeg = New System.Windows.Forms.TextBox()
        Me.txtLatSec = New System.Windows.Forms.TextBox()
        Me.txtLatMin = New System.Windows.Forms.TextBox()
        Me.txtLatDeg = New System.Windows.Forms.TextBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.lblUTMZone = New System.Windows.Forms.Label()
        Me.lblNorthing = New System.Windows.Forms.Label()
        Me.lblEasting = New System.Windows.Forms.Label()
        Me.lblOr2 = New System.Windows.Forms.Label()
        Me.lblOr1 = New System.Windows.Forms.Label()
        Me.lblLongitude = New System.Windows.Forms.Label()
        Me.lblLatitude = New System.Windows.Forms.Label()
        Me.ComDiaOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ComDiaSave = New System.Windows.Forms.SaveFileDialog()
        Me.ComDiaFont = New System.Windows.Forms.FontDialog()
        Me.ComDiaColor = New System.Windows.Forms.ColorDialog()
        Me.ComDiaPrint = New System.Windows.Forms.PrintDialog()
        Me.txtKMLFile = New System.Windows.Forms.TextBox()
        Me.chkSouthernHemisphere = New System.Windows.Forms.CheckBox()
        Me.frameLegend.SuspendLayout()
        Me.frameGeometry.SuspendLayout()
        Me.frameStyle.SuspendLayout()
        Me.frameView.SuspendLayout()
        Me.frameWindRoseCentre.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameLegend
        '
        Me.frameLegend.BackColor = System.Drawing.Color.Transparent
        Me.frameLegend.Controls.Add(Me.btnLegendBackColor)
        Me.frameLegend.Controls.Add(Me.lblLegendBackColor)
        Me.frameLegend.Controls.Add(Me.lblLegendY)
        Me.frameLegend.Controls.Add(Me.lblLegendX)
        Me.frameLegend.Controls.Add(Me.txtLegendY)
        Me.frameLegend.Controls.Add(Me.txtLegendX)
        Me.frameLegend.Controls.Add(Me.btnLegendPosition)
        Me.frameLegend.Controls.Add(Me.chkLegend)
        Me.frameLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameLegend.Location = New System.Drawing.Point(227, 369)
        Me.frameLegend.Name = "frameLegend"
        Me.frameLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameLegend.Size = New System.Drawing.Size(158, 105)
        Me.frameLegend.TabIndex = 55
        Me.frameLegend.TabStop = False
        Me.frameLegend.Text = "Legend"
        '
        'btnLegendBackColor
        '
        Me.btnLegendBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLegendBackColor.Location = New System.Drawing.Point(122, 75)
        Me.btnLegendBackColor.Name = "btnLegendBackColor"
        Me.btnLegendBackColor.Size = New System.Drawing.Size(20, 20)
        Me.btnLegendBackColor.TabIndex = 297
        Me.btnLegendBackColor.UseVisualStyleBackColor = True
        '
        'lblLegendBackColor
        '
        Me.lblLegendBackColor.AutoSize = True
        Me.lblLegendBackColor.BackColor = System.Drawing.Color.Transparent
        Me.lblLegendBackColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegendBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegendBackColor.Location = New System.Drawing.Point(10, 79)
        Me.lblLegendBackColor.Name = "lblLegendBackColor"
        Me.lblLegendBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegendBackColor.Size = New System.Drawing.Size(91, 13)
        Me.lblLegendBackColor.TabIndex = 62
        Me.lblLegendBackColor.Text = "Background color"
        '
        'lblLegendY
        '
        Me.lblLegendY.AutoSize = True
        Me.lblLegendY.BackColor = System.Drawing.Color.Transparent
        Me.lblLegendY.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegendY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegendY.Location = New System.Drawing.Point(82, 53)
        Me.lblLegendY.Name = "lblLegendY"
        Me.lblLegendY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegendY.Size = New System.Drawing.Size(14, 13)
        Me.lblLegendY.TabIndex = 61
        Me.lblLegendY.Text = "Y"
        '
        'lblLegendX
        '
        Me.lblLegendX.AutoSize = True
        Me.lblLegendX.BackColor = System.Drawing.Color.Transparent
        Me.lblLegendX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegendX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegendX.Location = New System.Drawing.Point(6, 53)
        Me.lblLegendX.Name = "lblLegendX"
        Me.lblLegendX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegendX.Size = New System.Drawing.Size(14, 13)
        Me.lblLegendX.TabIndex = 60
        Me.lblLegendX.Text = "X"
        '
        'txtLegendY
        '
        Me.txtLegendY.AcceptsReturn = True
        Me.txtLegendY.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLegendY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLegendY.Location = New System.Drawing.Point(97, 50)
        Me.txtLegendY.MaxLength = 0
        Me.txtLegendY.Name = "txtLegendY"
        Me.txtLegendY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLegendY.Size = New System.Drawing.Size(40, 20)
        Me.txtLegendY.TabIndex = 59
        '
        'txtLegendX
        '
        Me.txtLegendX.AcceptsReturn = True
        Me.txtLegendX.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLegendX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLegendX.Location = New System.Drawing.Point(21, 50)
        Me.txtLegendX.MaxLength = 0
        Me.txtLegendX.Name = "txtLegendX"
        Me.txtLegendX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLegendX.Size = New System.Drawing.Size(40, 20)
        Me.txtLegendX.TabIndex = 58
        '
        'btnLegendPosition
        '
        Me.btnLegendPosition.BackColor = System.Drawing.Color.Transparent
        Me.btnLegendPosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLegendPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLegendPosition.Image = CType(resources.GetObject("btnLegendPosition.Image"), System.Drawing.Image)
        Me.btnLegendPosition.Location = New System.Drawing.Point(121, 22)
        Me.btnLegendPosition.Name = "btnLegendPosition"
        Me.btnLegendPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLegendPosition.Size = New System.Drawing.Size(25, 25)
        Me.btnLegendPosition.TabIndex = 57
        Me.btnLegendPosition.UseVisualStyleBackColor = False
        '
        'chkLegend
        '
        Me.chkLegend.BackColor = System.Drawing.Color.Transparent
        Me.chkLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLegend.Location = New System.Drawing.Point(8, 27)
        Me.chkLegend.Name = "chkLegend"
        Me.chkLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLegend.Size = New System.Drawing.Size(89, 17)
        Me.chkLegend.TabIndex = 56
        Me.chkLegend.Text = "Show legend"
        Me.chkLegend.UseVisualStyleBackColor = False
        '
        'frameGeometry
        '
        Me.frameGeometry.BackColor = System.Drawing.Color.Transparent
        Me.frameGeometry.Controls.Add(Me.chkConstantHeight)
        Me.frameGeometry.Controls.Add(Me.txtMaxHeight)
        Me.frameGeometry.Controls.Add(Me.txtMinHeight)
        Me.frameGeometry.Controls.Add(Me.txtMaxRadius)
        Me.frameGeometry.Controls.Add(Me.lblMaxHeight)
        Me.frameGeometry.Controls.Add(Me.lblMinHeight)
        Me.frameGeometry.Controls.Add(Me.lblMaxRadus)
        Me.frameGeometry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameGeometry.Location = New System.Drawing.Point(8, 288)
        Me.frameGeometry.Name = "frameGeometry"
        Me.frameGeometry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameGeometry.Size = New System.Drawing.Size(377, 75)
        Me.frameGeometry.TabIndex = 22
        Me.frameGeometry.TabStop = False
        Me.frameGeometry.Text = "Geometry (m)"
        '
        'chkConstantHeight
        '
        Me.chkConstantHeight.BackColor = System.Drawing.Color.Transparent
        Me.chkConstantHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkConstantHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkConstantHeight.Location = New System.Drawing.Point(11, 19)
        Me.chkConstantHeight.Name = "chkConstantHeight"
        Me.chkConstantHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkConstantHeight.Size = New System.Drawing.Size(53, 21)
        Me.chkConstantHeight.TabIndex = 55
        Me.chkConstantHeight.Text = "Flat"
        Me.chkConstantHeight.UseVisualStyleBackColor = False
        '
        'txtMaxHeight
        '
        Me.txtMaxHeight.AcceptsReturn = True
        Me.txtMaxHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxHeight.Location = New System.Drawing.Point(272, 45)
        Me.txtMaxHeight.MaxLength = 0
        Me.txtMaxHeight.Name = "txtMaxHeight"
        Me.txtMaxHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxHeight.Size = New System.Drawing.Size(81, 20)
        Me.txtMaxHeight.TabIndex = 32
        '
        'txtMinHeight
        '
        Me.txtMinHeight.AcceptsReturn = True
        Me.txtMinHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinHeight.Location = New System.Drawing.Point(272, 19)
        Me.txtMinHeight.MaxLength = 0
        Me.txtMinHeight.Name = "txtMinHeight"
        Me.txtMinHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinHeight.Size = New System.Drawing.Size(81, 20)
        Me.txtMinHeight.TabIndex = 31
        '
        'txtMaxRadius
        '
        Me.txtMaxRadius.AcceptsReturn = True
        Me.txtMaxRadius.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxRadius.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxRadius.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxRadius.Location = New System.Drawing.Point(84, 45)
        Me.txtMaxRadius.MaxLength = 0
        Me.txtMaxRadius.Name = "txtMaxRadius"
        Me.txtMaxRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxRadius.Size = New System.Drawing.Size(70, 20)
        Me.txtMaxRadius.TabIndex = 23
        '
        'lblMaxHeight
        '
        Me.lblMaxHeight.AutoSize = True
        Me.lblMaxHeight.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxHeight.Location = New System.Drawing.Point(206, 48)
        Me.lblMaxHeight.Name = "lblMaxHeight"
        Me.lblMaxHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxHeight.Size = New System.Drawing.Size(59, 13)
        Me.lblMaxHeight.TabIndex = 30
        Me.lblMaxHeight.Text = "Max height"
        '
        'lblMinHeight
        '
        Me.lblMinHeight.AutoSize = True
        Me.lblMinHeight.BackColor = System.Drawing.Color.Transparent
        Me.lblMinHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinHeight.Location = New System.Drawing.Point(206, 22)
        Me.lblMinHeight.Name = "lblMinHeight"
        Me.lblMinHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinHeight.Size = New System.Drawing.Size(56, 13)
        Me.lblMinHeight.TabIndex = 29
        Me.lblMinHeight.Text = "Min height"
        '
        'lblMaxRadus
        '
        Me.lblMaxRadus.AutoSize = True
        Me.lblMaxRadus.BackColor = System.Drawing.Color.Transparent
        Me.lblMaxRadus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxRadus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxRadus.Location = New System.Drawing.Point(10, 48)
        Me.lblMaxRadus.Name = "lblMaxRadus"
        Me.lblMaxRadus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxRadus.Size = New System.Drawing.Size(58, 13)
        Me.lblMaxRadus.TabIndex = 24
        Me.lblMaxRadus.Text = "Max radius"
        '
        'frameStyle
        '
        Me.frameStyle.BackColor = System.Drawing.Color.Transparent
        Me.frameStyle.Controls.Add(Me.optOutline)
        Me.frameStyle.Controls.Add(Me.optFill)
        Me.frameStyle.Controls.Add(Me.optFillAndOutline)
        Me.frameStyle.Controls.Add(Me.btnLineColor)
        Me.frameStyle.Controls.Add(Me.txtOpacity)
        Me.frameStyle.Controls.Add(Me.txtLineWidth)
        Me.frameStyle.Controls.Add(Me.lblLineColor)
        Me.frameStyle.Controls.Add(Me.lblOpacity)
        Me.frameStyle.Controls.Add(Me.lblLineWidth)
        Me.frameStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameStyle.Location = New System.Drawing.Point(8, 184)
        Me.frameStyle.Name = "frameStyle"
        Me.frameStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameStyle.Size = New System.Drawing.Size(377, 97)
        Me.frameStyle.TabIndex = 15
        Me.frameStyle.TabStop = False
        Me.frameStyle.Text = "Style"
        '
        'optOutline
        '
        Me.optOutline.BackColor = System.Drawing.Color.Transparent
        Me.optOutline.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOutline.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutline.Location = New System.Drawing.Point(214, 72)
        Me.optOutline.Name = "optOutline"
        Me.optOutline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOutline.Size = New System.Drawing.Size(59, 17)
        Me.optOutline.TabIndex = 46
        Me.optOutline.TabStop = True
        Me.optOutline.Text = "Outline"
        Me.optOutline.UseVisualStyleBackColor = False
        '
        'optFill
        '
        Me.optFill.BackColor = System.Drawing.Color.Transparent
        Me.optFill.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFill.Location = New System.Drawing.Point(214, 48)
        Me.optFill.Name = "optFill"
        Me.optFill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFill.Size = New System.Drawing.Size(41, 16)
        Me.optFill.TabIndex = 45
        Me.optFill.TabStop = True
        Me.optFill.Text = "Fill"
        Me.optFill.UseVisualStyleBackColor = False
        '
        'optFillAndOutline
        '
        Me.optFillAndOutline.BackColor = System.Drawing.Color.Transparent
        Me.optFillAndOutline.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFillAndOutline.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFillAndOutline.Location = New System.Drawing.Point(214, 24)
        Me.optFillAndOutline.Name = "optFillAndOutline"
        Me.optFillAndOutline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFillAndOutline.Size = New System.Drawing.Size(97, 17)
        Me.optFillAndOutline.TabIndex = 44
        Me.optFillAndOutline.TabStop = True
        Me.optFillAndOutline.Text = "Fill and outline"
        Me.optFillAndOutline.UseVisualStyleBackColor = False
        '
        'btnLineColor
        '
        Me.btnLineColor.BackColor = System.Drawing.Color.Black
        Me.btnLineColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLineColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLineColor.ForeColor = System.Drawing.Color.Black
        Me.btnLineColor.Location = New System.Drawing.Point(88, 48)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLineColor.Size = New System.Drawing.Size(20, 20)
        Me.btnLineColor.TabIndex = 21
        Me.btnLineColor.UseVisualStyleBackColor = False
        '
        'txtOpacity
        '
        Me.txtOpacity.AcceptsReturn = True
        Me.txtOpacity.BackColor = System.Drawing.SystemColors.Window
        Me.txtOpacity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOpacity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOpacity.Location = New System.Drawing.Point(84, 72)
        Me.txtOpacity.MaxLength = 0
        Me.txtOpacity.Name = "txtOpacity"
        Me.txtOpacity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOpacity.Size = New System.Drawing.Size(70, 20)
        Me.txtOpacity.TabIndex = 19
        '
        'txtLineWidth
        '
        Me.txtLineWidth.AcceptsReturn = True
        Me.txtLineWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtLineWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLineWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLineWidth.Location = New System.Drawing.Point(84, 24)
        Me.txtLineWidth.MaxLength = 0
        Me.txtLineWidth.Name = "txtLineWidth"
        Me.txtLineWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLineWidth.Size = New System.Drawing.Size(70, 20)
        Me.txtLineWidth.TabIndex = 17
        '
        'lblLineColor
        '
        Me.lblLineColor.AutoSize = True
        Me.lblLineColor.BackColor = System.Drawing.Color.Transparent
        Me.lblLineColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLineColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLineColor.Location = New System.Drawing.Point(8, 48)
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLineColor.Size = New System.Drawing.Size(53, 13)
        Me.lblLineColor.TabIndex = 20
        Me.lblLineColor.Text = "Line color"
        '
        'lblOpacity
        '
        Me.lblOpacity.AutoSize = True
        Me.lblOpacity.BackColor = System.Drawing.Color.Transparent
        Me.lblOpacity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpacity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpacity.Location = New System.Drawing.Point(8, 72)
        Me.lblOpacity.Name = "lblOpacity"
        Me.lblOpacity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpacity.Size = New System.Drawing.Size(60, 13)
        Me.lblOpacity.TabIndex = 18
        Me.lblOpacity.Text = "Opacity (%)"
        '
        'lblLineWidth
        '
        Me.lblLineWidth.AutoSize = True
        Me.lblLineWidth.BackColor = System.Drawing.Color.Transparent
        Me.lblLineWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLineWidth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLineWidth.Location = New System.Drawing.Point(8, 24)
        Me.lblLineWidth.Name = "lblLineWidth"
        Me.lblLineWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLineWidth.Size = New System.Drawing.Size(55, 13)
        Me.lblLineWidth.TabIndex = 16
        Me.lblLineWidth.Text = "Line width"
        '
        'frameView
        '
        Me.frameView.BackColor = System.Drawing.Color.Transparent
        Me.frameView.Controls.Add(Me.txtTilt)
        Me.frameView.Controls.Add(Me.txtHeading)
        Me.frameView.Controls.Add(Me.txtRange)
        Me.frameView.Controls.Add(Me.lblTilt)
        Me.frameView.Controls.Add(Me.lblHeading)
        Me.frameView.Controls.Add(Me.lblRange)
        Me.frameView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameView.Location = New System.Drawing.Point(8, 369)
        Me.frameView.Name = "frameView"
        Me.frameView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameView.Size = New System.Drawing.Size(213, 105)
        Me.frameView.TabIndex = 8
        Me.frameView.TabStop = False
        Me.frameView.Text = "View"
        '
        'txtTilt
        '
        Me.txtTilt.AcceptsReturn = True
        Me.txtTilt.BackColor = System.Drawing.SystemColors.Window
        Me.txtTilt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTilt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTilt.Location = New System.Drawing.Point(88, 76)
        Me.txtTilt.MaxLength = 0
        Me.txtTilt.Name = "txtTilt"
        Me.txtTilt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTilt.Size = New System.Drawing.Size(70, 20)
        Me.txtTilt.TabIndex = 14
        '
        'txtHeading
        '
        Me.txtHeading.AcceptsReturn = True
        Me.txtHeading.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeading.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeading.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeading.Location = New System.Drawing.Point(88, 50)
        Me.txtHeading.MaxLength = 0
        Me.txtHeading.Name = "txtHeading"
        Me.txtHeading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeading.Size = New System.Drawing.Size(70, 20)
        Me.txtHeading.TabIndex = 13
        '
        'txtRange
        '
        Me.txtRange.AcceptsReturn = True
        Me.txtRange.BackColor = System.Drawing.SystemColors.Window
        Me.txtRange.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRange.Location = New System.Drawing.Point(88, 24)
        Me.txtRange.MaxLength = 0
        Me.txtRange.Name = "txtRange"
        Me.txtRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRange.Size = New System.Drawing.Size(70, 20)
        Me.txtRange.TabIndex = 12
        '
        'lblTilt
        '
        Me.lblTilt.AutoSize = True
        Me.lblTilt.BackColor = System.Drawing.Color.Transparent
        Me.lblTilt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTilt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTilt.Location = New System.Drawing.Point(8, 79)
        Me.lblTilt.Name = "lblTilt"
        Me.lblTilt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTilt.Size = New System.Drawing.Size(48, 13)
        Me.lblTilt.TabIndex = 11
        Me.lblTilt.Text = "Tilt (deg)"
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.BackColor = System.Drawing.Color.Transparent
        Me.lblHeading.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeading.Location = New System.Drawing.Point(8, 53)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeading.Size = New System.Drawing.Size(74, 13)
        Me.lblHeading.TabIndex = 10
        Me.lblHeading.Text = "Heading (deg)"
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.BackColor = System.Drawing.Color.Transparent
        Me.lblRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRange.Location = New System.Drawing.Point(8, 24)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRange.Size = New System.Drawing.Size(56, 13)
        Me.lblRange.TabIndex = 9
        Me.lblRange.Text = "Range (m)"
        '
        'btnKMLFile
        '
        Me.btnKMLFile.BackColor = System.Drawing.Color.Transparent
        Me.btnKMLFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnKMLFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnKMLFile.Image = CType(resources.GetObject("btnKMLFile.Image"), System.Drawing.Image)
        Me.btnKMLFile.Location = New System.Drawing.Point(8, 477)
        Me.btnKMLFile.Name = "btnKMLFile"
        Me.btnKMLFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnKMLFile.Size = New System.Drawing.Size(25, 25)
        Me.btnKMLFile.TabIndex = 6
        Me.btnKMLFile.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(8, 511)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 5
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(360, 511)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 4
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'frameWindRoseCentre
        '
        Me.frameWindRoseCentre.BackColor = System.Drawing.Color.Transparent
        Me.frameWindRoseCentre.Controls.Add(Me.chkSouthernHemisphere)
        Me.frameWindRoseCentre.Controls.Add(Me.cmbUTMZone)
        Me.frameWindRoseCentre.Controls.Add(Me.chkDegDec)
        Me.frameWindRoseCentre.Controls.Add(Me.chkLonLatUTM)
        Me.frameWindRoseCentre.Controls.Add(Me.txtEasting)
        Me.frameWindRoseCentre.Controls.Add(Me.txtNorthing)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLonSec)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLonMin)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLonDeg)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLatSec)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLatMin)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLatDeg)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLongitude)
        Me.frameWindRoseCentre.Controls.Add(Me.txtLatitude)
        Me.frameWindRoseCentre.Controls.Add(Me.lblUTMZone)
        Me.frameWindRoseCentre.Controls.Add(Me.lblNorthing)
        Me.frameWindRoseCentre.Controls.Add(Me.lblEasting)
        Me.frameWindRoseCentre.Controls.Add(Me.lblOr2)
        Me.frameWindRoseCentre.Controls.Add(Me.lblOr1)
        Me.frameWindRoseCentre.Controls.Add(Me.lblLongitude)
        Me.frameWindRoseCentre.Controls.Add(Me.lblLatitude)
        Me.frameWindRoseCentre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameWindRoseCentre.Location = New System.Drawing.Point(8, 8)
        Me.frameWindRoseCentre.Name = "frameWindRoseCentre"
        Me.frameWindRoseCentre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameWindRoseCentre.Size = New System.Drawing.Size(377, 169)
        Me.frameWindRoseCentre.TabIndex = 0
        Me.frameWindRoseCentre.TabStop = False
        Me.frameWindRoseCentre.Text = "Wind rose centre (degree)"
        '
        'cmbUTMZone
        '
        Me.cmbUTMZone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUTMZone.FormattingEnabled = True
        Me.cmbUTMZone.Location = New System.Drawing.Point(248, 122)
        Me.cmbUTMZone.Name = "cmbUTMZone"
        Me.cmbUTMZone.Size = New System.Drawing.Size(40, 21)
        Me.cmbUTMZone.TabIndex = 57
        '
        'chkDegDec
        '
        Me.chkDegDec.BackColor = System.Drawing.Color.Transparent
        Me.chkDegDec.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDegDec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDegDec.Location = New System.Drawing.Point(8, 46)
        Me.chkDegDec.Name = "chkDegDec"
        Me.chkDegDec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDegDec.Size = New System.Drawing.Size(345, 17)
        Me.chkDegDec.TabIndex = 55
        Me.chkDegDec.Text = "Check for Lon Lat as decimal numbers, uncheck for deg min sec"
        Me.chkDegDec.UseVisualStyleBackColor = False
        '
        'chkLonLatUTM
        '
        Me.chkLonLatUTM.BackColor = System.Drawing.Color.Transparent
        Me.chkLonLatUTM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLonLatUTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLonLatUTM.Location = New System.Drawing.Point(8, 24)
        Me.chkLonLatUTM.Name = "chkLonLatUTM"
        Me.chkLonLatUTM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLonLatUTM.Size = New System.Drawing.Size(281, 16)
        Me.chkLonLatUTM.TabIndex = 54
        Me.chkLonLatUTM.Text = "Check to specify centre in Lon Lat, uncheck for UTM"
        Me.chkLonLatUTM.UseVisualStyleBackColor = False
        '
        'txtEasting
        '
        Me.txtEasting.AcceptsReturn = True
        Me.txtEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEasting.Location = New System.Drawing.Point(84, 144)
        Me.txtEasting.MaxLength = 0
        Me.txtEasting.Name = "txtEasting"
        Me.txtEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEasting.Size = New System.Drawing.Size(70, 20)
        Me.txtEasting.TabIndex = 50
        '
        'txtNorthing
        '
        Me.txtNorthing.AcceptsReturn = True
        Me.txtNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNorthing.Location = New System.Drawing.Point(84, 120)
        Me.txtNorthing.MaxLength = 0
        Me.txtNorthing.Name = "txtNorthing"
        Me.txtNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNorthing.Size = New System.Drawing.Size(70, 20)
        Me.txtNorthing.TabIndex = 49
        '
        'txtLonSec
        '
        Me.txtLonSec.AcceptsReturn = True
        Me.txtLonSec.BackColor = System.Drawing.SystemColors.Window
        Me.txtLonSec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLonSec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLonSec.Location = New System.Drawing.Point(310, 96)
        Me.txtLonSec.MaxLength = 0
        Me.txtLonSec.Name = "txtLonSec"
        Me.txtLonSec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLonSec.Size = New System.Drawing.Size(40, 20)
        Me.txtLonSec.TabIndex = 41
        '
        'txtLonMin
        '
        Me.txtLonMin.AcceptsReturn = True
        Me.txtLonMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtLonMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLonMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLonMin.Location = New System.Drawing.Point(248, 96)
        Me.txtLonMin.MaxLength = 0
        Me.txtLonMin.Name = "txtLonMin"
        Me.txtLonMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLonMin.Size = New System.Drawing.Size(40, 20)
        Me.txtLonMin.TabIndex = 40
        '
        'txtLonDeg
        '
        Me.txtLonDeg.AcceptsReturn = True
        Me.txtLonDeg.BackColor = System.Drawing.SystemColors.Window
        Me.txtLonDeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLonDeg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLonDeg.Location = New System.Drawing.Point(188, 96)
        Me.txtLonDeg.MaxLength = 0
        Me.txtLonDeg.Name = "txtLonDeg"
        Me.txtLonDeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLonDeg.Size = New System.Drawing.Size(40, 20)
        Me.txtLonDeg.TabIndex = 39
        '
        'txtLatSec
        '
        Me.txtLatSec.AcceptsReturn = True
        Me.txtLatSec.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatSec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatSec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatSec.Location = New System.Drawing.Point(310, 72)
        Me.txtLatSec.MaxLength = 0
        Me.txtLatSec.Name = "txtLatSec"
        Me.txtLatSec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatSec.Size = New System.Drawing.Size(40, 20)
        Me.txtLatSec.TabIndex = 38
        '
        'txtLatMin
        '
        Me.txtLatMin.AcceptsReturn = True
        Me.txtLatMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatMin.Location = New System.Drawing.Point(248, 72)
        Me.txtLatMin.MaxLength = 0
        Me.txtLatMin.Name = "txtLatMin"
        Me.txtLatMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatMin.Size = New System.Drawing.Size(40, 20)
        Me.txtLatMin.TabIndex = 37
        '
        'txtLatDeg
        '
        Me.txtLatDeg.AcceptsReturn = True
        Me.txtLatDeg.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatDeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatDeg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatDeg.Location = New System.Drawing.Point(188, 72)
        Me.txtLatDeg.MaxLength = 0
        Me.txtLatDeg.Name = "txtLatDeg"
        Me.txtLatDeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatDeg.Size = New System.Drawing.Size(40, 20)
        Me.txtLatDeg.TabIndex = 36
        '
        'txtLongitude
        '
        Me.txtLongitude.AcceptsReturn = True
        Me.txtLongitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLongitude.Location = New System.Drawing.Point(84, 96)
        Me.txtLongitude.MaxLength = 0
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLongitude.Size = New System.Drawing.Size(70, 20)
        Me.txtLongitude.TabIndex = 33
        '
        'txtLatitude
        '
        Me.txtLatitude.AcceptsReturn = True
        Me.txtLatitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatitude.Location = New System.Drawing.Point(84, 72)
        Me.txtLatitude.MaxLength = 0
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatitude.Size = New System.Drawing.Size(70, 20)
        Me.txtLatitude.TabIndex = 3
        '
        'lblUTMZone
        '
        Me.lblUTMZone.AutoSize = True
        Me.lblUTMZone.BackColor = System.Drawing.Color.Transparent
        Me.lblUTMZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUTMZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUTMZone.Location = New System.Drawing.Point(170, 125)
        Me.lblUTMZone.Name = "lblUTMZone"
        Me.lblUTMZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUTMZone.Size = New System.Drawing.Size(59, 13)
        Me.lblUTMZone.TabIndex = 51
        Me.lblUTMZone.Text = "UTM Zone"
        '
        'lblNorthing
        '
        Me.lblNorthing.AutoSize = True
        Me.lblNorthing.BackColor = System.Drawing.Color.Transparent
        Me.lblNorthing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorthing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorthing.Location = New System.Drawing.Point(8, 120)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorthing.Size = New System.Drawing.Size(64, 13)
        Me.lblNorthing.TabIndex = 48
        Me.lblNorthing.Text = "Northing (m)"
        '
        'lblEasting
        '
        Me.lblEasting.AutoSize = True
        Me.lblEasting.BackColor = System.Drawing.Color.Transparent
        Me.lblEasting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEasting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEasting.Location = New System.Drawing.Point(8, 144)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEasting.Size = New System.Drawing.Size(59, 13)
        Me.lblEasting.TabIndex = 47
        Me.lblEasting.Text = "Easting (m)"
        '
        'lblOr2
        '
        Me.lblOr2.AutoSize = True
        Me.lblOr2.BackColor = System.Drawing.Color.Transparent
        Me.lblOr2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOr2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOr2.Location = New System.Drawing.Point(170, 96)
        Me.lblOr2.Name = "lblOr2"
        Me.lblOr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOr2.Size = New System.Drawing.Size(16, 13)
        Me.lblOr2.TabIndex = 43
        Me.lblOr2.Text = "or"
        '
        'lblOr1
        '
        Me.lblOr1.AutoSize = True
        Me.lblOr1.BackColor = System.Drawing.Color.Transparent
        Me.lblOr1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOr1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOr1.Location = New System.Drawing.Point(170, 72)
        Me.lblOr1.Name = "lblOr1"
        Me.lblOr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOr1.Size = New System.Drawing.Size(16, 13)
        Me.lblOr1.TabIndex = 42
        Me.lblOr1.Text = "or"
        '
        'lblLongitude
        '
        Me.lblLongitude.AutoSize = True
        Me.lblLongitude.BackColor = System.Drawing.Color.Transparent
        Me.lblLongitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLongitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLongitude.Location = New System.Drawing.Point(8, 96)
        Me.lblLongitude.Name = "lblLongitude"
        Me.lblLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLongitude.Size = New System.Drawing.Size(54, 13)
        Me.lblLongitude.TabIndex = 2
        Me.lblLongitude.Text = "Longitude"
        '
        'lblLatitude
        '
        Me.lblLatitude.AutoSize = True
        Me.lblLatitude.BackColor = System.Drawing.Color.Transparent
        Me.lblLatitude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLatitude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLatitude.Location = New System.Drawing.Point(8, 72)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLatitude.Size = New System.Drawing.Size(45, 13)
        Me.lblLatitude.TabIndex = 1
        Me.lblLatitude.Text = "Latitude"
        '
        'ComDiaFont
        '
        Me.ComDiaFont.Color = System.Drawing.SystemColors.ControlText
        '
        'txtKMLFile
        '
        Me.txtKMLFile.AcceptsReturn = True
        Me.txtKMLFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtKMLFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKMLFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKMLFile.Location = New System.Drawing.Point(39, 480)
        Me.txtKMLFile.MaxLength = 0
        Me.txtKMLFile.Name = "txtKMLFile"
        Me.txtKMLFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKMLFile.Size = New System.Drawing.Size(320, 20)
        Me.txtKMLFile.TabIndex = 56
        '
        'chkSouthernHemisphere
        '
        Me.chkSouthernHemisphere.AutoSize = True
        Me.chkSouthernHemisphere.Location = New System.Drawing.Point(248, 149)
        Me.chkSouthernHemisphere.Name = "chkSouthernHemisphere"
        Me.chkSouthernHemisphere.Size = New System.Drawing.Size(126, 17)
        Me.chkSouthernHemisphere.TabIndex = 58
        Me.chkSouthernHemisphere.Text = "Southern hemisphere"
        Me.chkSouthernHemisphere.UseVisualStyleBackColor = True
        '
        'frmKML
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(397, 544)
        Me.Controls.Add(Me.txtKMLFile)
        Me.Controls.Add(Me.frameLegend)
        Me.Controls.Add(Me.frameGeometry)
        Me.Controls.Add(Me.frameStyle)
        Me.Controls.Add(Me.frameView)
        Me.Controls.Add(Me.btnKMLFile)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.frameWindRoseCentre)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKML"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KML file options"
        Me.frameLegend.ResumeLayout(False)
        Me.frameLegend.PerformLayout()
        Me.frameGeometry.ResumeLayout(False)
        Me.frameGeometry.PerformLayout()
        Me.frameStyle.ResumeLayout(False)
        Me.frameStyle.PerformLayout()
        Me.frameView.ResumeLayout(False)
        Me.frameView.PerformLayout()
        Me.frameWindRoseCentre.ResumeLayout(False)
        Me.frameWindRoseCentre.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
