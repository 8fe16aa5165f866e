<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTitle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTitle))
        Me.chkPlotTitle = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grpTitle = New System.Windows.Forms.GroupBox()
        Me.btnPlotTitleBackColor = New System.Windows.Forms.Button()
        Me.lblBackgroundColor = New System.Windows.Forms.Label()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.cmbSize = New System.Windows.Forms.ComboBox()
        Me.btnPlotTitleColor = New System.Windows.Forms.Button()
        Me.chkPlotTitleUnderlined = New System.Windows.Forms.CheckBox()
        Me.chkPlotTitleItalic = New System.Windows.Forms.CheckBox()
        Me.chkPlotTitleBold = New System.Windows.Forms.CheckBox()
        Me.txtPlotTitle = New System.Windows.Forms.TextBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.lblPlotTitle = New System.Windows.Forms.Label()
        Me.grpNotes = New System.Windows.Forms.GroupBox()
        Me.lblDecimals = New System.Windows.Forms.Label()
        Me.cmbDecimalsMaximum = New System.Windows.Forms.ComboBox()
        Me.cmbDecimalsAverage = New System.Windows.Forms.ComboBox()
        Me.cmbDecimalsValid = New System.Windows.Forms.ComboBox()
        Me.cmbDecimalsCalms = New System.Windows.Forms.ComboBox()
        Me.chkValidDataPercent = New System.Windows.Forms.CheckBox()
        Me.chkCalmsPercent = New System.Windows.Forms.CheckBox()
        Me.btnNotesBackColor = New System.Windows.Forms.Button()
        Me.lblNotesBackColor = New System.Windows.Forms.Label()
        Me.txtShowMaximumValue = New System.Windows.Forms.TextBox()
        Me.txtShowAverageValue = New System.Windows.Forms.TextBox()
        Me.txtShowValidData = New System.Windows.Forms.TextBox()
        Me.txtShowTotalData = New System.Windows.Forms.TextBox()
        Me.txtShowPrevailingDirection = New System.Windows.Forms.TextBox()
        Me.txtShowCalms = New System.Windows.Forms.TextBox()
        Me.lblSizeN = New System.Windows.Forms.Label()
        Me.cmbNotesSize = New System.Windows.Forms.ComboBox()
        Me.btnNotesColor = New System.Windows.Forms.Button()
        Me.lblColorN = New System.Windows.Forms.Label()
        Me.chkMaximumValue = New System.Windows.Forms.CheckBox()
        Me.chkAverageValue = New System.Windows.Forms.CheckBox()
        Me.chkValidData = New System.Windows.Forms.CheckBox()
        Me.chkTotalData = New System.Windows.Forms.CheckBox()
        Me.chkPrevailingDirection = New System.Windows.Forms.CheckBox()
        Me.chkCalms = New System.Windows.Forms.CheckBox()
        Me.grpSubTitle = New System.Windows.Forms.GroupBox()
        Me.btnPlotSubTitleBackColor = New System.Windows.Forms.Button()
        Me.lblPlotSubTitleBackgroundColor = New System.Windows.Forms.Label()
        Me.lblSubTitleSize = New System.Windows.Forms.Label()
        Me.cmbSubTitleSize = New System.Windows.Forms.ComboBox()
        Me.btnPlotSubTitleColor = New System.Windows.Forms.Button()
        Me.chkPlotSubTitleUnderlined = New System.Windows.Forms.CheckBox()
        Me.chkPlotSubTitleItalic = New System.Windows.Forms.CheckBox()
        Me.chkPlotSubTitleBold = New System.Windows.Forms.CheckBox()
        Me.txtPlotSubTitle = New System.Windows.Forms.TextBox()
        Me.lblSubTitleColor = New System.Windows.Forms.Label()
        Me.lblPlotSubTitle = New System.Windows.Forms.Label()
        Me.chkPlotSubTitle = New System.Windows.Forms.CheckBox()
        Me.grpTitle.SuspendLayout()
        Me.grpNotes.SuspendLayout()
        Me.grpSubTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkPlotTitle
        '
        Me.chkPlotTitle.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotTitle.Location = New System.Drawing.Point(15, 13)
        Me.chkPlotTitle.Name = "chkPlotTitle"
        Me.chkPlotTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotTitle.Size = New System.Drawing.Size(106, 17)
        Me.chkPlotTitle.TabIndex = 79
        Me.chkPlotTitle.Text = "Show plot title"
        Me.chkPlotTitle.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(515, 550)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 259
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 550)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 260
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'grpTitle
        '
        Me.grpTitle.Controls.Add(Me.btnPlotTitleBackColor)
        Me.grpTitle.Controls.Add(Me.lblBackgroundColor)
        Me.grpTitle.Controls.Add(Me.lblSize)
        Me.grpTitle.Controls.Add(Me.cmbSize)
        Me.grpTitle.Controls.Add(Me.btnPlotTitleColor)
        Me.grpTitle.Controls.Add(Me.chkPlotTitleUnderlined)
        Me.grpTitle.Controls.Add(Me.chkPlotTitleItalic)
        Me.grpTitle.Controls.Add(Me.chkPlotTitleBold)
        Me.grpTitle.Controls.Add(Me.txtPlotTitle)
        Me.grpTitle.Controls.Add(Me.lblColor)
        Me.grpTitle.Controls.Add(Me.lblPlotTitle)
        Me.grpTitle.Location = New System.Drawing.Point(12, 36)
        Me.grpTitle.Name = "grpTitle"
        Me.grpTitle.Size = New System.Drawing.Size(528, 113)
        Me.grpTitle.TabIndex = 294
        Me.grpTitle.TabStop = False
        Me.grpTitle.Text = "Title"
        '
        'btnPlotTitleBackColor
        '
        Me.btnPlotTitleBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlotTitleBackColor.Location = New System.Drawing.Point(258, 80)
        Me.btnPlotTitleBackColor.Name = "btnPlotTitleBackColor"
        Me.btnPlotTitleBackColor.Size = New System.Drawing.Size(20, 20)
        Me.btnPlotTitleBackColor.TabIndex = 308
        Me.btnPlotTitleBackColor.UseVisualStyleBackColor = True
        '
        'lblBackgroundColor
        '
        Me.lblBackgroundColor.AutoSize = True
        Me.lblBackgroundColor.BackColor = System.Drawing.Color.Transparent
        Me.lblBackgroundColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBackgroundColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackgroundColor.Location = New System.Drawing.Point(161, 84)
        Me.lblBackgroundColor.Name = "lblBackgroundColor"
        Me.lblBackgroundColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBackgroundColor.Size = New System.Drawing.Size(91, 13)
        Me.lblBackgroundColor.TabIndex = 307
        Me.lblBackgroundColor.Text = "Background color"
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSize.Location = New System.Drawing.Point(427, 24)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(27, 13)
        Me.lblSize.TabIndex = 306
        Me.lblSize.Text = "Size"
        '
        'cmbSize
        '
        Me.cmbSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSize.FormattingEnabled = True
        Me.cmbSize.Location = New System.Drawing.Point(460, 20)
        Me.cmbSize.Name = "cmbSize"
        Me.cmbSize.Size = New System.Drawing.Size(51, 21)
        Me.cmbSize.TabIndex = 305
        '
        'btnPlotTitleColor
        '
        Me.btnPlotTitleColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlotTitleColor.Location = New System.Drawing.Point(102, 80)
        Me.btnPlotTitleColor.Name = "btnPlotTitleColor"
        Me.btnPlotTitleColor.Size = New System.Drawing.Size(20, 20)
        Me.btnPlotTitleColor.TabIndex = 304
        Me.btnPlotTitleColor.UseVisualStyleBackColor = True
        '
        'chkPlotTitleUnderlined
        '
        Me.chkPlotTitleUnderlined.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotTitleUnderlined.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotTitleUnderlined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotTitleUnderlined.Location = New System.Drawing.Point(155, 23)
        Me.chkPlotTitleUnderlined.Name = "chkPlotTitleUnderlined"
        Me.chkPlotTitleUnderlined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotTitleUnderlined.Size = New System.Drawing.Size(81, 17)
        Me.chkPlotTitleUnderlined.TabIndex = 303
        Me.chkPlotTitleUnderlined.Text = "Underlined"
        Me.chkPlotTitleUnderlined.UseVisualStyleBackColor = False
        '
        'chkPlotTitleItalic
        '
        Me.chkPlotTitleItalic.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotTitleItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotTitleItalic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotTitleItalic.Location = New System.Drawing.Point(100, 23)
        Me.chkPlotTitleItalic.Name = "chkPlotTitleItalic"
        Me.chkPlotTitleItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotTitleItalic.Size = New System.Drawing.Size(49, 17)
        Me.chkPlotTitleItalic.TabIndex = 302
        Me.chkPlotTitleItalic.Text = "Italic"
        Me.chkPlotTitleItalic.UseVisualStyleBackColor = False
        '
        'chkPlotTitleBold
        '
        Me.chkPlotTitleBold.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotTitleBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotTitleBold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotTitleBold.Location = New System.Drawing.Point(45, 23)
        Me.chkPlotTitleBold.Name = "chkPlotTitleBold"
        Me.chkPlotTitleBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotTitleBold.Size = New System.Drawing.Size(49, 17)
        Me.chkPlotTitleBold.TabIndex = 297
        Me.chkPlotTitleBold.Text = "Bold"
        Me.chkPlotTitleBold.UseVisualStyleBackColor = False
        '
        'txtPlotTitle
        '
        Me.txtPlotTitle.AcceptsReturn = True
        Me.txtPlotTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlotTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlotTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlotTitle.Location = New System.Drawing.Point(45, 46)
        Me.txtPlotTitle.MaxLength = 0
        Me.txtPlotTitle.Name = "txtPlotTitle"
        Me.txtPlotTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlotTitle.Size = New System.Drawing.Size(466, 20)
        Me.txtPlotTitle.TabIndex = 295
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.BackColor = System.Drawing.Color.Transparent
        Me.lblColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColor.Location = New System.Drawing.Point(42, 84)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColor.Size = New System.Drawing.Size(54, 13)
        Me.lblColor.TabIndex = 296
        Me.lblColor.Text = "Font color"
        '
        'lblPlotTitle
        '
        Me.lblPlotTitle.AutoSize = True
        Me.lblPlotTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPlotTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlotTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlotTitle.Location = New System.Drawing.Point(11, 49)
        Me.lblPlotTitle.Name = "lblPlotTitle"
        Me.lblPlotTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlotTitle.Size = New System.Drawing.Size(27, 13)
        Me.lblPlotTitle.TabIndex = 294
        Me.lblPlotTitle.Text = "Title"
        '
        'grpNotes
        '
        Me.grpNotes.Controls.Add(Me.lblDecimals)
        Me.grpNotes.Controls.Add(Me.cmbDecimalsMaximum)
        Me.grpNotes.Controls.Add(Me.cmbDecimalsAverage)
        Me.grpNotes.Controls.Add(Me.cmbDecimalsValid)
        Me.grpNotes.Controls.Add(Me.cmbDecimalsCalms)
        Me.grpNotes.Controls.Add(Me.chkValidDataPercent)
        Me.grpNotes.Controls.Add(Me.chkCalmsPercent)
        Me.grpNotes.Controls.Add(Me.btnNotesBackColor)
        Me.grpNotes.Controls.Add(Me.lblNotesBackColor)
        Me.grpNotes.Controls.Add(Me.txtShowMaximumValue)
        Me.grpNotes.Controls.Add(Me.txtShowAverageValue)
        Me.grpNotes.Controls.Add(Me.txtShowValidData)
        Me.grpNotes.Controls.Add(Me.txtShowTotalData)
        Me.grpNotes.Controls.Add(Me.txtShowPrevailingDirection)
        Me.grpNotes.Controls.Add(Me.txtShowCalms)
        Me.grpNotes.Controls.Add(Me.lblSizeN)
        Me.grpNotes.Controls.Add(Me.cmbNotesSize)
        Me.grpNotes.Controls.Add(Me.btnNotesColor)
        Me.grpNotes.Controls.Add(Me.lblColorN)
        Me.grpNotes.Controls.Add(Me.chkMaximumValue)
        Me.grpNotes.Controls.Add(Me.chkAverageValue)
        Me.grpNotes.Controls.Add(Me.chkValidData)
        Me.grpNotes.Controls.Add(Me.chkTotalData)
        Me.grpNotes.Controls.Add(Me.chkPrevailingDirection)
        Me.grpNotes.Controls.Add(Me.chkCalms)
        Me.grpNotes.Location = New System.Drawing.Point(12, 301)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(528, 243)
        Me.grpNotes.TabIndex = 295
        Me.grpNotes.TabStop = False
        Me.grpNotes.Text = "Notes to write on the plot"
        '
        'lblDecimals
        '
        Me.lblDecimals.AutoSize = True
        Me.lblDecimals.BackColor = System.Drawing.Color.Transparent
        Me.lblDecimals.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDecimals.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDecimals.Location = New System.Drawing.Point(461, 16)
        Me.lblDecimals.Name = "lblDecimals"
        Me.lblDecimals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDecimals.Size = New System.Drawing.Size(50, 13)
        Me.lblDecimals.TabIndex = 325
        Me.lblDecimals.Text = "Decimals"
        '
        'cmbDecimalsMaximum
        '
        Me.cmbDecimalsMaximum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecimalsMaximum.FormattingEnabled = True
        Me.cmbDecimalsMaximum.Location = New System.Drawing.Point(460, 162)
        Me.cmbDecimalsMaximum.Name = "cmbDecimalsMaximum"
        Me.cmbDecimalsMaximum.Size = New System.Drawing.Size(51, 21)
        Me.cmbDecimalsMaximum.TabIndex = 324
        '
        'cmbDecimalsAverage
        '
        Me.cmbDecimalsAverage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecimalsAverage.FormattingEnabled = True
        Me.cmbDecimalsAverage.Location = New System.Drawing.Point(460, 136)
        Me.cmbDecimalsAverage.Name = "cmbDecimalsAverage"
        Me.cmbDecimalsAverage.Size = New System.Drawing.Size(51, 21)
        Me.cmbDecimalsAverage.TabIndex = 323
        '
        'cmbDecimalsValid
        '
        Me.cmbDecimalsValid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecimalsValid.FormattingEnabled = True
        Me.cmbDecimalsValid.Location = New System.Drawing.Point(460, 110)
        Me.cmbDecimalsValid.Name = "cmbDecimalsValid"
        Me.cmbDecimalsValid.Size = New System.Drawing.Size(51, 21)
        Me.cmbDecimalsValid.TabIndex = 322
        '
        'cmbDecimalsCalms
        '
        Me.cmbDecimalsCalms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecimalsCalms.FormattingEnabled = True
        Me.cmbDecimalsCalms.Location = New System.Drawing.Point(460, 32)
        Me.cmbDecimalsCalms.Name = "cmbDecimalsCalms"
        Me.cmbDecimalsCalms.Size = New System.Drawing.Size(51, 21)
        Me.cmbDecimalsCalms.TabIndex = 321
        '
        'chkValidDataPercent
        '
        Me.chkValidDataPercent.AutoSize = True
        Me.chkValidDataPercent.Location = New System.Drawing.Point(420, 112)
        Me.chkValidDataPercent.Name = "chkValidDataPercent"
        Me.chkValidDataPercent.Size = New System.Drawing.Size(34, 17)
        Me.chkValidDataPercent.TabIndex = 320
        Me.chkValidDataPercent.Text = "%"
        Me.chkValidDataPercent.UseVisualStyleBackColor = True
        '
        'chkCalmsPercent
        '
        Me.chkCalmsPercent.AutoSize = True
        Me.chkCalmsPercent.Location = New System.Drawing.Point(420, 34)
        Me.chkCalmsPercent.Name = "chkCalmsPercent"
        Me.chkCalmsPercent.Size = New System.Drawing.Size(34, 17)
        Me.chkCalmsPercent.TabIndex = 319
        Me.chkCalmsPercent.Text = "%"
        Me.chkCalmsPercent.UseVisualStyleBackColor = True
        '
        'btnNotesBackColor
        '
        Me.btnNotesBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNotesBackColor.Location = New System.Drawing.Point(258, 196)
        Me.btnNotesBackColor.Name = "btnNotesBackColor"
        Me.btnNotesBackColor.Size = New System.Drawing.Size(20, 20)
        Me.btnNotesBackColor.TabIndex = 318
        Me.btnNotesBackColor.UseVisualStyleBackColor = True
        '
        'lblNotesBackColor
        '
        Me.lblNotesBackColor.AutoSize = True
        Me.lblNotesBackColor.BackColor = System.Drawing.Color.Transparent
        Me.lblNotesBackColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNotesBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNotesBackColor.Location = New System.Drawing.Point(161, 200)
        Me.lblNotesBackColor.Name = "lblNotesBackColor"
        Me.lblNotesBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNotesBackColor.Size = New System.Drawing.Size(91, 13)
        Me.lblNotesBackColor.TabIndex = 317
        Me.lblNotesBackColor.Text = "Background color"
        '
        'txtShowMaximumValue
        '
        Me.txtShowMaximumValue.AcceptsReturn = True
        Me.txtShowMaximumValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtShowMaximumValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShowMaximumValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShowMaximumValue.Location = New System.Drawing.Point(184, 162)
        Me.txtShowMaximumValue.MaxLength = 0
        Me.txtShowMaximumValue.Name = "txtShowMaximumValue"
        Me.txtShowMaximumValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShowMaximumValue.Size = New System.Drawing.Size(270, 20)
        Me.txtShowMaximumValue.TabIndex = 316
        '
        'txtShowAverageValue
        '
        Me.txtShowAverageValue.AcceptsReturn = True
        Me.txtShowAverageValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtShowAverageValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShowAverageValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShowAverageValue.Location = New System.Drawing.Point(184, 136)
        Me.txtShowAverageValue.MaxLength = 0
        Me.txtShowAverageValue.Name = "txtShowAverageValue"
        Me.txtShowAverageValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShowAverageValue.Size = New System.Drawing.Size(270, 20)
        Me.txtShowAverageValue.TabIndex = 315
        '
        'txtShowValidData
        '
        Me.txtShowValidData.AcceptsReturn = True
        Me.txtShowValidData.BackColor = System.Drawing.SystemColors.Window
        Me.txtShowValidData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShowValidData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShowValidData.Location = New System.Drawing.Point(184, 110)
        Me.txtShowValidData.MaxLength = 0
        Me.txtShowValidData.Name = "txtShowValidData"
        Me.txtShowValidData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShowValidData.Size = New System.Drawing.Size(230, 20)
        Me.txtShowValidData.TabIndex = 314
        '
        'txtShowTotalData
        '
        Me.txtShowTotalData.AcceptsReturn = True
        Me.txtShowTotalData.BackColor = System.Drawing.SystemColors.Window
        Me.txtShowTotalData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShowTotalData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShowTotalData.Location = New System.Drawing.Point(184, 84)
        Me.txtShowTotalData.MaxLength = 0
        Me.txtShowTotalData.Name = "txtShowTotalData"
        Me.txtShowTotalData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShowTotalData.Size = New System.Drawing.Size(270, 20)
        Me.txtShowTotalData.TabIndex = 313
        '
        'txtShowPrevailingDirection
        '
        Me.txtShowPrevailingDirection.AcceptsReturn = True
        Me.txtShowPrevailingDirection.BackColor = System.Drawing.SystemColors.Window
        Me.txtShowPrevailingDirection.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShowPrevailingDirection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShowPrevailingDirection.Location = New System.Drawing.Point(184, 58)
        Me.txtShowPrevailingDirection.MaxLength = 0
        Me.txtShowPrevailingDirection.Name = "txtShowPrevailingDirection"
        Me.txtShowPrevailingDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShowPrevailingDirection.Size = New System.Drawing.Size(270, 20)
        Me.txtShowPrevailingDirection.TabIndex = 312
        '
        'txtShowCalms
        '
        Me.txtShowCalms.AcceptsReturn = True
        Me.txtShowCalms.BackColor = System.Drawing.SystemColors.Window
        Me.txtShowCalms.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShowCalms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShowCalms.Location = New System.Drawing.Point(184, 32)
        Me.txtShowCalms.MaxLength = 0
        Me.txtShowCalms.Name = "txtShowCalms"
        Me.txtShowCalms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShowCalms.Size = New System.Drawing.Size(230, 20)
        Me.txtShowCalms.TabIndex = 311
        '
        'lblSizeN
        '
        Me.lblSizeN.AutoSize = True
        Me.lblSizeN.BackColor = System.Drawing.Color.Transparent
        Me.lblSizeN.Location = New System.Drawing.Point(427, 200)
        Me.lblSizeN.Name = "lblSizeN"
        Me.lblSizeN.Size = New System.Drawing.Size(27, 13)
        Me.lblSizeN.TabIndex = 310
        Me.lblSizeN.Text = "Size"
        '
        'cmbNotesSize
        '
        Me.cmbNotesSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNotesSize.FormattingEnabled = True
        Me.cmbNotesSize.Location = New System.Drawing.Point(460, 197)
        Me.cmbNotesSize.Name = "cmbNotesSize"
        Me.cmbNotesSize.Size = New System.Drawing.Size(51, 21)
        Me.cmbNotesSize.TabIndex = 309
        '
        'btnNotesColor
        '
        Me.btnNotesColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNotesColor.Location = New System.Drawing.Point(102, 196)
        Me.btnNotesColor.Name = "btnNotesColor"
        Me.btnNotesColor.Size = New System.Drawing.Size(20, 20)
        Me.btnNotesColor.TabIndex = 308
        Me.btnNotesColor.UseVisualStyleBackColor = True
        '
        'lblColorN
        '
        Me.lblColorN.AutoSize = True
        Me.lblColorN.BackColor = System.Drawing.Color.Transparent
        Me.lblColorN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColorN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColorN.Location = New System.Drawing.Point(42, 200)
        Me.lblColorN.Name = "lblColorN"
        Me.lblColorN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColorN.Size = New System.Drawing.Size(54, 13)
        Me.lblColorN.TabIndex = 307
        Me.lblColorN.Text = "Font color"
        '
        'chkMaximumValue
        '
        Me.chkMaximumValue.AutoSize = True
        Me.chkMaximumValue.Location = New System.Drawing.Point(14, 164)
        Me.chkMaximumValue.Name = "chkMaximumValue"
        Me.chkMaximumValue.Size = New System.Drawing.Size(164, 17)
        Me.chkMaximumValue.TabIndex = 5
        Me.chkMaximumValue.Text = "Show maximum value of data"
        Me.chkMaximumValue.UseVisualStyleBackColor = True
        '
        'chkAverageValue
        '
        Me.chkAverageValue.AutoSize = True
        Me.chkAverageValue.Location = New System.Drawing.Point(14, 138)
        Me.chkAverageValue.Name = "chkAverageValue"
        Me.chkAverageValue.Size = New System.Drawing.Size(160, 17)
        Me.chkAverageValue.TabIndex = 4
        Me.chkAverageValue.Text = "Show average value of data"
        Me.chkAverageValue.UseVisualStyleBackColor = True
        '
        'chkValidData
        '
        Me.chkValidData.AutoSize = True
        Me.chkValidData.Location = New System.Drawing.Point(14, 112)
        Me.chkValidData.Name = "chkValidData"
        Me.chkValidData.Size = New System.Drawing.Size(152, 17)
        Me.chkValidData.TabIndex = 3
        Me.chkValidData.Text = "Show number of valid data"
        Me.chkValidData.UseVisualStyleBackColor = True
        '
        'chkTotalData
        '
        Me.chkTotalData.AutoSize = True
        Me.chkTotalData.Location = New System.Drawing.Point(14, 86)
        Me.chkTotalData.Name = "chkTotalData"
        Me.chkTotalData.Size = New System.Drawing.Size(150, 17)
        Me.chkTotalData.TabIndex = 2
        Me.chkTotalData.Text = "Show total number of data"
        Me.chkTotalData.UseVisualStyleBackColor = True
        '
        'chkPrevailingDirection
        '
        Me.chkPrevailingDirection.AutoSize = True
        Me.chkPrevailingDirection.Location = New System.Drawing.Point(14, 60)
        Me.chkPrevailingDirection.Name = "chkPrevailingDirection"
        Me.chkPrevailingDirection.Size = New System.Drawing.Size(144, 17)
        Me.chkPrevailingDirection.TabIndex = 1
        Me.chkPrevailingDirection.Text = "Show prevailing direction"
        Me.chkPrevailingDirection.UseVisualStyleBackColor = True
        '
        'chkCalms
        '
        Me.chkCalms.AutoSize = True
        Me.chkCalms.Location = New System.Drawing.Point(14, 34)
        Me.chkCalms.Name = "chkCalms"
        Me.chkCalms.Size = New System.Drawing.Size(83, 17)
        Me.chkCalms.TabIndex = 0
        Me.chkCalms.Text = "Show calms"
        Me.chkCalms.UseVisualStyleBackColor = True
        '
        'grpSubTitle
        '
        Me.grpSubTitle.Controls.Add(Me.btnPlotSubTitleBackColor)
        Me.grpSubTitle.Controls.Add(Me.lblPlotSubTitleBackgroundColor)
        Me.grpSubTitle.Controls.Add(Me.lblSubTitleSize)
        Me.grpSubTitle.Controls.Add(Me.cmbSubTitleSize)
        Me.grpSubTitle.Controls.Add(Me.btnPlotSubTitleColor)
        Me.grpSubTitle.Controls.Add(Me.chkPlotSubTitleUnderlined)
        Me.grpSubTitle.Controls.Add(Me.chkPlotSubTitleItalic)
        Me.grpSubTitle.Controls.Add(Me.chkPlotSubTitleBold)
        Me.grpSubTitle.Controls.Add(Me.txtPlotSubTitle)
        Me.grpSubTitle.Controls.Add(Me.lblSubTitleColor)
        Me.grpSubTitle.Controls.Add(Me.lblPlotSubTitle)
        Me.grpSubTitle.Location = New System.Drawing.Point(12, 182)
        Me.grpSubTitle.Name = "grpSubTitle"
        Me.grpSubTitle.Size = New System.Drawing.Size(528, 113)
        Me.grpSubTitle.TabIndex = 296
        Me.grpSubTitle.TabStop = False
        Me.grpSubTitle.Text = "Sub-title"
        '
        'btnPlotSubTitleBackColor
        '
        Me.btnPlotSubTitleBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlotSubTitleBackColor.Location = New System.Drawing.Point(258, 80)
        Me.btnPlotSubTitleBackColor.Name = "btnPlotSubTitleBackColor"
        Me.btnPlotSubTitleBackColor.Size = New System.Drawing.Size(20, 20)
        Me.btnPlotSubTitleBackColor.TabIndex = 308
        Me.btnPlotSubTitleBackColor.UseVisualStyleBackColor = True
        '
        'lblPlotSubTitleBackgroundColor
        '
        Me.lblPlotSubTitleBackgroundColor.AutoSize = True
        Me.lblPlotSubTitleBackgroundColor.BackColor = System.Drawing.Color.Transparent
        Me.lblPlotSubTitleBackgroundColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlotSubTitleBackgroundColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlotSubTitleBackgroundColor.Location = New System.Drawing.Point(161, 84)
        Me.lblPlotSubTitleBackgroundColor.Name = "lblPlotSubTitleBackgroundColor"
        Me.lblPlotSubTitleBackgroundColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlotSubTitleBackgroundColor.Size = New System.Drawing.Size(91, 13)
        Me.lblPlotSubTitleBackgroundColor.TabIndex = 307
        Me.lblPlotSubTitleBackgroundColor.Text = "Background color"
        '
        'lblSubTitleSize
        '
        Me.lblSubTitleSize.AutoSize = True
        Me.lblSubTitleSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSubTitleSize.Location = New System.Drawing.Point(427, 24)
        Me.lblSubTitleSize.Name = "lblSubTitleSize"
        Me.lblSubTitleSize.Size = New System.Drawing.Size(27, 13)
        Me.lblSubTitleSize.TabIndex = 306
        Me.lblSubTitleSize.Text = "Size"
        '
        'cmbSubTitleSize
        '
        Me.cmbSubTitleSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubTitleSize.FormattingEnabled = True
        Me.cmbSubTitleSize.Location = New System.Drawing.Point(460, 20)
        Me.cmbSubTitleSize.Name = "cmbSubTitleSize"
        Me.cmbSubTitleSize.Size = New System.Drawing.Size(51, 21)
        Me.cmbSubTitleSize.TabIndex = 305
        '
        'btnPlotSubTitleColor
        '
        Me.btnPlotSubTitleColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlotSubTitleColor.Location = New System.Drawing.Point(102, 80)
        Me.btnPlotSubTitleColor.Name = "btnPlotSubTitleColor"
        Me.btnPlotSubTitleColor.Size = New System.Drawing.Size(20, 20)
        Me.btnPlotSubTitleColor.TabIndex = 304
        Me.btnPlotSubTitleColor.UseVisualStyleBackColor = True
        '
        'chkPlotSubTitleUnderlined
        '
        Me.chkPlotSubTitleUnderlined.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotSubTitleUnderlined.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotSubTitleUnderlined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotSubTitleUnderlined.Location = New System.Drawing.Point(155, 23)
        Me.chkPlotSubTitleUnderlined.Name = "chkPlotSubTitleUnderlined"
        Me.chkPlotSubTitleUnderlined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotSubTitleUnderlined.Size = New System.Drawing.Size(81, 17)
        Me.chkPlotSubTitleUnderlined.TabIndex = 303
        Me.chkPlotSubTitleUnderlined.Text = "Underlined"
        Me.chkPlotSubTitleUnderlined.UseVisualStyleBackColor = False
        '
        'chkPlotSubTitleItalic
        '
        Me.chkPlotSubTitleItalic.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotSubTitleItalic.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotSubTitleItalic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotSubTitleItalic.Location = New System.Drawing.Point(100, 23)
        Me.chkPlotSubTitleItalic.Name = "chkPlotSubTitleItalic"
        Me.chkPlotSubTitleItalic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotSubTitleItalic.Size = New System.Drawing.Size(49, 17)
        Me.chkPlotSubTitleItalic.TabIndex = 302
        Me.chkPlotSubTitleItalic.Text = "Italic"
        Me.chkPlotSubTitleItalic.UseVisualStyleBackColor = False
        '
        'chkPlotSubTitleBold
        '
        Me.chkPlotSubTitleBold.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotSubTitleBold.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotSubTitleBold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotSubTitleBold.Location = New System.Drawing.Point(45, 23)
        Me.chkPlotSubTitleBold.Name = "chkPlotSubTitleBold"
        Me.chkPlotSubTitleBold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotSubTitleBold.Size = New System.Drawing.Size(49, 17)
        Me.chkPlotSubTitleBold.TabIndex = 297
        Me.chkPlotSubTitleBold.Text = "Bold"
        Me.chkPlotSubTitleBold.UseVisualStyleBackColor = False
        '
        'txtPlotSubTitle
        '
        Me.txtPlotSubTitle.AcceptsReturn = True
        Me.txtPlotSubTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlotSubTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlotSubTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlotSubTitle.Location = New System.Drawing.Point(45, 46)
        Me.txtPlotSubTitle.MaxLength = 0
        Me.txtPlotSubTitle.Name = "txtPlotSubTitle"
        Me.txtPlotSubTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlotSubTitle.Size = New System.Drawing.Size(466, 20)
        Me.txtPlotSubTitle.TabIndex = 295
        '
        'lblSubTitleColor
        '
        Me.lblSubTitleColor.AutoSize = True
        Me.lblSubTitleColor.BackColor = System.Drawing.Color.Transparent
        Me.lblSubTitleColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubTitleColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubTitleColor.Location = New System.Drawing.Point(42, 84)
        Me.lblSubTitleColor.Name = "lblSubTitleColor"
        Me.lblSubTitleColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubTitleColor.Size = New System.Drawing.Size(54, 13)
        Me.lblSubTitleColor.TabIndex = 296
        Me.lblSubTitleColor.Text = "Font color"
        '
        'lblPlotSubTitle
        '
        Me.lblPlotSubTitle.AutoSize = True
        Me.lblPlotSubTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblPlotSubTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlotSubTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlotSubTitle.Location = New System.Drawing.Point(11, 49)
        Me.lblPlotSubTitle.Name = "lblPlotSubTitle"
        Me.lblPlotSubTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlotSubTitle.Size = New System.Drawing.Size(27, 13)
        Me.lblPlotSubTitle.TabIndex = 294
        Me.lblPlotSubTitle.Text = "Title"
        '
        'chkPlotSubTitle
        '
        Me.chkPlotSubTitle.BackColor = System.Drawing.Color.Transparent
        Me.chkPlotSubTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlotSubTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPlotSubTitle.Location = New System.Drawing.Point(15, 159)
        Me.chkPlotSubTitle.Name = "chkPlotSubTitle"
        Me.chkPlotSubTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlotSubTitle.Size = New System.Drawing.Size(119, 17)
        Me.chkPlotSubTitle.TabIndex = 297
        Me.chkPlotSubTitle.Text = "Show plot sub-title"
        Me.chkPlotSubTitle.UseVisualStyleBackColor = False
        '
        'frmTitle
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(555, 586)
        Me.Controls.Add(Me.chkPlotSubTitle)
        Me.Controls.Add(Me.grpSubTitle)
        Me.Controls.Add(Me.grpNotes)
        Me.Controls.Add(Me.grpTitle)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.chkPlotTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTitle"
        Me.Text = "Title"
        Me.grpTitle.ResumeLayout(False)
        Me.grpTitle.PerformLayout()
        Me.grpNotes.ResumeLayout(False)
        Me.grpNotes.PerformLayout()
        Me.grpSubTitle.ResumeLayout(False)
        Me.grpSubTitle.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents chkPlotTitle As CheckBox
    Friend WithEvents btnOk As Button
    Friend WithEvents btnExit As Button
    Friend WithEvents grpTitle As GroupBox
    Friend WithEvents lblSize As Label
    Friend WithEvents cmbSize As ComboBox
    Friend WithEvents btnPlotTitleColor As Button
    Public WithEvents chkPlotTitleUnderlined As CheckBox
    Public WithEvents chkPlotTitleItalic As CheckBox
    Public WithEvents chkPlotTitleBold As CheckBox
    Public WithEvents txtPlotTitle As TextBox
    Public WithEvents lblColor As Label
    Public WithEvents lblPlotTitle As Label
    Friend WithEvents grpNotes As GroupBox
    Friend WithEvents chkValidData As CheckBox
    Friend WithEvents chkTotalData As CheckBox
    Friend WithEvents chkPrevailingDirection As CheckBox
    Friend WithEvents chkCalms As CheckBox
    Friend WithEvents chkMaximumValue As CheckBox
    Friend WithEvents chkAverageValue As CheckBox
    Friend WithEvents lblSizeN As Label
    Friend WithEvents cmbNotesSize As ComboBox
    Friend WithEvents btnNotesColor As Button
    Public WithEvents lblColorN As Label
    Public WithEvents txtShowPrevailingDirection As TextBox
    Public WithEvents txtShowCalms As TextBox
    Public WithEvents txtShowMaximumValue As TextBox
    Public WithEvents txtShowAverageValue As TextBox
    Public WithEvents txtShowValidData As TextBox
    Public WithEvents txtShowTotalData As TextBox
    Friend WithEvents btnPlotTitleBackColor As Button
    Public WithEvents lblBackgroundColor As Label
    Friend WithEvents btnNotesBackColor As Button
    Public WithEvents lblNotesBackColor As Label
    Friend WithEvents chkValidDataPercent As CheckBox
    Friend WithEvents chkCalmsPercent As CheckBox
    Friend WithEvents grpSubTitle As GroupBox
    Friend WithEvents btnPlotSubTitleBackColor As Button
    Public WithEvents lblPlotSubTitleBackgroundColor As Label
    Friend WithEvents lblSubTitleSize As Label
    Friend WithEvents cmbSubTitleSize As ComboBox
    Friend WithEvents btnPlotSubTitleColor As Button
    Public WithEvents chkPlotSubTitleUnderlined As CheckBox
    Public WithEvents chkPlotSubTitleItalic As CheckBox
    Public WithEvents chkPlotSubTitleBold As CheckBox
    Public WithEvents txtPlotSubTitle As TextBox
    Public WithEvents lblSubTitleColor As Label
    Public WithEvents lblPlotSubTitle As Label
    Public WithEvents chkPlotSubTitle As CheckBox
    Public WithEvents lblDecimals As Label
    Friend WithEvents cmbDecimalsMaximum As ComboBox
    Friend WithEvents cmbDecimalsAverage As ComboBox
    Friend WithEvents cmbDecimalsValid As ComboBox
    Friend WithEvents cmbDecimalsCalms As ComboBox
End Class
