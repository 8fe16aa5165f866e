<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrosswind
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
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents chkCrossWind As System.Windows.Forms.CheckBox
    Public WithEvents cmbRunwayOrientations As System.Windows.Forms.ComboBox
    Public WithEvents txtRunwayOrientation As System.Windows.Forms.TextBox
    Public WithEvents optAllOrientations As System.Windows.Forms.RadioButton
    Public WithEvents optSingleOrientation As System.Windows.Forms.RadioButton
    Public WithEvents txtDesignCrosswind As System.Windows.Forms.TextBox
    Public WithEvents lblDesignCrosswind As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents txtGustFactor As System.Windows.Forms.TextBox
    Public WithEvents lblGustFactor As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrosswind))
        Me.chkCrossWind = New System.Windows.Forms.CheckBox()
        Me.cmbRunwayOrientations = New System.Windows.Forms.ComboBox()
        Me.txtRunwayOrientation = New System.Windows.Forms.TextBox()
        Me.optAllOrientations = New System.Windows.Forms.RadioButton()
        Me.optSingleOrientation = New System.Windows.Forms.RadioButton()
        Me.txtDesignCrosswind = New System.Windows.Forms.TextBox()
        Me.lblDesignCrosswind = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtGustFactor = New System.Windows.Forms.TextBox()
        Me.lblGustFactor = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkCrossWind
        '
        Me.chkCrossWind.BackColor = System.Drawing.Color.White
        Me.chkCrossWind.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCrossWind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCrossWind.Location = New System.Drawing.Point(12, 12)
        Me.chkCrossWind.Name = "chkCrossWind"
        Me.chkCrossWind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCrossWind.Size = New System.Drawing.Size(205, 17)
        Me.chkCrossWind.TabIndex = 233
        Me.chkCrossWind.Text = "Crosswind component calculation"
        Me.chkCrossWind.UseVisualStyleBackColor = False
        '
        'cmbRunwayOrientations
        '
        Me.cmbRunwayOrientations.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRunwayOrientations.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRunwayOrientations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRunwayOrientations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRunwayOrientations.Location = New System.Drawing.Point(224, 119)
        Me.cmbRunwayOrientations.Name = "cmbRunwayOrientations"
        Me.cmbRunwayOrientations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRunwayOrientations.Size = New System.Drawing.Size(57, 21)
        Me.cmbRunwayOrientations.TabIndex = 244
        '
        'txtRunwayOrientation
        '
        Me.txtRunwayOrientation.AcceptsReturn = True
        Me.txtRunwayOrientation.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunwayOrientation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunwayOrientation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunwayOrientation.Location = New System.Drawing.Point(224, 93)
        Me.txtRunwayOrientation.MaxLength = 0
        Me.txtRunwayOrientation.Name = "txtRunwayOrientation"
        Me.txtRunwayOrientation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunwayOrientation.Size = New System.Drawing.Size(57, 20)
        Me.txtRunwayOrientation.TabIndex = 243
        '
        'optAllOrientations
        '
        Me.optAllOrientations.BackColor = System.Drawing.Color.White
        Me.optAllOrientations.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAllOrientations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllOrientations.Location = New System.Drawing.Point(12, 120)
        Me.optAllOrientations.Name = "optAllOrientations"
        Me.optAllOrientations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAllOrientations.Size = New System.Drawing.Size(210, 17)
        Me.optAllOrientations.TabIndex = 242
        Me.optAllOrientations.TabStop = True
        Me.optAllOrientations.Text = "Test all orientations with step (degree)"
        Me.optAllOrientations.UseVisualStyleBackColor = False
        '
        'optSingleOrientation
        '
        Me.optSingleOrientation.BackColor = System.Drawing.Color.White
        Me.optSingleOrientation.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSingleOrientation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSingleOrientation.Location = New System.Drawing.Point(12, 94)
        Me.optSingleOrientation.Name = "optSingleOrientation"
        Me.optSingleOrientation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSingleOrientation.Size = New System.Drawing.Size(188, 17)
        Me.optSingleOrientation.TabIndex = 241
        Me.optSingleOrientation.TabStop = True
        Me.optSingleOrientation.Text = "Runway orientation (degree)"
        Me.optSingleOrientation.UseVisualStyleBackColor = False
        '
        'txtDesignCrosswind
        '
        Me.txtDesignCrosswind.AcceptsReturn = True
        Me.txtDesignCrosswind.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesignCrosswind.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesignCrosswind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesignCrosswind.Location = New System.Drawing.Point(224, 41)
        Me.txtDesignCrosswind.MaxLength = 0
        Me.txtDesignCrosswind.Name = "txtDesignCrosswind"
        Me.txtDesignCrosswind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesignCrosswind.Size = New System.Drawing.Size(57, 20)
        Me.txtDesignCrosswind.TabIndex = 240
        '
        'lblDesignCrosswind
        '
        Me.lblDesignCrosswind.AutoSize = True
        Me.lblDesignCrosswind.BackColor = System.Drawing.Color.White
        Me.lblDesignCrosswind.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDesignCrosswind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDesignCrosswind.Location = New System.Drawing.Point(9, 44)
        Me.lblDesignCrosswind.Name = "lblDesignCrosswind"
        Me.lblDesignCrosswind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDesignCrosswind.Size = New System.Drawing.Size(146, 13)
        Me.lblDesignCrosswind.TabIndex = 239
        Me.lblDesignCrosswind.Text = "Design crosswind component"
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(281, 157)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 245
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(8, 157)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 246
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtGustFactor
        '
        Me.txtGustFactor.AcceptsReturn = True
        Me.txtGustFactor.BackColor = System.Drawing.SystemColors.Window
        Me.txtGustFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGustFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGustFactor.Location = New System.Drawing.Point(224, 67)
        Me.txtGustFactor.MaxLength = 0
        Me.txtGustFactor.Name = "txtGustFactor"
        Me.txtGustFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGustFactor.Size = New System.Drawing.Size(57, 20)
        Me.txtGustFactor.TabIndex = 247
        '
        'lblGustFactor
        '
        Me.lblGustFactor.AutoSize = True
        Me.lblGustFactor.BackColor = System.Drawing.Color.White
        Me.lblGustFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGustFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGustFactor.Location = New System.Drawing.Point(9, 70)
        Me.lblGustFactor.Name = "lblGustFactor"
        Me.lblGustFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGustFactor.Size = New System.Drawing.Size(59, 13)
        Me.lblGustFactor.TabIndex = 248
        Me.lblGustFactor.Text = "Gust factor"
        '
        'frmCrosswind
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(318, 192)
        Me.Controls.Add(Me.lblGustFactor)
        Me.Controls.Add(Me.txtGustFactor)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.cmbRunwayOrientations)
        Me.Controls.Add(Me.txtRunwayOrientation)
        Me.Controls.Add(Me.optAllOrientations)
        Me.Controls.Add(Me.optSingleOrientation)
        Me.Controls.Add(Me.txtDesignCrosswind)
        Me.Controls.Add(Me.lblDesignCrosswind)
        Me.Controls.Add(Me.chkCrossWind)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCrosswind"
        Me.Text = "Crosswind"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
