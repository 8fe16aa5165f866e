<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCircles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCircles))
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.lblSpaceLength = New System.Windows.Forms.Label()
        Me.cmbSpaceLength = New System.Windows.Forms.ComboBox()
        Me.cmbDashLength = New System.Windows.Forms.ComboBox()
        Me.lblDashLength = New System.Windows.Forms.Label()
        Me.cmbStyle = New System.Windows.Forms.ComboBox()
        Me.lblStyle = New System.Windows.Forms.Label()
        Me.cmbWidth = New System.Windows.Forms.ComboBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.btnCirclesColor = New System.Windows.Forms.Button()
        Me.chkDrawAbove = New System.Windows.Forms.CheckBox()
        Me.txtPercentage = New System.Windows.Forms.TextBox()
        Me.optFixedStep = New System.Windows.Forms.RadioButton()
        Me.optFixedNumber = New System.Windows.Forms.RadioButton()
        Me.chkCerchiPercentuali = New System.Windows.Forms.CheckBox()
        Me.cmbNumeroCP = New System.Windows.Forms.ComboBox()
        Me.txtAngoloCP = New System.Windows.Forms.TextBox()
        Me.lblAngoloCP = New System.Windows.Forms.Label()
        Me.lblCirclesColor = New System.Windows.Forms.Label()
        Me.frameCardinal = New System.Windows.Forms.GroupBox()
        Me.grpLines = New System.Windows.Forms.GroupBox()
        Me.chkDrawLines = New System.Windows.Forms.CheckBox()
        Me.lblLineSpaceLength = New System.Windows.Forms.Label()
        Me.cmbLineSpaceLength = New System.Windows.Forms.ComboBox()
        Me.cmbLineDashLength = New System.Windows.Forms.ComboBox()
        Me.lblLineDashLength = New System.Windows.Forms.Label()
        Me.cmbLineStyle = New System.Windows.Forms.ComboBox()
        Me.lblLineStyle = New System.Windows.Forms.Label()
        Me.cmbLineWidth = New System.Windows.Forms.ComboBox()
        Me.lblLineWidth = New System.Windows.Forms.Label()
        Me.btnLineColor = New System.Windows.Forms.Button()
        Me.lblLineColor = New System.Windows.Forms.Label()
        Me.grpLabels = New System.Windows.Forms.GroupBox()
        Me.cmbCardinalSize = New System.Windows.Forms.ComboBox()
        Me.chkCardinalBold = New System.Windows.Forms.CheckBox()
        Me.lblCardinalSize = New System.Windows.Forms.Label()
        Me.btnCardinalColor = New System.Windows.Forms.Button()
        Me.lblCardinalColor = New System.Windows.Forms.Label()
        Me.lbl315 = New System.Windows.Forms.Label()
        Me.lbl225 = New System.Windows.Forms.Label()
        Me.lbl135 = New System.Windows.Forms.Label()
        Me.lbl45 = New System.Windows.Forms.Label()
        Me.lbl270 = New System.Windows.Forms.Label()
        Me.lbl90 = New System.Windows.Forms.Label()
        Me.lbl180 = New System.Windows.Forms.Label()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.txtCardinal_7 = New System.Windows.Forms.TextBox()
        Me.txtCardinal_6 = New System.Windows.Forms.TextBox()
        Me.txtCardinal_5 = New System.Windows.Forms.TextBox()
        Me.txtCardinal_4 = New System.Windows.Forms.TextBox()
        Me.txtCardinal_3 = New System.Windows.Forms.TextBox()
        Me.txtCardinal_2 = New System.Windows.Forms.TextBox()
        Me.txtCardinal_1 = New System.Windows.Forms.TextBox()
        Me.txtCardinal_0 = New System.Windows.Forms.TextBox()
        Me.chkDrawCardinal = New System.Windows.Forms.CheckBox()
        Me.picCircle = New System.Windows.Forms.PictureBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.frameInnerCircle = New System.Windows.Forms.GroupBox()
        Me.chkInnerCircle = New System.Windows.Forms.CheckBox()
        Me.btnInnerCircleFill = New System.Windows.Forms.Button()
        Me.btnInnerCircleBorder = New System.Windows.Forms.Button()
        Me.txtInnerRadiusPercent = New System.Windows.Forms.TextBox()
        Me.lblInnerCircleFillColor = New System.Windows.Forms.Label()
        Me.lblInnerCircleBorderColor = New System.Windows.Forms.Label()
        Me.lblInnerRadius = New System.Windows.Forms.Label()
        Me.lblPercentageSize = New System.Windows.Forms.Label()
        Me.cmbPercentageSize = New System.Windows.Forms.ComboBox()
        Me.Frame5.SuspendLayout()
        Me.frameCardinal.SuspendLayout()
        Me.grpLines.SuspendLayout()
        Me.grpLabels.SuspendLayout()
        CType(Me.picCircle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameInnerCircle.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.White
        Me.Frame5.Controls.Add(Me.cmbPercentageSize)
        Me.Frame5.Controls.Add(Me.lblPercentageSize)
        Me.Frame5.Controls.Add(Me.lblSpaceLength)
        Me.Frame5.Controls.Add(Me.cmbSpaceLength)
        Me.Frame5.Controls.Add(Me.cmbDashLength)
        Me.Frame5.Controls.Add(Me.lblDashLength)
        Me.Frame5.Controls.Add(Me.cmbStyle)
        Me.Frame5.Controls.Add(Me.lblStyle)
        Me.Frame5.Controls.Add(Me.cmbWidth)
        Me.Frame5.Controls.Add(Me.lblWidth)
        Me.Frame5.Controls.Add(Me.btnCirclesColor)
        Me.Frame5.Controls.Add(Me.chkDrawAbove)
        Me.Frame5.Controls.Add(Me.txtPercentage)
        Me.Frame5.Controls.Add(Me.optFixedStep)
        Me.Frame5.Controls.Add(Me.optFixedNumber)
        Me.Frame5.Controls.Add(Me.chkCerchiPercentuali)
        Me.Frame5.Controls.Add(Me.cmbNumeroCP)
        Me.Frame5.Controls.Add(Me.txtAngoloCP)
        Me.Frame5.Controls.Add(Me.lblAngoloCP)
        Me.Frame5.Controls.Add(Me.lblCirclesColor)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(12, 12)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(209, 283)
        Me.Frame5.TabIndex = 103
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Circles"
        '
        'lblSpaceLength
        '
        Me.lblSpaceLength.AutoSize = True
        Me.lblSpaceLength.Location = New System.Drawing.Point(44, 234)
        Me.lblSpaceLength.Name = "lblSpaceLength"
        Me.lblSpaceLength.Size = New System.Drawing.Size(70, 13)
        Me.lblSpaceLength.TabIndex = 299
        Me.lblSpaceLength.Text = "Space length"
        '
        'cmbSpaceLength
        '
        Me.cmbSpaceLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSpaceLength.FormattingEnabled = True
        Me.cmbSpaceLength.Location = New System.Drawing.Point(120, 231)
        Me.cmbSpaceLength.Name = "cmbSpaceLength"
        Me.cmbSpaceLength.Size = New System.Drawing.Size(50, 21)
        Me.cmbSpaceLength.TabIndex = 298
        '
        'cmbDashLength
        '
        Me.cmbDashLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDashLength.FormattingEnabled = True
        Me.cmbDashLength.Location = New System.Drawing.Point(120, 204)
        Me.cmbDashLength.Name = "cmbDashLength"
        Me.cmbDashLength.Size = New System.Drawing.Size(50, 21)
        Me.cmbDashLength.TabIndex = 297
        '
        'lblDashLength
        '
        Me.lblDashLength.AutoSize = True
        Me.lblDashLength.Location = New System.Drawing.Point(50, 207)
        Me.lblDashLength.Name = "lblDashLength"
        Me.lblDashLength.Size = New System.Drawing.Size(64, 13)
        Me.lblDashLength.TabIndex = 296
        Me.lblDashLength.Text = "Dash length"
        '
        'cmbStyle
        '
        Me.cmbStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStyle.FormattingEnabled = True
        Me.cmbStyle.Location = New System.Drawing.Point(120, 177)
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.Size = New System.Drawing.Size(80, 21)
        Me.cmbStyle.TabIndex = 295
        '
        'lblStyle
        '
        Me.lblStyle.AutoSize = True
        Me.lblStyle.Location = New System.Drawing.Point(84, 180)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(30, 13)
        Me.lblStyle.TabIndex = 294
        Me.lblStyle.Text = "Style"
        '
        'cmbWidth
        '
        Me.cmbWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWidth.FormattingEnabled = True
        Me.cmbWidth.Location = New System.Drawing.Point(120, 150)
        Me.cmbWidth.Name = "cmbWidth"
        Me.cmbWidth.Size = New System.Drawing.Size(50, 21)
        Me.cmbWidth.TabIndex = 293
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(79, 153)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblWidth.TabIndex = 292
        Me.lblWidth.Text = "Width"
        '
        'btnCirclesColor
        '
        Me.btnCirclesColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCirclesColor.Location = New System.Drawing.Point(43, 119)
        Me.btnCirclesColor.Name = "btnCirclesColor"
        Me.btnCirclesColor.Size = New System.Drawing.Size(20, 20)
        Me.btnCirclesColor.TabIndex = 291
        Me.btnCirclesColor.UseVisualStyleBackColor = True
        '
        'chkDrawAbove
        '
        Me.chkDrawAbove.BackColor = System.Drawing.Color.White
        Me.chkDrawAbove.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDrawAbove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDrawAbove.Location = New System.Drawing.Point(9, 258)
        Me.chkDrawAbove.Name = "chkDrawAbove"
        Me.chkDrawAbove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDrawAbove.Size = New System.Drawing.Size(141, 17)
        Me.chkDrawAbove.TabIndex = 106
        Me.chkDrawAbove.Text = "Draw circles above all"
        Me.chkDrawAbove.UseVisualStyleBackColor = False
        '
        'txtPercentage
        '
        Me.txtPercentage.AcceptsReturn = True
        Me.txtPercentage.BackColor = System.Drawing.SystemColors.Window
        Me.txtPercentage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPercentage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPercentage.Location = New System.Drawing.Point(120, 61)
        Me.txtPercentage.MaxLength = 0
        Me.txtPercentage.Name = "txtPercentage"
        Me.txtPercentage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPercentage.Size = New System.Drawing.Size(39, 20)
        Me.txtPercentage.TabIndex = 87
        '
        'optFixedStep
        '
        Me.optFixedStep.BackColor = System.Drawing.Color.White
        Me.optFixedStep.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFixedStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFixedStep.Location = New System.Drawing.Point(120, 40)
        Me.optFixedStep.Name = "optFixedStep"
        Me.optFixedStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFixedStep.Size = New System.Drawing.Size(79, 16)
        Me.optFixedStep.TabIndex = 86
        Me.optFixedStep.TabStop = True
        Me.optFixedStep.Text = "Fixed step"
        Me.optFixedStep.UseVisualStyleBackColor = False
        '
        'optFixedNumber
        '
        Me.optFixedNumber.BackColor = System.Drawing.Color.White
        Me.optFixedNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFixedNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFixedNumber.Location = New System.Drawing.Point(8, 40)
        Me.optFixedNumber.Name = "optFixedNumber"
        Me.optFixedNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFixedNumber.Size = New System.Drawing.Size(95, 17)
        Me.optFixedNumber.TabIndex = 85
        Me.optFixedNumber.TabStop = True
        Me.optFixedNumber.Text = "Fixed number"
        Me.optFixedNumber.UseVisualStyleBackColor = False
        '
        'chkCerchiPercentuali
        '
        Me.chkCerchiPercentuali.BackColor = System.Drawing.Color.White
        Me.chkCerchiPercentuali.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCerchiPercentuali.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCerchiPercentuali.Location = New System.Drawing.Point(8, 16)
        Me.chkCerchiPercentuali.Name = "chkCerchiPercentuali"
        Me.chkCerchiPercentuali.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCerchiPercentuali.Size = New System.Drawing.Size(89, 17)
        Me.chkCerchiPercentuali.TabIndex = 56
        Me.chkCerchiPercentuali.Text = "Draw circles"
        Me.chkCerchiPercentuali.UseVisualStyleBackColor = False
        '
        'cmbNumeroCP
        '
        Me.cmbNumeroCP.BackColor = System.Drawing.SystemColors.Window
        Me.cmbNumeroCP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbNumeroCP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumeroCP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNumeroCP.Location = New System.Drawing.Point(8, 61)
        Me.cmbNumeroCP.Name = "cmbNumeroCP"
        Me.cmbNumeroCP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbNumeroCP.Size = New System.Drawing.Size(41, 21)
        Me.cmbNumeroCP.TabIndex = 55
        '
        'txtAngoloCP
        '
        Me.txtAngoloCP.AcceptsReturn = True
        Me.txtAngoloCP.BackColor = System.Drawing.SystemColors.Window
        Me.txtAngoloCP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAngoloCP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAngoloCP.Location = New System.Drawing.Point(120, 93)
        Me.txtAngoloCP.MaxLength = 0
        Me.txtAngoloCP.Name = "txtAngoloCP"
        Me.txtAngoloCP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAngoloCP.Size = New System.Drawing.Size(39, 20)
        Me.txtAngoloCP.TabIndex = 54
        '
        'lblAngoloCP
        '
        Me.lblAngoloCP.AutoSize = True
        Me.lblAngoloCP.BackColor = System.Drawing.Color.White
        Me.lblAngoloCP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAngoloCP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAngoloCP.Location = New System.Drawing.Point(24, 96)
        Me.lblAngoloCP.Name = "lblAngoloCP"
        Me.lblAngoloCP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAngoloCP.Size = New System.Drawing.Size(92, 13)
        Me.lblAngoloCP.TabIndex = 58
        Me.lblAngoloCP.Text = "Labes angle (deg)"
        '
        'lblCirclesColor
        '
        Me.lblCirclesColor.AutoSize = True
        Me.lblCirclesColor.BackColor = System.Drawing.Color.White
        Me.lblCirclesColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCirclesColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCirclesColor.Location = New System.Drawing.Point(6, 123)
        Me.lblCirclesColor.Name = "lblCirclesColor"
        Me.lblCirclesColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCirclesColor.Size = New System.Drawing.Size(31, 13)
        Me.lblCirclesColor.TabIndex = 57
        Me.lblCirclesColor.Text = "Color"
        '
        'frameCardinal
        '
        Me.frameCardinal.BackColor = System.Drawing.Color.White
        Me.frameCardinal.Controls.Add(Me.grpLines)
        Me.frameCardinal.Controls.Add(Me.grpLabels)
        Me.frameCardinal.Controls.Add(Me.lbl315)
        Me.frameCardinal.Controls.Add(Me.lbl225)
        Me.frameCardinal.Controls.Add(Me.lbl135)
        Me.frameCardinal.Controls.Add(Me.lbl45)
        Me.frameCardinal.Controls.Add(Me.lbl270)
        Me.frameCardinal.Controls.Add(Me.lbl90)
        Me.frameCardinal.Controls.Add(Me.lbl180)
        Me.frameCardinal.Controls.Add(Me.lbl0)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_7)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_6)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_5)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_4)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_3)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_2)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_1)
        Me.frameCardinal.Controls.Add(Me.txtCardinal_0)
        Me.frameCardinal.Controls.Add(Me.chkDrawCardinal)
        Me.frameCardinal.Controls.Add(Me.picCircle)
        Me.frameCardinal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameCardinal.Location = New System.Drawing.Point(227, 12)
        Me.frameCardinal.Name = "frameCardinal"
        Me.frameCardinal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameCardinal.Size = New System.Drawing.Size(560, 390)
        Me.frameCardinal.TabIndex = 104
        Me.frameCardinal.TabStop = False
        Me.frameCardinal.Text = "Cardinal points"
        '
        'grpLines
        '
        Me.grpLines.Controls.Add(Me.chkDrawLines)
        Me.grpLines.Controls.Add(Me.lblLineSpaceLength)
        Me.grpLines.Controls.Add(Me.cmbLineSpaceLength)
        Me.grpLines.Controls.Add(Me.cmbLineDashLength)
        Me.grpLines.Controls.Add(Me.lblLineDashLength)
        Me.grpLines.Controls.Add(Me.cmbLineStyle)
        Me.grpLines.Controls.Add(Me.lblLineStyle)
        Me.grpLines.Controls.Add(Me.cmbLineWidth)
        Me.grpLines.Controls.Add(Me.lblLineWidth)
        Me.grpLines.Controls.Add(Me.btnLineColor)
        Me.grpLines.Controls.Add(Me.lblLineColor)
        Me.grpLines.Location = New System.Drawing.Point(406, 169)
        Me.grpLines.Name = "grpLines"
        Me.grpLines.Size = New System.Drawing.Size(140, 204)
        Me.grpLines.TabIndex = 298
        Me.grpLines.TabStop = False
        Me.grpLines.Text = "Lines"
        '
        'chkDrawLines
        '
        Me.chkDrawLines.BackColor = System.Drawing.Color.White
        Me.chkDrawLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDrawLines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDrawLines.Location = New System.Drawing.Point(9, 21)
        Me.chkDrawLines.Name = "chkDrawLines"
        Me.chkDrawLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDrawLines.Size = New System.Drawing.Size(77, 20)
        Me.chkDrawLines.TabIndex = 304
        Me.chkDrawLines.Text = "Draw lines"
        Me.chkDrawLines.UseVisualStyleBackColor = False
        '
        'lblLineSpaceLength
        '
        Me.lblLineSpaceLength.AutoSize = True
        Me.lblLineSpaceLength.Location = New System.Drawing.Point(6, 141)
        Me.lblLineSpaceLength.Name = "lblLineSpaceLength"
        Me.lblLineSpaceLength.Size = New System.Drawing.Size(70, 13)
        Me.lblLineSpaceLength.TabIndex = 303
        Me.lblLineSpaceLength.Text = "Space length"
        '
        'cmbLineSpaceLength
        '
        Me.cmbLineSpaceLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineSpaceLength.FormattingEnabled = True
        Me.cmbLineSpaceLength.Location = New System.Drawing.Point(82, 138)
        Me.cmbLineSpaceLength.Name = "cmbLineSpaceLength"
        Me.cmbLineSpaceLength.Size = New System.Drawing.Size(50, 21)
        Me.cmbLineSpaceLength.TabIndex = 302
        '
        'cmbLineDashLength
        '
        Me.cmbLineDashLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineDashLength.FormattingEnabled = True
        Me.cmbLineDashLength.Location = New System.Drawing.Point(82, 108)
        Me.cmbLineDashLength.Name = "cmbLineDashLength"
        Me.cmbLineDashLength.Size = New System.Drawing.Size(50, 21)
        Me.cmbLineDashLength.TabIndex = 301
        '
        'lblLineDashLength
        '
        Me.lblLineDashLength.AutoSize = True
        Me.lblLineDashLength.Location = New System.Drawing.Point(6, 111)
        Me.lblLineDashLength.Name = "lblLineDashLength"
        Me.lblLineDashLength.Size = New System.Drawing.Size(64, 13)
        Me.lblLineDashLength.TabIndex = 300
        Me.lblLineDashLength.Text = "Dash length"
        '
        'cmbLineStyle
        '
        Me.cmbLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineStyle.FormattingEnabled = True
        Me.cmbLineStyle.Location = New System.Drawing.Point(52, 78)
        Me.cmbLineStyle.Name = "cmbLineStyle"
        Me.cmbLineStyle.Size = New System.Drawing.Size(80, 21)
        Me.cmbLineStyle.TabIndex = 299
        '
        'lblLineStyle
        '
        Me.lblLineStyle.AutoSize = True
        Me.lblLineStyle.Location = New System.Drawing.Point(6, 81)
        Me.lblLineStyle.Name = "lblLineStyle"
        Me.lblLineStyle.Size = New System.Drawing.Size(30, 13)
        Me.lblLineStyle.TabIndex = 298
        Me.lblLineStyle.Text = "Style"
        '
        'cmbLineWidth
        '
        Me.cmbLineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineWidth.FormattingEnabled = True
        Me.cmbLineWidth.Location = New System.Drawing.Point(82, 48)
        Me.cmbLineWidth.Name = "cmbLineWidth"
        Me.cmbLineWidth.Size = New System.Drawing.Size(50, 21)
        Me.cmbLineWidth.TabIndex = 297
        '
        'lblLineWidth
        '
        Me.lblLineWidth.AutoSize = True
        Me.lblLineWidth.Location = New System.Drawing.Point(6, 51)
        Me.lblLineWidth.Name = "lblLineWidth"
        Me.lblLineWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblLineWidth.TabIndex = 296
        Me.lblLineWidth.Text = "Width"
        '
        'btnLineColor
        '
        Me.btnLineColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLineColor.Location = New System.Drawing.Point(82, 168)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(20, 20)
        Me.btnLineColor.TabIndex = 295
        Me.btnLineColor.UseVisualStyleBackColor = True
        '
        'lblLineColor
        '
        Me.lblLineColor.AutoSize = True
        Me.lblLineColor.BackColor = System.Drawing.Color.White
        Me.lblLineColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLineColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLineColor.Location = New System.Drawing.Point(6, 172)
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLineColor.Size = New System.Drawing.Size(31, 13)
        Me.lblLineColor.TabIndex = 294
        Me.lblLineColor.Text = "Color"
        '
        'grpLabels
        '
        Me.grpLabels.Controls.Add(Me.cmbCardinalSize)
        Me.grpLabels.Controls.Add(Me.chkCardinalBold)
        Me.grpLabels.Controls.Add(Me.lblCardinalSize)
        Me.grpLabels.Controls.Add(Me.btnCardinalColor)
        Me.grpLabels.Controls.Add(Me.lblCardinalColor)
        Me.grpLabels.Location = New System.Drawing.Point(406, 58)
        Me.grpLabels.Name = "grpLabels"
        Me.grpLabels.Size = New System.Drawing.Size(140, 106)
        Me.grpLabels.TabIndex = 297
        Me.grpLabels.TabStop = False
        Me.grpLabels.Text = "Labels"
        '
        'cmbCardinalSize
        '
        Me.cmbCardinalSize.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCardinalSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCardinalSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardinalSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCardinalSize.Location = New System.Drawing.Point(91, 20)
        Me.cmbCardinalSize.Name = "cmbCardinalSize"
        Me.cmbCardinalSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCardinalSize.Size = New System.Drawing.Size(41, 21)
        Me.cmbCardinalSize.TabIndex = 294
        '
        'chkCardinalBold
        '
        Me.chkCardinalBold.BackColor = System.Drawing.Color.White
        Me.chkCardinalBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCardinalBold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCardinalBold.Location = New System.Drawing.Point(14, 80)
        Me.chkCardinalBold.Name = "chkCardinalBold"
        Me.chkCardinalBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCardinalBold.Size = New System.Drawing.Size(48, 17)
        Me.chkCardinalBold.TabIndex = 296
        Me.chkCardinalBold.Text = "Bold"
        Me.chkCardinalBold.UseVisualStyleBackColor = False
        '
        'lblCardinalSize
        '
        Me.lblCardinalSize.AutoSize = True
        Me.lblCardinalSize.Location = New System.Drawing.Point(11, 25)
        Me.lblCardinalSize.Name = "lblCardinalSize"
        Me.lblCardinalSize.Size = New System.Drawing.Size(27, 13)
        Me.lblCardinalSize.TabIndex = 295
        Me.lblCardinalSize.Text = "Size"
        '
        'btnCardinalColor
        '
        Me.btnCardinalColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCardinalColor.Location = New System.Drawing.Point(91, 50)
        Me.btnCardinalColor.Name = "btnCardinalColor"
        Me.btnCardinalColor.Size = New System.Drawing.Size(20, 20)
        Me.btnCardinalColor.TabIndex = 293
        Me.btnCardinalColor.UseVisualStyleBackColor = True
        '
        'lblCardinalColor
        '
        Me.lblCardinalColor.AutoSize = True
        Me.lblCardinalColor.BackColor = System.Drawing.Color.White
        Me.lblCardinalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCardinalColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCardinalColor.Location = New System.Drawing.Point(11, 54)
        Me.lblCardinalColor.Name = "lblCardinalColor"
        Me.lblCardinalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCardinalColor.Size = New System.Drawing.Size(31, 13)
        Me.lblCardinalColor.TabIndex = 292
        Me.lblCardinalColor.Text = "Color"
        '
        'lbl315
        '
        Me.lbl315.AutoSize = True
        Me.lbl315.BackColor = System.Drawing.Color.White
        Me.lbl315.Location = New System.Drawing.Point(119, 104)
        Me.lbl315.Name = "lbl315"
        Me.lbl315.Size = New System.Drawing.Size(25, 13)
        Me.lbl315.TabIndex = 126
        Me.lbl315.Text = "315"
        '
        'lbl225
        '
        Me.lbl225.AutoSize = True
        Me.lbl225.BackColor = System.Drawing.Color.White
        Me.lbl225.Location = New System.Drawing.Point(119, 289)
        Me.lbl225.Name = "lbl225"
        Me.lbl225.Size = New System.Drawing.Size(25, 13)
        Me.lbl225.TabIndex = 125
        Me.lbl225.Text = "225"
        '
        'lbl135
        '
        Me.lbl135.AutoSize = True
        Me.lbl135.BackColor = System.Drawing.Color.White
        Me.lbl135.Location = New System.Drawing.Point(265, 289)
        Me.lbl135.Name = "lbl135"
        Me.lbl135.Size = New System.Drawing.Size(25, 13)
        Me.lbl135.TabIndex = 124
        Me.lbl135.Text = "135"
        '
        'lbl45
        '
        Me.lbl45.AutoSize = True
        Me.lbl45.BackColor = System.Drawing.Color.White
        Me.lbl45.Location = New System.Drawing.Point(271, 104)
        Me.lbl45.Name = "lbl45"
        Me.lbl45.Size = New System.Drawing.Size(19, 13)
        Me.lbl45.TabIndex = 123
        Me.lbl45.Text = "45"
        '
        'lbl270
        '
        Me.lbl270.AutoSize = True
        Me.lbl270.BackColor = System.Drawing.Color.White
        Me.lbl270.Location = New System.Drawing.Point(84, 205)
        Me.lbl270.Name = "lbl270"
        Me.lbl270.Size = New System.Drawing.Size(25, 13)
        Me.lbl270.TabIndex = 122
        Me.lbl270.Text = "270"
        '
        'lbl90
        '
        Me.lbl90.AutoSize = True
        Me.lbl90.BackColor = System.Drawing.Color.White
        Me.lbl90.Location = New System.Drawing.Point(307, 205)
        Me.lbl90.Name = "lbl90"
        Me.lbl90.Size = New System.Drawing.Size(19, 13)
        Me.lbl90.TabIndex = 121
        Me.lbl90.Text = "90"
        '
        'lbl180
        '
        Me.lbl180.AutoSize = True
        Me.lbl180.BackColor = System.Drawing.Color.White
        Me.lbl180.Location = New System.Drawing.Point(191, 341)
        Me.lbl180.Name = "lbl180"
        Me.lbl180.Size = New System.Drawing.Size(25, 13)
        Me.lbl180.TabIndex = 120
        Me.lbl180.Text = "180"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.BackColor = System.Drawing.Color.White
        Me.lbl0.Location = New System.Drawing.Point(196, 70)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(13, 13)
        Me.lbl0.TabIndex = 119
        Me.lbl0.Text = "0"
        '
        'txtCardinal_7
        '
        Me.txtCardinal_7.Location = New System.Drawing.Point(63, 101)
        Me.txtCardinal_7.Name = "txtCardinal_7"
        Me.txtCardinal_7.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_7.TabIndex = 118
        '
        'txtCardinal_6
        '
        Me.txtCardinal_6.Location = New System.Drawing.Point(28, 202)
        Me.txtCardinal_6.Name = "txtCardinal_6"
        Me.txtCardinal_6.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_6.TabIndex = 117
        '
        'txtCardinal_5
        '
        Me.txtCardinal_5.Location = New System.Drawing.Point(63, 286)
        Me.txtCardinal_5.Name = "txtCardinal_5"
        Me.txtCardinal_5.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_5.TabIndex = 115
        '
        'txtCardinal_4
        '
        Me.txtCardinal_4.Location = New System.Drawing.Point(179, 357)
        Me.txtCardinal_4.Name = "txtCardinal_4"
        Me.txtCardinal_4.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_4.TabIndex = 114
        '
        'txtCardinal_3
        '
        Me.txtCardinal_3.Location = New System.Drawing.Point(296, 286)
        Me.txtCardinal_3.Name = "txtCardinal_3"
        Me.txtCardinal_3.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_3.TabIndex = 112
        '
        'txtCardinal_2
        '
        Me.txtCardinal_2.Location = New System.Drawing.Point(338, 202)
        Me.txtCardinal_2.Name = "txtCardinal_2"
        Me.txtCardinal_2.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_2.TabIndex = 111
        '
        'txtCardinal_1
        '
        Me.txtCardinal_1.Location = New System.Drawing.Point(296, 101)
        Me.txtCardinal_1.Name = "txtCardinal_1"
        Me.txtCardinal_1.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_1.TabIndex = 110
        '
        'txtCardinal_0
        '
        Me.txtCardinal_0.Location = New System.Drawing.Point(179, 47)
        Me.txtCardinal_0.Name = "txtCardinal_0"
        Me.txtCardinal_0.Size = New System.Drawing.Size(50, 20)
        Me.txtCardinal_0.TabIndex = 109
        '
        'chkDrawCardinal
        '
        Me.chkDrawCardinal.BackColor = System.Drawing.Color.White
        Me.chkDrawCardinal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDrawCardinal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDrawCardinal.Location = New System.Drawing.Point(8, 24)
        Me.chkDrawCardinal.Name = "chkDrawCardinal"
        Me.chkDrawCardinal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDrawCardinal.Size = New System.Drawing.Size(130, 17)
        Me.chkDrawCardinal.TabIndex = 101
        Me.chkDrawCardinal.Text = "Draw cardinal points"
        Me.chkDrawCardinal.UseVisualStyleBackColor = False
        '
        'picCircle
        '
        Me.picCircle.BackColor = System.Drawing.Color.White
        Me.picCircle.Image = CType(resources.GetObject("picCircle.Image"), System.Drawing.Image)
        Me.picCircle.InitialImage = Nothing
        Me.picCircle.Location = New System.Drawing.Point(45, 58)
        Me.picCircle.Name = "picCircle"
        Me.picCircle.Size = New System.Drawing.Size(316, 309)
        Me.picCircle.TabIndex = 107
        Me.picCircle.TabStop = False
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(762, 408)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 105
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 408)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 106
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frameInnerCircle
        '
        Me.frameInnerCircle.BackColor = System.Drawing.Color.White
        Me.frameInnerCircle.Controls.Add(Me.chkInnerCircle)
        Me.frameInnerCircle.Controls.Add(Me.btnInnerCircleFill)
        Me.frameInnerCircle.Controls.Add(Me.btnInnerCircleBorder)
        Me.frameInnerCircle.Controls.Add(Me.txtInnerRadiusPercent)
        Me.frameInnerCircle.Controls.Add(Me.lblInnerCircleFillColor)
        Me.frameInnerCircle.Controls.Add(Me.lblInnerCircleBorderColor)
        Me.frameInnerCircle.Controls.Add(Me.lblInnerRadius)
        Me.frameInnerCircle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameInnerCircle.Location = New System.Drawing.Point(12, 301)
        Me.frameInnerCircle.Name = "frameInnerCircle"
        Me.frameInnerCircle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameInnerCircle.Size = New System.Drawing.Size(209, 101)
        Me.frameInnerCircle.TabIndex = 153
        Me.frameInnerCircle.TabStop = False
        Me.frameInnerCircle.Text = "Inner circle"
        '
        'chkInnerCircle
        '
        Me.chkInnerCircle.BackColor = System.Drawing.Color.White
        Me.chkInnerCircle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInnerCircle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInnerCircle.Location = New System.Drawing.Point(11, 19)
        Me.chkInnerCircle.Name = "chkInnerCircle"
        Me.chkInnerCircle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInnerCircle.Size = New System.Drawing.Size(81, 17)
        Me.chkInnerCircle.TabIndex = 154
        Me.chkInnerCircle.Text = "Inner circle"
        Me.chkInnerCircle.UseVisualStyleBackColor = False
        '
        'btnInnerCircleFill
        '
        Me.btnInnerCircleFill.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInnerCircleFill.Location = New System.Drawing.Point(176, 67)
        Me.btnInnerCircleFill.Name = "btnInnerCircleFill"
        Me.btnInnerCircleFill.Size = New System.Drawing.Size(20, 20)
        Me.btnInnerCircleFill.TabIndex = 8
        Me.btnInnerCircleFill.UseVisualStyleBackColor = True
        '
        'btnInnerCircleBorder
        '
        Me.btnInnerCircleBorder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInnerCircleBorder.Location = New System.Drawing.Point(78, 67)
        Me.btnInnerCircleBorder.Name = "btnInnerCircleBorder"
        Me.btnInnerCircleBorder.Size = New System.Drawing.Size(20, 20)
        Me.btnInnerCircleBorder.TabIndex = 7
        Me.btnInnerCircleBorder.UseVisualStyleBackColor = True
        '
        'txtInnerRadiusPercent
        '
        Me.txtInnerRadiusPercent.AcceptsReturn = True
        Me.txtInnerRadiusPercent.BackColor = System.Drawing.SystemColors.Window
        Me.txtInnerRadiusPercent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInnerRadiusPercent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInnerRadiusPercent.Location = New System.Drawing.Point(155, 41)
        Me.txtInnerRadiusPercent.MaxLength = 0
        Me.txtInnerRadiusPercent.Name = "txtInnerRadiusPercent"
        Me.txtInnerRadiusPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInnerRadiusPercent.Size = New System.Drawing.Size(41, 20)
        Me.txtInnerRadiusPercent.TabIndex = 6
        '
        'lblInnerCircleFillColor
        '
        Me.lblInnerCircleFillColor.AutoSize = True
        Me.lblInnerCircleFillColor.BackColor = System.Drawing.Color.White
        Me.lblInnerCircleFillColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInnerCircleFillColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInnerCircleFillColor.Location = New System.Drawing.Point(125, 71)
        Me.lblInnerCircleFillColor.Name = "lblInnerCircleFillColor"
        Me.lblInnerCircleFillColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInnerCircleFillColor.Size = New System.Drawing.Size(45, 13)
        Me.lblInnerCircleFillColor.TabIndex = 154
        Me.lblInnerCircleFillColor.Text = "Fill color"
        '
        'lblInnerCircleBorderColor
        '
        Me.lblInnerCircleBorderColor.AutoSize = True
        Me.lblInnerCircleBorderColor.BackColor = System.Drawing.Color.White
        Me.lblInnerCircleBorderColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInnerCircleBorderColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInnerCircleBorderColor.Location = New System.Drawing.Point(8, 71)
        Me.lblInnerCircleBorderColor.Name = "lblInnerCircleBorderColor"
        Me.lblInnerCircleBorderColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInnerCircleBorderColor.Size = New System.Drawing.Size(64, 13)
        Me.lblInnerCircleBorderColor.TabIndex = 151
        Me.lblInnerCircleBorderColor.Text = "Border color"
        '
        'lblInnerRadius
        '
        Me.lblInnerRadius.AutoSize = True
        Me.lblInnerRadius.BackColor = System.Drawing.Color.White
        Me.lblInnerRadius.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInnerRadius.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInnerRadius.Location = New System.Drawing.Point(8, 45)
        Me.lblInnerRadius.Name = "lblInnerRadius"
        Me.lblInnerRadius.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInnerRadius.Size = New System.Drawing.Size(122, 13)
        Me.lblInnerRadius.TabIndex = 150
        Me.lblInnerRadius.Text = "Radius (% of max radius)"
        '
        'lblPercentageSize
        '
        Me.lblPercentageSize.AutoSize = True
        Me.lblPercentageSize.Location = New System.Drawing.Point(79, 123)
        Me.lblPercentageSize.Name = "lblPercentageSize"
        Me.lblPercentageSize.Size = New System.Drawing.Size(27, 13)
        Me.lblPercentageSize.TabIndex = 300
        Me.lblPercentageSize.Text = "Size"
        '
        'cmbPercentageSize
        '
        Me.cmbPercentageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPercentageSize.FormattingEnabled = True
        Me.cmbPercentageSize.Location = New System.Drawing.Point(120, 120)
        Me.cmbPercentageSize.Name = "cmbPercentageSize"
        Me.cmbPercentageSize.Size = New System.Drawing.Size(50, 21)
        Me.cmbPercentageSize.TabIndex = 301
        '
        'frmCircles
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(799, 443)
        Me.Controls.Add(Me.frameInnerCircle)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.frameCardinal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCircles"
        Me.Text = "Circles"
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.frameCardinal.ResumeLayout(False)
        Me.frameCardinal.PerformLayout()
        Me.grpLines.ResumeLayout(False)
        Me.grpLines.PerformLayout()
        Me.grpLabels.ResumeLayout(False)
        Me.grpLabels.PerformLayout()
        CType(Me.picCircle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frameInnerCircle.ResumeLayout(False)
        Me.frameInnerCircle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents txtPercentage As System.Windows.Forms.TextBox
    Public WithEvents optFixedStep As System.Windows.Forms.RadioButton
    Public WithEvents optFixedNumber As System.Windows.Forms.RadioButton
    Public WithEvents chkCerchiPercentuali As System.Windows.Forms.CheckBox
    Public WithEvents cmbNumeroCP As System.Windows.Forms.ComboBox
    Public WithEvents txtAngoloCP As System.Windows.Forms.TextBox
    Public WithEvents lblAngoloCP As System.Windows.Forms.Label
    Public WithEvents lblCirclesColor As System.Windows.Forms.Label
    Public WithEvents frameCardinal As System.Windows.Forms.GroupBox
    Public WithEvents chkDrawCardinal As System.Windows.Forms.CheckBox
    Friend WithEvents picCircle As System.Windows.Forms.PictureBox
    Friend WithEvents txtCardinal_5 As System.Windows.Forms.TextBox
    Friend WithEvents txtCardinal_4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCardinal_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCardinal_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCardinal_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCardinal_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtCardinal_7 As System.Windows.Forms.TextBox
    Friend WithEvents txtCardinal_6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl270 As System.Windows.Forms.Label
    Friend WithEvents lbl90 As System.Windows.Forms.Label
    Friend WithEvents lbl180 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl315 As System.Windows.Forms.Label
    Friend WithEvents lbl225 As System.Windows.Forms.Label
    Friend WithEvents lbl135 As System.Windows.Forms.Label
    Friend WithEvents lbl45 As System.Windows.Forms.Label
    Public WithEvents chkDrawAbove As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCirclesColor As System.Windows.Forms.Button
    Friend WithEvents cmbWidth As System.Windows.Forms.ComboBox
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents lblSpaceLength As System.Windows.Forms.Label
    Friend WithEvents cmbSpaceLength As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDashLength As System.Windows.Forms.ComboBox
    Friend WithEvents lblDashLength As System.Windows.Forms.Label
    Friend WithEvents cmbStyle As System.Windows.Forms.ComboBox
    Public WithEvents frameInnerCircle As System.Windows.Forms.GroupBox
    Friend WithEvents btnInnerCircleFill As System.Windows.Forms.Button
    Friend WithEvents btnInnerCircleBorder As System.Windows.Forms.Button
    Public WithEvents txtInnerRadiusPercent As System.Windows.Forms.TextBox
    Public WithEvents lblInnerCircleFillColor As System.Windows.Forms.Label
    Public WithEvents lblInnerCircleBorderColor As System.Windows.Forms.Label
    Public WithEvents lblInnerRadius As System.Windows.Forms.Label
    Public WithEvents chkInnerCircle As System.Windows.Forms.CheckBox
    Friend WithEvents btnCardinalColor As System.Windows.Forms.Button
    Public WithEvents lblCardinalColor As System.Windows.Forms.Label
    Friend WithEvents lblCardinalSize As System.Windows.Forms.Label
    Public WithEvents cmbCardinalSize As System.Windows.Forms.ComboBox
    Public WithEvents chkCardinalBold As System.Windows.Forms.CheckBox
    Friend WithEvents grpLines As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLineStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblLineStyle As System.Windows.Forms.Label
    Friend WithEvents cmbLineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents lblLineWidth As System.Windows.Forms.Label
    Friend WithEvents btnLineColor As System.Windows.Forms.Button
    Public WithEvents lblLineColor As System.Windows.Forms.Label
    Friend WithEvents grpLabels As System.Windows.Forms.GroupBox
    Friend WithEvents lblLineSpaceLength As System.Windows.Forms.Label
    Friend WithEvents cmbLineSpaceLength As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLineDashLength As System.Windows.Forms.ComboBox
    Friend WithEvents lblLineDashLength As System.Windows.Forms.Label
    Public WithEvents chkDrawLines As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPercentageSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblPercentageSize As System.Windows.Forms.Label
End Class
