<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDateTime
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Friend WithEvents btnOk As System.Windows.Forms.Button
	Friend WithEvents btnExit As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDateTime))
		Me.btnOk = New System.Windows.Forms.Button()
		Me.btnExit = New System.Windows.Forms.Button()
		Me.frameDayNight = New System.Windows.Forms.GroupBox()
		Me.txtTimeZone = New System.Windows.Forms.TextBox()
		Me.txtLongitude = New System.Windows.Forms.TextBox()
		Me.txtLatitude = New System.Windows.Forms.TextBox()
		Me.optNight = New System.Windows.Forms.RadioButton()
		Me.optDay = New System.Windows.Forms.RadioButton()
		Me.chkDayNight = New System.Windows.Forms.CheckBox()
		Me.lblTimeZone = New System.Windows.Forms.Label()
		Me.lblLongitude = New System.Windows.Forms.Label()
		Me.lblLatitude = New System.Windows.Forms.Label()
		Me.frameHours = New System.Windows.Forms.GroupBox()
		Me.btnAllHours = New System.Windows.Forms.Button()
		Me.chkHours_23 = New System.Windows.Forms.CheckBox()
		Me.chkHours_22 = New System.Windows.Forms.CheckBox()
		Me.chkHours_21 = New System.Windows.Forms.CheckBox()
		Me.chkHours_20 = New System.Windows.Forms.CheckBox()
		Me.chkHours_19 = New System.Windows.Forms.CheckBox()
		Me.chkHours_18 = New System.Windows.Forms.CheckBox()
		Me.chkHours_17 = New System.Windows.Forms.CheckBox()
		Me.chkHours_16 = New System.Windows.Forms.CheckBox()
		Me.chkHours_15 = New System.Windows.Forms.CheckBox()
		Me.chkHours_14 = New System.Windows.Forms.CheckBox()
		Me.chkHours_13 = New System.Windows.Forms.CheckBox()
		Me.chkHours_12 = New System.Windows.Forms.CheckBox()
		Me.chkHours_11 = New System.Windows.Forms.CheckBox()
		Me.chkHours_10 = New System.Windows.Forms.CheckBox()
		Me.chkHours_9 = New System.Windows.Forms.CheckBox()
		Me.chkHours_8 = New System.Windows.Forms.CheckBox()
		Me.chkHours_7 = New System.Windows.Forms.CheckBox()
		Me.chkHours_6 = New System.Windows.Forms.CheckBox()
		Me.chkHours_5 = New System.Windows.Forms.CheckBox()
		Me.chkHours_4 = New System.Windows.Forms.CheckBox()
		Me.chkHours_3 = New System.Windows.Forms.CheckBox()
		Me.chkHours_2 = New System.Windows.Forms.CheckBox()
		Me.chkHours_1 = New System.Windows.Forms.CheckBox()
		Me.chkHours_0 = New System.Windows.Forms.CheckBox()
		Me.frameDays = New System.Windows.Forms.GroupBox()
		Me.btnAllDays = New System.Windows.Forms.Button()
		Me.chkDays_6 = New System.Windows.Forms.CheckBox()
		Me.chkDays_5 = New System.Windows.Forms.CheckBox()
		Me.chkDays_4 = New System.Windows.Forms.CheckBox()
		Me.chkDays_3 = New System.Windows.Forms.CheckBox()
		Me.chkDays_2 = New System.Windows.Forms.CheckBox()
		Me.chkDays_1 = New System.Windows.Forms.CheckBox()
		Me.chkDays_0 = New System.Windows.Forms.CheckBox()
		Me.frameMonths = New System.Windows.Forms.GroupBox()
		Me.btnAllMonths = New System.Windows.Forms.Button()
		Me.chkMonths_11 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_10 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_9 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_8 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_7 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_6 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_5 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_4 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_3 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_2 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_1 = New System.Windows.Forms.CheckBox()
		Me.chkMonths_0 = New System.Windows.Forms.CheckBox()
		Me.frameYears = New System.Windows.Forms.GroupBox()
		Me.txtYearTo = New System.Windows.Forms.TextBox()
		Me.txtYearFrom = New System.Windows.Forms.TextBox()
		Me.lblYearTo = New System.Windows.Forms.Label()
		Me.lblYearFrom = New System.Windows.Forms.Label()
		Me.chkApplyFilter = New System.Windows.Forms.CheckBox()
		Me.frameDayNight.SuspendLayout()
		Me.frameHours.SuspendLayout()
		Me.frameDays.SuspendLayout()
		Me.frameMonths.SuspendLayout()
		Me.frameYears.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnOk
		'
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(510, 302)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Size = New System.Drawing.Size(25, 25)
		Me.btnOk.TabIndex = 0
		Me.btnOk.UseVisualStyleBackColor = True
		'
		'btnExit
		'
		Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
		Me.btnExit.Location = New System.Drawing.Point(12, 302)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(25, 25)
		Me.btnExit.TabIndex = 1
		Me.btnExit.UseVisualStyleBackColor = True
		'
		'frameDayNight
		'
		Me.frameDayNight.BackColor = System.Drawing.Color.White
		Me.frameDayNight.Controls.Add(Me.txtTimeZone)
		Me.frameDayNight.Controls.Add(Me.txtLongitude)
		Me.frameDayNight.Controls.Add(Me.txtLatitude)
		Me.frameDayNight.Controls.Add(Me.optNight)
		Me.frameDayNight.Controls.Add(Me.optDay)
		Me.frameDayNight.Controls.Add(Me.chkDayNight)
		Me.frameDayNight.Controls.Add(Me.lblTimeZone)
		Me.frameDayNight.Controls.Add(Me.lblLongitude)
		Me.frameDayNight.Controls.Add(Me.lblLatitude)
		Me.frameDayNight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDayNight.Location = New System.Drawing.Point(12, 158)
		Me.frameDayNight.Name = "frameDayNight"
		Me.frameDayNight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDayNight.Size = New System.Drawing.Size(524, 67)
		Me.frameDayNight.TabIndex = 221
		Me.frameDayNight.TabStop = False
		Me.frameDayNight.Text = "Day / Night"
		'
		'txtTimeZone
		'
		Me.txtTimeZone.AcceptsReturn = True
		Me.txtTimeZone.BackColor = System.Drawing.SystemColors.Window
		Me.txtTimeZone.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTimeZone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTimeZone.Location = New System.Drawing.Point(344, 15)
		Me.txtTimeZone.MaxLength = 0
		Me.txtTimeZone.Name = "txtTimeZone"
		Me.txtTimeZone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTimeZone.Size = New System.Drawing.Size(41, 20)
		Me.txtTimeZone.TabIndex = 225
		'
		'txtLongitude
		'
		Me.txtLongitude.AcceptsReturn = True
		Me.txtLongitude.BackColor = System.Drawing.SystemColors.Window
		Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLongitude.Location = New System.Drawing.Point(176, 40)
		Me.txtLongitude.MaxLength = 0
		Me.txtLongitude.Name = "txtLongitude"
		Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLongitude.Size = New System.Drawing.Size(73, 20)
		Me.txtLongitude.TabIndex = 223
		'
		'txtLatitude
		'
		Me.txtLatitude.AcceptsReturn = True
		Me.txtLatitude.BackColor = System.Drawing.SystemColors.Window
		Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLatitude.Location = New System.Drawing.Point(176, 15)
		Me.txtLatitude.MaxLength = 0
		Me.txtLatitude.Name = "txtLatitude"
		Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLatitude.Size = New System.Drawing.Size(73, 20)
		Me.txtLatitude.TabIndex = 221
		'
		'optNight
		'
		Me.optNight.BackColor = System.Drawing.Color.White
		Me.optNight.Cursor = System.Windows.Forms.Cursors.Default
		Me.optNight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optNight.Location = New System.Drawing.Point(57, 40)
		Me.optNight.Name = "optNight"
		Me.optNight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optNight.Size = New System.Drawing.Size(53, 18)
		Me.optNight.TabIndex = 219
		Me.optNight.TabStop = True
		Me.optNight.Text = "Night"
		Me.optNight.UseVisualStyleBackColor = False
		'
		'optDay
		'
		Me.optDay.BackColor = System.Drawing.Color.White
		Me.optDay.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDay.Location = New System.Drawing.Point(8, 40)
		Me.optDay.Name = "optDay"
		Me.optDay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDay.Size = New System.Drawing.Size(45, 18)
		Me.optDay.TabIndex = 218
		Me.optDay.TabStop = True
		Me.optDay.Text = "Day"
		Me.optDay.UseVisualStyleBackColor = False
		'
		'chkDayNight
		'
		Me.chkDayNight.BackColor = System.Drawing.Color.White
		Me.chkDayNight.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDayNight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDayNight.Location = New System.Drawing.Point(8, 16)
		Me.chkDayNight.Name = "chkDayNight"
		Me.chkDayNight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDayNight.Size = New System.Drawing.Size(104, 18)
		Me.chkDayNight.TabIndex = 217
		Me.chkDayNight.Text = "Use day/night"
		Me.chkDayNight.UseVisualStyleBackColor = False
		'
		'lblTimeZone
		'
		Me.lblTimeZone.AutoSize = True
		Me.lblTimeZone.BackColor = System.Drawing.Color.White
		Me.lblTimeZone.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeZone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTimeZone.Location = New System.Drawing.Point(288, 18)
		Me.lblTimeZone.Name = "lblTimeZone"
		Me.lblTimeZone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeZone.Size = New System.Drawing.Size(56, 13)
		Me.lblTimeZone.TabIndex = 224
		Me.lblTimeZone.Text = "Time zone"
		'
		'lblLongitude
		'
		Me.lblLongitude.AutoSize = True
		Me.lblLongitude.BackColor = System.Drawing.Color.White
		Me.lblLongitude.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLongitude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLongitude.Location = New System.Drawing.Point(120, 43)
		Me.lblLongitude.Name = "lblLongitude"
		Me.lblLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLongitude.Size = New System.Drawing.Size(54, 13)
		Me.lblLongitude.TabIndex = 222
		Me.lblLongitude.Text = "Longitude"
		'
		'lblLatitude
		'
		Me.lblLatitude.AutoSize = True
		Me.lblLatitude.BackColor = System.Drawing.Color.White
		Me.lblLatitude.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLatitude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLatitude.Location = New System.Drawing.Point(120, 18)
		Me.lblLatitude.Name = "lblLatitude"
		Me.lblLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLatitude.Size = New System.Drawing.Size(45, 13)
		Me.lblLatitude.TabIndex = 220
		Me.lblLatitude.Text = "Latitude"
		'
		'frameHours
		'
		Me.frameHours.BackColor = System.Drawing.Color.White
		Me.frameHours.Controls.Add(Me.btnAllHours)
		Me.frameHours.Controls.Add(Me.chkHours_23)
		Me.frameHours.Controls.Add(Me.chkHours_22)
		Me.frameHours.Controls.Add(Me.chkHours_21)
		Me.frameHours.Controls.Add(Me.chkHours_20)
		Me.frameHours.Controls.Add(Me.chkHours_19)
		Me.frameHours.Controls.Add(Me.chkHours_18)
		Me.frameHours.Controls.Add(Me.chkHours_17)
		Me.frameHours.Controls.Add(Me.chkHours_16)
		Me.frameHours.Controls.Add(Me.chkHours_15)
		Me.frameHours.Controls.Add(Me.chkHours_14)
		Me.frameHours.Controls.Add(Me.chkHours_13)
		Me.frameHours.Controls.Add(Me.chkHours_12)
		Me.frameHours.Controls.Add(Me.chkHours_11)
		Me.frameHours.Controls.Add(Me.chkHours_10)
		Me.frameHours.Controls.Add(Me.chkHours_9)
		Me.frameHours.Controls.Add(Me.chkHours_8)
		Me.frameHours.Controls.Add(Me.chkHours_7)
		Me.frameHours.Controls.Add(Me.chkHours_6)
		Me.frameHours.Controls.Add(Me.chkHours_5)
		Me.frameHours.Controls.Add(Me.chkHours_4)
		Me.frameHours.Controls.Add(Me.chkHours_3)
		Me.frameHours.Controls.Add(Me.chkHours_2)
		Me.frameHours.Controls.Add(Me.chkHours_1)
		Me.frameHours.Controls.Add(Me.chkHours_0)
		Me.frameHours.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameHours.Location = New System.Drawing.Point(12, 231)
		Me.frameHours.Name = "frameHours"
		Me.frameHours.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameHours.Size = New System.Drawing.Size(524, 65)
		Me.frameHours.TabIndex = 220
		Me.frameHours.TabStop = False
		Me.frameHours.Text = "Hours"
		'
		'btnAllHours
		'
		Me.btnAllHours.BackColor = System.Drawing.Color.White
		Me.btnAllHours.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAllHours.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAllHours.Location = New System.Drawing.Point(473, 24)
		Me.btnAllHours.Name = "btnAllHours"
		Me.btnAllHours.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAllHours.Size = New System.Drawing.Size(41, 25)
		Me.btnAllHours.TabIndex = 215
		Me.btnAllHours.Text = "None"
		Me.btnAllHours.UseVisualStyleBackColor = False
		'
		'chkHours_23
		'
		Me.chkHours_23.BackColor = System.Drawing.Color.White
		Me.chkHours_23.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_23.Location = New System.Drawing.Point(426, 40)
		Me.chkHours_23.Name = "chkHours_23"
		Me.chkHours_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_23.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_23.TabIndex = 212
		Me.chkHours_23.Text = "00"
		Me.chkHours_23.UseVisualStyleBackColor = False
		'
		'chkHours_22
		'
		Me.chkHours_22.BackColor = System.Drawing.Color.White
		Me.chkHours_22.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_22.Location = New System.Drawing.Point(388, 40)
		Me.chkHours_22.Name = "chkHours_22"
		Me.chkHours_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_22.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_22.TabIndex = 211
		Me.chkHours_22.Text = "00"
		Me.chkHours_22.UseVisualStyleBackColor = False
		'
		'chkHours_21
		'
		Me.chkHours_21.BackColor = System.Drawing.Color.White
		Me.chkHours_21.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_21.Location = New System.Drawing.Point(350, 40)
		Me.chkHours_21.Name = "chkHours_21"
		Me.chkHours_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_21.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_21.TabIndex = 210
		Me.chkHours_21.Text = "00"
		Me.chkHours_21.UseVisualStyleBackColor = False
		'
		'chkHours_20
		'
		Me.chkHours_20.BackColor = System.Drawing.Color.White
		Me.chkHours_20.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_20.Location = New System.Drawing.Point(312, 40)
		Me.chkHours_20.Name = "chkHours_20"
		Me.chkHours_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_20.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_20.TabIndex = 209
		Me.chkHours_20.Text = "00"
		Me.chkHours_20.UseVisualStyleBackColor = False
		'
		'chkHours_19
		'
		Me.chkHours_19.BackColor = System.Drawing.Color.White
		Me.chkHours_19.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_19.Location = New System.Drawing.Point(274, 40)
		Me.chkHours_19.Name = "chkHours_19"
		Me.chkHours_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_19.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_19.TabIndex = 208
		Me.chkHours_19.Text = "00"
		Me.chkHours_19.UseVisualStyleBackColor = False
		'
		'chkHours_18
		'
		Me.chkHours_18.BackColor = System.Drawing.Color.White
		Me.chkHours_18.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_18.Location = New System.Drawing.Point(236, 40)
		Me.chkHours_18.Name = "chkHours_18"
		Me.chkHours_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_18.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_18.TabIndex = 207
		Me.chkHours_18.Text = "00"
		Me.chkHours_18.UseVisualStyleBackColor = False
		'
		'chkHours_17
		'
		Me.chkHours_17.BackColor = System.Drawing.Color.White
		Me.chkHours_17.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_17.Location = New System.Drawing.Point(198, 40)
		Me.chkHours_17.Name = "chkHours_17"
		Me.chkHours_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_17.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_17.TabIndex = 206
		Me.chkHours_17.Text = "00"
		Me.chkHours_17.UseVisualStyleBackColor = False
		'
		'chkHours_16
		'
		Me.chkHours_16.BackColor = System.Drawing.Color.White
		Me.chkHours_16.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_16.Location = New System.Drawing.Point(160, 40)
		Me.chkHours_16.Name = "chkHours_16"
		Me.chkHours_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_16.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_16.TabIndex = 205
		Me.chkHours_16.Text = "00"
		Me.chkHours_16.UseVisualStyleBackColor = False
		'
		'chkHours_15
		'
		Me.chkHours_15.BackColor = System.Drawing.Color.White
		Me.chkHours_15.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_15.Location = New System.Drawing.Point(122, 40)
		Me.chkHours_15.Name = "chkHours_15"
		Me.chkHours_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_15.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_15.TabIndex = 204
		Me.chkHours_15.Text = "00"
		Me.chkHours_15.UseVisualStyleBackColor = False
		'
		'chkHours_14
		'
		Me.chkHours_14.BackColor = System.Drawing.Color.White
		Me.chkHours_14.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_14.Location = New System.Drawing.Point(84, 40)
		Me.chkHours_14.Name = "chkHours_14"
		Me.chkHours_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_14.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_14.TabIndex = 203
		Me.chkHours_14.Text = "00"
		Me.chkHours_14.UseVisualStyleBackColor = False
		'
		'chkHours_13
		'
		Me.chkHours_13.BackColor = System.Drawing.Color.White
		Me.chkHours_13.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_13.Location = New System.Drawing.Point(46, 40)
		Me.chkHours_13.Name = "chkHours_13"
		Me.chkHours_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_13.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_13.TabIndex = 202
		Me.chkHours_13.Text = "00"
		Me.chkHours_13.UseVisualStyleBackColor = False
		'
		'chkHours_12
		'
		Me.chkHours_12.BackColor = System.Drawing.Color.White
		Me.chkHours_12.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_12.Location = New System.Drawing.Point(8, 40)
		Me.chkHours_12.Name = "chkHours_12"
		Me.chkHours_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_12.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_12.TabIndex = 201
		Me.chkHours_12.Text = "00"
		Me.chkHours_12.UseVisualStyleBackColor = False
		'
		'chkHours_11
		'
		Me.chkHours_11.BackColor = System.Drawing.Color.White
		Me.chkHours_11.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_11.Location = New System.Drawing.Point(426, 16)
		Me.chkHours_11.Name = "chkHours_11"
		Me.chkHours_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_11.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_11.TabIndex = 200
		Me.chkHours_11.Text = "00"
		Me.chkHours_11.UseVisualStyleBackColor = False
		'
		'chkHours_10
		'
		Me.chkHours_10.BackColor = System.Drawing.Color.White
		Me.chkHours_10.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_10.Location = New System.Drawing.Point(388, 16)
		Me.chkHours_10.Name = "chkHours_10"
		Me.chkHours_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_10.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_10.TabIndex = 199
		Me.chkHours_10.Text = "00"
		Me.chkHours_10.UseVisualStyleBackColor = False
		'
		'chkHours_9
		'
		Me.chkHours_9.BackColor = System.Drawing.Color.White
		Me.chkHours_9.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_9.Location = New System.Drawing.Point(350, 16)
		Me.chkHours_9.Name = "chkHours_9"
		Me.chkHours_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_9.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_9.TabIndex = 198
		Me.chkHours_9.Text = "00"
		Me.chkHours_9.UseVisualStyleBackColor = False
		'
		'chkHours_8
		'
		Me.chkHours_8.BackColor = System.Drawing.Color.White
		Me.chkHours_8.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_8.Location = New System.Drawing.Point(312, 16)
		Me.chkHours_8.Name = "chkHours_8"
		Me.chkHours_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_8.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_8.TabIndex = 197
		Me.chkHours_8.Text = "00"
		Me.chkHours_8.UseVisualStyleBackColor = False
		'
		'chkHours_7
		'
		Me.chkHours_7.BackColor = System.Drawing.Color.White
		Me.chkHours_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_7.Location = New System.Drawing.Point(274, 16)
		Me.chkHours_7.Name = "chkHours_7"
		Me.chkHours_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_7.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_7.TabIndex = 196
		Me.chkHours_7.Text = "00"
		Me.chkHours_7.UseVisualStyleBackColor = False
		'
		'chkHours_6
		'
		Me.chkHours_6.BackColor = System.Drawing.Color.White
		Me.chkHours_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_6.Location = New System.Drawing.Point(236, 16)
		Me.chkHours_6.Name = "chkHours_6"
		Me.chkHours_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_6.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_6.TabIndex = 195
		Me.chkHours_6.Text = "00"
		Me.chkHours_6.UseVisualStyleBackColor = False
		'
		'chkHours_5
		'
		Me.chkHours_5.BackColor = System.Drawing.Color.White
		Me.chkHours_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_5.Location = New System.Drawing.Point(198, 16)
		Me.chkHours_5.Name = "chkHours_5"
		Me.chkHours_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_5.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_5.TabIndex = 194
		Me.chkHours_5.Text = "00"
		Me.chkHours_5.UseVisualStyleBackColor = False
		'
		'chkHours_4
		'
		Me.chkHours_4.BackColor = System.Drawing.Color.White
		Me.chkHours_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_4.Location = New System.Drawing.Point(160, 16)
		Me.chkHours_4.Name = "chkHours_4"
		Me.chkHours_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_4.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_4.TabIndex = 193
		Me.chkHours_4.Text = "00"
		Me.chkHours_4.UseVisualStyleBackColor = False
		'
		'chkHours_3
		'
		Me.chkHours_3.BackColor = System.Drawing.Color.White
		Me.chkHours_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_3.Location = New System.Drawing.Point(122, 16)
		Me.chkHours_3.Name = "chkHours_3"
		Me.chkHours_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_3.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_3.TabIndex = 192
		Me.chkHours_3.Text = "00"
		Me.chkHours_3.UseVisualStyleBackColor = False
		'
		'chkHours_2
		'
		Me.chkHours_2.BackColor = System.Drawing.Color.White
		Me.chkHours_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_2.Location = New System.Drawing.Point(84, 16)
		Me.chkHours_2.Name = "chkHours_2"
		Me.chkHours_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_2.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_2.TabIndex = 191
		Me.chkHours_2.Text = "00"
		Me.chkHours_2.UseVisualStyleBackColor = False
		'
		'chkHours_1
		'
		Me.chkHours_1.BackColor = System.Drawing.Color.White
		Me.chkHours_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_1.Location = New System.Drawing.Point(46, 16)
		Me.chkHours_1.Name = "chkHours_1"
		Me.chkHours_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_1.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_1.TabIndex = 190
		Me.chkHours_1.Text = "00"
		Me.chkHours_1.UseVisualStyleBackColor = False
		'
		'chkHours_0
		'
		Me.chkHours_0.BackColor = System.Drawing.Color.White
		Me.chkHours_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHours_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHours_0.Location = New System.Drawing.Point(8, 16)
		Me.chkHours_0.Name = "chkHours_0"
		Me.chkHours_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHours_0.Size = New System.Drawing.Size(38, 15)
		Me.chkHours_0.TabIndex = 189
		Me.chkHours_0.Text = "00"
		Me.chkHours_0.UseVisualStyleBackColor = False
		'
		'frameDays
		'
		Me.frameDays.BackColor = System.Drawing.Color.White
		Me.frameDays.Controls.Add(Me.btnAllDays)
		Me.frameDays.Controls.Add(Me.chkDays_6)
		Me.frameDays.Controls.Add(Me.chkDays_5)
		Me.frameDays.Controls.Add(Me.chkDays_4)
		Me.frameDays.Controls.Add(Me.chkDays_3)
		Me.frameDays.Controls.Add(Me.chkDays_2)
		Me.frameDays.Controls.Add(Me.chkDays_1)
		Me.frameDays.Controls.Add(Me.chkDays_0)
		Me.frameDays.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDays.Location = New System.Drawing.Point(12, 104)
		Me.frameDays.Name = "frameDays"
		Me.frameDays.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDays.Size = New System.Drawing.Size(524, 48)
		Me.frameDays.TabIndex = 219
		Me.frameDays.TabStop = False
		Me.frameDays.Text = "Day of the week"
		'
		'btnAllDays
		'
		Me.btnAllDays.BackColor = System.Drawing.Color.White
		Me.btnAllDays.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAllDays.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAllDays.Location = New System.Drawing.Point(473, 14)
		Me.btnAllDays.Name = "btnAllDays"
		Me.btnAllDays.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAllDays.Size = New System.Drawing.Size(41, 25)
		Me.btnAllDays.TabIndex = 214
		Me.btnAllDays.Text = "None"
		Me.btnAllDays.UseVisualStyleBackColor = False
		'
		'chkDays_6
		'
		Me.chkDays_6.BackColor = System.Drawing.Color.White
		Me.chkDays_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDays_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDays_6.Location = New System.Drawing.Point(360, 24)
		Me.chkDays_6.Name = "chkDays_6"
		Me.chkDays_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDays_6.Size = New System.Drawing.Size(45, 16)
		Me.chkDays_6.TabIndex = 175
		Me.chkDays_6.Text = "Sun"
		Me.chkDays_6.UseVisualStyleBackColor = False
		'
		'chkDays_5
		'
		Me.chkDays_5.BackColor = System.Drawing.Color.White
		Me.chkDays_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDays_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDays_5.Location = New System.Drawing.Point(303, 24)
		Me.chkDays_5.Name = "chkDays_5"
		Me.chkDays_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDays_5.Size = New System.Drawing.Size(44, 16)
		Me.chkDays_5.TabIndex = 174
		Me.chkDays_5.Text = "Sat"
		Me.chkDays_5.UseVisualStyleBackColor = False
		'
		'chkDays_4
		'
		Me.chkDays_4.BackColor = System.Drawing.Color.White
		Me.chkDays_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDays_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDays_4.Location = New System.Drawing.Point(248, 24)
		Me.chkDays_4.Name = "chkDays_4"
		Me.chkDays_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDays_4.Size = New System.Drawing.Size(42, 15)
		Me.chkDays_4.TabIndex = 173
		Me.chkDays_4.Text = "Fri"
		Me.chkDays_4.UseVisualStyleBackColor = False
		'
		'chkDays_3
		'
		Me.chkDays_3.BackColor = System.Drawing.Color.White
		Me.chkDays_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDays_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDays_3.Location = New System.Drawing.Point(189, 24)
		Me.chkDays_3.Name = "chkDays_3"
		Me.chkDays_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDays_3.Size = New System.Drawing.Size(46, 15)
		Me.chkDays_3.TabIndex = 172
		Me.chkDays_3.Text = "Thu"
		Me.chkDays_3.UseVisualStyleBackColor = False
		'
		'chkDays_2
		'
		Me.chkDays_2.BackColor = System.Drawing.Color.White
		Me.chkDays_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDays_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDays_2.Location = New System.Drawing.Point(126, 24)
		Me.chkDays_2.Name = "chkDays_2"
		Me.chkDays_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDays_2.Size = New System.Drawing.Size(50, 16)
		Me.chkDays_2.TabIndex = 171
		Me.chkDays_2.Text = "Wed"
		Me.chkDays_2.UseVisualStyleBackColor = False
		'
		'chkDays_1
		'
		Me.chkDays_1.BackColor = System.Drawing.Color.White
		Me.chkDays_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDays_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDays_1.Location = New System.Drawing.Point(68, 24)
		Me.chkDays_1.Name = "chkDays_1"
		Me.chkDays_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDays_1.Size = New System.Drawing.Size(45, 16)
		Me.chkDays_1.TabIndex = 170
		Me.chkDays_1.Text = "Tue"
		Me.chkDays_1.UseVisualStyleBackColor = False
		'
		'chkDays_0
		'
		Me.chkDays_0.BackColor = System.Drawing.Color.White
		Me.chkDays_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDays_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDays_0.Location = New System.Drawing.Point(8, 24)
		Me.chkDays_0.Name = "chkDays_0"
		Me.chkDays_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDays_0.Size = New System.Drawing.Size(47, 16)
		Me.chkDays_0.TabIndex = 169
		Me.chkDays_0.Text = "Mon"
		Me.chkDays_0.UseVisualStyleBackColor = False
		'
		'frameMonths
		'
		Me.frameMonths.BackColor = System.Drawing.Color.White
		Me.frameMonths.Controls.Add(Me.btnAllMonths)
		Me.frameMonths.Controls.Add(Me.chkMonths_11)
		Me.frameMonths.Controls.Add(Me.chkMonths_10)
		Me.frameMonths.Controls.Add(Me.chkMonths_9)
		Me.frameMonths.Controls.Add(Me.chkMonths_8)
		Me.frameMonths.Controls.Add(Me.chkMonths_7)
		Me.frameMonths.Controls.Add(Me.chkMonths_6)
		Me.frameMonths.Controls.Add(Me.chkMonths_5)
		Me.frameMonths.Controls.Add(Me.chkMonths_4)
		Me.frameMonths.Controls.Add(Me.chkMonths_3)
		Me.frameMonths.Controls.Add(Me.chkMonths_2)
		Me.frameMonths.Controls.Add(Me.chkMonths_1)
		Me.frameMonths.Controls.Add(Me.chkMonths_0)
		Me.frameMonths.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameMonths.Location = New System.Drawing.Point(132, 35)
		Me.frameMonths.Name = "frameMonths"
		Me.frameMonths.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameMonths.Size = New System.Drawing.Size(404, 63)
		Me.frameMonths.TabIndex = 218
		Me.frameMonths.TabStop = False
		Me.frameMonths.Text = "Months"
		'
		'btnAllMonths
		'
		Me.btnAllMonths.BackColor = System.Drawing.Color.White
		Me.btnAllMonths.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAllMonths.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAllMonths.Location = New System.Drawing.Point(353, 23)
		Me.btnAllMonths.Name = "btnAllMonths"
		Me.btnAllMonths.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAllMonths.Size = New System.Drawing.Size(41, 25)
		Me.btnAllMonths.TabIndex = 213
		Me.btnAllMonths.Text = "None"
		Me.btnAllMonths.UseVisualStyleBackColor = False
		'
		'chkMonths_11
		'
		Me.chkMonths_11.BackColor = System.Drawing.Color.White
		Me.chkMonths_11.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_11.Location = New System.Drawing.Point(246, 40)
		Me.chkMonths_11.Name = "chkMonths_11"
		Me.chkMonths_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_11.Size = New System.Drawing.Size(46, 17)
		Me.chkMonths_11.TabIndex = 187
		Me.chkMonths_11.Text = "Dec"
		Me.chkMonths_11.UseVisualStyleBackColor = False
		'
		'chkMonths_10
		'
		Me.chkMonths_10.BackColor = System.Drawing.Color.White
		Me.chkMonths_10.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_10.Location = New System.Drawing.Point(197, 40)
		Me.chkMonths_10.Name = "chkMonths_10"
		Me.chkMonths_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_10.Size = New System.Drawing.Size(46, 17)
		Me.chkMonths_10.TabIndex = 186
		Me.chkMonths_10.Text = "Nov"
		Me.chkMonths_10.UseVisualStyleBackColor = False
		'
		'chkMonths_9
		'
		Me.chkMonths_9.BackColor = System.Drawing.Color.White
		Me.chkMonths_9.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_9.Location = New System.Drawing.Point(150, 40)
		Me.chkMonths_9.Name = "chkMonths_9"
		Me.chkMonths_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_9.Size = New System.Drawing.Size(44, 17)
		Me.chkMonths_9.TabIndex = 185
		Me.chkMonths_9.Text = "Oct"
		Me.chkMonths_9.UseVisualStyleBackColor = False
		'
		'chkMonths_8
		'
		Me.chkMonths_8.BackColor = System.Drawing.Color.White
		Me.chkMonths_8.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_8.Location = New System.Drawing.Point(102, 40)
		Me.chkMonths_8.Name = "chkMonths_8"
		Me.chkMonths_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_8.Size = New System.Drawing.Size(45, 17)
		Me.chkMonths_8.TabIndex = 184
		Me.chkMonths_8.Text = "Sep"
		Me.chkMonths_8.UseVisualStyleBackColor = False
		'
		'chkMonths_7
		'
		Me.chkMonths_7.BackColor = System.Drawing.Color.White
		Me.chkMonths_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_7.Location = New System.Drawing.Point(54, 40)
		Me.chkMonths_7.Name = "chkMonths_7"
		Me.chkMonths_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_7.Size = New System.Drawing.Size(45, 17)
		Me.chkMonths_7.TabIndex = 183
		Me.chkMonths_7.Text = "Aug"
		Me.chkMonths_7.UseVisualStyleBackColor = False
		'
		'chkMonths_6
		'
		Me.chkMonths_6.BackColor = System.Drawing.Color.White
		Me.chkMonths_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_6.Location = New System.Drawing.Point(8, 40)
		Me.chkMonths_6.Name = "chkMonths_6"
		Me.chkMonths_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_6.Size = New System.Drawing.Size(43, 17)
		Me.chkMonths_6.TabIndex = 182
		Me.chkMonths_6.Text = "Jul"
		Me.chkMonths_6.UseVisualStyleBackColor = False
		'
		'chkMonths_5
		'
		Me.chkMonths_5.BackColor = System.Drawing.Color.White
		Me.chkMonths_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_5.Location = New System.Drawing.Point(248, 16)
		Me.chkMonths_5.Name = "chkMonths_5"
		Me.chkMonths_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_5.Size = New System.Drawing.Size(44, 17)
		Me.chkMonths_5.TabIndex = 181
		Me.chkMonths_5.Text = "Jun"
		Me.chkMonths_5.UseVisualStyleBackColor = False
		'
		'chkMonths_4
		'
		Me.chkMonths_4.BackColor = System.Drawing.Color.White
		Me.chkMonths_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_4.Location = New System.Drawing.Point(198, 16)
		Me.chkMonths_4.Name = "chkMonths_4"
		Me.chkMonths_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_4.Size = New System.Drawing.Size(46, 17)
		Me.chkMonths_4.TabIndex = 180
		Me.chkMonths_4.Text = "May"
		Me.chkMonths_4.UseVisualStyleBackColor = False
		'
		'chkMonths_3
		'
		Me.chkMonths_3.BackColor = System.Drawing.Color.White
		Me.chkMonths_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_3.Location = New System.Drawing.Point(151, 16)
		Me.chkMonths_3.Name = "chkMonths_3"
		Me.chkMonths_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_3.Size = New System.Drawing.Size(43, 17)
		Me.chkMonths_3.TabIndex = 179
		Me.chkMonths_3.Text = "Apr"
		Me.chkMonths_3.UseVisualStyleBackColor = False
		'
		'chkMonths_2
		'
		Me.chkMonths_2.BackColor = System.Drawing.Color.White
		Me.chkMonths_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_2.Location = New System.Drawing.Point(103, 16)
		Me.chkMonths_2.Name = "chkMonths_2"
		Me.chkMonths_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_2.Size = New System.Drawing.Size(44, 17)
		Me.chkMonths_2.TabIndex = 178
		Me.chkMonths_2.Text = "Mar"
		Me.chkMonths_2.UseVisualStyleBackColor = False
		'
		'chkMonths_1
		'
		Me.chkMonths_1.BackColor = System.Drawing.Color.White
		Me.chkMonths_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_1.Location = New System.Drawing.Point(55, 16)
		Me.chkMonths_1.Name = "chkMonths_1"
		Me.chkMonths_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_1.Size = New System.Drawing.Size(44, 17)
		Me.chkMonths_1.TabIndex = 177
		Me.chkMonths_1.Text = "Feb"
		Me.chkMonths_1.UseVisualStyleBackColor = False
		'
		'chkMonths_0
		'
		Me.chkMonths_0.BackColor = System.Drawing.Color.White
		Me.chkMonths_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMonths_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMonths_0.Location = New System.Drawing.Point(8, 16)
		Me.chkMonths_0.Name = "chkMonths_0"
		Me.chkMonths_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMonths_0.Size = New System.Drawing.Size(43, 17)
		Me.chkMonths_0.TabIndex = 176
		Me.chkMonths_0.Text = "Jan"
		Me.chkMonths_0.UseVisualStyleBackColor = False
		'
		'frameYears
		'
		Me.frameYears.BackColor = System.Drawing.Color.White
		Me.frameYears.Controls.Add(Me.txtYearTo)
		Me.frameYears.Controls.Add(Me.txtYearFrom)
		Me.frameYears.Controls.Add(Me.lblYearTo)
		Me.frameYears.Controls.Add(Me.lblYearFrom)
		Me.frameYears.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameYears.Location = New System.Drawing.Point(12, 35)
		Me.frameYears.Name = "frameYears"
		Me.frameYears.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameYears.Size = New System.Drawing.Size(113, 63)
		Me.frameYears.TabIndex = 217
		Me.frameYears.TabStop = False
		Me.frameYears.Text = "Years"
		'
		'txtYearTo
		'
		Me.txtYearTo.Location = New System.Drawing.Point(57, 38)
		Me.txtYearTo.MaxLength = 4
		Me.txtYearTo.Name = "txtYearTo"
		Me.txtYearTo.Size = New System.Drawing.Size(40, 20)
		Me.txtYearTo.TabIndex = 225
		'
		'txtYearFrom
		'
		Me.txtYearFrom.Location = New System.Drawing.Point(57, 15)
		Me.txtYearFrom.MaxLength = 4
		Me.txtYearFrom.Name = "txtYearFrom"
		Me.txtYearFrom.Size = New System.Drawing.Size(40, 20)
		Me.txtYearFrom.TabIndex = 224
		'
		'lblYearTo
		'
		Me.lblYearTo.AutoSize = True
		Me.lblYearTo.BackColor = System.Drawing.Color.White
		Me.lblYearTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblYearTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblYearTo.Location = New System.Drawing.Point(8, 41)
		Me.lblYearTo.Name = "lblYearTo"
		Me.lblYearTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblYearTo.Size = New System.Drawing.Size(20, 13)
		Me.lblYearTo.TabIndex = 166
		Me.lblYearTo.Text = "To"
		'
		'lblYearFrom
		'
		Me.lblYearFrom.AutoSize = True
		Me.lblYearFrom.BackColor = System.Drawing.Color.White
		Me.lblYearFrom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblYearFrom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblYearFrom.Location = New System.Drawing.Point(8, 18)
		Me.lblYearFrom.Name = "lblYearFrom"
		Me.lblYearFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblYearFrom.Size = New System.Drawing.Size(30, 13)
		Me.lblYearFrom.TabIndex = 165
		Me.lblYearFrom.Text = "From"
		'
		'chkApplyFilter
		'
		Me.chkApplyFilter.AutoSize = True
		Me.chkApplyFilter.Location = New System.Drawing.Point(12, 12)
		Me.chkApplyFilter.Name = "chkApplyFilter"
		Me.chkApplyFilter.Size = New System.Drawing.Size(120, 17)
		Me.chkApplyFilter.TabIndex = 222
		Me.chkApplyFilter.Text = "Apply date time filter"
		Me.chkApplyFilter.UseVisualStyleBackColor = True
		'
		'frmDateTime
		'
		Me.AcceptButton = Me.btnOk
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(547, 336)
		Me.Controls.Add(Me.chkApplyFilter)
		Me.Controls.Add(Me.frameDayNight)
		Me.Controls.Add(Me.frameHours)
		Me.Controls.Add(Me.frameDays)
		Me.Controls.Add(Me.frameMonths)
		Me.Controls.Add(Me.frameYears)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.btnOk)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDateTime"
		Me.Text = "Date Time"
		Me.frameDayNight.ResumeLayout(False)
		Me.frameDayNight.PerformLayout()
		Me.frameHours.ResumeLayout(False)
		Me.frameDays.ResumeLayout(False)
		Me.frameMonths.ResumeLayout(False)
		Me.frameYears.ResumeLayout(False)
		Me.frameYears.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents frameDayNight As System.Windows.Forms.GroupBox
	Public WithEvents txtTimeZone As System.Windows.Forms.TextBox
	Public WithEvents txtLongitude As System.Windows.Forms.TextBox
	Public WithEvents txtLatitude As System.Windows.Forms.TextBox
	Public WithEvents optNight As System.Windows.Forms.RadioButton
	Public WithEvents optDay As System.Windows.Forms.RadioButton
	Public WithEvents chkDayNight As System.Windows.Forms.CheckBox
	Public WithEvents lblTimeZone As System.Windows.Forms.Label
	Public WithEvents lblLongitude As System.Windows.Forms.Label
	Public WithEvents lblLatitude As System.Windows.Forms.Label
	Public WithEvents frameHours As System.Windows.Forms.GroupBox
	Public WithEvents btnAllHours As System.Windows.Forms.Button
	Public WithEvents chkHours_23 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_22 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_21 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_20 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_19 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_18 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_17 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_16 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_15 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_14 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_13 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_12 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_11 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_10 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_9 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_8 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_7 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_6 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_5 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_4 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_3 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_2 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_1 As System.Windows.Forms.CheckBox
	Public WithEvents chkHours_0 As System.Windows.Forms.CheckBox
	Public WithEvents frameDays As System.Windows.Forms.GroupBox
	Public WithEvents btnAllDays As System.Windows.Forms.Button
	Public WithEvents chkDays_6 As System.Windows.Forms.CheckBox
	Public WithEvents chkDays_5 As System.Windows.Forms.CheckBox
	Public WithEvents chkDays_4 As System.Windows.Forms.CheckBox
	Public WithEvents chkDays_3 As System.Windows.Forms.CheckBox
	Public WithEvents chkDays_2 As System.Windows.Forms.CheckBox
	Public WithEvents chkDays_1 As System.Windows.Forms.CheckBox
	Public WithEvents chkDays_0 As System.Windows.Forms.CheckBox
	Public WithEvents frameMonths As System.Windows.Forms.GroupBox
	Public WithEvents btnAllMonths As System.Windows.Forms.Button
	Public WithEvents chkMonths_11 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_10 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_9 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_8 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_7 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_6 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_5 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_4 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_3 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_2 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_1 As System.Windows.Forms.CheckBox
	Public WithEvents chkMonths_0 As System.Windows.Forms.CheckBox
	Public WithEvents frameYears As System.Windows.Forms.GroupBox
	Public WithEvents lblYearTo As System.Windows.Forms.Label
	Public WithEvents lblYearFrom As System.Windows.Forms.Label
	Friend WithEvents chkApplyFilter As System.Windows.Forms.CheckBox
	Friend WithEvents txtYearTo As System.Windows.Forms.TextBox
	Friend WithEvents txtYearFrom As System.Windows.Forms.TextBox
#End Region
End Class
