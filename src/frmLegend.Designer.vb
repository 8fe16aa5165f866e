<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLegend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLegend))
        Me.grpLegend = New System.Windows.Forms.GroupBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.cmbSize = New System.Windows.Forms.ComboBox()
        Me.grpColors = New System.Windows.Forms.GroupBox()
        Me.btnBackColor = New System.Windows.Forms.Button()
        Me.lblBackColor = New System.Windows.Forms.Label()
        Me.btnLabelLegend = New System.Windows.Forms.Button()
        Me.btnLegendTitleColor = New System.Windows.Forms.Button()
        Me.lblTitleColor = New System.Windows.Forms.Label()
        Me.lblLabelsColor = New System.Windows.Forms.Label()
        Me.txtLegendTitle = New System.Windows.Forms.TextBox()
        Me.chkSingleColor = New System.Windows.Forms.CheckBox()
        Me.lblLegendTitle = New System.Windows.Forms.Label()
        Me.chkLegend = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkAddPercentages = New System.Windows.Forms.CheckBox()
        Me.cmbDecimals = New System.Windows.Forms.ComboBox()
        Me.lblDecimals = New System.Windows.Forms.Label()
        Me.grpLegend.SuspendLayout()
        Me.grpColors.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLegend
        '
        Me.grpLegend.Controls.Add(Me.lblDecimals)
        Me.grpLegend.Controls.Add(Me.cmbDecimals)
        Me.grpLegend.Controls.Add(Me.chkAddPercentages)
        Me.grpLegend.Controls.Add(Me.lblSize)
        Me.grpLegend.Controls.Add(Me.cmbSize)
        Me.grpLegend.Controls.Add(Me.grpColors)
        Me.grpLegend.Controls.Add(Me.txtLegendTitle)
        Me.grpLegend.Controls.Add(Me.chkSingleColor)
        Me.grpLegend.Controls.Add(Me.lblLegendTitle)
        Me.grpLegend.Location = New System.Drawing.Point(10, 39)
        Me.grpLegend.Name = "grpLegend"
        Me.grpLegend.Size = New System.Drawing.Size(297, 197)
        Me.grpLegend.TabIndex = 265
        Me.grpLegend.TabStop = False
        Me.grpLegend.Text = "Legend"
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(11, 150)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(27, 13)
        Me.lblSize.TabIndex = 295
        Me.lblSize.Text = "Size"
        '
        'cmbSize
        '
        Me.cmbSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSize.FormattingEnabled = True
        Me.cmbSize.Location = New System.Drawing.Point(14, 166)
        Me.cmbSize.Name = "cmbSize"
        Me.cmbSize.Size = New System.Drawing.Size(51, 21)
        Me.cmbSize.TabIndex = 294
        '
        'grpColors
        '
        Me.grpColors.Controls.Add(Me.btnBackColor)
        Me.grpColors.Controls.Add(Me.lblBackColor)
        Me.grpColors.Controls.Add(Me.btnLabelLegend)
        Me.grpColors.Controls.Add(Me.btnLegendTitleColor)
        Me.grpColors.Controls.Add(Me.lblTitleColor)
        Me.grpColors.Controls.Add(Me.lblLabelsColor)
        Me.grpColors.Location = New System.Drawing.Point(14, 85)
        Me.grpColors.Name = "grpColors"
        Me.grpColors.Size = New System.Drawing.Size(277, 52)
        Me.grpColors.TabIndex = 280
        Me.grpColors.TabStop = False
        Me.grpColors.Text = "Colors"
        '
        'btnBackColor
        '
        Me.btnBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackColor.Location = New System.Drawing.Point(236, 19)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(20, 20)
        Me.btnBackColor.TabIndex = 296
        Me.btnBackColor.UseVisualStyleBackColor = True
        '
        'lblBackColor
        '
        Me.lblBackColor.AutoSize = True
        Me.lblBackColor.BackColor = System.Drawing.Color.Transparent
        Me.lblBackColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackColor.Location = New System.Drawing.Point(166, 23)
        Me.lblBackColor.Name = "lblBackColor"
        Me.lblBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackColor.Size = New System.Drawing.Size(65, 13)
        Me.lblBackColor.TabIndex = 295
        Me.lblBackColor.Text = "Background"
        '
        'btnLabelLegend
        '
        Me.btnLabelLegend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLabelLegend.Location = New System.Drawing.Point(135, 19)
        Me.btnLabelLegend.Name = "btnLabelLegend"
        Me.btnLabelLegend.Size = New System.Drawing.Size(20, 20)
        Me.btnLabelLegend.TabIndex = 291
        Me.btnLabelLegend.UseVisualStyleBackColor = True
        '
        'btnLegendTitleColor
        '
        Me.btnLegendTitleColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLegendTitleColor.Location = New System.Drawing.Point(60, 19)
        Me.btnLegendTitleColor.Name = "btnLegendTitleColor"
        Me.btnLegendTitleColor.Size = New System.Drawing.Size(20, 20)
        Me.btnLegendTitleColor.TabIndex = 290
        Me.btnLegendTitleColor.UseVisualStyleBackColor = True
        '
        'lblTitleColor
        '
        Me.lblTitleColor.AutoSize = True
        Me.lblTitleColor.BackColor = System.Drawing.Color.Transparent
        Me.lblTitleColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitleColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitleColor.Location = New System.Drawing.Point(6, 23)
        Me.lblTitleColor.Name = "lblTitleColor"
        Me.lblTitleColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitleColor.Size = New System.Drawing.Size(27, 13)
        Me.lblTitleColor.TabIndex = 289
        Me.lblTitleColor.Text = "Title"
        '
        'lblLabelsColor
        '
        Me.lblLabelsColor.AutoSize = True
        Me.lblLabelsColor.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelsColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelsColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabelsColor.Location = New System.Drawing.Point(86, 23)
        Me.lblLabelsColor.Name = "lblLabelsColor"
        Me.lblLabelsColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelsColor.Size = New System.Drawing.Size(38, 13)
        Me.lblLabelsColor.TabIndex = 287
        Me.lblLabelsColor.Text = "Labels"
        '
        'txtLegendTitle
        '
        Me.txtLegendTitle.AcceptsReturn = True
        Me.txtLegendTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLegendTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLegendTitle.Location = New System.Drawing.Point(14, 59)
        Me.txtLegendTitle.MaxLength = 0
        Me.txtLegendTitle.Name = "txtLegendTitle"
        Me.txtLegendTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLegendTitle.Size = New System.Drawing.Size(277, 20)
        Me.txtLegendTitle.TabIndex = 264
        '
        'chkSingleColor
        '
        Me.chkSingleColor.BackColor = System.Drawing.Color.Transparent
        Me.chkSingleColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSingleColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSingleColor.Location = New System.Drawing.Point(14, 23)
        Me.chkSingleColor.Name = "chkSingleColor"
        Me.chkSingleColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSingleColor.Size = New System.Drawing.Size(169, 17)
        Me.chkSingleColor.TabIndex = 263
        Me.chkSingleColor.Text = "Unique color for all the labels"
        Me.chkSingleColor.UseVisualStyleBackColor = False
        '
        'lblLegendTitle
        '
        Me.lblLegendTitle.AutoSize = True
        Me.lblLegendTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblLegendTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLegendTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegendTitle.Location = New System.Drawing.Point(14, 43)
        Me.lblLegendTitle.Name = "lblLegendTitle"
        Me.lblLegendTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLegendTitle.Size = New System.Drawing.Size(62, 13)
        Me.lblLegendTitle.TabIndex = 266
        Me.lblLegendTitle.Text = "Legend title"
        '
        'chkLegend
        '
        Me.chkLegend.BackColor = System.Drawing.Color.Transparent
        Me.chkLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLegend.Location = New System.Drawing.Point(12, 15)
        Me.chkLegend.Name = "chkLegend"
        Me.chkLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLegend.Size = New System.Drawing.Size(92, 17)
        Me.chkLegend.TabIndex = 264
        Me.chkLegend.Text = "Draw legend"
        Me.chkLegend.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(282, 242)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 266
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 242)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 267
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'chkAddPercentages
        '
        Me.chkAddPercentages.BackColor = System.Drawing.Color.Transparent
        Me.chkAddPercentages.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddPercentages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAddPercentages.Location = New System.Drawing.Point(103, 167)
        Me.chkAddPercentages.Name = "chkAddPercentages"
        Me.chkAddPercentages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAddPercentages.Size = New System.Drawing.Size(109, 17)
        Me.chkAddPercentages.TabIndex = 296
        Me.chkAddPercentages.Text = "Add percentages"
        Me.chkAddPercentages.UseVisualStyleBackColor = False
        '
        'cmbDecimals
        '
        Me.cmbDecimals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecimals.FormattingEnabled = True
        Me.cmbDecimals.Location = New System.Drawing.Point(222, 166)
        Me.cmbDecimals.Name = "cmbDecimals"
        Me.cmbDecimals.Size = New System.Drawing.Size(51, 21)
        Me.cmbDecimals.TabIndex = 297
        '
        'lblDecimals
        '
        Me.lblDecimals.AutoSize = True
        Me.lblDecimals.Location = New System.Drawing.Point(219, 150)
        Me.lblDecimals.Name = "lblDecimals"
        Me.lblDecimals.Size = New System.Drawing.Size(50, 13)
        Me.lblDecimals.TabIndex = 298
        Me.lblDecimals.Text = "Decimals"
        '
        'frmLegend
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(319, 277)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpLegend)
        Me.Controls.Add(Me.chkLegend)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLegend"
        Me.Text = "Legend"
        Me.grpLegend.ResumeLayout(False)
        Me.grpLegend.PerformLayout()
        Me.grpColors.ResumeLayout(False)
        Me.grpColors.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpLegend As System.Windows.Forms.GroupBox
    Public WithEvents txtLegendTitle As System.Windows.Forms.TextBox
    Public WithEvents chkSingleColor As System.Windows.Forms.CheckBox
    Public WithEvents lblLegendTitle As System.Windows.Forms.Label
    Public WithEvents chkLegend As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnExit As Button
    Friend WithEvents grpColors As GroupBox
    Public WithEvents lblLabelsColor As Label
    Public WithEvents lblTitleColor As Label
    Friend WithEvents btnLegendTitleColor As Button
    Friend WithEvents btnLabelLegend As Button
    Friend WithEvents lblSize As Label
    Friend WithEvents cmbSize As ComboBox
    Public WithEvents lblBackColor As Label
    Friend WithEvents btnBackColor As Button
    Friend WithEvents lblDecimals As Label
    Friend WithEvents cmbDecimals As ComboBox
    Public WithEvents chkAddPercentages As CheckBox
End Class
