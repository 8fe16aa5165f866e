<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatch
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatch))
      Me.btnExit = New System.Windows.Forms.Button()
      Me.btnOk = New System.Windows.Forms.Button()
      Me.chkMonthly = New System.Windows.Forms.CheckBox()
      Me.chkTriHourly = New System.Windows.Forms.CheckBox()
      Me.chkHourly = New System.Windows.Forms.CheckBox()
      Me.txtPrefix = New System.Windows.Forms.TextBox()
      Me.lblPrefix = New System.Windows.Forms.Label()
      Me.lblOutputFolder = New System.Windows.Forms.Label()
      Me.txtOutputDirectory = New System.Windows.Forms.TextBox()
      Me.btnOutputDirectory = New System.Windows.Forms.Button()
      Me.pgbBatch = New System.Windows.Forms.ProgressBar()
      Me.lblImageHeight = New System.Windows.Forms.Label()
      Me.lblImageFormat = New System.Windows.Forms.Label()
      Me.cmbImageFormat = New System.Windows.Forms.ComboBox()
      Me.chkOptimizeCircles = New System.Windows.Forms.CheckBox()
      Me.cmbImageHeight = New System.Windows.Forms.ComboBox()
      Me.chkShowLegend = New System.Windows.Forms.CheckBox()
      Me.chkLegendPercentages = New System.Windows.Forms.CheckBox()
      Me.chkDataInformation = New System.Windows.Forms.CheckBox()
      Me.grpHourlyGrouping = New System.Windows.Forms.GroupBox()
      Me.optClosestHour = New System.Windows.Forms.RadioButton()
      Me.optFinalHour = New System.Windows.Forms.RadioButton()
      Me.optInitialHour = New System.Windows.Forms.RadioButton()
      Me.chkSeasonal = New System.Windows.Forms.CheckBox()
      Me.grpHourlyGrouping.SuspendLayout()
      Me.SuspendLayout()
      '
      'btnExit
      '
      Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
      Me.btnExit.Location = New System.Drawing.Point(15, 442)
      Me.btnExit.Name = "btnExit"
      Me.btnExit.Size = New System.Drawing.Size(25, 25)
      Me.btnExit.TabIndex = 269
      Me.btnExit.UseVisualStyleBackColor = True
      '
      'btnOk
      '
      Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
      Me.btnOk.Location = New System.Drawing.Point(189, 442)
      Me.btnOk.Name = "btnOk"
      Me.btnOk.Size = New System.Drawing.Size(25, 25)
      Me.btnOk.TabIndex = 268
      Me.btnOk.UseVisualStyleBackColor = True
      '
      'chkMonthly
      '
      Me.chkMonthly.BackColor = System.Drawing.Color.Transparent
      Me.chkMonthly.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkMonthly.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkMonthly.Location = New System.Drawing.Point(12, 12)
      Me.chkMonthly.Name = "chkMonthly"
      Me.chkMonthly.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkMonthly.Size = New System.Drawing.Size(169, 17)
      Me.chkMonthly.TabIndex = 270
      Me.chkMonthly.Text = "Monthly plots (max 12 plots)"
      Me.chkMonthly.UseVisualStyleBackColor = False
      '
      'chkTriHourly
      '
      Me.chkTriHourly.BackColor = System.Drawing.Color.Transparent
      Me.chkTriHourly.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkTriHourly.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkTriHourly.Location = New System.Drawing.Point(12, 35)
      Me.chkTriHourly.Name = "chkTriHourly"
      Me.chkTriHourly.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkTriHourly.Size = New System.Drawing.Size(169, 17)
      Me.chkTriHourly.TabIndex = 271
      Me.chkTriHourly.Text = "Three-hour plots (max 8 plots)"
      Me.chkTriHourly.UseVisualStyleBackColor = False
      '
      'chkHourly
      '
      Me.chkHourly.BackColor = System.Drawing.Color.Transparent
      Me.chkHourly.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkHourly.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkHourly.Location = New System.Drawing.Point(12, 58)
      Me.chkHourly.Name = "chkHourly"
      Me.chkHourly.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkHourly.Size = New System.Drawing.Size(169, 17)
      Me.chkHourly.TabIndex = 272
      Me.chkHourly.Text = "Hourly plots (max 24 plots)"
      Me.chkHourly.UseVisualStyleBackColor = False
      '
      'txtPrefix
      '
      Me.txtPrefix.AcceptsReturn = True
      Me.txtPrefix.BackColor = System.Drawing.SystemColors.Window
      Me.txtPrefix.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.txtPrefix.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtPrefix.Location = New System.Drawing.Point(12, 216)
      Me.txtPrefix.MaxLength = 0
      Me.txtPrefix.Name = "txtPrefix"
      Me.txtPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtPrefix.Size = New System.Drawing.Size(169, 20)
      Me.txtPrefix.TabIndex = 273
      '
      'lblPrefix
      '
      Me.lblPrefix.AutoSize = True
      Me.lblPrefix.Location = New System.Drawing.Point(12, 200)
      Me.lblPrefix.Name = "lblPrefix"
      Me.lblPrefix.Size = New System.Drawing.Size(33, 13)
      Me.lblPrefix.TabIndex = 274
      Me.lblPrefix.Text = "Prefix"
      '
      'lblOutputFolder
      '
      Me.lblOutputFolder.AutoSize = True
      Me.lblOutputFolder.Location = New System.Drawing.Point(9, 239)
      Me.lblOutputFolder.Name = "lblOutputFolder"
      Me.lblOutputFolder.Size = New System.Drawing.Size(68, 13)
      Me.lblOutputFolder.TabIndex = 275
      Me.lblOutputFolder.Text = "Output folder"
      '
      'txtOutputDirectory
      '
      Me.txtOutputDirectory.AcceptsReturn = True
      Me.txtOutputDirectory.BackColor = System.Drawing.SystemColors.Window
      Me.txtOutputDirectory.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.txtOutputDirectory.Enabled = False
      Me.txtOutputDirectory.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtOutputDirectory.Location = New System.Drawing.Point(12, 255)
      Me.txtOutputDirectory.MaxLength = 0
      Me.txtOutputDirectory.Name = "txtOutputDirectory"
      Me.txtOutputDirectory.ReadOnly = True
      Me.txtOutputDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtOutputDirectory.Size = New System.Drawing.Size(169, 20)
      Me.txtOutputDirectory.TabIndex = 276
      Me.txtOutputDirectory.TabStop = False
      '
      'btnOutputDirectory
      '
      Me.btnOutputDirectory.BackColor = System.Drawing.Color.Transparent
      Me.btnOutputDirectory.Image = CType(resources.GetObject("btnOutputDirectory.Image"), System.Drawing.Image)
      Me.btnOutputDirectory.Location = New System.Drawing.Point(190, 252)
      Me.btnOutputDirectory.Name = "btnOutputDirectory"
      Me.btnOutputDirectory.Size = New System.Drawing.Size(24, 24)
      Me.btnOutputDirectory.TabIndex = 277
      Me.btnOutputDirectory.UseVisualStyleBackColor = False
      '
      'pgbBatch
      '
      Me.pgbBatch.Location = New System.Drawing.Point(12, 421)
      Me.pgbBatch.Name = "pgbBatch"
      Me.pgbBatch.Size = New System.Drawing.Size(202, 15)
      Me.pgbBatch.TabIndex = 278
      '
      'lblImageHeight
      '
      Me.lblImageHeight.AutoSize = True
      Me.lblImageHeight.Location = New System.Drawing.Point(12, 282)
      Me.lblImageHeight.Name = "lblImageHeight"
      Me.lblImageHeight.Size = New System.Drawing.Size(103, 13)
      Me.lblImageHeight.TabIndex = 280
      Me.lblImageHeight.Text = "Image height (pixels)"
      '
      'lblImageFormat
      '
      Me.lblImageFormat.AutoSize = True
      Me.lblImageFormat.Location = New System.Drawing.Point(146, 283)
      Me.lblImageFormat.Name = "lblImageFormat"
      Me.lblImageFormat.Size = New System.Drawing.Size(68, 13)
      Me.lblImageFormat.TabIndex = 281
      Me.lblImageFormat.Text = "Image format"
      '
      'cmbImageFormat
      '
      Me.cmbImageFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cmbImageFormat.FormattingEnabled = True
      Me.cmbImageFormat.Location = New System.Drawing.Point(149, 299)
      Me.cmbImageFormat.Name = "cmbImageFormat"
      Me.cmbImageFormat.Size = New System.Drawing.Size(51, 21)
      Me.cmbImageFormat.TabIndex = 295
      '
      'chkOptimizeCircles
      '
      Me.chkOptimizeCircles.BackColor = System.Drawing.Color.Transparent
      Me.chkOptimizeCircles.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkOptimizeCircles.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkOptimizeCircles.Location = New System.Drawing.Point(12, 397)
      Me.chkOptimizeCircles.Name = "chkOptimizeCircles"
      Me.chkOptimizeCircles.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkOptimizeCircles.Size = New System.Drawing.Size(169, 18)
      Me.chkOptimizeCircles.TabIndex = 296
      Me.chkOptimizeCircles.Text = "Optimize percentage circles"
      Me.chkOptimizeCircles.UseVisualStyleBackColor = False
      '
      'cmbImageHeight
      '
      Me.cmbImageHeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cmbImageHeight.FormattingEnabled = True
      Me.cmbImageHeight.Location = New System.Drawing.Point(12, 298)
      Me.cmbImageHeight.Name = "cmbImageHeight"
      Me.cmbImageHeight.Size = New System.Drawing.Size(51, 21)
      Me.cmbImageHeight.TabIndex = 297
      '
      'chkShowLegend
      '
      Me.chkShowLegend.BackColor = System.Drawing.Color.Transparent
      Me.chkShowLegend.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkShowLegend.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkShowLegend.Location = New System.Drawing.Point(12, 325)
      Me.chkShowLegend.Name = "chkShowLegend"
      Me.chkShowLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkShowLegend.Size = New System.Drawing.Size(111, 17)
      Me.chkShowLegend.TabIndex = 298
      Me.chkShowLegend.Text = "Show legend"
      Me.chkShowLegend.UseVisualStyleBackColor = False
      '
      'chkLegendPercentages
      '
      Me.chkLegendPercentages.BackColor = System.Drawing.Color.Transparent
      Me.chkLegendPercentages.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkLegendPercentages.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkLegendPercentages.Location = New System.Drawing.Point(12, 348)
      Me.chkLegendPercentages.Name = "chkLegendPercentages"
      Me.chkLegendPercentages.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkLegendPercentages.Size = New System.Drawing.Size(166, 20)
      Me.chkLegendPercentages.TabIndex = 299
      Me.chkLegendPercentages.Text = "Show percentages in legend"
      Me.chkLegendPercentages.UseVisualStyleBackColor = False
      '
      'chkDataInformation
      '
      Me.chkDataInformation.BackColor = System.Drawing.Color.Transparent
      Me.chkDataInformation.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkDataInformation.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkDataInformation.Location = New System.Drawing.Point(12, 374)
      Me.chkDataInformation.Name = "chkDataInformation"
      Me.chkDataInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkDataInformation.Size = New System.Drawing.Size(111, 17)
      Me.chkDataInformation.TabIndex = 300
      Me.chkDataInformation.Text = "Show data information"
      Me.chkDataInformation.UseVisualStyleBackColor = False
      '
      'grpHourlyGrouping
      '
      Me.grpHourlyGrouping.Controls.Add(Me.optClosestHour)
      Me.grpHourlyGrouping.Controls.Add(Me.optFinalHour)
      Me.grpHourlyGrouping.Controls.Add(Me.optInitialHour)
      Me.grpHourlyGrouping.Location = New System.Drawing.Point(12, 104)
      Me.grpHourlyGrouping.Name = "grpHourlyGrouping"
      Me.grpHourlyGrouping.Size = New System.Drawing.Size(202, 93)
      Me.grpHourlyGrouping.TabIndex = 301
      Me.grpHourlyGrouping.TabStop = False
      Me.grpHourlyGrouping.Text = "Hourly grouping"
      '
      'optClosestHour
      '
      Me.optClosestHour.AutoSize = True
      Me.optClosestHour.Location = New System.Drawing.Point(6, 65)
      Me.optClosestHour.Name = "optClosestHour"
      Me.optClosestHour.Size = New System.Drawing.Size(83, 17)
      Me.optClosestHour.TabIndex = 2
      Me.optClosestHour.TabStop = True
      Me.optClosestHour.Text = "Closest hour"
      Me.optClosestHour.UseVisualStyleBackColor = True
      '
      'optFinalHour
      '
      Me.optFinalHour.AutoSize = True
      Me.optFinalHour.Location = New System.Drawing.Point(6, 42)
      Me.optFinalHour.Name = "optFinalHour"
      Me.optFinalHour.Size = New System.Drawing.Size(71, 17)
      Me.optFinalHour.TabIndex = 1
      Me.optFinalHour.TabStop = True
      Me.optFinalHour.Text = "Final hour"
      Me.optFinalHour.UseVisualStyleBackColor = True
      '
      'optInitialHour
      '
      Me.optInitialHour.AutoSize = True
      Me.optInitialHour.Location = New System.Drawing.Point(6, 19)
      Me.optInitialHour.Name = "optInitialHour"
      Me.optInitialHour.Size = New System.Drawing.Size(73, 17)
      Me.optInitialHour.TabIndex = 0
      Me.optInitialHour.TabStop = True
      Me.optInitialHour.Text = "Initial hour"
      Me.optInitialHour.UseVisualStyleBackColor = True
      '
      'chkSeasonal
      '
      Me.chkSeasonal.BackColor = System.Drawing.Color.Transparent
      Me.chkSeasonal.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkSeasonal.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkSeasonal.Location = New System.Drawing.Point(12, 81)
      Me.chkSeasonal.Name = "chkSeasonal"
      Me.chkSeasonal.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkSeasonal.Size = New System.Drawing.Size(169, 17)
      Me.chkSeasonal.TabIndex = 302
      Me.chkSeasonal.Text = "Seasonal plots (max 4 plots)"
      Me.chkSeasonal.UseVisualStyleBackColor = False
      '
      'frmBatch
      '
      Me.AcceptButton = Me.btnOk
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.White
      Me.CancelButton = Me.btnExit
      Me.ClientSize = New System.Drawing.Size(232, 476)
      Me.Controls.Add(Me.chkSeasonal)
      Me.Controls.Add(Me.grpHourlyGrouping)
      Me.Controls.Add(Me.chkDataInformation)
      Me.Controls.Add(Me.chkLegendPercentages)
      Me.Controls.Add(Me.chkShowLegend)
      Me.Controls.Add(Me.cmbImageHeight)
      Me.Controls.Add(Me.chkOptimizeCircles)
      Me.Controls.Add(Me.cmbImageFormat)
      Me.Controls.Add(Me.lblImageFormat)
      Me.Controls.Add(Me.lblImageHeight)
      Me.Controls.Add(Me.pgbBatch)
      Me.Controls.Add(Me.btnOutputDirectory)
      Me.Controls.Add(Me.txtOutputDirectory)
      Me.Controls.Add(Me.lblOutputFolder)
      Me.Controls.Add(Me.lblPrefix)
      Me.Controls.Add(Me.txtPrefix)
      Me.Controls.Add(Me.chkHourly)
      Me.Controls.Add(Me.chkTriHourly)
      Me.Controls.Add(Me.chkMonthly)
      Me.Controls.Add(Me.btnExit)
      Me.Controls.Add(Me.btnOk)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmBatch"
      Me.Text = "Batch"
      Me.grpHourlyGrouping.ResumeLayout(False)
      Me.grpHourlyGrouping.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents btnExit As System.Windows.Forms.Button
   Friend WithEvents btnOk As System.Windows.Forms.Button
   Public WithEvents chkMonthly As System.Windows.Forms.CheckBox
   Public WithEvents chkTriHourly As System.Windows.Forms.CheckBox
   Public WithEvents chkHourly As System.Windows.Forms.CheckBox
   Public WithEvents txtPrefix As System.Windows.Forms.TextBox
   Friend WithEvents lblPrefix As System.Windows.Forms.Label
   Friend WithEvents lblOutputFolder As System.Windows.Forms.Label
   Public WithEvents txtOutputDirectory As System.Windows.Forms.TextBox
   Friend WithEvents btnOutputDirectory As System.Windows.Forms.Button
   Friend WithEvents pgbBatch As System.Windows.Forms.ProgressBar
   Friend WithEvents lblImageHeight As System.Windows.Forms.Label
   Friend WithEvents lblImageFormat As System.Windows.Forms.Label
   Friend WithEvents cmbImageFormat As System.Windows.Forms.ComboBox
   Public WithEvents chkOptimizeCircles As System.Windows.Forms.CheckBox
   Friend WithEvents cmbImageHeight As System.Windows.Forms.ComboBox
   Public WithEvents chkShowLegend As System.Windows.Forms.CheckBox
   Public WithEvents chkLegendPercentages As System.Windows.Forms.CheckBox
   Public WithEvents chkDataInformation As System.Windows.Forms.CheckBox
   Friend WithEvents grpHourlyGrouping As System.Windows.Forms.GroupBox
   Friend WithEvents optClosestHour As System.Windows.Forms.RadioButton
   Friend WithEvents optFinalHour As System.Windows.Forms.RadioButton
   Friend WithEvents optInitialHour As System.Windows.Forms.RadioButton
   Public WithEvents chkSeasonal As System.Windows.Forms.CheckBox
End Class
