<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOther
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOther))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkDateTimeOutputFile = New System.Windows.Forms.CheckBox()
        Me.chkRotate = New System.Windows.Forms.CheckBox()
        Me.grpErosion = New System.Windows.Forms.GroupBox()
        Me.cmbMaterial = New System.Windows.Forms.ComboBox()
        Me.chkErosion = New System.Windows.Forms.CheckBox()
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.grpSummary = New System.Windows.Forms.GroupBox()
        Me.txtSummary = New System.Windows.Forms.TextBox()
        Me.chkSummary = New System.Windows.Forms.CheckBox()
        Me.btnSummary = New System.Windows.Forms.Button()
        Me.grpBeaufort = New System.Windows.Forms.GroupBox()
        Me.cmbWindSpeedUnits = New System.Windows.Forms.ComboBox()
        Me.lblWindSpeedUnits = New System.Windows.Forms.Label()
        Me.chkBeaufort = New System.Windows.Forms.CheckBox()
        Me.grpAutocorrelation = New System.Windows.Forms.GroupBox()
        Me.txtAutocorrelationLength = New System.Windows.Forms.TextBox()
        Me.lblAutocorrelationLength = New System.Windows.Forms.Label()
        Me.chkAutocorrelation = New System.Windows.Forms.CheckBox()
        Me.grpTimeZone = New System.Windows.Forms.GroupBox()
        Me.lblTimeZoneComment = New System.Windows.Forms.Label()
        Me.txtTimeZone = New System.Windows.Forms.TextBox()
        Me.lblTimeZone = New System.Windows.Forms.Label()
        Me.grpErosion.SuspendLayout()
        Me.grpSummary.SuspendLayout()
        Me.grpBeaufort.SuspendLayout()
        Me.grpAutocorrelation.SuspendLayout()
        Me.grpTimeZone.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(450, 358)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 0
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 358)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 1
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'chkDateTimeOutputFile
        '
        Me.chkDateTimeOutputFile.BackColor = System.Drawing.Color.Transparent
        Me.chkDateTimeOutputFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDateTimeOutputFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDateTimeOutputFile.Location = New System.Drawing.Point(11, 30)
        Me.chkDateTimeOutputFile.Name = "chkDateTimeOutputFile"
        Me.chkDateTimeOutputFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDateTimeOutputFile.Size = New System.Drawing.Size(208, 22)
        Me.chkDateTimeOutputFile.TabIndex = 235
        Me.chkDateTimeOutputFile.Text = "Add date and time to output file name"
        Me.chkDateTimeOutputFile.UseVisualStyleBackColor = False
        '
        'chkRotate
        '
        Me.chkRotate.BackColor = System.Drawing.Color.Transparent
        Me.chkRotate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRotate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRotate.Location = New System.Drawing.Point(12, 12)
        Me.chkRotate.Name = "chkRotate"
        Me.chkRotate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRotate.Size = New System.Drawing.Size(186, 18)
        Me.chkRotate.TabIndex = 231
        Me.chkRotate.Text = "Rotate wind direction of 180 deg"
        Me.chkRotate.UseVisualStyleBackColor = False
        '
        'grpErosion
        '
        Me.grpErosion.Controls.Add(Me.cmbMaterial)
        Me.grpErosion.Controls.Add(Me.chkErosion)
        Me.grpErosion.Controls.Add(Me.lblMaterial)
        Me.grpErosion.Location = New System.Drawing.Point(12, 146)
        Me.grpErosion.Name = "grpErosion"
        Me.grpErosion.Size = New System.Drawing.Size(229, 100)
        Me.grpErosion.TabIndex = 242
        Me.grpErosion.TabStop = False
        Me.grpErosion.Text = "Erosion"
        '
        'cmbMaterial
        '
        Me.cmbMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMaterial.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaterial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMaterial.Location = New System.Drawing.Point(9, 61)
        Me.cmbMaterial.Name = "cmbMaterial"
        Me.cmbMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMaterial.Size = New System.Drawing.Size(190, 21)
        Me.cmbMaterial.TabIndex = 240
        '
        'chkErosion
        '
        Me.chkErosion.BackColor = System.Drawing.Color.Transparent
        Me.chkErosion.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkErosion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErosion.Location = New System.Drawing.Point(9, 21)
        Me.chkErosion.Name = "chkErosion"
        Me.chkErosion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkErosion.Size = New System.Drawing.Size(111, 16)
        Me.chkErosion.TabIndex = 239
        Me.chkErosion.Text = "Erosion potential"
        Me.chkErosion.UseVisualStyleBackColor = False
        '
        'lblMaterial
        '
        Me.lblMaterial.AutoSize = True
        Me.lblMaterial.BackColor = System.Drawing.Color.Transparent
        Me.lblMaterial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaterial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaterial.Location = New System.Drawing.Point(9, 45)
        Me.lblMaterial.Name = "lblMaterial"
        Me.lblMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaterial.Size = New System.Drawing.Size(44, 13)
        Me.lblMaterial.TabIndex = 241
        Me.lblMaterial.Text = "Material"
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.txtSummary)
        Me.grpSummary.Controls.Add(Me.chkSummary)
        Me.grpSummary.Controls.Add(Me.btnSummary)
        Me.grpSummary.Location = New System.Drawing.Point(12, 58)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(229, 82)
        Me.grpSummary.TabIndex = 243
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summary"
        '
        'txtSummary
        '
        Me.txtSummary.Location = New System.Drawing.Point(37, 48)
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.Size = New System.Drawing.Size(162, 20)
        Me.txtSummary.TabIndex = 243
        '
        'chkSummary
        '
        Me.chkSummary.BackColor = System.Drawing.Color.Transparent
        Me.chkSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSummary.Location = New System.Drawing.Point(9, 22)
        Me.chkSummary.Name = "chkSummary"
        Me.chkSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSummary.Size = New System.Drawing.Size(110, 17)
        Me.chkSummary.TabIndex = 242
        Me.chkSummary.Text = "Write summary"
        Me.chkSummary.UseVisualStyleBackColor = False
        '
        'btnSummary
        '
        Me.btnSummary.BackColor = System.Drawing.SystemColors.Control
        Me.btnSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSummary.Image = CType(resources.GetObject("btnSummary.Image"), System.Drawing.Image)
        Me.btnSummary.Location = New System.Drawing.Point(9, 45)
        Me.btnSummary.Name = "btnSummary"
        Me.btnSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSummary.Size = New System.Drawing.Size(25, 25)
        Me.btnSummary.TabIndex = 241
        Me.btnSummary.UseVisualStyleBackColor = False
        '
        'grpBeaufort
        '
        Me.grpBeaufort.Controls.Add(Me.cmbWindSpeedUnits)
        Me.grpBeaufort.Controls.Add(Me.lblWindSpeedUnits)
        Me.grpBeaufort.Controls.Add(Me.chkBeaufort)
        Me.grpBeaufort.Location = New System.Drawing.Point(247, 63)
        Me.grpBeaufort.Name = "grpBeaufort"
        Me.grpBeaufort.Size = New System.Drawing.Size(230, 77)
        Me.grpBeaufort.TabIndex = 244
        Me.grpBeaufort.TabStop = False
        Me.grpBeaufort.Text = "Beaufort"
        '
        'cmbWindSpeedUnits
        '
        Me.cmbWindSpeedUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmbWindSpeedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbWindSpeedUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWindSpeedUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbWindSpeedUnits.Location = New System.Drawing.Point(101, 45)
        Me.cmbWindSpeedUnits.Name = "cmbWindSpeedUnits"
        Me.cmbWindSpeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbWindSpeedUnits.Size = New System.Drawing.Size(74, 21)
        Me.cmbWindSpeedUnits.TabIndex = 244
        '
        'lblWindSpeedUnits
        '
        Me.lblWindSpeedUnits.AutoSize = True
        Me.lblWindSpeedUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblWindSpeedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWindSpeedUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWindSpeedUnits.Location = New System.Drawing.Point(6, 48)
        Me.lblWindSpeedUnits.Name = "lblWindSpeedUnits"
        Me.lblWindSpeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWindSpeedUnits.Size = New System.Drawing.Size(89, 13)
        Me.lblWindSpeedUnits.TabIndex = 243
        Me.lblWindSpeedUnits.Text = "Wind speed units"
        '
        'chkBeaufort
        '
        Me.chkBeaufort.BackColor = System.Drawing.Color.Transparent
        Me.chkBeaufort.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBeaufort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBeaufort.Location = New System.Drawing.Point(9, 23)
        Me.chkBeaufort.Name = "chkBeaufort"
        Me.chkBeaufort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBeaufort.Size = New System.Drawing.Size(164, 16)
        Me.chkBeaufort.TabIndex = 242
        Me.chkBeaufort.Text = "Determine Beaufort classes"
        Me.chkBeaufort.UseVisualStyleBackColor = False
        '
        'grpAutocorrelation
        '
        Me.grpAutocorrelation.Controls.Add(Me.txtAutocorrelationLength)
        Me.grpAutocorrelation.Controls.Add(Me.lblAutocorrelationLength)
        Me.grpAutocorrelation.Controls.Add(Me.chkAutocorrelation)
        Me.grpAutocorrelation.Location = New System.Drawing.Point(247, 146)
        Me.grpAutocorrelation.Name = "grpAutocorrelation"
        Me.grpAutocorrelation.Size = New System.Drawing.Size(230, 100)
        Me.grpAutocorrelation.TabIndex = 245
        Me.grpAutocorrelation.TabStop = False
        Me.grpAutocorrelation.Text = "Autocorrelation and structure function"
        '
        'txtAutocorrelationLength
        '
        Me.txtAutocorrelationLength.Location = New System.Drawing.Point(57, 60)
        Me.txtAutocorrelationLength.MaxLength = 3
        Me.txtAutocorrelationLength.Name = "txtAutocorrelationLength"
        Me.txtAutocorrelationLength.Size = New System.Drawing.Size(28, 20)
        Me.txtAutocorrelationLength.TabIndex = 244
        '
        'lblAutocorrelationLength
        '
        Me.lblAutocorrelationLength.AutoSize = True
        Me.lblAutocorrelationLength.BackColor = System.Drawing.Color.Transparent
        Me.lblAutocorrelationLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAutocorrelationLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAutocorrelationLength.Location = New System.Drawing.Point(6, 62)
        Me.lblAutocorrelationLength.Name = "lblAutocorrelationLength"
        Me.lblAutocorrelationLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAutocorrelationLength.Size = New System.Drawing.Size(40, 13)
        Me.lblAutocorrelationLength.TabIndex = 243
        Me.lblAutocorrelationLength.Text = "Length"
        '
        'chkAutocorrelation
        '
        Me.chkAutocorrelation.BackColor = System.Drawing.Color.Transparent
        Me.chkAutocorrelation.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutocorrelation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutocorrelation.Location = New System.Drawing.Point(9, 17)
        Me.chkAutocorrelation.Name = "chkAutocorrelation"
        Me.chkAutocorrelation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutocorrelation.Size = New System.Drawing.Size(203, 33)
        Me.chkAutocorrelation.TabIndex = 242
        Me.chkAutocorrelation.Text = "Calculate autocorrelation and strucure function"
        Me.chkAutocorrelation.UseVisualStyleBackColor = False
        '
        'grpTimeZone
        '
        Me.grpTimeZone.Controls.Add(Me.lblTimeZoneComment)
        Me.grpTimeZone.Controls.Add(Me.txtTimeZone)
        Me.grpTimeZone.Controls.Add(Me.lblTimeZone)
        Me.grpTimeZone.Location = New System.Drawing.Point(12, 252)
        Me.grpTimeZone.Name = "grpTimeZone"
        Me.grpTimeZone.Size = New System.Drawing.Size(465, 100)
        Me.grpTimeZone.TabIndex = 246
        Me.grpTimeZone.TabStop = False
        Me.grpTimeZone.Text = "Time zone"
        '
        'lblTimeZoneComment
        '
        Me.lblTimeZoneComment.Location = New System.Drawing.Point(9, 43)
        Me.lblTimeZoneComment.Name = "lblTimeZoneComment"
        Me.lblTimeZoneComment.Size = New System.Drawing.Size(447, 52)
        Me.lblTimeZoneComment.TabIndex = 245
        Me.lblTimeZoneComment.Text = resources.GetString("lblTimeZoneComment.Text")
        '
        'txtTimeZone
        '
        Me.txtTimeZone.Location = New System.Drawing.Point(69, 19)
        Me.txtTimeZone.MaxLength = 3
        Me.txtTimeZone.Name = "txtTimeZone"
        Me.txtTimeZone.Size = New System.Drawing.Size(28, 20)
        Me.txtTimeZone.TabIndex = 244
        '
        'lblTimeZone
        '
        Me.lblTimeZone.AutoSize = True
        Me.lblTimeZone.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeZone.Location = New System.Drawing.Point(6, 22)
        Me.lblTimeZone.Name = "lblTimeZone"
        Me.lblTimeZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeZone.Size = New System.Drawing.Size(56, 13)
        Me.lblTimeZone.TabIndex = 243
        Me.lblTimeZone.Text = "Time zone"
        '
        'frmOther
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(487, 393)
        Me.Controls.Add(Me.grpTimeZone)
        Me.Controls.Add(Me.grpAutocorrelation)
        Me.Controls.Add(Me.grpBeaufort)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.grpErosion)
        Me.Controls.Add(Me.chkDateTimeOutputFile)
        Me.Controls.Add(Me.chkRotate)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOther"
        Me.Text = "Other options"
        Me.grpErosion.ResumeLayout(False)
        Me.grpErosion.PerformLayout()
        Me.grpSummary.ResumeLayout(False)
        Me.grpSummary.PerformLayout()
        Me.grpBeaufort.ResumeLayout(False)
        Me.grpBeaufort.PerformLayout()
        Me.grpAutocorrelation.ResumeLayout(False)
        Me.grpAutocorrelation.PerformLayout()
        Me.grpTimeZone.ResumeLayout(False)
        Me.grpTimeZone.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents chkDateTimeOutputFile As System.Windows.Forms.CheckBox
    Public WithEvents chkRotate As System.Windows.Forms.CheckBox
    Friend WithEvents grpErosion As System.Windows.Forms.GroupBox
    Public WithEvents cmbMaterial As System.Windows.Forms.ComboBox
    Public WithEvents chkErosion As System.Windows.Forms.CheckBox
    Public WithEvents lblMaterial As System.Windows.Forms.Label
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Public WithEvents chkSummary As System.Windows.Forms.CheckBox
    Public WithEvents btnSummary As System.Windows.Forms.Button
    Friend WithEvents grpBeaufort As System.Windows.Forms.GroupBox
    Public WithEvents lblWindSpeedUnits As System.Windows.Forms.Label
    Public WithEvents chkBeaufort As System.Windows.Forms.CheckBox
    Public WithEvents cmbWindSpeedUnits As System.Windows.Forms.ComboBox
    Friend WithEvents grpAutocorrelation As System.Windows.Forms.GroupBox
    Friend WithEvents txtAutocorrelationLength As System.Windows.Forms.TextBox
    Public WithEvents lblAutocorrelationLength As System.Windows.Forms.Label
    Public WithEvents chkAutocorrelation As System.Windows.Forms.CheckBox
    Friend WithEvents grpTimeZone As System.Windows.Forms.GroupBox
    Friend WithEvents lblTimeZoneComment As System.Windows.Forms.Label
    Friend WithEvents txtTimeZone As System.Windows.Forms.TextBox
    Public WithEvents lblTimeZone As System.Windows.Forms.Label
End Class
