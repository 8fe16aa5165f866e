<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSand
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSand))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.cmbCalculationMethods = New System.Windows.Forms.ComboBox()
        Me.txtAnemometerHeight = New System.Windows.Forms.TextBox()
        Me.lblCalculationMethod = New System.Windows.Forms.Label()
        Me.chkSandMovement = New System.Windows.Forms.CheckBox()
        Me.lblAnemometerHeight = New System.Windows.Forms.Label()
        Me.txtRoughnessLength = New System.Windows.Forms.TextBox()
        Me.lblRoughnessLength = New System.Windows.Forms.Label()
        Me.lblWS2knots = New System.Windows.Forms.Label()
        Me.txtWS2knots = New System.Windows.Forms.TextBox()
        Me.lblTimeCoefficient = New System.Windows.Forms.Label()
        Me.txtTimeCoefficient = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(18, 191)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 248
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(291, 191)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 247
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'cmbCalculationMethods
        '
        Me.cmbCalculationMethods.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCalculationMethods.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCalculationMethods.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalculationMethods.DropDownWidth = 130
        Me.cmbCalculationMethods.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCalculationMethods.Location = New System.Drawing.Point(182, 48)
        Me.cmbCalculationMethods.Name = "cmbCalculationMethods"
        Me.cmbCalculationMethods.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCalculationMethods.Size = New System.Drawing.Size(130, 21)
        Me.cmbCalculationMethods.TabIndex = 252
        '
        'txtAnemometerHeight
        '
        Me.txtAnemometerHeight.AcceptsReturn = True
        Me.txtAnemometerHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnemometerHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnemometerHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnemometerHeight.Location = New System.Drawing.Point(182, 75)
        Me.txtAnemometerHeight.MaxLength = 0
        Me.txtAnemometerHeight.Name = "txtAnemometerHeight"
        Me.txtAnemometerHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnemometerHeight.Size = New System.Drawing.Size(130, 20)
        Me.txtAnemometerHeight.TabIndex = 251
        '
        'lblCalculationMethod
        '
        Me.lblCalculationMethod.AutoSize = True
        Me.lblCalculationMethod.BackColor = System.Drawing.Color.Transparent
        Me.lblCalculationMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationMethod.Location = New System.Drawing.Point(12, 51)
        Me.lblCalculationMethod.Name = "lblCalculationMethod"
        Me.lblCalculationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationMethod.Size = New System.Drawing.Size(97, 13)
        Me.lblCalculationMethod.TabIndex = 250
        Me.lblCalculationMethod.Text = "Calculation method"
        '
        'chkSandMovement
        '
        Me.chkSandMovement.BackColor = System.Drawing.Color.Transparent
        Me.chkSandMovement.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSandMovement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSandMovement.Location = New System.Drawing.Point(12, 12)
        Me.chkSandMovement.Name = "chkSandMovement"
        Me.chkSandMovement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSandMovement.Size = New System.Drawing.Size(205, 17)
        Me.chkSandMovement.TabIndex = 249
        Me.chkSandMovement.Text = "Sand movement calculation"
        Me.chkSandMovement.UseVisualStyleBackColor = False
        '
        'lblAnemometerHeight
        '
        Me.lblAnemometerHeight.AutoSize = True
        Me.lblAnemometerHeight.BackColor = System.Drawing.Color.Transparent
        Me.lblAnemometerHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnemometerHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnemometerHeight.Location = New System.Drawing.Point(12, 78)
        Me.lblAnemometerHeight.Name = "lblAnemometerHeight"
        Me.lblAnemometerHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnemometerHeight.Size = New System.Drawing.Size(115, 13)
        Me.lblAnemometerHeight.TabIndex = 253
        Me.lblAnemometerHeight.Text = "Anemometer height (m)"
        '
        'txtRoughnessLength
        '
        Me.txtRoughnessLength.AcceptsReturn = True
        Me.txtRoughnessLength.BackColor = System.Drawing.SystemColors.Window
        Me.txtRoughnessLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRoughnessLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRoughnessLength.Location = New System.Drawing.Point(182, 101)
        Me.txtRoughnessLength.MaxLength = 0
        Me.txtRoughnessLength.Name = "txtRoughnessLength"
        Me.txtRoughnessLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRoughnessLength.Size = New System.Drawing.Size(130, 20)
        Me.txtRoughnessLength.TabIndex = 254
        '
        'lblRoughnessLength
        '
        Me.lblRoughnessLength.AutoSize = True
        Me.lblRoughnessLength.BackColor = System.Drawing.Color.Transparent
        Me.lblRoughnessLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRoughnessLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRoughnessLength.Location = New System.Drawing.Point(12, 104)
        Me.lblRoughnessLength.Name = "lblRoughnessLength"
        Me.lblRoughnessLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRoughnessLength.Size = New System.Drawing.Size(110, 13)
        Me.lblRoughnessLength.TabIndex = 255
        Me.lblRoughnessLength.Text = "Roughness length (m)"
        '
        'lblWS2knots
        '
        Me.lblWS2knots.AutoSize = True
        Me.lblWS2knots.BackColor = System.Drawing.Color.Transparent
        Me.lblWS2knots.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWS2knots.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWS2knots.Location = New System.Drawing.Point(12, 130)
        Me.lblWS2knots.Name = "lblWS2knots"
        Me.lblWS2knots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWS2knots.Size = New System.Drawing.Size(167, 13)
        Me.lblWS2knots.TabIndex = 257
        Me.lblWS2knots.Text = "Factor to transform speed in knots"
        '
        'txtWS2knots
        '
        Me.txtWS2knots.AcceptsReturn = True
        Me.txtWS2knots.BackColor = System.Drawing.SystemColors.Window
        Me.txtWS2knots.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWS2knots.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWS2knots.Location = New System.Drawing.Point(182, 127)
        Me.txtWS2knots.MaxLength = 0
        Me.txtWS2knots.Name = "txtWS2knots"
        Me.txtWS2knots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWS2knots.Size = New System.Drawing.Size(130, 20)
        Me.txtWS2knots.TabIndex = 256
        '
        'lblTimeCoefficient
        '
        Me.lblTimeCoefficient.AutoSize = True
        Me.lblTimeCoefficient.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeCoefficient.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeCoefficient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeCoefficient.Location = New System.Drawing.Point(12, 156)
        Me.lblTimeCoefficient.Name = "lblTimeCoefficient"
        Me.lblTimeCoefficient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeCoefficient.Size = New System.Drawing.Size(82, 13)
        Me.lblTimeCoefficient.TabIndex = 259
        Me.lblTimeCoefficient.Text = "Time coefficient"
        '
        'txtTimeCoefficient
        '
        Me.txtTimeCoefficient.AcceptsReturn = True
        Me.txtTimeCoefficient.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimeCoefficient.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimeCoefficient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeCoefficient.Location = New System.Drawing.Point(182, 153)
        Me.txtTimeCoefficient.MaxLength = 0
        Me.txtTimeCoefficient.Name = "txtTimeCoefficient"
        Me.txtTimeCoefficient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimeCoefficient.Size = New System.Drawing.Size(130, 20)
        Me.txtTimeCoefficient.TabIndex = 258
        '
        'frmSand
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(335, 228)
        Me.Controls.Add(Me.lblTimeCoefficient)
        Me.Controls.Add(Me.txtTimeCoefficient)
        Me.Controls.Add(Me.lblWS2knots)
        Me.Controls.Add(Me.txtWS2knots)
        Me.Controls.Add(Me.lblRoughnessLength)
        Me.Controls.Add(Me.txtRoughnessLength)
        Me.Controls.Add(Me.lblAnemometerHeight)
        Me.Controls.Add(Me.cmbCalculationMethods)
        Me.Controls.Add(Me.txtAnemometerHeight)
        Me.Controls.Add(Me.lblCalculationMethod)
        Me.Controls.Add(Me.chkSandMovement)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSand"
        Me.Text = "Sand movement"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As Button
    Friend WithEvents btnOk As Button
    Public WithEvents cmbCalculationMethods As ComboBox
    Public WithEvents txtAnemometerHeight As TextBox
    Public WithEvents lblCalculationMethod As Label
    Public WithEvents chkSandMovement As CheckBox
    Public WithEvents lblAnemometerHeight As Label
    Public WithEvents txtRoughnessLength As TextBox
    Public WithEvents lblRoughnessLength As Label
    Public WithEvents lblWS2knots As Label
    Public WithEvents txtWS2knots As TextBox
    Public WithEvents lblTimeCoefficient As Label
    Public WithEvents txtTimeCoefficient As TextBox
End Class
