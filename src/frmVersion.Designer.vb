<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersion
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersion))
        Me.pgbDownload = New System.Windows.Forms.ProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtReply = New System.Windows.Forms.TextBox()
        Me.chkDoNotShow = New System.Windows.Forms.CheckBox()
        Me.lnkRenew = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'pgbDownload
        '
        Me.pgbDownload.Location = New System.Drawing.Point(11, 355)
        Me.pgbDownload.Name = "pgbDownload"
        Me.pgbDownload.Size = New System.Drawing.Size(352, 23)
        Me.pgbDownload.TabIndex = 20
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(126, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 36)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.Location = New System.Drawing.Point(11, 384)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(71, 36)
        Me.btnDownload.TabIndex = 18
        Me.btnDownload.Text = "Download"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(289, 384)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(74, 36)
        Me.btnExit.TabIndex = 17
        Me.btnExit.Text = "Not now"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtReply
        '
        Me.txtReply.Location = New System.Drawing.Point(11, 10)
        Me.txtReply.Multiline = True
        Me.txtReply.Name = "txtReply"
        Me.txtReply.Size = New System.Drawing.Size(352, 339)
        Me.txtReply.TabIndex = 16
        '
        'chkDoNotShow
        '
        Me.chkDoNotShow.AutoSize = True
        Me.chkDoNotShow.Location = New System.Drawing.Point(12, 430)
        Me.chkDoNotShow.Name = "chkDoNotShow"
        Me.chkDoNotShow.Size = New System.Drawing.Size(149, 17)
        Me.chkDoNotShow.TabIndex = 21
        Me.chkDoNotShow.Text = "Got it. Do not show again."
        Me.chkDoNotShow.UseVisualStyleBackColor = True
        '
        'lnkRenew
        '
        Me.lnkRenew.AutoSize = True
        Me.lnkRenew.Location = New System.Drawing.Point(210, 431)
        Me.lnkRenew.Name = "lnkRenew"
        Me.lnkRenew.Size = New System.Drawing.Size(151, 13)
        Me.lnkRenew.TabIndex = 22
        Me.lnkRenew.TabStop = True
        Me.lnkRenew.Text = "Renew your maintenance now"
        '
        'frmVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 457)
        Me.Controls.Add(Me.lnkRenew)
        Me.Controls.Add(Me.chkDoNotShow)
        Me.Controls.Add(Me.pgbDownload)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtReply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVersion"
        Me.Text = "A new version is available"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pgbDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtReply As System.Windows.Forms.TextBox
    Friend WithEvents chkDoNotShow As System.Windows.Forms.CheckBox
    Friend WithEvents lnkRenew As LinkLabel
End Class
