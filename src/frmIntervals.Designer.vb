<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIntervals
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIntervals))
        Me.grpCommands = New System.Windows.Forms.GroupBox()
        Me.chkAutomaticCaption = New System.Windows.Forms.CheckBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.lblG_GE = New System.Windows.Forms.Label()
        Me.btnG_GE = New System.Windows.Forms.Button()
        Me.btnSaveLevels = New System.Windows.Forms.Button()
        Me.btnLoadLevels = New System.Windows.Forms.Button()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.lblFillColor = New System.Windows.Forms.Label()
        Me.lblFinalLevel = New System.Windows.Forms.Label()
        Me.btnFillColor = New System.Windows.Forms.Button()
        Me.txtCaption = New System.Windows.Forms.TextBox()
        Me.txtFinalValue = New System.Windows.Forms.TextBox()
        Me.txtInitialValue = New System.Windows.Forms.TextBox()
        Me.lblInitialLevel = New System.Windows.Forms.Label()
        Me.lstViewLevels = New System.Windows.Forms.ListView()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grpPlotBackground = New System.Windows.Forms.GroupBox()
        Me.lblBackgroundColor = New System.Windows.Forms.Label()
        Me.btnBackgroundColor = New System.Windows.Forms.Button()
        Me.grpOutline = New System.Windows.Forms.GroupBox()
        Me.cmbOutlineWidth = New System.Windows.Forms.ComboBox()
        Me.lblOutlineWidth = New System.Windows.Forms.Label()
        Me.btnOutlineColor = New System.Windows.Forms.Button()
        Me.lblOutlineColor = New System.Windows.Forms.Label()
        Me.chkOutline = New System.Windows.Forms.CheckBox()
        Me.grpMinMaxAvg = New System.Windows.Forms.GroupBox()
        Me.btnMaxColor = New System.Windows.Forms.Button()
        Me.btnMeanColor = New System.Windows.Forms.Button()
        Me.btnMinColor = New System.Windows.Forms.Button()
        Me.lblMaximum = New System.Windows.Forms.Label()
        Me.lblMean = New System.Windows.Forms.Label()
        Me.lblMinimum = New System.Windows.Forms.Label()
        Me.btnPctColor = New System.Windows.Forms.Button()
        Me.lblPercentile = New System.Windows.Forms.Label()
        Me.grpCommands.SuspendLayout()
        Me.grpPlotBackground.SuspendLayout()
        Me.grpOutline.SuspendLayout()
        Me.grpMinMaxAvg.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCommands
        '
        Me.grpCommands.BackColor = System.Drawing.Color.Transparent
        Me.grpCommands.Controls.Add(Me.chkAutomaticCaption)
        Me.grpCommands.Controls.Add(Me.btnLoad)
        Me.grpCommands.Controls.Add(Me.lblG_GE)
        Me.grpCommands.Controls.Add(Me.btnG_GE)
        Me.grpCommands.Controls.Add(Me.btnSaveLevels)
        Me.grpCommands.Controls.Add(Me.btnLoadLevels)
        Me.grpCommands.Controls.Add(Me.btnRemoveAll)
        Me.grpCommands.Controls.Add(Me.btnRemove)
        Me.grpCommands.Controls.Add(Me.btnAdd)
        Me.grpCommands.Controls.Add(Me.lblCaption)
        Me.grpCommands.Controls.Add(Me.lblFillColor)
        Me.grpCommands.Controls.Add(Me.lblFinalLevel)
        Me.grpCommands.Controls.Add(Me.btnFillColor)
        Me.grpCommands.Controls.Add(Me.txtCaption)
        Me.grpCommands.Controls.Add(Me.txtFinalValue)
        Me.grpCommands.Controls.Add(Me.txtInitialValue)
        Me.grpCommands.Controls.Add(Me.lblInitialLevel)
        Me.grpCommands.Location = New System.Drawing.Point(12, 12)
        Me.grpCommands.Name = "grpCommands"
        Me.grpCommands.Size = New System.Drawing.Size(495, 67)
        Me.grpCommands.TabIndex = 72
        Me.grpCommands.TabStop = False
        '
        'chkAutomaticCaption
        '
        Me.chkAutomaticCaption.AutoSize = True
        Me.chkAutomaticCaption.Location = New System.Drawing.Point(290, 22)
        Me.chkAutomaticCaption.Name = "chkAutomaticCaption"
        Me.chkAutomaticCaption.Size = New System.Drawing.Size(48, 17)
        Me.chkAutomaticCaption.TabIndex = 89
        Me.chkAutomaticCaption.Text = "Auto"
        Me.chkAutomaticCaption.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.BackColor = System.Drawing.Color.White
        Me.btnLoad.Image = CType(resources.GetObject("btnLoad.Image"), System.Drawing.Image)
        Me.btnLoad.Location = New System.Drawing.Point(433, 12)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(25, 25)
        Me.btnLoad.TabIndex = 88
        Me.btnLoad.UseVisualStyleBackColor = False
        '
        'lblG_GE
        '
        Me.lblG_GE.AutoSize = True
        Me.lblG_GE.ForeColor = System.Drawing.Color.Blue
        Me.lblG_GE.Location = New System.Drawing.Point(161, 22)
        Me.lblG_GE.Name = "lblG_GE"
        Me.lblG_GE.Size = New System.Drawing.Size(13, 13)
        Me.lblG_GE.TabIndex = 87
        Me.lblG_GE.Text = "<"
        '
        'btnG_GE
        '
        Me.btnG_GE.ForeColor = System.Drawing.Color.Blue
        Me.btnG_GE.Location = New System.Drawing.Point(66, 17)
        Me.btnG_GE.Name = "btnG_GE"
        Me.btnG_GE.Size = New System.Drawing.Size(29, 20)
        Me.btnG_GE.TabIndex = 86
        Me.btnG_GE.Text = ">="
        Me.btnG_GE.UseVisualStyleBackColor = True
        '
        'btnSaveLevels
        '
        Me.btnSaveLevels.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveLevels.BackColor = System.Drawing.Color.White
        Me.btnSaveLevels.Image = CType(resources.GetObject("btnSaveLevels.Image"), System.Drawing.Image)
        Me.btnSaveLevels.Location = New System.Drawing.Point(464, 12)
        Me.btnSaveLevels.Name = "btnSaveLevels"
        Me.btnSaveLevels.Size = New System.Drawing.Size(25, 25)
        Me.btnSaveLevels.TabIndex = 85
        Me.btnSaveLevels.UseVisualStyleBackColor = False
        '
        'btnLoadLevels
        '
        Me.btnLoadLevels.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadLevels.Location = New System.Drawing.Point(669, 12)
        Me.btnLoadLevels.Name = "btnLoadLevels"
        Me.btnLoadLevels.Size = New System.Drawing.Size(40, 23)
        Me.btnLoadLevels.TabIndex = 84
        Me.btnLoadLevels.Text = "Load"
        Me.btnLoadLevels.UseVisualStyleBackColor = True
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.BackColor = System.Drawing.Color.White
        Me.btnRemoveAll.Image = CType(resources.GetObject("btnRemoveAll.Image"), System.Drawing.Image)
        Me.btnRemoveAll.Location = New System.Drawing.Point(404, 38)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(22, 22)
        Me.btnRemoveAll.TabIndex = 83
        Me.btnRemoveAll.UseVisualStyleBackColor = False
        '
        'btnRemove
        '
        Me.btnRemove.BackColor = System.Drawing.Color.White
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(377, 38)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(22, 22)
        Me.btnRemove.TabIndex = 82
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(350, 38)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(22, 22)
        Me.btnAdd.TabIndex = 81
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.Location = New System.Drawing.Point(241, 22)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(43, 13)
        Me.lblCaption.TabIndex = 80
        Me.lblCaption.Text = "Caption"
        '
        'lblFillColor
        '
        Me.lblFillColor.AutoSize = True
        Me.lblFillColor.Location = New System.Drawing.Point(190, 22)
        Me.lblFillColor.Name = "lblFillColor"
        Me.lblFillColor.Size = New System.Drawing.Size(45, 13)
        Me.lblFillColor.TabIndex = 76
        Me.lblFillColor.Text = "Fill color"
        '
        'lblFinalLevel
        '
        Me.lblFinalLevel.AutoSize = True
        Me.lblFinalLevel.Location = New System.Drawing.Point(97, 22)
        Me.lblFinalLevel.Name = "lblFinalLevel"
        Me.lblFinalLevel.Size = New System.Drawing.Size(54, 13)
        Me.lblFinalLevel.TabIndex = 74
        Me.lblFinalLevel.Text = "Final level"
        '
        'btnFillColor
        '
        Me.btnFillColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFillColor.Location = New System.Drawing.Point(193, 38)
        Me.btnFillColor.Name = "btnFillColor"
        Me.btnFillColor.Size = New System.Drawing.Size(20, 20)
        Me.btnFillColor.TabIndex = 71
        Me.btnFillColor.UseVisualStyleBackColor = True
        '
        'txtCaption
        '
        Me.txtCaption.Location = New System.Drawing.Point(244, 39)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(100, 20)
        Me.txtCaption.TabIndex = 70
        '
        'txtFinalValue
        '
        Me.txtFinalValue.Location = New System.Drawing.Point(100, 38)
        Me.txtFinalValue.Name = "txtFinalValue"
        Me.txtFinalValue.Size = New System.Drawing.Size(80, 20)
        Me.txtFinalValue.TabIndex = 67
        '
        'txtInitialValue
        '
        Me.txtInitialValue.Location = New System.Drawing.Point(14, 38)
        Me.txtInitialValue.Name = "txtInitialValue"
        Me.txtInitialValue.Size = New System.Drawing.Size(80, 20)
        Me.txtInitialValue.TabIndex = 66
        '
        'lblInitialLevel
        '
        Me.lblInitialLevel.AutoSize = True
        Me.lblInitialLevel.Location = New System.Drawing.Point(9, 22)
        Me.lblInitialLevel.Name = "lblInitialLevel"
        Me.lblInitialLevel.Size = New System.Drawing.Size(56, 13)
        Me.lblInitialLevel.TabIndex = 65
        Me.lblInitialLevel.Text = "Initial level"
        '
        'lstViewLevels
        '
        Me.lstViewLevels.AllowColumnReorder = True
        Me.lstViewLevels.FullRowSelect = True
        Me.lstViewLevels.Location = New System.Drawing.Point(12, 85)
        Me.lstViewLevels.Name = "lstViewLevels"
        Me.lstViewLevels.Size = New System.Drawing.Size(495, 190)
        Me.lstViewLevels.TabIndex = 73
        Me.lstViewLevels.UseCompatibleStateImageBehavior = False
        Me.lstViewLevels.View = System.Windows.Forms.View.Details
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(480, 407)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 74
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 407)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 75
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'grpPlotBackground
        '
        Me.grpPlotBackground.Controls.Add(Me.lblBackgroundColor)
        Me.grpPlotBackground.Controls.Add(Me.btnBackgroundColor)
        Me.grpPlotBackground.Location = New System.Drawing.Point(12, 344)
        Me.grpPlotBackground.Name = "grpPlotBackground"
        Me.grpPlotBackground.Size = New System.Drawing.Size(137, 57)
        Me.grpPlotBackground.TabIndex = 76
        Me.grpPlotBackground.TabStop = False
        Me.grpPlotBackground.Text = "Plot background color"
        '
        'lblBackgroundColor
        '
        Me.lblBackgroundColor.AutoSize = True
        Me.lblBackgroundColor.Location = New System.Drawing.Point(9, 28)
        Me.lblBackgroundColor.Name = "lblBackgroundColor"
        Me.lblBackgroundColor.Size = New System.Drawing.Size(91, 13)
        Me.lblBackgroundColor.TabIndex = 77
        Me.lblBackgroundColor.Text = "Background color"
        '
        'btnBackgroundColor
        '
        Me.btnBackgroundColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackgroundColor.Location = New System.Drawing.Point(106, 24)
        Me.btnBackgroundColor.Name = "btnBackgroundColor"
        Me.btnBackgroundColor.Size = New System.Drawing.Size(20, 20)
        Me.btnBackgroundColor.TabIndex = 72
        Me.btnBackgroundColor.UseVisualStyleBackColor = True
        '
        'grpOutline
        '
        Me.grpOutline.Controls.Add(Me.cmbOutlineWidth)
        Me.grpOutline.Controls.Add(Me.lblOutlineWidth)
        Me.grpOutline.Controls.Add(Me.btnOutlineColor)
        Me.grpOutline.Controls.Add(Me.lblOutlineColor)
        Me.grpOutline.Controls.Add(Me.chkOutline)
        Me.grpOutline.Location = New System.Drawing.Point(155, 344)
        Me.grpOutline.Name = "grpOutline"
        Me.grpOutline.Size = New System.Drawing.Size(350, 57)
        Me.grpOutline.TabIndex = 77
        Me.grpOutline.TabStop = False
        Me.grpOutline.Text = "Outline"
        '
        'cmbOutlineWidth
        '
        Me.cmbOutlineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutlineWidth.FormattingEnabled = True
        Me.cmbOutlineWidth.Location = New System.Drawing.Point(210, 23)
        Me.cmbOutlineWidth.Name = "cmbOutlineWidth"
        Me.cmbOutlineWidth.Size = New System.Drawing.Size(59, 21)
        Me.cmbOutlineWidth.TabIndex = 74
        '
        'lblOutlineWidth
        '
        Me.lblOutlineWidth.AutoSize = True
        Me.lblOutlineWidth.Location = New System.Drawing.Point(169, 28)
        Me.lblOutlineWidth.Name = "lblOutlineWidth"
        Me.lblOutlineWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblOutlineWidth.TabIndex = 73
        Me.lblOutlineWidth.Text = "Width"
        '
        'btnOutlineColor
        '
        Me.btnOutlineColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOutlineColor.Location = New System.Drawing.Point(121, 24)
        Me.btnOutlineColor.Name = "btnOutlineColor"
        Me.btnOutlineColor.Size = New System.Drawing.Size(20, 20)
        Me.btnOutlineColor.TabIndex = 72
        Me.btnOutlineColor.UseVisualStyleBackColor = True
        '
        'lblOutlineColor
        '
        Me.lblOutlineColor.AutoSize = True
        Me.lblOutlineColor.Location = New System.Drawing.Point(84, 28)
        Me.lblOutlineColor.Name = "lblOutlineColor"
        Me.lblOutlineColor.Size = New System.Drawing.Size(31, 13)
        Me.lblOutlineColor.TabIndex = 1
        Me.lblOutlineColor.Text = "Color"
        '
        'chkOutline
        '
        Me.chkOutline.AutoSize = True
        Me.chkOutline.Location = New System.Drawing.Point(9, 27)
        Me.chkOutline.Name = "chkOutline"
        Me.chkOutline.Size = New System.Drawing.Size(59, 17)
        Me.chkOutline.TabIndex = 0
        Me.chkOutline.Text = "Outline"
        Me.chkOutline.UseVisualStyleBackColor = True
        '
        'grpMinMaxAvg
        '
        Me.grpMinMaxAvg.Controls.Add(Me.btnPctColor)
        Me.grpMinMaxAvg.Controls.Add(Me.lblPercentile)
        Me.grpMinMaxAvg.Controls.Add(Me.btnMaxColor)
        Me.grpMinMaxAvg.Controls.Add(Me.btnMeanColor)
        Me.grpMinMaxAvg.Controls.Add(Me.btnMinColor)
        Me.grpMinMaxAvg.Controls.Add(Me.lblMaximum)
        Me.grpMinMaxAvg.Controls.Add(Me.lblMean)
        Me.grpMinMaxAvg.Controls.Add(Me.lblMinimum)
        Me.grpMinMaxAvg.Location = New System.Drawing.Point(12, 281)
        Me.grpMinMaxAvg.Name = "grpMinMaxAvg"
        Me.grpMinMaxAvg.Size = New System.Drawing.Size(493, 57)
        Me.grpMinMaxAvg.TabIndex = 78
        Me.grpMinMaxAvg.TabStop = False
        Me.grpMinMaxAvg.Text = "Min Max Avg Colors"
        '
        'btnMaxColor
        '
        Me.btnMaxColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMaxColor.Location = New System.Drawing.Point(318, 20)
        Me.btnMaxColor.Name = "btnMaxColor"
        Me.btnMaxColor.Size = New System.Drawing.Size(20, 20)
        Me.btnMaxColor.TabIndex = 300
        Me.btnMaxColor.UseVisualStyleBackColor = True
        '
        'btnMeanColor
        '
        Me.btnMeanColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMeanColor.Location = New System.Drawing.Point(195, 20)
        Me.btnMeanColor.Name = "btnMeanColor"
        Me.btnMeanColor.Size = New System.Drawing.Size(20, 20)
        Me.btnMeanColor.TabIndex = 299
        Me.btnMeanColor.UseVisualStyleBackColor = True
        '
        'btnMinColor
        '
        Me.btnMinColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMinColor.Location = New System.Drawing.Point(63, 20)
        Me.btnMinColor.Name = "btnMinColor"
        Me.btnMinColor.Size = New System.Drawing.Size(20, 20)
        Me.btnMinColor.TabIndex = 298
        Me.btnMinColor.UseVisualStyleBackColor = True
        '
        'lblMaximum
        '
        Me.lblMaximum.AutoSize = True
        Me.lblMaximum.Location = New System.Drawing.Point(261, 24)
        Me.lblMaximum.Name = "lblMaximum"
        Me.lblMaximum.Size = New System.Drawing.Size(51, 13)
        Me.lblMaximum.TabIndex = 297
        Me.lblMaximum.Text = "Maximum"
        '
        'lblMean
        '
        Me.lblMean.AutoSize = True
        Me.lblMean.Location = New System.Drawing.Point(142, 24)
        Me.lblMean.Name = "lblMean"
        Me.lblMean.Size = New System.Drawing.Size(47, 13)
        Me.lblMean.TabIndex = 296
        Me.lblMean.Text = "Average"
        '
        'lblMinimum
        '
        Me.lblMinimum.AutoSize = True
        Me.lblMinimum.Location = New System.Drawing.Point(9, 24)
        Me.lblMinimum.Name = "lblMinimum"
        Me.lblMinimum.Size = New System.Drawing.Size(48, 13)
        Me.lblMinimum.TabIndex = 295
        Me.lblMinimum.Text = "Minimum"
        '
        'btnPctColor
        '
        Me.btnPctColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPctColor.Location = New System.Drawing.Point(464, 20)
        Me.btnPctColor.Name = "btnPctColor"
        Me.btnPctColor.Size = New System.Drawing.Size(20, 20)
        Me.btnPctColor.TabIndex = 302
        Me.btnPctColor.UseVisualStyleBackColor = True
        '
        'lblPercentile
        '
        Me.lblPercentile.AutoSize = True
        Me.lblPercentile.Location = New System.Drawing.Point(407, 24)
        Me.lblPercentile.Name = "lblPercentile"
        Me.lblPercentile.Size = New System.Drawing.Size(54, 13)
        Me.lblPercentile.TabIndex = 301
        Me.lblPercentile.Text = "Percentile"
        '
        'frmIntervals
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(519, 443)
        Me.Controls.Add(Me.grpMinMaxAvg)
        Me.Controls.Add(Me.grpOutline)
        Me.Controls.Add(Me.grpPlotBackground)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lstViewLevels)
        Me.Controls.Add(Me.grpCommands)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIntervals"
        Me.Text = "Intervals"
        Me.grpCommands.ResumeLayout(False)
        Me.grpCommands.PerformLayout()
        Me.grpPlotBackground.ResumeLayout(False)
        Me.grpPlotBackground.PerformLayout()
        Me.grpOutline.ResumeLayout(False)
        Me.grpOutline.PerformLayout()
        Me.grpMinMaxAvg.ResumeLayout(False)
        Me.grpMinMaxAvg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCommands As System.Windows.Forms.GroupBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents lblG_GE As System.Windows.Forms.Label
    Friend WithEvents btnG_GE As System.Windows.Forms.Button
    Friend WithEvents btnSaveLevels As System.Windows.Forms.Button
    Friend WithEvents btnLoadLevels As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents lblFillColor As System.Windows.Forms.Label
    Friend WithEvents lblFinalLevel As System.Windows.Forms.Label
    Friend WithEvents btnFillColor As System.Windows.Forms.Button
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents txtFinalValue As System.Windows.Forms.TextBox
    Friend WithEvents txtInitialValue As System.Windows.Forms.TextBox
    Friend WithEvents lblInitialLevel As System.Windows.Forms.Label
    Friend WithEvents lstViewLevels As System.Windows.Forms.ListView
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grpPlotBackground As System.Windows.Forms.GroupBox
    Friend WithEvents lblBackgroundColor As System.Windows.Forms.Label
    Friend WithEvents btnBackgroundColor As System.Windows.Forms.Button
    Friend WithEvents grpOutline As System.Windows.Forms.GroupBox
    Friend WithEvents cmbOutlineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents lblOutlineWidth As System.Windows.Forms.Label
    Friend WithEvents btnOutlineColor As System.Windows.Forms.Button
    Friend WithEvents lblOutlineColor As System.Windows.Forms.Label
    Friend WithEvents chkOutline As System.Windows.Forms.CheckBox
    Friend WithEvents grpMinMaxAvg As System.Windows.Forms.GroupBox
    Friend WithEvents btnMaxColor As System.Windows.Forms.Button
    Friend WithEvents btnMeanColor As System.Windows.Forms.Button
    Friend WithEvents btnMinColor As System.Windows.Forms.Button
    Friend WithEvents lblMaximum As System.Windows.Forms.Label
    Friend WithEvents lblMean As System.Windows.Forms.Label
    Friend WithEvents lblMinimum As System.Windows.Forms.Label
    Friend WithEvents chkAutomaticCaption As System.Windows.Forms.CheckBox
    Friend WithEvents btnPctColor As System.Windows.Forms.Button
    Friend WithEvents lblPercentile As System.Windows.Forms.Label
End Class
