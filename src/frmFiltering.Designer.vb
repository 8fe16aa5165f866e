<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFiltering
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
    Public WithEvents lblFilteringMessage As System.Windows.Forms.Label
    Public WithEvents frameFiltering As System.Windows.Forms.GroupBox
    Public WithEvents chkFilterThirdVariableBelow As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterThirdVariableAbove As System.Windows.Forms.CheckBox
    Public WithEvents txtFilterThirdVariableBelow As System.Windows.Forms.TextBox
    Public WithEvents txtFilterThirdVariableAbove As System.Windows.Forms.TextBox
    Public WithEvents txtFilterDataAbove As System.Windows.Forms.TextBox
    Public WithEvents txtFilterDataBelow As System.Windows.Forms.TextBox
    Public WithEvents txtFilterDirectionAbove As System.Windows.Forms.TextBox
    Public WithEvents txtFilterDirectionBelow As System.Windows.Forms.TextBox
    Public WithEvents chkFilterDataAbove As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterDataBelow As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterDirectionAbove As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterDirectionBelow As System.Windows.Forms.CheckBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFiltering))
        Me.lblFilteringMessage = New System.Windows.Forms.Label()
        Me.frameFiltering = New System.Windows.Forms.GroupBox()
        Me.chkFilterThirdVariableBelow = New System.Windows.Forms.CheckBox()
        Me.chkFilterThirdVariableAbove = New System.Windows.Forms.CheckBox()
        Me.txtFilterThirdVariableBelow = New System.Windows.Forms.TextBox()
        Me.txtFilterThirdVariableAbove = New System.Windows.Forms.TextBox()
        Me.txtFilterDataAbove = New System.Windows.Forms.TextBox()
        Me.txtFilterDataBelow = New System.Windows.Forms.TextBox()
        Me.txtFilterDirectionAbove = New System.Windows.Forms.TextBox()
        Me.txtFilterDirectionBelow = New System.Windows.Forms.TextBox()
        Me.chkFilterDataAbove = New System.Windows.Forms.CheckBox()
        Me.chkFilterDataBelow = New System.Windows.Forms.CheckBox()
        Me.chkFilterDirectionAbove = New System.Windows.Forms.CheckBox()
        Me.chkFilterDirectionBelow = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.frameFiltering.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFilteringMessage
        '
        Me.lblFilteringMessage.BackColor = System.Drawing.Color.White
        Me.lblFilteringMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilteringMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilteringMessage.Location = New System.Drawing.Point(9, 192)
        Me.lblFilteringMessage.Name = "lblFilteringMessage"
        Me.lblFilteringMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilteringMessage.Size = New System.Drawing.Size(292, 45)
        Me.lblFilteringMessage.TabIndex = 147
        Me.lblFilteringMessage.Text = "Filtering options can be defined only for hourly data, not for frequencies."
        Me.lblFilteringMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frameFiltering
        '
        Me.frameFiltering.BackColor = System.Drawing.Color.White
        Me.frameFiltering.Controls.Add(Me.chkFilterThirdVariableBelow)
        Me.frameFiltering.Controls.Add(Me.chkFilterThirdVariableAbove)
        Me.frameFiltering.Controls.Add(Me.txtFilterThirdVariableBelow)
        Me.frameFiltering.Controls.Add(Me.txtFilterThirdVariableAbove)
        Me.frameFiltering.Controls.Add(Me.txtFilterDataAbove)
        Me.frameFiltering.Controls.Add(Me.txtFilterDataBelow)
        Me.frameFiltering.Controls.Add(Me.txtFilterDirectionAbove)
        Me.frameFiltering.Controls.Add(Me.txtFilterDirectionBelow)
        Me.frameFiltering.Controls.Add(Me.chkFilterDataAbove)
        Me.frameFiltering.Controls.Add(Me.chkFilterDataBelow)
        Me.frameFiltering.Controls.Add(Me.chkFilterDirectionAbove)
        Me.frameFiltering.Controls.Add(Me.chkFilterDirectionBelow)
        Me.frameFiltering.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameFiltering.Location = New System.Drawing.Point(12, 12)
        Me.frameFiltering.Name = "frameFiltering"
        Me.frameFiltering.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameFiltering.Size = New System.Drawing.Size(289, 177)
        Me.frameFiltering.TabIndex = 146
        Me.frameFiltering.TabStop = False
        Me.frameFiltering.Text = "Filtering options"
        '
        'chkFilterThirdVariableBelow
        '
        Me.chkFilterThirdVariableBelow.BackColor = System.Drawing.Color.White
        Me.chkFilterThirdVariableBelow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterThirdVariableBelow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilterThirdVariableBelow.Location = New System.Drawing.Point(8, 120)
        Me.chkFilterThirdVariableBelow.Name = "chkFilterThirdVariableBelow"
        Me.chkFilterThirdVariableBelow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterThirdVariableBelow.Size = New System.Drawing.Size(189, 17)
        Me.chkFilterThirdVariableBelow.TabIndex = 229
        Me.chkFilterThirdVariableBelow.Text = "Exclude third variable smaller than"
        Me.chkFilterThirdVariableBelow.UseVisualStyleBackColor = False
        '
        'chkFilterThirdVariableAbove
        '
        Me.chkFilterThirdVariableAbove.BackColor = System.Drawing.Color.White
        Me.chkFilterThirdVariableAbove.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterThirdVariableAbove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilterThirdVariableAbove.Location = New System.Drawing.Point(8, 144)
        Me.chkFilterThirdVariableAbove.Name = "chkFilterThirdVariableAbove"
        Me.chkFilterThirdVariableAbove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterThirdVariableAbove.Size = New System.Drawing.Size(191, 17)
        Me.chkFilterThirdVariableAbove.TabIndex = 228
        Me.chkFilterThirdVariableAbove.Text = "Exclude third variable greater than"
        Me.chkFilterThirdVariableAbove.UseVisualStyleBackColor = False
        '
        'txtFilterThirdVariableBelow
        '
        Me.txtFilterThirdVariableBelow.AcceptsReturn = True
        Me.txtFilterThirdVariableBelow.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterThirdVariableBelow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterThirdVariableBelow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterThirdVariableBelow.Location = New System.Drawing.Point(200, 120)
        Me.txtFilterThirdVariableBelow.MaxLength = 0
        Me.txtFilterThirdVariableBelow.Name = "txtFilterThirdVariableBelow"
        Me.txtFilterThirdVariableBelow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterThirdVariableBelow.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterThirdVariableBelow.TabIndex = 227
        '
        'txtFilterThirdVariableAbove
        '
        Me.txtFilterThirdVariableAbove.AcceptsReturn = True
        Me.txtFilterThirdVariableAbove.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterThirdVariableAbove.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterThirdVariableAbove.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterThirdVariableAbove.Location = New System.Drawing.Point(200, 144)
        Me.txtFilterThirdVariableAbove.MaxLength = 0
        Me.txtFilterThirdVariableAbove.Name = "txtFilterThirdVariableAbove"
        Me.txtFilterThirdVariableAbove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterThirdVariableAbove.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterThirdVariableAbove.TabIndex = 226
        '
        'txtFilterDataAbove
        '
        Me.txtFilterDataAbove.AcceptsReturn = True
        Me.txtFilterDataAbove.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterDataAbove.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterDataAbove.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterDataAbove.Location = New System.Drawing.Point(200, 96)
        Me.txtFilterDataAbove.MaxLength = 0
        Me.txtFilterDataAbove.Name = "txtFilterDataAbove"
        Me.txtFilterDataAbove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterDataAbove.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterDataAbove.TabIndex = 143
        '
        'txtFilterDataBelow
        '
        Me.txtFilterDataBelow.AcceptsReturn = True
        Me.txtFilterDataBelow.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterDataBelow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterDataBelow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterDataBelow.Location = New System.Drawing.Point(200, 72)
        Me.txtFilterDataBelow.MaxLength = 0
        Me.txtFilterDataBelow.Name = "txtFilterDataBelow"
        Me.txtFilterDataBelow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterDataBelow.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterDataBelow.TabIndex = 142
        '
        'txtFilterDirectionAbove
        '
        Me.txtFilterDirectionAbove.AcceptsReturn = True
        Me.txtFilterDirectionAbove.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterDirectionAbove.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterDirectionAbove.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterDirectionAbove.Location = New System.Drawing.Point(200, 48)
        Me.txtFilterDirectionAbove.MaxLength = 0
        Me.txtFilterDirectionAbove.Name = "txtFilterDirectionAbove"
        Me.txtFilterDirectionAbove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterDirectionAbove.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterDirectionAbove.TabIndex = 141
        '
        'txtFilterDirectionBelow
        '
        Me.txtFilterDirectionBelow.AcceptsReturn = True
        Me.txtFilterDirectionBelow.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterDirectionBelow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterDirectionBelow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterDirectionBelow.Location = New System.Drawing.Point(200, 24)
        Me.txtFilterDirectionBelow.MaxLength = 0
        Me.txtFilterDirectionBelow.Name = "txtFilterDirectionBelow"
        Me.txtFilterDirectionBelow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterDirectionBelow.Size = New System.Drawing.Size(63, 20)
        Me.txtFilterDirectionBelow.TabIndex = 140
        '
        'chkFilterDataAbove
        '
        Me.chkFilterDataAbove.BackColor = System.Drawing.Color.White
        Me.chkFilterDataAbove.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterDataAbove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilterDataAbove.Location = New System.Drawing.Point(8, 96)
        Me.chkFilterDataAbove.Name = "chkFilterDataAbove"
        Me.chkFilterDataAbove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterDataAbove.Size = New System.Drawing.Size(177, 17)
        Me.chkFilterDataAbove.TabIndex = 139
        Me.chkFilterDataAbove.Text = "Exclude data greater than"
        Me.chkFilterDataAbove.UseVisualStyleBackColor = False
        '
        'chkFilterDataBelow
        '
        Me.chkFilterDataBelow.BackColor = System.Drawing.Color.White
        Me.chkFilterDataBelow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterDataBelow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilterDataBelow.Location = New System.Drawing.Point(8, 72)
        Me.chkFilterDataBelow.Name = "chkFilterDataBelow"
        Me.chkFilterDataBelow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterDataBelow.Size = New System.Drawing.Size(176, 17)
        Me.chkFilterDataBelow.TabIndex = 138
        Me.chkFilterDataBelow.Text = "Exclude data smaller than"
        Me.chkFilterDataBelow.UseVisualStyleBackColor = False
        '
        'chkFilterDirectionAbove
        '
        Me.chkFilterDirectionAbove.BackColor = System.Drawing.Color.White
        Me.chkFilterDirectionAbove.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterDirectionAbove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilterDirectionAbove.Location = New System.Drawing.Point(8, 48)
        Me.chkFilterDirectionAbove.Name = "chkFilterDirectionAbove"
        Me.chkFilterDirectionAbove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterDirectionAbove.Size = New System.Drawing.Size(183, 17)
        Me.chkFilterDirectionAbove.TabIndex = 137
        Me.chkFilterDirectionAbove.Text = "Exclude directions greater than"
        Me.chkFilterDirectionAbove.UseVisualStyleBackColor = False
        '
        'chkFilterDirectionBelow
        '
        Me.chkFilterDirectionBelow.BackColor = System.Drawing.Color.White
        Me.chkFilterDirectionBelow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterDirectionBelow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFilterDirectionBelow.Location = New System.Drawing.Point(8, 24)
        Me.chkFilterDirectionBelow.Name = "chkFilterDirectionBelow"
        Me.chkFilterDirectionBelow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterDirectionBelow.Size = New System.Drawing.Size(183, 17)
        Me.chkFilterDirectionBelow.TabIndex = 136
        Me.chkFilterDirectionBelow.Text = "Exclude directions smaller than"
        Me.chkFilterDirectionBelow.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(276, 240)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 149
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 240)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 150
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmFiltering
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(313, 269)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblFilteringMessage)
        Me.Controls.Add(Me.frameFiltering)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFiltering"
        Me.Text = "Filtering"
        Me.frameFiltering.ResumeLayout(False)
        Me.frameFiltering.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
