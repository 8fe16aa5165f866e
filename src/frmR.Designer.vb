<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmR))
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpE = New System.Windows.Forms.GroupBox()
        Me.lnkEvaluation = New System.Windows.Forms.LinkLabel()
        Me.lblEvaluation = New System.Windows.Forms.Label()
        Me.grpP = New System.Windows.Forms.GroupBox()
        Me.lnkBuyNow = New System.Windows.Forms.LinkLabel()
        Me.lblPurchase = New System.Windows.Forms.Label()
        Me.grpR = New System.Windows.Forms.GroupBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.pictActivationKey = New System.Windows.Forms.PictureBox()
        Me.txtActivationKey = New System.Windows.Forms.TextBox()
        Me.lblActivationKey = New System.Windows.Forms.Label()
        Me.optManual = New System.Windows.Forms.RadioButton()
        Me.optOnline = New System.Windows.Forms.RadioButton()
        Me.txtL = New System.Windows.Forms.TextBox()
        Me.lblL = New System.Windows.Forms.Label()
        Me.txtComputerIdentifier = New System.Windows.Forms.TextBox()
        Me.lblComputerIdentifier = New System.Windows.Forms.Label()
        Me.pictStatus = New System.Windows.Forms.PictureBox()
        Me.imgList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgList32 = New System.Windows.Forms.ImageList(Me.components)
        Me.grpE.SuspendLayout()
        Me.grpP.SuspendLayout()
        Me.grpR.SuspendLayout()
        CType(Me.pictActivationKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRegister
        '
        Me.btnRegister.Image = CType(resources.GetObject("btnRegister.Image"), System.Drawing.Image)
        Me.btnRegister.Location = New System.Drawing.Point(469, 455)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(30, 30)
        Me.btnRegister.TabIndex = 39
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(12, 455)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 38
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpE
        '
        Me.grpE.Controls.Add(Me.lnkEvaluation)
        Me.grpE.Controls.Add(Me.lblEvaluation)
        Me.grpE.Location = New System.Drawing.Point(12, 12)
        Me.grpE.Name = "grpE"
        Me.grpE.Size = New System.Drawing.Size(487, 93)
        Me.grpE.TabIndex = 42
        Me.grpE.TabStop = False
        '
        'lnkEvaluation
        '
        Me.lnkEvaluation.AutoSize = True
        Me.lnkEvaluation.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkEvaluation.Location = New System.Drawing.Point(8, 58)
        Me.lnkEvaluation.Name = "lnkEvaluation"
        Me.lnkEvaluation.Size = New System.Drawing.Size(265, 20)
        Me.lnkEvaluation.TabIndex = 5
        Me.lnkEvaluation.TabStop = True
        Me.lnkEvaluation.Text = "Get an evaluation activation key"
        '
        'lblEvaluation
        '
        Me.lblEvaluation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEvaluation.Location = New System.Drawing.Point(9, 17)
        Me.lblEvaluation.Name = "lblEvaluation"
        Me.lblEvaluation.Size = New System.Drawing.Size(466, 55)
        Me.lblEvaluation.TabIndex = 3
        Me.lblEvaluation.Text = "If you want to use the software only for evaluation purposes and for a limited num" &
    "ber of days, click the link below."
        '
        'grpP
        '
        Me.grpP.Controls.Add(Me.lnkBuyNow)
        Me.grpP.Controls.Add(Me.lblPurchase)
        Me.grpP.Location = New System.Drawing.Point(12, 111)
        Me.grpP.Name = "grpP"
        Me.grpP.Size = New System.Drawing.Size(487, 122)
        Me.grpP.TabIndex = 41
        Me.grpP.TabStop = False
        '
        'lnkBuyNow
        '
        Me.lnkBuyNow.AutoSize = True
        Me.lnkBuyNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkBuyNow.Location = New System.Drawing.Point(385, 93)
        Me.lnkBuyNow.Name = "lnkBuyNow"
        Me.lnkBuyNow.Size = New System.Drawing.Size(92, 20)
        Me.lnkBuyNow.TabIndex = 2
        Me.lnkBuyNow.TabStop = True
        Me.lnkBuyNow.Text = "BUY NOW"
        '
        'lblPurchase
        '
        Me.lblPurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurchase.Location = New System.Drawing.Point(9, 14)
        Me.lblPurchase.Name = "lblPurchase"
        Me.lblPurchase.Size = New System.Drawing.Size(469, 83)
        Me.lblPurchase.TabIndex = 4
        Me.lblPurchase.Text = resources.GetString("lblPurchase.Text")
        '
        'grpR
        '
        Me.grpR.Controls.Add(Me.lblResult)
        Me.grpR.Controls.Add(Me.pictActivationKey)
        Me.grpR.Controls.Add(Me.txtActivationKey)
        Me.grpR.Controls.Add(Me.lblActivationKey)
        Me.grpR.Controls.Add(Me.optManual)
        Me.grpR.Controls.Add(Me.optOnline)
        Me.grpR.Controls.Add(Me.txtL)
        Me.grpR.Controls.Add(Me.lblL)
        Me.grpR.Controls.Add(Me.txtComputerIdentifier)
        Me.grpR.Controls.Add(Me.lblComputerIdentifier)
        Me.grpR.Location = New System.Drawing.Point(12, 239)
        Me.grpR.Name = "grpR"
        Me.grpR.Size = New System.Drawing.Size(487, 199)
        Me.grpR.TabIndex = 40
        Me.grpR.TabStop = False
        '
        'lblResult
        '
        Me.lblResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblResult.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblResult.Location = New System.Drawing.Point(143, 65)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(333, 103)
        Me.lblResult.TabIndex = 44
        Me.lblResult.Text = "..."
        '
        'pictActivationKey
        '
        Me.pictActivationKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictActivationKey.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pictActivationKey.Location = New System.Drawing.Point(100, 171)
        Me.pictActivationKey.Name = "pictActivationKey"
        Me.pictActivationKey.Size = New System.Drawing.Size(27, 20)
        Me.pictActivationKey.TabIndex = 22
        Me.pictActivationKey.TabStop = False
        '
        'txtActivationKey
        '
        Me.txtActivationKey.Location = New System.Drawing.Point(139, 42)
        Me.txtActivationKey.Name = "txtActivationKey"
        Me.txtActivationKey.Size = New System.Drawing.Size(340, 20)
        Me.txtActivationKey.TabIndex = 14
        '
        'lblActivationKey
        '
        Me.lblActivationKey.AutoSize = True
        Me.lblActivationKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationKey.Location = New System.Drawing.Point(14, 45)
        Me.lblActivationKey.Name = "lblActivationKey"
        Me.lblActivationKey.Size = New System.Drawing.Size(91, 16)
        Me.lblActivationKey.TabIndex = 13
        Me.lblActivationKey.Text = "Activation key"
        '
        'optManual
        '
        Me.optManual.AutoSize = True
        Me.optManual.Location = New System.Drawing.Point(79, 76)
        Me.optManual.Name = "optManual"
        Me.optManual.Size = New System.Drawing.Size(60, 17)
        Me.optManual.TabIndex = 12
        Me.optManual.TabStop = True
        Me.optManual.Text = "Manual"
        Me.optManual.UseVisualStyleBackColor = True
        '
        'optOnline
        '
        Me.optOnline.AutoSize = True
        Me.optOnline.Location = New System.Drawing.Point(16, 76)
        Me.optOnline.Name = "optOnline"
        Me.optOnline.Size = New System.Drawing.Size(55, 17)
        Me.optOnline.TabIndex = 11
        Me.optOnline.TabStop = True
        Me.optOnline.Text = "Online"
        Me.optOnline.UseVisualStyleBackColor = True
        '
        'txtL
        '
        Me.txtL.Location = New System.Drawing.Point(139, 171)
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(340, 20)
        Me.txtL.TabIndex = 3
        '
        'lblL
        '
        Me.lblL.AutoSize = True
        Me.lblL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL.Location = New System.Drawing.Point(14, 172)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(80, 16)
        Me.lblL.TabIndex = 10
        Me.lblL.Text = "License key"
        '
        'txtComputerIdentifier
        '
        Me.txtComputerIdentifier.Location = New System.Drawing.Point(139, 16)
        Me.txtComputerIdentifier.Name = "txtComputerIdentifier"
        Me.txtComputerIdentifier.Size = New System.Drawing.Size(340, 20)
        Me.txtComputerIdentifier.TabIndex = 9
        Me.txtComputerIdentifier.TabStop = False
        '
        'lblComputerIdentifier
        '
        Me.lblComputerIdentifier.AutoSize = True
        Me.lblComputerIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerIdentifier.Location = New System.Drawing.Point(14, 19)
        Me.lblComputerIdentifier.Name = "lblComputerIdentifier"
        Me.lblComputerIdentifier.Size = New System.Drawing.Size(119, 16)
        Me.lblComputerIdentifier.TabIndex = 8
        Me.lblComputerIdentifier.Text = "Computer identifier"
        '
        'pictStatus
        '
        Me.pictStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pictStatus.Location = New System.Drawing.Point(401, 453)
        Me.pictStatus.Name = "pictStatus"
        Me.pictStatus.Size = New System.Drawing.Size(31, 32)
        Me.pictStatus.TabIndex = 43
        Me.pictStatus.TabStop = False
        '
        'imgList16
        '
        Me.imgList16.ImageStream = CType(resources.GetObject("imgList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList16.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList16.Images.SetKeyName(0, "certificate.png")
        Me.imgList16.Images.SetKeyName(1, "certificate_broken.png")
        Me.imgList16.Images.SetKeyName(2, "certificate_error.png")
        Me.imgList16.Images.SetKeyName(3, "certificate_ok.png")
        Me.imgList16.Images.SetKeyName(4, "certificate_refresh.png")
        Me.imgList16.Images.SetKeyName(5, "certificate_warning.png")
        '
        'imgList32
        '
        Me.imgList32.ImageStream = CType(resources.GetObject("imgList32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList32.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList32.Images.SetKeyName(0, "certificate_32.png")
        Me.imgList32.Images.SetKeyName(1, "certificate_broken_32.png")
        Me.imgList32.Images.SetKeyName(2, "certificate_error_32.png")
        Me.imgList32.Images.SetKeyName(3, "certificate_ok_32.png")
        Me.imgList32.Images.SetKeyName(4, "certificate_refresh_32.png")
        Me.imgList32.Images.SetKeyName(5, "certificate_warning_32.png")
        '
        'frmR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(510, 497)
        Me.Controls.Add(Me.pictStatus)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpE)
        Me.Controls.Add(Me.grpP)
        Me.Controls.Add(Me.grpR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmR"
        Me.ShowIcon = False
        Me.Text = "License Registration"
        Me.grpE.ResumeLayout(False)
        Me.grpE.PerformLayout()
        Me.grpP.ResumeLayout(False)
        Me.grpP.PerformLayout()
        Me.grpR.ResumeLayout(False)
        Me.grpR.PerformLayout()
        CType(Me.pictActivationKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnRegister As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents grpE As GroupBox
    Friend WithEvents lblEvaluation As Label
    Friend WithEvents grpP As GroupBox
    Friend WithEvents lnkBuyNow As LinkLabel
    Friend WithEvents lblPurchase As Label
    Friend WithEvents grpR As GroupBox
    Friend WithEvents txtL As TextBox
    Friend WithEvents lblL As Label
    Friend WithEvents txtComputerIdentifier As TextBox
    Friend WithEvents lblComputerIdentifier As Label
    Friend WithEvents txtActivationKey As TextBox
    Friend WithEvents lblActivationKey As Label
    Friend WithEvents optManual As RadioButton
    Friend WithEvents optOnline As RadioButton
    Private WithEvents pictActivationKey As PictureBox
    Private WithEvents pictStatus As PictureBox
    Private WithEvents lblResult As Label
    Friend WithEvents imgList16 As ImageList
    Friend WithEvents imgList32 As ImageList
    Friend WithEvents lnkEvaluation As LinkLabel
End Class
