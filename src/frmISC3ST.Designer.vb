<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmISC3ST
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkRotate As System.Windows.Forms.CheckBox
	Public WithEvents btnRead As System.Windows.Forms.Button
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents cmbFormat As System.Windows.Forms.ComboBox
	Public WithEvents cmbVariable As System.Windows.Forms.ComboBox
	Public WithEvents lblWarning As System.Windows.Forms.Label
	Public WithEvents lblRecord As System.Windows.Forms.Label
	Public WithEvents lblFormat As System.Windows.Forms.Label
	Public WithEvents lblVariable As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmISC3ST))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkRotate = New System.Windows.Forms.CheckBox()
		Me.btnRead = New System.Windows.Forms.Button()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.cmbFormat = New System.Windows.Forms.ComboBox()
		Me.cmbVariable = New System.Windows.Forms.ComboBox()
		Me.lblWarning = New System.Windows.Forms.Label()
		Me.lblRecord = New System.Windows.Forms.Label()
		Me.lblFormat = New System.Windows.Forms.Label()
		Me.lblVariable = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'chkRotate
		'
		Me.chkRotate.BackColor = System.Drawing.Color.White
		Me.chkRotate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRotate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRotate.Location = New System.Drawing.Point(8, 56)
		Me.chkRotate.Name = "chkRotate"
		Me.chkRotate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRotate.Size = New System.Drawing.Size(258, 30)
		Me.chkRotate.TabIndex = 7
		Me.chkRotate.Text = "Rotate ISC3ST flow vector of 180 degrees to obtain wind direction"
		Me.chkRotate.UseVisualStyleBackColor = False
		'
		'btnRead
		'
		Me.btnRead.BackColor = System.Drawing.SystemColors.Control
		Me.btnRead.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnRead.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
		Me.btnRead.Location = New System.Drawing.Point(243, 144)
		Me.btnRead.Name = "btnRead"
		Me.btnRead.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnRead.Size = New System.Drawing.Size(25, 25)
		Me.btnRead.TabIndex = 5
		Me.btnRead.UseVisualStyleBackColor = False
		'
		'btnClose
		'
		Me.btnClose.BackColor = System.Drawing.SystemColors.Control
		Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
		Me.btnClose.Location = New System.Drawing.Point(12, 144)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnClose.Size = New System.Drawing.Size(25, 25)
		Me.btnClose.TabIndex = 4
		Me.btnClose.UseVisualStyleBackColor = False
		'
		'cmbFormat
		'
		Me.cmbFormat.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFormat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFormat.Location = New System.Drawing.Point(168, 24)
		Me.cmbFormat.Name = "cmbFormat"
		Me.cmbFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFormat.Size = New System.Drawing.Size(105, 21)
		Me.cmbFormat.TabIndex = 2
		'
		'cmbVariable
		'
		Me.cmbVariable.BackColor = System.Drawing.SystemColors.Window
		Me.cmbVariable.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbVariable.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbVariable.Location = New System.Drawing.Point(8, 24)
		Me.cmbVariable.Name = "cmbVariable"
		Me.cmbVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbVariable.Size = New System.Drawing.Size(145, 21)
		Me.cmbVariable.TabIndex = 0
		'
		'lblWarning
		'
		Me.lblWarning.BackColor = System.Drawing.Color.White
		Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWarning.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWarning.Location = New System.Drawing.Point(8, 96)
		Me.lblWarning.Name = "lblWarning"
		Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWarning.Size = New System.Drawing.Size(257, 41)
		Me.lblWarning.TabIndex = 8
		Me.lblWarning.Text = "WARNING: Remember to deselect the rotation, if used, when it is no more needed. " & _
	"Use the Options mask for such purpose."
		'
		'lblRecord
		'
		Me.lblRecord.AutoSize = True
		Me.lblRecord.BackColor = System.Drawing.Color.White
		Me.lblRecord.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRecord.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRecord.Location = New System.Drawing.Point(141, 150)
		Me.lblRecord.Name = "lblRecord"
		Me.lblRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRecord.Size = New System.Drawing.Size(13, 13)
		Me.lblRecord.TabIndex = 6
		Me.lblRecord.Text = "0"
		'
		'lblFormat
		'
		Me.lblFormat.AutoSize = True
		Me.lblFormat.BackColor = System.Drawing.Color.White
		Me.lblFormat.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFormat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFormat.Location = New System.Drawing.Point(168, 8)
		Me.lblFormat.Name = "lblFormat"
		Me.lblFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFormat.Size = New System.Drawing.Size(103, 13)
		Me.lblFormat.TabIndex = 3
		Me.lblFormat.Text = "Select the file format"
		'
		'lblVariable
		'
		Me.lblVariable.AutoSize = True
		Me.lblVariable.BackColor = System.Drawing.Color.White
		Me.lblVariable.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVariable.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVariable.Location = New System.Drawing.Point(8, 8)
		Me.lblVariable.Name = "lblVariable"
		Me.lblVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVariable.Size = New System.Drawing.Size(146, 13)
		Me.lblVariable.TabIndex = 1
		Me.lblVariable.Text = "Select the directional variable"
		'
		'frmISC3ST
		'
		Me.AcceptButton = Me.btnRead
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(280, 176)
		Me.Controls.Add(Me.chkRotate)
		Me.Controls.Add(Me.btnRead)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.cmbFormat)
		Me.Controls.Add(Me.cmbVariable)
		Me.Controls.Add(Me.lblWarning)
		Me.Controls.Add(Me.lblRecord)
		Me.Controls.Add(Me.lblFormat)
		Me.Controls.Add(Me.lblVariable)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmISC3ST"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "ISC3ST"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
