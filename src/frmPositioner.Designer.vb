<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPositioner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPositioner))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblXPosition = New System.Windows.Forms.Label()
        Me.lblYPosition = New System.Windows.Forms.Label()
        Me.txtXPosition = New System.Windows.Forms.TextBox()
        Me.txtYPosition = New System.Windows.Forms.TextBox()
        Me.picMain = New System.Windows.Forms.PictureBox()
        Me.picObject = New System.Windows.Forms.PictureBox()
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picObject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(321, 187)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(25, 25)
        Me.btnClose.TabIndex = 3
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(406, 187)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 2
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'lblXPosition
        '
        Me.lblXPosition.AutoSize = True
        Me.lblXPosition.Location = New System.Drawing.Point(318, 22)
        Me.lblXPosition.Name = "lblXPosition"
        Me.lblXPosition.Size = New System.Drawing.Size(57, 13)
        Me.lblXPosition.TabIndex = 4
        Me.lblXPosition.Text = "X Position:"
        '
        'lblYPosition
        '
        Me.lblYPosition.AutoSize = True
        Me.lblYPosition.Location = New System.Drawing.Point(318, 48)
        Me.lblYPosition.Name = "lblYPosition"
        Me.lblYPosition.Size = New System.Drawing.Size(57, 13)
        Me.lblYPosition.TabIndex = 5
        Me.lblYPosition.Text = "Y Position:"
        '
        'txtXPosition
        '
        Me.txtXPosition.Location = New System.Drawing.Point(381, 19)
        Me.txtXPosition.Name = "txtXPosition"
        Me.txtXPosition.Size = New System.Drawing.Size(50, 20)
        Me.txtXPosition.TabIndex = 6
        '
        'txtYPosition
        '
        Me.txtYPosition.Location = New System.Drawing.Point(381, 45)
        Me.txtYPosition.Name = "txtYPosition"
        Me.txtYPosition.Size = New System.Drawing.Size(50, 20)
        Me.txtYPosition.TabIndex = 7
        '
        'picMain
        '
        Me.picMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picMain.Location = New System.Drawing.Point(12, 12)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(300, 200)
        Me.picMain.TabIndex = 8
        Me.picMain.TabStop = False
        '
        'picObject
        '
        Me.picObject.BackColor = System.Drawing.Color.Black
        Me.picObject.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picObject.Location = New System.Drawing.Point(140, 65)
        Me.picObject.Name = "picObject"
        Me.picObject.Size = New System.Drawing.Size(20, 20)
        Me.picObject.TabIndex = 9
        Me.picObject.TabStop = False
        '
        'frmPositioner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(445, 226)
        Me.Controls.Add(Me.picObject)
        Me.Controls.Add(Me.picMain)
        Me.Controls.Add(Me.txtYPosition)
        Me.Controls.Add(Me.txtXPosition)
        Me.Controls.Add(Me.lblYPosition)
        Me.Controls.Add(Me.lblXPosition)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPositioner"
        Me.Text = "Object position"
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picObject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblXPosition As System.Windows.Forms.Label
    Friend WithEvents lblYPosition As System.Windows.Forms.Label
    Friend WithEvents txtXPosition As System.Windows.Forms.TextBox
    Friend WithEvents txtYPosition As System.Windows.Forms.TextBox
    Friend WithEvents picMain As System.Windows.Forms.PictureBox
    Friend WithEvents picObject As System.Windows.Forms.PictureBox
End Class
