<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeparationDistance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeparationDistance))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.chkCalculate = New System.Windows.Forms.CheckBox()
        Me.grpSourceCoordinates = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblYSource = New System.Windows.Forms.Label()
        Me.txtYSource = New System.Windows.Forms.TextBox()
        Me.txtXSource = New System.Windows.Forms.TextBox()
        Me.lblXSource = New System.Windows.Forms.Label()
        Me.grpParameters = New System.Windows.Forms.GroupBox()
        Me.txtProbability = New System.Windows.Forms.TextBox()
        Me.lblProbability = New System.Windows.Forms.Label()
        Me.lblOER = New System.Windows.Forms.Label()
        Me.txtOER = New System.Windows.Forms.TextBox()
        Me.grpSeparationDistances = New System.Windows.Forms.GroupBox()
        Me.lblSeparation = New System.Windows.Forms.Label()
        Me.lblSourceExtension = New System.Windows.Forms.Label()
        Me.txtSourceExtension = New System.Windows.Forms.TextBox()
        Me.grpSourceCoordinates.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpParameters.SuspendLayout()
        Me.grpSeparationDistances.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(15, 309)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 276
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(275, 309)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(26, 25)
        Me.btnOk.TabIndex = 275
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'chkCalculate
        '
        Me.chkCalculate.BackColor = System.Drawing.Color.Transparent
        Me.chkCalculate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCalculate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCalculate.Location = New System.Drawing.Point(15, 12)
        Me.chkCalculate.Name = "chkCalculate"
        Me.chkCalculate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCalculate.Size = New System.Drawing.Size(178, 18)
        Me.chkCalculate.TabIndex = 282
        Me.chkCalculate.Text = "Calculate separation distances"
        Me.chkCalculate.UseVisualStyleBackColor = False
        '
        'grpSourceCoordinates
        '
        Me.grpSourceCoordinates.Controls.Add(Me.GroupBox1)
        Me.grpSourceCoordinates.Controls.Add(Me.lblYSource)
        Me.grpSourceCoordinates.Controls.Add(Me.txtYSource)
        Me.grpSourceCoordinates.Controls.Add(Me.txtXSource)
        Me.grpSourceCoordinates.Controls.Add(Me.lblXSource)
        Me.grpSourceCoordinates.Location = New System.Drawing.Point(15, 246)
        Me.grpSourceCoordinates.Name = "grpSourceCoordinates"
        Me.grpSourceCoordinates.Size = New System.Drawing.Size(286, 57)
        Me.grpSourceCoordinates.TabIndex = 302
        Me.grpSourceCoordinates.TabStop = False
        Me.grpSourceCoordinates.Text = "Source coordinates"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(0, -97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(262, 81)
        Me.GroupBox1.TabIndex = 303
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Source coordinates"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 282
        Me.Label1.Text = "Y (m)"
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(43, 50)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 281
        '
        'TextBox2
        '
        Me.TextBox2.AcceptsReturn = True
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(43, 24)
        Me.TextBox2.MaxLength = 0
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 280
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 279
        Me.Label2.Text = "X (m)"
        '
        'lblYSource
        '
        Me.lblYSource.AutoSize = True
        Me.lblYSource.Location = New System.Drawing.Point(154, 27)
        Me.lblYSource.Name = "lblYSource"
        Me.lblYSource.Size = New System.Drawing.Size(31, 13)
        Me.lblYSource.TabIndex = 282
        Me.lblYSource.Text = "Y (m)"
        '
        'txtYSource
        '
        Me.txtYSource.AcceptsReturn = True
        Me.txtYSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtYSource.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYSource.Location = New System.Drawing.Point(191, 24)
        Me.txtYSource.MaxLength = 0
        Me.txtYSource.Name = "txtYSource"
        Me.txtYSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYSource.Size = New System.Drawing.Size(80, 20)
        Me.txtYSource.TabIndex = 281
        '
        'txtXSource
        '
        Me.txtXSource.AcceptsReturn = True
        Me.txtXSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtXSource.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXSource.Location = New System.Drawing.Point(43, 24)
        Me.txtXSource.MaxLength = 0
        Me.txtXSource.Name = "txtXSource"
        Me.txtXSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXSource.Size = New System.Drawing.Size(80, 20)
        Me.txtXSource.TabIndex = 280
        '
        'lblXSource
        '
        Me.lblXSource.AutoSize = True
        Me.lblXSource.Location = New System.Drawing.Point(6, 27)
        Me.lblXSource.Name = "lblXSource"
        Me.lblXSource.Size = New System.Drawing.Size(31, 13)
        Me.lblXSource.TabIndex = 279
        Me.lblXSource.Text = "X (m)"
        '
        'grpParameters
        '
        Me.grpParameters.Controls.Add(Me.txtSourceExtension)
        Me.grpParameters.Controls.Add(Me.lblSourceExtension)
        Me.grpParameters.Controls.Add(Me.txtProbability)
        Me.grpParameters.Controls.Add(Me.lblProbability)
        Me.grpParameters.Controls.Add(Me.lblOER)
        Me.grpParameters.Controls.Add(Me.txtOER)
        Me.grpParameters.Location = New System.Drawing.Point(15, 129)
        Me.grpParameters.Name = "grpParameters"
        Me.grpParameters.Size = New System.Drawing.Size(286, 111)
        Me.grpParameters.TabIndex = 303
        Me.grpParameters.TabStop = False
        Me.grpParameters.Text = "Parameters"
        '
        'txtProbability
        '
        Me.txtProbability.AcceptsReturn = True
        Me.txtProbability.BackColor = System.Drawing.SystemColors.Window
        Me.txtProbability.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProbability.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProbability.Location = New System.Drawing.Point(171, 53)
        Me.txtProbability.MaxLength = 0
        Me.txtProbability.Name = "txtProbability"
        Me.txtProbability.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProbability.Size = New System.Drawing.Size(100, 20)
        Me.txtProbability.TabIndex = 284
        '
        'lblProbability
        '
        Me.lblProbability.AutoSize = True
        Me.lblProbability.Location = New System.Drawing.Point(6, 56)
        Me.lblProbability.Name = "lblProbability"
        Me.lblProbability.Size = New System.Drawing.Size(159, 13)
        Me.lblProbability.TabIndex = 283
        Me.lblProbability.Text = "Odor exceedance probability (%)"
        '
        'lblOER
        '
        Me.lblOER.AutoSize = True
        Me.lblOER.Location = New System.Drawing.Point(6, 30)
        Me.lblOER.Name = "lblOER"
        Me.lblOER.Size = New System.Drawing.Size(132, 13)
        Me.lblOER.TabIndex = 282
        Me.lblOER.Text = "Odor emission rate (ouE/s)"
        '
        'txtOER
        '
        Me.txtOER.AcceptsReturn = True
        Me.txtOER.BackColor = System.Drawing.SystemColors.Window
        Me.txtOER.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOER.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOER.Location = New System.Drawing.Point(171, 27)
        Me.txtOER.MaxLength = 0
        Me.txtOER.Name = "txtOER"
        Me.txtOER.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOER.Size = New System.Drawing.Size(100, 20)
        Me.txtOER.TabIndex = 281
        '
        'grpSeparationDistances
        '
        Me.grpSeparationDistances.Controls.Add(Me.lblSeparation)
        Me.grpSeparationDistances.Location = New System.Drawing.Point(15, 36)
        Me.grpSeparationDistances.Name = "grpSeparationDistances"
        Me.grpSeparationDistances.Size = New System.Drawing.Size(286, 87)
        Me.grpSeparationDistances.TabIndex = 304
        Me.grpSeparationDistances.TabStop = False
        Me.grpSeparationDistances.Text = "Separation distances"
        '
        'lblSeparation
        '
        Me.lblSeparation.Location = New System.Drawing.Point(11, 21)
        Me.lblSeparation.Name = "lblSeparation"
        Me.lblSeparation.Size = New System.Drawing.Size(275, 58)
        Me.lblSeparation.TabIndex = 282
        Me.lblSeparation.Text = "Separation distances divide the area around a source into an outer zone which is " &
    "protected from annoyance and an inner zone where annoyance is likely to be expec" &
    "ted."
        '
        'lblSourceExtension
        '
        Me.lblSourceExtension.AutoSize = True
        Me.lblSourceExtension.Location = New System.Drawing.Point(6, 82)
        Me.lblSourceExtension.Name = "lblSourceExtension"
        Me.lblSourceExtension.Size = New System.Drawing.Size(106, 13)
        Me.lblSourceExtension.TabIndex = 285
        Me.lblSourceExtension.Text = "Source extension (m)"
        '
        'txtSourceExtension
        '
        Me.txtSourceExtension.AcceptsReturn = True
        Me.txtSourceExtension.BackColor = System.Drawing.SystemColors.Window
        Me.txtSourceExtension.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSourceExtension.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSourceExtension.Location = New System.Drawing.Point(171, 79)
        Me.txtSourceExtension.MaxLength = 0
        Me.txtSourceExtension.Name = "txtSourceExtension"
        Me.txtSourceExtension.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSourceExtension.Size = New System.Drawing.Size(100, 20)
        Me.txtSourceExtension.TabIndex = 286
        '
        'frmSeparationDistance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(313, 343)
        Me.Controls.Add(Me.grpSeparationDistances)
        Me.Controls.Add(Me.grpParameters)
        Me.Controls.Add(Me.grpSourceCoordinates)
        Me.Controls.Add(Me.chkCalculate)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeparationDistance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Separation Distances"
        Me.grpSourceCoordinates.ResumeLayout(False)
        Me.grpSourceCoordinates.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpParameters.ResumeLayout(False)
        Me.grpParameters.PerformLayout()
        Me.grpSeparationDistances.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents chkCalculate As System.Windows.Forms.CheckBox
    Friend WithEvents grpSourceCoordinates As System.Windows.Forms.GroupBox
    Friend WithEvents lblYSource As System.Windows.Forms.Label
    Public WithEvents txtYSource As System.Windows.Forms.TextBox
    Public WithEvents txtXSource As System.Windows.Forms.TextBox
    Friend WithEvents lblXSource As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpParameters As System.Windows.Forms.GroupBox
    Public WithEvents txtSourceExtension As System.Windows.Forms.TextBox
    Friend WithEvents lblSourceExtension As System.Windows.Forms.Label
    Public WithEvents txtProbability As System.Windows.Forms.TextBox
    Friend WithEvents lblProbability As System.Windows.Forms.Label
    Friend WithEvents lblOER As System.Windows.Forms.Label
    Public WithEvents txtOER As System.Windows.Forms.TextBox
    Friend WithEvents grpSeparationDistances As System.Windows.Forms.GroupBox
    Friend WithEvents lblSeparation As System.Windows.Forms.Label
End Class
