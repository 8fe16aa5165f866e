<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.frpInfo = New System.Windows.Forms.GroupBox()
        Me.lblZalroniaSite = New System.Windows.Forms.LinkLabel()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.lblAllRights = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rtxtCredits = New System.Windows.Forms.RichTextBox()
        Me.frpInfo.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 322)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 107
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frpInfo
        '
        Me.frpInfo.Controls.Add(Me.lblZalroniaSite)
        Me.frpInfo.Controls.Add(Me.lblProgramName)
        Me.frpInfo.Controls.Add(Me.lblAllRights)
        Me.frpInfo.Controls.Add(Me.lblInfo)
        Me.frpInfo.Controls.Add(Me.lblCopyright)
        Me.frpInfo.Controls.Add(Me.picLogo)
        Me.frpInfo.Location = New System.Drawing.Point(12, 12)
        Me.frpInfo.Name = "frpInfo"
        Me.frpInfo.Size = New System.Drawing.Size(433, 127)
        Me.frpInfo.TabIndex = 109
        Me.frpInfo.TabStop = False
        Me.frpInfo.Text = "Info"
        '
        'lblZalroniaSite
        '
        Me.lblZalroniaSite.AutoSize = True
        Me.lblZalroniaSite.Location = New System.Drawing.Point(225, 96)
        Me.lblZalroniaSite.Name = "lblZalroniaSite"
        Me.lblZalroniaSite.Size = New System.Drawing.Size(140, 13)
        Me.lblZalroniaSite.TabIndex = 20
        Me.lblZalroniaSite.TabStop = True
        Me.lblZalroniaSite.Text = "http://www.zalronia.com"
        '
        'lblProgramName
        '
        Me.lblProgramName.BackColor = System.Drawing.Color.Transparent
        Me.lblProgramName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProgramName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProgramName.Location = New System.Drawing.Point(123, 19)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgramName.Size = New System.Drawing.Size(121, 17)
        Me.lblProgramName.TabIndex = 19
        Me.lblProgramName.Text = "WindRose PRO"
        '
        'lblAllRights
        '
        Me.lblAllRights.BackColor = System.Drawing.Color.Transparent
        Me.lblAllRights.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAllRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAllRights.Location = New System.Drawing.Point(123, 94)
        Me.lblAllRights.Name = "lblAllRights"
        Me.lblAllRights.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAllRights.Size = New System.Drawing.Size(96, 17)
        Me.lblAllRights.TabIndex = 18
        Me.lblAllRights.Text = "All rights reserved"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(123, 44)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(121, 17)
        Me.lblInfo.TabIndex = 17
        Me.lblInfo.Text = "What it does"
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyright.Location = New System.Drawing.Point(123, 69)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyright.Size = New System.Drawing.Size(121, 17)
        Me.lblCopyright.TabIndex = 16
        Me.lblCopyright.Text = "Copyright"
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(14, 19)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 94)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 15
        Me.picLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rtxtCredits)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 145)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(430, 167)
        Me.GroupBox1.TabIndex = 110
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Credits"
        '
        'rtxtCredits
        '
        Me.rtxtCredits.Location = New System.Drawing.Point(11, 19)
        Me.rtxtCredits.Name = "rtxtCredits"
        Me.rtxtCredits.Size = New System.Drawing.Size(409, 133)
        Me.rtxtCredits.TabIndex = 109
        Me.rtxtCredits.Text = ""
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(457, 354)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.frpInfo)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "About"
        Me.frpInfo.ResumeLayout(False)
        Me.frpInfo.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents frpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblZalroniaSite As System.Windows.Forms.LinkLabel
    Public WithEvents lblProgramName As System.Windows.Forms.Label
    Public WithEvents lblAllRights As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rtxtCredits As System.Windows.Forms.RichTextBox
End Class
