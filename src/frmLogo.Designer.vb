<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogo))
        Me.btnUsersLogo = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkUseLogo = New System.Windows.Forms.CheckBox()
        Me.txtLogo = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnUsersLogo
        '
        Me.btnUsersLogo.BackColor = System.Drawing.SystemColors.Control
        Me.btnUsersLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUsersLogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUsersLogo.Image = CType(resources.GetObject("btnUsersLogo.Image"), System.Drawing.Image)
        Me.btnUsersLogo.Location = New System.Drawing.Point(12, 35)
        Me.btnUsersLogo.Name = "btnUsersLogo"
        Me.btnUsersLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUsersLogo.Size = New System.Drawing.Size(25, 25)
        Me.btnUsersLogo.TabIndex = 122
        Me.btnUsersLogo.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(500, 71)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 125
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 71)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 126
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'chkUseLogo
        '
        Me.chkUseLogo.AutoSize = True
        Me.chkUseLogo.Location = New System.Drawing.Point(12, 12)
        Me.chkUseLogo.Name = "chkUseLogo"
        Me.chkUseLogo.Size = New System.Drawing.Size(68, 17)
        Me.chkUseLogo.TabIndex = 127
        Me.chkUseLogo.Text = "Use logo"
        Me.chkUseLogo.UseVisualStyleBackColor = True
        '
        'txtLogo
        '
        Me.txtLogo.Location = New System.Drawing.Point(43, 38)
        Me.txtLogo.Name = "txtLogo"
        Me.txtLogo.Size = New System.Drawing.Size(482, 20)
        Me.txtLogo.TabIndex = 128
        '
        'frmLogo
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(537, 108)
        Me.Controls.Add(Me.txtLogo)
        Me.Controls.Add(Me.chkUseLogo)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnUsersLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogo"
        Me.Text = "Logo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnUsersLogo As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents chkUseLogo As System.Windows.Forms.CheckBox
    Friend WithEvents txtLogo As System.Windows.Forms.TextBox
End Class
