<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScale))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkFixedSize = New System.Windows.Forms.CheckBox()
        Me.grpScales = New System.Windows.Forms.GroupBox()
        Me.txtScaleWR = New System.Windows.Forms.TextBox()
        Me.lblScaleWR = New System.Windows.Forms.Label()
        Me.optScalePerEvent = New System.Windows.Forms.RadioButton()
        Me.optScalePercent = New System.Windows.Forms.RadioButton()
        Me.txtScaleData = New System.Windows.Forms.TextBox()
        Me.lblScaleData = New System.Windows.Forms.Label()
        Me.grpScales.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(199, 228)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 241
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(15, 228)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 242
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'chkFixedSize
        '
        Me.chkFixedSize.AutoSize = True
        Me.chkFixedSize.Location = New System.Drawing.Point(15, 16)
        Me.chkFixedSize.Name = "chkFixedSize"
        Me.chkFixedSize.Size = New System.Drawing.Size(91, 17)
        Me.chkFixedSize.TabIndex = 260
        Me.chkFixedSize.Text = "Use fixed size"
        Me.chkFixedSize.UseVisualStyleBackColor = True
        '
        'grpScales
        '
        Me.grpScales.Controls.Add(Me.txtScaleData)
        Me.grpScales.Controls.Add(Me.lblScaleData)
        Me.grpScales.Controls.Add(Me.optScalePerEvent)
        Me.grpScales.Controls.Add(Me.optScalePercent)
        Me.grpScales.Controls.Add(Me.txtScaleWR)
        Me.grpScales.Controls.Add(Me.lblScaleWR)
        Me.grpScales.Location = New System.Drawing.Point(15, 46)
        Me.grpScales.Name = "grpScales"
        Me.grpScales.Size = New System.Drawing.Size(209, 176)
        Me.grpScales.TabIndex = 261
        Me.grpScales.TabStop = False
        Me.grpScales.Text = "Scales"
        '
        'txtScaleWR
        '
        Me.txtScaleWR.AcceptsReturn = True
        Me.txtScaleWR.BackColor = System.Drawing.SystemColors.Window
        Me.txtScaleWR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScaleWR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScaleWR.Location = New System.Drawing.Point(140, 27)
        Me.txtScaleWR.MaxLength = 0
        Me.txtScaleWR.Name = "txtScaleWR"
        Me.txtScaleWR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScaleWR.Size = New System.Drawing.Size(49, 20)
        Me.txtScaleWR.TabIndex = 257
        '
        'lblScaleWR
        '
        Me.lblScaleWR.AutoSize = True
        Me.lblScaleWR.BackColor = System.Drawing.Color.Transparent
        Me.lblScaleWR.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScaleWR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScaleWR.Location = New System.Drawing.Point(13, 30)
        Me.lblScaleWR.Name = "lblScaleWR"
        Me.lblScaleWR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScaleWR.Size = New System.Drawing.Size(83, 13)
        Me.lblScaleWR.TabIndex = 258
        Me.lblScaleWR.Text = "Wind rose scale"
        '
        'optScalePerEvent
        '
        Me.optScalePerEvent.BackColor = System.Drawing.Color.Transparent
        Me.optScalePerEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.optScalePerEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optScalePerEvent.Location = New System.Drawing.Point(17, 83)
        Me.optScalePerEvent.Name = "optScalePerEvent"
        Me.optScalePerEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optScalePerEvent.Size = New System.Drawing.Size(159, 23)
        Me.optScalePerEvent.TabIndex = 261
        Me.optScalePerEvent.TabStop = True
        Me.optScalePerEvent.Text = "Wind rose scale per event"
        Me.optScalePerEvent.UseVisualStyleBackColor = False
        '
        'optScalePercent
        '
        Me.optScalePercent.BackColor = System.Drawing.Color.Transparent
        Me.optScalePercent.Cursor = System.Windows.Forms.Cursors.Default
        Me.optScalePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optScalePercent.Location = New System.Drawing.Point(17, 55)
        Me.optScalePercent.Name = "optScalePercent"
        Me.optScalePercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optScalePercent.Size = New System.Drawing.Size(168, 20)
        Me.optScalePercent.TabIndex = 260
        Me.optScalePercent.TabStop = True
        Me.optScalePercent.Text = "Wind rose scale per percent"
        Me.optScalePercent.UseVisualStyleBackColor = False
        '
        'txtScaleData
        '
        Me.txtScaleData.AcceptsReturn = True
        Me.txtScaleData.BackColor = System.Drawing.SystemColors.Window
        Me.txtScaleData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScaleData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScaleData.Location = New System.Drawing.Point(140, 150)
        Me.txtScaleData.MaxLength = 0
        Me.txtScaleData.Name = "txtScaleData"
        Me.txtScaleData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScaleData.Size = New System.Drawing.Size(49, 20)
        Me.txtScaleData.TabIndex = 262
        '
        'lblScaleData
        '
        Me.lblScaleData.AutoSize = True
        Me.lblScaleData.BackColor = System.Drawing.Color.Transparent
        Me.lblScaleData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScaleData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScaleData.Location = New System.Drawing.Point(13, 153)
        Me.lblScaleData.Name = "lblScaleData"
        Me.lblScaleData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScaleData.Size = New System.Drawing.Size(101, 13)
        Me.lblScaleData.TabIndex = 263
        Me.lblScaleData.Text = "Scale for other plots"
        '
        'frmScale
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(237, 265)
        Me.Controls.Add(Me.grpScales)
        Me.Controls.Add(Me.chkFixedSize)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScale"
        Me.Text = "Scales"
        Me.grpScales.ResumeLayout(False)
        Me.grpScales.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents chkFixedSize As System.Windows.Forms.CheckBox
    Friend WithEvents grpScales As System.Windows.Forms.GroupBox
    Public WithEvents txtScaleData As System.Windows.Forms.TextBox
    Public WithEvents lblScaleData As System.Windows.Forms.Label
    Public WithEvents optScalePerEvent As System.Windows.Forms.RadioButton
    Public WithEvents optScalePercent As System.Windows.Forms.RadioButton
    Public WithEvents txtScaleWR As System.Windows.Forms.TextBox
    Public WithEvents lblScaleWR As System.Windows.Forms.Label
End Class
