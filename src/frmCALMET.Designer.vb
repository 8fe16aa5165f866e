<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCALMET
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCALMET))
        Me.txtHeaders = New System.Windows.Forms.TextBox()
        Me.lblHeaders = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.cmbVariable = New System.Windows.Forms.ComboBox()
        Me.lblRecord = New System.Windows.Forms.Label()
        Me.lblVariable = New System.Windows.Forms.Label()
        Me.lblStation = New System.Windows.Forms.Label()
        Me.cmbStation = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'txtHeaders
        '
        Me.txtHeaders.BackColor = System.Drawing.Color.White
        Me.txtHeaders.Location = New System.Drawing.Point(15, 25)
        Me.txtHeaders.Multiline = True
        Me.txtHeaders.Name = "txtHeaders"
        Me.txtHeaders.ReadOnly = True
        Me.txtHeaders.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHeaders.Size = New System.Drawing.Size(275, 139)
        Me.txtHeaders.TabIndex = 28
        '
        'lblHeaders
        '
        Me.lblHeaders.AutoSize = True
        Me.lblHeaders.Location = New System.Drawing.Point(12, 9)
        Me.lblHeaders.Name = "lblHeaders"
        Me.lblHeaders.Size = New System.Drawing.Size(47, 13)
        Me.lblHeaders.TabIndex = 27
        Me.lblHeaders.Text = "Headers"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(15, 263)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(25, 25)
        Me.btnClose.TabIndex = 24
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.Location = New System.Drawing.Point(265, 263)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRead.Size = New System.Drawing.Size(25, 25)
        Me.btnRead.TabIndex = 23
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'cmbVariable
        '
        Me.cmbVariable.BackColor = System.Drawing.SystemColors.Window
        Me.cmbVariable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVariable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbVariable.Location = New System.Drawing.Point(15, 228)
        Me.cmbVariable.Name = "cmbVariable"
        Me.cmbVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbVariable.Size = New System.Drawing.Size(275, 21)
        Me.cmbVariable.TabIndex = 22
        '
        'lblRecord
        '
        Me.lblRecord.AutoSize = True
        Me.lblRecord.BackColor = System.Drawing.Color.White
        Me.lblRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecord.Location = New System.Drawing.Point(145, 269)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecord.Size = New System.Drawing.Size(13, 13)
        Me.lblRecord.TabIndex = 25
        Me.lblRecord.Text = "0"
        '
        'lblVariable
        '
        Me.lblVariable.AutoSize = True
        Me.lblVariable.BackColor = System.Drawing.Color.White
        Me.lblVariable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVariable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVariable.Location = New System.Drawing.Point(12, 212)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVariable.Size = New System.Drawing.Size(146, 13)
        Me.lblVariable.TabIndex = 21
        Me.lblVariable.Text = "Select the directional variable"
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.BackColor = System.Drawing.Color.White
        Me.lblStation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStation.Location = New System.Drawing.Point(12, 167)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStation.Size = New System.Drawing.Size(89, 13)
        Me.lblStation.TabIndex = 29
        Me.lblStation.Text = "Select the station"
        '
        'cmbStation
        '
        Me.cmbStation.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbStation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbStation.Location = New System.Drawing.Point(15, 183)
        Me.cmbStation.Name = "cmbStation"
        Me.cmbStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbStation.Size = New System.Drawing.Size(275, 21)
        Me.cmbStation.TabIndex = 30
        '
        'frmCALMET
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(303, 301)
        Me.Controls.Add(Me.cmbStation)
        Me.Controls.Add(Me.lblStation)
        Me.Controls.Add(Me.txtHeaders)
        Me.Controls.Add(Me.lblHeaders)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.cmbVariable)
        Me.Controls.Add(Me.lblRecord)
        Me.Controls.Add(Me.lblVariable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCALMET"
        Me.Text = "CALMET 5.8 Surface File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHeaders As System.Windows.Forms.TextBox
    Friend WithEvents lblHeaders As System.Windows.Forms.Label
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnRead As System.Windows.Forms.Button
    Public WithEvents cmbVariable As System.Windows.Forms.ComboBox
    Public WithEvents lblRecord As System.Windows.Forms.Label
    Public WithEvents lblVariable As System.Windows.Forms.Label
    Public WithEvents lblStation As System.Windows.Forms.Label
    Public WithEvents cmbStation As System.Windows.Forms.ComboBox
End Class
