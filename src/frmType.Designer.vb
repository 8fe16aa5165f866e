<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmType
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents btnOk As System.Windows.Forms.Button
	Friend WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents frameWindrose As System.Windows.Forms.GroupBox
    Public WithEvents frameMinMaxMean As System.Windows.Forms.GroupBox
    Public WithEvents txtLegendMean As System.Windows.Forms.TextBox
    Public WithEvents txtLegendMax As System.Windows.Forms.TextBox
    Public WithEvents txtLegendMin As System.Windows.Forms.TextBox
    Public WithEvents chkMean As System.Windows.Forms.CheckBox
    Public WithEvents chkMaximum As System.Windows.Forms.CheckBox
    Public WithEvents chkMinimum As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPlotType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDirections As System.Windows.Forms.ComboBox
    Friend WithEvents lblDirections As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents chkWindRoseWithoutSpaces As System.Windows.Forms.CheckBox
    Friend WithEvents lblCaptions As System.Windows.Forms.Label
    Friend WithEvents grpTernaryPlot As System.Windows.Forms.GroupBox
    Public WithEvents lblScale As System.Windows.Forms.Label
    Public WithEvents txtScale As System.Windows.Forms.TextBox
    Friend WithEvents chKFixedSize As System.Windows.Forms.CheckBox
    Friend WithEvents chkFillPoint As System.Windows.Forms.CheckBox
    Public WithEvents scrSize As System.Windows.Forms.HScrollBar
    Public WithEvents lblSize As System.Windows.Forms.Label
    Public WithEvents lblMax As System.Windows.Forms.Label
    Public WithEvents lblMin As System.Windows.Forms.Label
    Public WithEvents lblPointSize As System.Windows.Forms.Label
    Friend WithEvents grpPercentile As System.Windows.Forms.GroupBox
    Friend WithEvents lblPercentileValue As System.Windows.Forms.Label
    Public WithEvents txtPercentileValue As System.Windows.Forms.TextBox
    Friend WithEvents lblPercentileCaption As System.Windows.Forms.Label
    Public WithEvents txtLegendPercentile As System.Windows.Forms.TextBox
    Public WithEvents chkPercentile As System.Windows.Forms.CheckBox
#End Region
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmType))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.frameWindrose = New System.Windows.Forms.GroupBox()
        Me.chkWindRoseWithoutSpaces = New System.Windows.Forms.CheckBox()
        Me.cmbDirections = New System.Windows.Forms.ComboBox()
        Me.lblDirections = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cmbPlotType = New System.Windows.Forms.ComboBox()
        Me.frameMinMaxMean = New System.Windows.Forms.GroupBox()
        Me.lblCaptions = New System.Windows.Forms.Label()
        Me.txtLegendMean = New System.Windows.Forms.TextBox()
        Me.txtLegendMax = New System.Windows.Forms.TextBox()
        Me.txtLegendMin = New System.Windows.Forms.TextBox()
        Me.chkMean = New System.Windows.Forms.CheckBox()
        Me.chkMaximum = New System.Windows.Forms.CheckBox()
        Me.chkMinimum = New System.Windows.Forms.CheckBox()
        Me.grpTernaryPlot = New System.Windows.Forms.GroupBox()
        Me.lblPointSize = New System.Windows.Forms.Label()
        Me.lblScale = New System.Windows.Forms.Label()
        Me.txtScale = New System.Windows.Forms.TextBox()
        Me.chKFixedSize = New System.Windows.Forms.CheckBox()
        Me.chkFillPoint = New System.Windows.Forms.CheckBox()
        Me.scrSize = New System.Windows.Forms.HScrollBar()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.grpPercentile = New System.Windows.Forms.GroupBox()
        Me.lblPercentileCaption = New System.Windows.Forms.Label()
        Me.txtLegendPercentile = New System.Windows.Forms.TextBox()
        Me.chkPercentile = New System.Windows.Forms.CheckBox()
        Me.txtPercentileValue = New System.Windows.Forms.TextBox()
        Me.lblPercentileValue = New System.Windows.Forms.Label()
        Me.frameWindrose.SuspendLayout()
        Me.frameMinMaxMean.SuspendLayout()
        Me.grpTernaryPlot.SuspendLayout()
        Me.grpPercentile.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(297, 467)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 0
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 467)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 1
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frameWindrose
        '
        Me.frameWindrose.BackColor = System.Drawing.Color.White
        Me.frameWindrose.Controls.Add(Me.chkWindRoseWithoutSpaces)
        Me.frameWindrose.Controls.Add(Me.cmbDirections)
        Me.frameWindrose.Controls.Add(Me.lblDirections)
        Me.frameWindrose.Controls.Add(Me.lblType)
        Me.frameWindrose.Controls.Add(Me.cmbPlotType)
        Me.frameWindrose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameWindrose.Location = New System.Drawing.Point(12, 12)
        Me.frameWindrose.Name = "frameWindrose"
        Me.frameWindrose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameWindrose.Size = New System.Drawing.Size(310, 113)
        Me.frameWindrose.TabIndex = 123
        Me.frameWindrose.TabStop = False
        Me.frameWindrose.Text = "Plot"
        '
        'chkWindRoseWithoutSpaces
        '
        Me.chkWindRoseWithoutSpaces.AutoSize = True
        Me.chkWindRoseWithoutSpaces.Location = New System.Drawing.Point(11, 84)
        Me.chkWindRoseWithoutSpaces.Name = "chkWindRoseWithoutSpaces"
        Me.chkWindRoseWithoutSpaces.Size = New System.Drawing.Size(148, 17)
        Me.chkWindRoseWithoutSpaces.TabIndex = 132
        Me.chkWindRoseWithoutSpaces.Text = "Wind rose without spaces"
        Me.chkWindRoseWithoutSpaces.UseVisualStyleBackColor = True
        '
        'cmbDirections
        '
        Me.cmbDirections.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirections.FormattingEnabled = True
        Me.cmbDirections.Location = New System.Drawing.Point(87, 49)
        Me.cmbDirections.Name = "cmbDirections"
        Me.cmbDirections.Size = New System.Drawing.Size(58, 21)
        Me.cmbDirections.TabIndex = 131
        '
        'lblDirections
        '
        Me.lblDirections.AutoSize = True
        Me.lblDirections.Location = New System.Drawing.Point(8, 52)
        Me.lblDirections.Name = "lblDirections"
        Me.lblDirections.Size = New System.Drawing.Size(54, 13)
        Me.lblDirections.TabIndex = 130
        Me.lblDirections.Text = "Directions"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(8, 22)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(31, 13)
        Me.lblType.TabIndex = 129
        Me.lblType.Text = "Type"
        '
        'cmbPlotType
        '
        Me.cmbPlotType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlotType.FormattingEnabled = True
        Me.cmbPlotType.Location = New System.Drawing.Point(87, 19)
        Me.cmbPlotType.Name = "cmbPlotType"
        Me.cmbPlotType.Size = New System.Drawing.Size(160, 21)
        Me.cmbPlotType.TabIndex = 128
        '
        'frameMinMaxMean
        '
        Me.frameMinMaxMean.BackColor = System.Drawing.Color.White
        Me.frameMinMaxMean.Controls.Add(Me.lblCaptions)
        Me.frameMinMaxMean.Controls.Add(Me.txtLegendMean)
        Me.frameMinMaxMean.Controls.Add(Me.txtLegendMax)
        Me.frameMinMaxMean.Controls.Add(Me.txtLegendMin)
        Me.frameMinMaxMean.Controls.Add(Me.chkMean)
        Me.frameMinMaxMean.Controls.Add(Me.chkMaximum)
        Me.frameMinMaxMean.Controls.Add(Me.chkMinimum)
        Me.frameMinMaxMean.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameMinMaxMean.Location = New System.Drawing.Point(12, 258)
        Me.frameMinMaxMean.Name = "frameMinMaxMean"
        Me.frameMinMaxMean.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameMinMaxMean.Size = New System.Drawing.Size(310, 121)
        Me.frameMinMaxMean.TabIndex = 124
        Me.frameMinMaxMean.TabStop = False
        Me.frameMinMaxMean.Text = "Min Max Mean"
        '
        'lblCaptions
        '
        Me.lblCaptions.AutoSize = True
        Me.lblCaptions.Location = New System.Drawing.Point(141, 18)
        Me.lblCaptions.Name = "lblCaptions"
        Me.lblCaptions.Size = New System.Drawing.Size(48, 13)
        Me.lblCaptions.TabIndex = 130
        Me.lblCaptions.Text = "Captions"
        '
        'txtLegendMean
        '
        Me.txtLegendMean.AcceptsReturn = True
        Me.txtLegendMean.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendMean.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLegendMean.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLegendMean.Location = New System.Drawing.Point(105, 90)
        Me.txtLegendMean.MaxLength = 0
        Me.txtLegendMean.Name = "txtLegendMean"
        Me.txtLegendMean.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLegendMean.Size = New System.Drawing.Size(120, 20)
        Me.txtLegendMean.TabIndex = 129
        '
        'txtLegendMax
        '
        Me.txtLegendMax.AcceptsReturn = True
        Me.txtLegendMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLegendMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLegendMax.Location = New System.Drawing.Point(105, 64)
        Me.txtLegendMax.MaxLength = 0
        Me.txtLegendMax.Name = "txtLegendMax"
        Me.txtLegendMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLegendMax.Size = New System.Drawing.Size(120, 20)
        Me.txtLegendMax.TabIndex = 128
        '
        'txtLegendMin
        '
        Me.txtLegendMin.AcceptsReturn = True
        Me.txtLegendMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLegendMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLegendMin.Location = New System.Drawing.Point(105, 38)
        Me.txtLegendMin.MaxLength = 0
        Me.txtLegendMin.Name = "txtLegendMin"
        Me.txtLegendMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLegendMin.Size = New System.Drawing.Size(120, 20)
        Me.txtLegendMin.TabIndex = 127
        '
        'chkMean
        '
        Me.chkMean.BackColor = System.Drawing.Color.Transparent
        Me.chkMean.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMean.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMean.Location = New System.Drawing.Point(8, 92)
        Me.chkMean.Name = "chkMean"
        Me.chkMean.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMean.Size = New System.Drawing.Size(64, 16)
        Me.chkMean.TabIndex = 123
        Me.chkMean.Text = "Mean"
        Me.chkMean.UseVisualStyleBackColor = False
        '
        'chkMaximum
        '
        Me.chkMaximum.BackColor = System.Drawing.Color.Transparent
        Me.chkMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMaximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMaximum.Location = New System.Drawing.Point(8, 66)
        Me.chkMaximum.Name = "chkMaximum"
        Me.chkMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMaximum.Size = New System.Drawing.Size(75, 17)
        Me.chkMaximum.TabIndex = 122
        Me.chkMaximum.Text = "Maximum"
        Me.chkMaximum.UseVisualStyleBackColor = False
        '
        'chkMinimum
        '
        Me.chkMinimum.BackColor = System.Drawing.Color.Transparent
        Me.chkMinimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMinimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMinimum.Location = New System.Drawing.Point(8, 40)
        Me.chkMinimum.Name = "chkMinimum"
        Me.chkMinimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMinimum.Size = New System.Drawing.Size(76, 16)
        Me.chkMinimum.TabIndex = 121
        Me.chkMinimum.Text = "Minimum"
        Me.chkMinimum.UseVisualStyleBackColor = False
        '
        'grpTernaryPlot
        '
        Me.grpTernaryPlot.Controls.Add(Me.lblPointSize)
        Me.grpTernaryPlot.Controls.Add(Me.lblScale)
        Me.grpTernaryPlot.Controls.Add(Me.txtScale)
        Me.grpTernaryPlot.Controls.Add(Me.chKFixedSize)
        Me.grpTernaryPlot.Controls.Add(Me.chkFillPoint)
        Me.grpTernaryPlot.Controls.Add(Me.scrSize)
        Me.grpTernaryPlot.Controls.Add(Me.lblSize)
        Me.grpTernaryPlot.Controls.Add(Me.lblMax)
        Me.grpTernaryPlot.Controls.Add(Me.lblMin)
        Me.grpTernaryPlot.Location = New System.Drawing.Point(12, 131)
        Me.grpTernaryPlot.Name = "grpTernaryPlot"
        Me.grpTernaryPlot.Size = New System.Drawing.Size(310, 121)
        Me.grpTernaryPlot.TabIndex = 135
        Me.grpTernaryPlot.TabStop = False
        Me.grpTernaryPlot.Text = "Ternary plot"
        '
        'lblPointSize
        '
        Me.lblPointSize.AutoSize = True
        Me.lblPointSize.BackColor = System.Drawing.Color.Transparent
        Me.lblPointSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPointSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPointSize.Location = New System.Drawing.Point(165, 89)
        Me.lblPointSize.Name = "lblPointSize"
        Me.lblPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPointSize.Size = New System.Drawing.Size(13, 13)
        Me.lblPointSize.TabIndex = 138
        Me.lblPointSize.Text = "0"
        '
        'lblScale
        '
        Me.lblScale.AutoSize = True
        Me.lblScale.BackColor = System.Drawing.Color.Transparent
        Me.lblScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.Location = New System.Drawing.Point(102, 46)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScale.Size = New System.Drawing.Size(96, 13)
        Me.lblScale.TabIndex = 137
        Me.lblScale.Text = "Scale (pixels/units)"
        '
        'txtScale
        '
        Me.txtScale.AcceptsReturn = True
        Me.txtScale.BackColor = System.Drawing.SystemColors.Window
        Me.txtScale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScale.Location = New System.Drawing.Point(204, 43)
        Me.txtScale.MaxLength = 0
        Me.txtScale.Name = "txtScale"
        Me.txtScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScale.Size = New System.Drawing.Size(50, 20)
        Me.txtScale.TabIndex = 136
        '
        'chKFixedSize
        '
        Me.chKFixedSize.AutoSize = True
        Me.chKFixedSize.Location = New System.Drawing.Point(11, 45)
        Me.chKFixedSize.Name = "chKFixedSize"
        Me.chKFixedSize.Size = New System.Drawing.Size(72, 17)
        Me.chKFixedSize.TabIndex = 135
        Me.chKFixedSize.Text = "Fixed size"
        Me.chKFixedSize.UseVisualStyleBackColor = True
        '
        'chkFillPoint
        '
        Me.chkFillPoint.AutoSize = True
        Me.chkFillPoint.Location = New System.Drawing.Point(11, 22)
        Me.chkFillPoint.Name = "chkFillPoint"
        Me.chkFillPoint.Size = New System.Drawing.Size(64, 17)
        Me.chkFillPoint.TabIndex = 134
        Me.chkFillPoint.Text = "Fill point"
        Me.chkFillPoint.UseVisualStyleBackColor = True
        '
        'scrSize
        '
        Me.scrSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.scrSize.LargeChange = 1
        Me.scrSize.Location = New System.Drawing.Point(94, 74)
        Me.scrSize.Minimum = 1
        Me.scrSize.Name = "scrSize"
        Me.scrSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scrSize.Size = New System.Drawing.Size(160, 13)
        Me.scrSize.TabIndex = 95
        Me.scrSize.TabStop = True
        Me.scrSize.Value = 1
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSize.Location = New System.Drawing.Point(8, 74)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(52, 13)
        Me.lblSize.TabIndex = 98
        Me.lblSize.Text = "Point size"
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.BackColor = System.Drawing.Color.Transparent
        Me.lblMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMax.Location = New System.Drawing.Point(227, 87)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMax.Size = New System.Drawing.Size(27, 13)
        Me.lblMax.TabIndex = 97
        Me.lblMax.Text = "Max"
        '
        'lblMin
        '
        Me.lblMin.AutoSize = True
        Me.lblMin.BackColor = System.Drawing.Color.Transparent
        Me.lblMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMin.Location = New System.Drawing.Point(91, 87)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMin.Size = New System.Drawing.Size(24, 13)
        Me.lblMin.TabIndex = 96
        Me.lblMin.Text = "Min"
        '
        'grpPercentile
        '
        Me.grpPercentile.Controls.Add(Me.lblPercentileValue)
        Me.grpPercentile.Controls.Add(Me.txtPercentileValue)
        Me.grpPercentile.Controls.Add(Me.lblPercentileCaption)
        Me.grpPercentile.Controls.Add(Me.txtLegendPercentile)
        Me.grpPercentile.Controls.Add(Me.chkPercentile)
        Me.grpPercentile.Location = New System.Drawing.Point(12, 385)
        Me.grpPercentile.Name = "grpPercentile"
        Me.grpPercentile.Size = New System.Drawing.Size(310, 76)
        Me.grpPercentile.TabIndex = 136
        Me.grpPercentile.TabStop = False
        Me.grpPercentile.Text = "Percentile"
        '
        'lblPercentileCaption
        '
        Me.lblPercentileCaption.AutoSize = True
        Me.lblPercentileCaption.Location = New System.Drawing.Point(141, 16)
        Me.lblPercentileCaption.Name = "lblPercentileCaption"
        Me.lblPercentileCaption.Size = New System.Drawing.Size(43, 13)
        Me.lblPercentileCaption.TabIndex = 133
        Me.lblPercentileCaption.Text = "Caption"
        '
        'txtLegendPercentile
        '
        Me.txtLegendPercentile.AcceptsReturn = True
        Me.txtLegendPercentile.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendPercentile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLegendPercentile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLegendPercentile.Location = New System.Drawing.Point(105, 36)
        Me.txtLegendPercentile.MaxLength = 0
        Me.txtLegendPercentile.Name = "txtLegendPercentile"
        Me.txtLegendPercentile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLegendPercentile.Size = New System.Drawing.Size(120, 20)
        Me.txtLegendPercentile.TabIndex = 132
        '
        'chkPercentile
        '
        Me.chkPercentile.BackColor = System.Drawing.Color.Transparent
        Me.chkPercentile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPercentile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPercentile.Location = New System.Drawing.Point(8, 38)
        Me.chkPercentile.Name = "chkPercentile"
        Me.chkPercentile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPercentile.Size = New System.Drawing.Size(76, 16)
        Me.chkPercentile.TabIndex = 131
        Me.chkPercentile.Text = "Percentile"
        Me.chkPercentile.UseVisualStyleBackColor = False
        '
        'txtPercentileValue
        '
        Me.txtPercentileValue.AcceptsReturn = True
        Me.txtPercentileValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtPercentileValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPercentileValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPercentileValue.Location = New System.Drawing.Point(244, 34)
        Me.txtPercentileValue.MaxLength = 0
        Me.txtPercentileValue.Name = "txtPercentileValue"
        Me.txtPercentileValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPercentileValue.Size = New System.Drawing.Size(44, 20)
        Me.txtPercentileValue.TabIndex = 134
        '
        'lblPercentileValue
        '
        Me.lblPercentileValue.AutoSize = True
        Me.lblPercentileValue.Location = New System.Drawing.Point(247, 16)
        Me.lblPercentileValue.Name = "lblPercentileValue"
        Me.lblPercentileValue.Size = New System.Drawing.Size(34, 13)
        Me.lblPercentileValue.TabIndex = 137
        Me.lblPercentileValue.Text = "Value"
        '
        'frmType
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(334, 504)
        Me.Controls.Add(Me.grpPercentile)
        Me.Controls.Add(Me.grpTernaryPlot)
        Me.Controls.Add(Me.frameWindrose)
        Me.Controls.Add(Me.frameMinMaxMean)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmType"
        Me.Text = "Type"
        Me.frameWindrose.ResumeLayout(False)
        Me.frameWindrose.PerformLayout()
        Me.frameMinMaxMean.ResumeLayout(False)
        Me.frameMinMaxMean.PerformLayout()
        Me.grpTernaryPlot.ResumeLayout(False)
        Me.grpTernaryPlot.PerformLayout()
        Me.grpPercentile.ResumeLayout(False)
        Me.grpPercentile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
