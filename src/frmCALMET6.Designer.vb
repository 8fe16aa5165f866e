<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCALMET6
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmbStation As System.Windows.Forms.ComboBox
	Public WithEvents lblStation As System.Windows.Forms.Label
	Friend WithEvents txtHeaders As System.Windows.Forms.TextBox
	Friend WithEvents lblHeaders As System.Windows.Forms.Label
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents btnRead As System.Windows.Forms.Button
	Public WithEvents cmbVariable As System.Windows.Forms.ComboBox
	Public WithEvents lblRecord As System.Windows.Forms.Label
	Public WithEvents lblVariable As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCALMET6))
        Me.cmbStation = New System.Windows.Forms.ComboBox()
        Me.lblStation = New System.Windows.Forms.Label()
        Me.txtHeaders = New System.Windows.Forms.TextBox()
        Me.lblHeaders = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.cmbVariable = New System.Windows.Forms.ComboBox()
        Me.lblRecord = New System.Windows.Forms.Label()
        Me.lblVariable = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmbStation
        '
        Me.cmbStation.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbStation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbStation.Location = New System.Drawing.Point(15, 185)
        Me.cmbStation.Name = "cmbStation"
        Me.cmbStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbStation.Size = New System.Drawing.Size(275, 21)
        Me.cmbStation.TabIndex = 39
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.BackColor = System.Drawing.Color.White
        Me.lblStation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStation.Location = New System.Drawing.Point(12, 169)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStation.Size = New System.Drawing.Size(89, 13)
        Me.lblStation.TabIndex = 38
        Me.lblStation.Text = "Select the station"
        '
        'txtHeaders
        '
        Me.txtHeaders.BackColor = System.Drawing.Color.White
        Me.txtHeaders.Location = New System.Drawing.Point(15, 27)
        Me.txtHeaders.Multiline = True
        Me.txtHeaders.Name = "txtHeaders"
        Me.txtHeaders.ReadOnly = True
        Me.txtHeaders.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHeaders.Size = New System.Drawing.Size(275, 139)
        Me.txtHeaders.TabIndex = 37
        '
        'lblHeaders
        '
        Me.lblHeaders.AutoSize = True
        Me.lblHeaders.Location = New System.Drawing.Point(12, 11)
        Me.lblHeaders.Name = "lblHeaders"
        Me.lblHeaders.Size = New System.Drawing.Size(47, 13)
        Me.lblHeaders.TabIndex = 36
        Me.lblHeaders.Text = "Headers"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(15, 265)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(25, 25)
        Me.btnClose.TabIndex = 34
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.Location = New System.Drawing.Point(265, 265)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRead.Size = New System.Drawing.Size(25, 25)
        Me.btnRead.TabIndex = 33
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'cmbVariable
        '
        Me.cmbVariable.BackColor = System.Drawing.SystemColors.Window
        Me.cmbVariable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVariable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbVariable.Location = New System.Drawing.Point(15, 230)
        Me.cmbVariable.Name = "cmbVariable"
        Me.cmbVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbVariable.Size = New System.Drawing.Size(275, 21)
        Me.cmbVariable.TabIndex = 32
        '
        'lblRecord
        '
        Me.lblRecord.AutoSize = True
        Me.lblRecord.BackColor = System.Drawing.Color.White
        Me.lblRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecord.Location = New System.Drawing.Point(145, 271)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecord.Size = New System.Drawing.Size(13, 13)
        Me.lblRecord.TabIndex = 35
        Me.lblRecord.Text = "0"
        '
        'lblVariable
        '
        Me.lblVariable.AutoSize = True
        Me.lblVariable.BackColor = System.Drawing.Color.White
        Me.lblVariable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVariable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVariable.Location = New System.Drawing.Point(12, 214)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVariable.Size = New System.Drawing.Size(146, 13)
        Me.lblVariable.TabIndex = 31
        Me.lblVariable.Text = "Select the directional variable"
        '
        'frmCALMET6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(302, 301)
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
        Me.Name = "frmCALMET6"
        Me.Text = "CALMET 6 Surface file"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
