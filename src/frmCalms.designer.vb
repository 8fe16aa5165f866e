<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalms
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
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalms))
        Me.chkCalms = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtCalmWind = New System.Windows.Forms.TextBox()
        Me.lblCalms = New System.Windows.Forms.Label()
        Me.lblDataUnits = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkCalms
        '
        Me.chkCalms.BackColor = System.Drawing.Color.White
        Me.chkCalms.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCalms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCalms.Location = New System.Drawing.Point(12, 12)
        Me.chkCalms.Name = "chkCalms"
        Me.chkCalms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCalms.Size = New System.Drawing.Size(98, 17)
        Me.chkCalms.TabIndex = 1
        Me.chkCalms.Text = "Analyse calms"
        Me.chkCalms.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(223, 58)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 9
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 58)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 10
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtCalmWind
        '
        Me.txtCalmWind.AcceptsReturn = True
        Me.txtCalmWind.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalmWind.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalmWind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalmWind.Location = New System.Drawing.Point(140, 33)
        Me.txtCalmWind.MaxLength = 0
        Me.txtCalmWind.Name = "txtCalmWind"
        Me.txtCalmWind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalmWind.Size = New System.Drawing.Size(41, 20)
        Me.txtCalmWind.TabIndex = 153
        Me.txtCalmWind.Text = "1"
        '
        'lblCalms
        '
        Me.lblCalms.AutoSize = True
        Me.lblCalms.BackColor = System.Drawing.Color.White
        Me.lblCalms.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalms.Location = New System.Drawing.Point(12, 36)
        Me.lblCalms.Name = "lblCalms"
        Me.lblCalms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalms.Size = New System.Drawing.Size(122, 13)
        Me.lblCalms.TabIndex = 155
        Me.lblCalms.Text = "Consider calm values <="
        '
        'lblDataUnits
        '
        Me.lblDataUnits.AutoSize = True
        Me.lblDataUnits.BackColor = System.Drawing.Color.White
        Me.lblDataUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataUnits.Location = New System.Drawing.Point(187, 36)
        Me.lblDataUnits.Name = "lblDataUnits"
        Me.lblDataUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataUnits.Size = New System.Drawing.Size(59, 13)
        Me.lblDataUnits.TabIndex = 154
        Me.lblDataUnits.Text = "(data units)"
        '
        'frmCalms
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(260, 95)
        Me.Controls.Add(Me.txtCalmWind)
        Me.Controls.Add(Me.lblCalms)
        Me.Controls.Add(Me.lblDataUnits)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chkCalms)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalms"
        Me.Text = "Calms"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents chkCalms As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents txtCalmWind As System.Windows.Forms.TextBox
    Public WithEvents lblCalms As System.Windows.Forms.Label
    Public WithEvents lblDataUnits As System.Windows.Forms.Label
End Class
