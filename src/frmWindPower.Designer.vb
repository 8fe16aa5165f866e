<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWindPower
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWindPower))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.chkWindPower = New System.Windows.Forms.CheckBox()
        Me.grpSite = New System.Windows.Forms.GroupBox()
        Me.cmbExtrapolation = New System.Windows.Forms.ComboBox()
        Me.lblExtrapolation = New System.Windows.Forms.Label()
        Me.txtExponent = New System.Windows.Forms.TextBox()
        Me.lblExponent = New System.Windows.Forms.Label()
        Me.lblLandType = New System.Windows.Forms.Label()
        Me.cmbLandType = New System.Windows.Forms.ComboBox()
        Me.chkRoughnessLength = New System.Windows.Forms.CheckBox()
        Me.txtRoughnessLength = New System.Windows.Forms.TextBox()
        Me.lblRoughnessLength = New System.Windows.Forms.Label()
        Me.txtAnemometerHeight = New System.Windows.Forms.TextBox()
        Me.lblAnemometerHeight = New System.Windows.Forms.Label()
        Me.grpTurbineFeatures = New System.Windows.Forms.GroupBox()
        Me.txtAirDensity = New System.Windows.Forms.TextBox()
        Me.lblAirDensity = New System.Windows.Forms.Label()
        Me.txtTotalTime = New System.Windows.Forms.TextBox()
        Me.lblTotalTime = New System.Windows.Forms.Label()
        Me.txtTimeStep = New System.Windows.Forms.TextBox()
        Me.lblTimeStep = New System.Windows.Forms.Label()
        Me.lblRatedSpeed = New System.Windows.Forms.Label()
        Me.txtRatedSpeed = New System.Windows.Forms.TextBox()
        Me.lblBinSize = New System.Windows.Forms.Label()
        Me.txtBinSize = New System.Windows.Forms.TextBox()
        Me.grpTurbinesFile = New System.Windows.Forms.GroupBox()
        Me.txtSummary = New System.Windows.Forms.TextBox()
        Me.cmbTurbine = New System.Windows.Forms.ComboBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.chkUseFile = New System.Windows.Forms.CheckBox()
        Me.grpPowerCurve = New System.Windows.Forms.GroupBox()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnRemoveAllPower = New System.Windows.Forms.Button()
        Me.btnRemovePower = New System.Windows.Forms.Button()
        Me.btnAddPower = New System.Windows.Forms.Button()
        Me.txtPower = New System.Windows.Forms.TextBox()
        Me.lblPower = New System.Windows.Forms.Label()
        Me.txtWindSpeed = New System.Windows.Forms.TextBox()
        Me.lblWindSpeed = New System.Windows.Forms.Label()
        Me.lstViewPower = New System.Windows.Forms.ListView()
        Me.txtHubHeight = New System.Windows.Forms.TextBox()
        Me.txtCutOut = New System.Windows.Forms.TextBox()
        Me.txtCutIn = New System.Windows.Forms.TextBox()
        Me.txtSweptArea = New System.Windows.Forms.TextBox()
        Me.txtDiameter = New System.Windows.Forms.TextBox()
        Me.lblHubHeight = New System.Windows.Forms.Label()
        Me.lblCutOut = New System.Windows.Forms.Label()
        Me.lblCutIn = New System.Windows.Forms.Label()
        Me.lblSweptArea = New System.Windows.Forms.Label()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.lblRatedPower = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.txtRatedPower = New System.Windows.Forms.TextBox()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.txtBuilder = New System.Windows.Forms.TextBox()
        Me.lblBuilder = New System.Windows.Forms.Label()
        Me.grpSite.SuspendLayout()
        Me.grpTurbineFeatures.SuspendLayout()
        Me.grpTurbinesFile.SuspendLayout()
        Me.grpPowerCurve.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(678, 492)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(25, 25)
        Me.btnOk.TabIndex = 0
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 492)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 1
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'chkWindPower
        '
        Me.chkWindPower.BackColor = System.Drawing.Color.Transparent
        Me.chkWindPower.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWindPower.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWindPower.Location = New System.Drawing.Point(12, 12)
        Me.chkWindPower.Name = "chkWindPower"
        Me.chkWindPower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWindPower.Size = New System.Drawing.Size(89, 17)
        Me.chkWindPower.TabIndex = 159
        Me.chkWindPower.Text = "Wind power"
        Me.chkWindPower.UseVisualStyleBackColor = False
        '
        'grpSite
        '
        Me.grpSite.Controls.Add(Me.cmbExtrapolation)
        Me.grpSite.Controls.Add(Me.lblExtrapolation)
        Me.grpSite.Controls.Add(Me.txtExponent)
        Me.grpSite.Controls.Add(Me.lblExponent)
        Me.grpSite.Controls.Add(Me.lblLandType)
        Me.grpSite.Controls.Add(Me.cmbLandType)
        Me.grpSite.Controls.Add(Me.chkRoughnessLength)
        Me.grpSite.Controls.Add(Me.txtRoughnessLength)
        Me.grpSite.Controls.Add(Me.lblRoughnessLength)
        Me.grpSite.Controls.Add(Me.txtAnemometerHeight)
        Me.grpSite.Controls.Add(Me.lblAnemometerHeight)
        Me.grpSite.Location = New System.Drawing.Point(12, 35)
        Me.grpSite.Name = "grpSite"
        Me.grpSite.Size = New System.Drawing.Size(692, 127)
        Me.grpSite.TabIndex = 160
        Me.grpSite.TabStop = False
        Me.grpSite.Text = "Site characterisation"
        '
        'cmbExtrapolation
        '
        Me.cmbExtrapolation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExtrapolation.FormattingEnabled = True
        Me.cmbExtrapolation.Location = New System.Drawing.Point(151, 40)
        Me.cmbExtrapolation.Name = "cmbExtrapolation"
        Me.cmbExtrapolation.Size = New System.Drawing.Size(85, 21)
        Me.cmbExtrapolation.TabIndex = 76
        '
        'lblExtrapolation
        '
        Me.lblExtrapolation.AutoSize = True
        Me.lblExtrapolation.Location = New System.Drawing.Point(148, 25)
        Me.lblExtrapolation.Name = "lblExtrapolation"
        Me.lblExtrapolation.Size = New System.Drawing.Size(68, 13)
        Me.lblExtrapolation.TabIndex = 75
        Me.lblExtrapolation.Text = "Extrapolation"
        '
        'txtExponent
        '
        Me.txtExponent.Location = New System.Drawing.Point(599, 41)
        Me.txtExponent.Name = "txtExponent"
        Me.txtExponent.Size = New System.Drawing.Size(80, 20)
        Me.txtExponent.TabIndex = 74
        '
        'lblExponent
        '
        Me.lblExponent.AutoSize = True
        Me.lblExponent.Location = New System.Drawing.Point(596, 25)
        Me.lblExponent.Name = "lblExponent"
        Me.lblExponent.Size = New System.Drawing.Size(52, 13)
        Me.lblExponent.TabIndex = 73
        Me.lblExponent.Text = "Exponent"
        '
        'lblLandType
        '
        Me.lblLandType.AutoSize = True
        Me.lblLandType.Location = New System.Drawing.Point(6, 74)
        Me.lblLandType.Name = "lblLandType"
        Me.lblLandType.Size = New System.Drawing.Size(54, 13)
        Me.lblLandType.TabIndex = 72
        Me.lblLandType.Text = "Land type"
        '
        'cmbLandType
        '
        Me.cmbLandType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLandType.FormattingEnabled = True
        Me.cmbLandType.Location = New System.Drawing.Point(9, 90)
        Me.cmbLandType.Name = "cmbLandType"
        Me.cmbLandType.Size = New System.Drawing.Size(677, 21)
        Me.cmbLandType.TabIndex = 71
        '
        'chkRoughnessLength
        '
        Me.chkRoughnessLength.AutoSize = True
        Me.chkRoughnessLength.Location = New System.Drawing.Point(276, 43)
        Me.chkRoughnessLength.Name = "chkRoughnessLength"
        Me.chkRoughnessLength.Size = New System.Drawing.Size(196, 17)
        Me.chkRoughnessLength.TabIndex = 70
        Me.chkRoughnessLength.Text = "Get roughness length from land type"
        Me.chkRoughnessLength.UseVisualStyleBackColor = True
        '
        'txtRoughnessLength
        '
        Me.txtRoughnessLength.Location = New System.Drawing.Point(492, 41)
        Me.txtRoughnessLength.Name = "txtRoughnessLength"
        Me.txtRoughnessLength.Size = New System.Drawing.Size(80, 20)
        Me.txtRoughnessLength.TabIndex = 69
        '
        'lblRoughnessLength
        '
        Me.lblRoughnessLength.AutoSize = True
        Me.lblRoughnessLength.Location = New System.Drawing.Point(489, 25)
        Me.lblRoughnessLength.Name = "lblRoughnessLength"
        Me.lblRoughnessLength.Size = New System.Drawing.Size(78, 13)
        Me.lblRoughnessLength.TabIndex = 68
        Me.lblRoughnessLength.Text = "Roughness (m)"
        '
        'txtAnemometerHeight
        '
        Me.txtAnemometerHeight.Location = New System.Drawing.Point(9, 41)
        Me.txtAnemometerHeight.Name = "txtAnemometerHeight"
        Me.txtAnemometerHeight.Size = New System.Drawing.Size(80, 20)
        Me.txtAnemometerHeight.TabIndex = 67
        '
        'lblAnemometerHeight
        '
        Me.lblAnemometerHeight.AutoSize = True
        Me.lblAnemometerHeight.Location = New System.Drawing.Point(6, 25)
        Me.lblAnemometerHeight.Name = "lblAnemometerHeight"
        Me.lblAnemometerHeight.Size = New System.Drawing.Size(115, 13)
        Me.lblAnemometerHeight.TabIndex = 0
        Me.lblAnemometerHeight.Text = "Anemometer height (m)"
        '
        'grpTurbineFeatures
        '
        Me.grpTurbineFeatures.Controls.Add(Me.txtAirDensity)
        Me.grpTurbineFeatures.Controls.Add(Me.lblAirDensity)
        Me.grpTurbineFeatures.Controls.Add(Me.txtTotalTime)
        Me.grpTurbineFeatures.Controls.Add(Me.lblTotalTime)
        Me.grpTurbineFeatures.Controls.Add(Me.txtTimeStep)
        Me.grpTurbineFeatures.Controls.Add(Me.lblTimeStep)
        Me.grpTurbineFeatures.Controls.Add(Me.lblRatedSpeed)
        Me.grpTurbineFeatures.Controls.Add(Me.txtRatedSpeed)
        Me.grpTurbineFeatures.Controls.Add(Me.lblBinSize)
        Me.grpTurbineFeatures.Controls.Add(Me.txtBinSize)
        Me.grpTurbineFeatures.Controls.Add(Me.grpTurbinesFile)
        Me.grpTurbineFeatures.Controls.Add(Me.grpPowerCurve)
        Me.grpTurbineFeatures.Controls.Add(Me.lstViewPower)
        Me.grpTurbineFeatures.Controls.Add(Me.txtHubHeight)
        Me.grpTurbineFeatures.Controls.Add(Me.txtCutOut)
        Me.grpTurbineFeatures.Controls.Add(Me.txtCutIn)
        Me.grpTurbineFeatures.Controls.Add(Me.txtSweptArea)
        Me.grpTurbineFeatures.Controls.Add(Me.txtDiameter)
        Me.grpTurbineFeatures.Controls.Add(Me.lblHubHeight)
        Me.grpTurbineFeatures.Controls.Add(Me.lblCutOut)
        Me.grpTurbineFeatures.Controls.Add(Me.lblCutIn)
        Me.grpTurbineFeatures.Controls.Add(Me.lblSweptArea)
        Me.grpTurbineFeatures.Controls.Add(Me.lblDiameter)
        Me.grpTurbineFeatures.Controls.Add(Me.lblRatedPower)
        Me.grpTurbineFeatures.Controls.Add(Me.lblModel)
        Me.grpTurbineFeatures.Controls.Add(Me.txtRatedPower)
        Me.grpTurbineFeatures.Controls.Add(Me.txtModel)
        Me.grpTurbineFeatures.Controls.Add(Me.txtBuilder)
        Me.grpTurbineFeatures.Controls.Add(Me.lblBuilder)
        Me.grpTurbineFeatures.Location = New System.Drawing.Point(12, 168)
        Me.grpTurbineFeatures.Name = "grpTurbineFeatures"
        Me.grpTurbineFeatures.Size = New System.Drawing.Size(691, 318)
        Me.grpTurbineFeatures.TabIndex = 162
        Me.grpTurbineFeatures.TabStop = False
        Me.grpTurbineFeatures.Text = "Turbine features"
        '
        'txtAirDensity
        '
        Me.txtAirDensity.Location = New System.Drawing.Point(506, 236)
        Me.txtAirDensity.Name = "txtAirDensity"
        Me.txtAirDensity.Size = New System.Drawing.Size(80, 20)
        Me.txtAirDensity.TabIndex = 174
        '
        'lblAirDensity
        '
        Me.lblAirDensity.AutoSize = True
        Me.lblAirDensity.Location = New System.Drawing.Point(503, 220)
        Me.lblAirDensity.Name = "lblAirDensity"
        Me.lblAirDensity.Size = New System.Drawing.Size(95, 13)
        Me.lblAirDensity.TabIndex = 173
        Me.lblAirDensity.Text = "Air density (kg/m3)"
        '
        'txtTotalTime
        '
        Me.txtTotalTime.Location = New System.Drawing.Point(506, 281)
        Me.txtTotalTime.Name = "txtTotalTime"
        Me.txtTotalTime.Size = New System.Drawing.Size(80, 20)
        Me.txtTotalTime.TabIndex = 172
        '
        'lblTotalTime
        '
        Me.lblTotalTime.AutoSize = True
        Me.lblTotalTime.Location = New System.Drawing.Point(503, 265)
        Me.lblTotalTime.Name = "lblTotalTime"
        Me.lblTotalTime.Size = New System.Drawing.Size(71, 13)
        Me.lblTotalTime.TabIndex = 171
        Me.lblTotalTime.Text = "Total time (hr)"
        '
        'txtTimeStep
        '
        Me.txtTimeStep.Location = New System.Drawing.Point(376, 281)
        Me.txtTimeStep.Name = "txtTimeStep"
        Me.txtTimeStep.Size = New System.Drawing.Size(80, 20)
        Me.txtTimeStep.TabIndex = 170
        '
        'lblTimeStep
        '
        Me.lblTimeStep.AutoSize = True
        Me.lblTimeStep.Location = New System.Drawing.Point(373, 265)
        Me.lblTimeStep.Name = "lblTimeStep"
        Me.lblTimeStep.Size = New System.Drawing.Size(78, 13)
        Me.lblTimeStep.TabIndex = 169
        Me.lblTimeStep.Text = "Time step (min)"
        '
        'lblRatedSpeed
        '
        Me.lblRatedSpeed.AutoSize = True
        Me.lblRatedSpeed.Location = New System.Drawing.Point(237, 265)
        Me.lblRatedSpeed.Name = "lblRatedSpeed"
        Me.lblRatedSpeed.Size = New System.Drawing.Size(95, 13)
        Me.lblRatedSpeed.TabIndex = 168
        Me.lblRatedSpeed.Text = "Rated speed (m/s)"
        '
        'txtRatedSpeed
        '
        Me.txtRatedSpeed.Location = New System.Drawing.Point(240, 282)
        Me.txtRatedSpeed.Name = "txtRatedSpeed"
        Me.txtRatedSpeed.Size = New System.Drawing.Size(80, 20)
        Me.txtRatedSpeed.TabIndex = 167
        '
        'lblBinSize
        '
        Me.lblBinSize.AutoSize = True
        Me.lblBinSize.Location = New System.Drawing.Point(373, 219)
        Me.lblBinSize.Name = "lblBinSize"
        Me.lblBinSize.Size = New System.Drawing.Size(70, 13)
        Me.lblBinSize.TabIndex = 166
        Me.lblBinSize.Text = "Bin size (m/s)"
        '
        'txtBinSize
        '
        Me.txtBinSize.Location = New System.Drawing.Point(376, 236)
        Me.txtBinSize.Name = "txtBinSize"
        Me.txtBinSize.Size = New System.Drawing.Size(80, 20)
        Me.txtBinSize.TabIndex = 165
        '
        'grpTurbinesFile
        '
        Me.grpTurbinesFile.Controls.Add(Me.txtSummary)
        Me.grpTurbinesFile.Controls.Add(Me.cmbTurbine)
        Me.grpTurbinesFile.Controls.Add(Me.btnLoad)
        Me.grpTurbinesFile.Controls.Add(Me.chkUseFile)
        Me.grpTurbinesFile.Location = New System.Drawing.Point(9, 21)
        Me.grpTurbinesFile.Name = "grpTurbinesFile"
        Me.grpTurbinesFile.Size = New System.Drawing.Size(347, 139)
        Me.grpTurbinesFile.TabIndex = 162
        Me.grpTurbinesFile.TabStop = False
        Me.grpTurbinesFile.Text = "Turbines file"
        '
        'txtSummary
        '
        Me.txtSummary.Location = New System.Drawing.Point(6, 74)
        Me.txtSummary.Multiline = True
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSummary.Size = New System.Drawing.Size(331, 59)
        Me.txtSummary.TabIndex = 75
        '
        'cmbTurbine
        '
        Me.cmbTurbine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTurbine.FormattingEnabled = True
        Me.cmbTurbine.Location = New System.Drawing.Point(6, 47)
        Me.cmbTurbine.Name = "cmbTurbine"
        Me.cmbTurbine.Size = New System.Drawing.Size(331, 21)
        Me.cmbTurbine.TabIndex = 74
        '
        'btnLoad
        '
        Me.btnLoad.BackColor = System.Drawing.Color.White
        Me.btnLoad.Image = CType(resources.GetObject("btnLoad.Image"), System.Drawing.Image)
        Me.btnLoad.Location = New System.Drawing.Point(116, 18)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(25, 25)
        Me.btnLoad.TabIndex = 72
        Me.btnLoad.UseVisualStyleBackColor = False
        '
        'chkUseFile
        '
        Me.chkUseFile.AutoSize = True
        Me.chkUseFile.Location = New System.Drawing.Point(9, 24)
        Me.chkUseFile.Name = "chkUseFile"
        Me.chkUseFile.Size = New System.Drawing.Size(101, 17)
        Me.chkUseFile.TabIndex = 71
        Me.chkUseFile.Text = "Use turbines file"
        Me.chkUseFile.UseVisualStyleBackColor = True
        '
        'grpPowerCurve
        '
        Me.grpPowerCurve.Controls.Add(Me.btnView)
        Me.grpPowerCurve.Controls.Add(Me.btnRemoveAllPower)
        Me.grpPowerCurve.Controls.Add(Me.btnRemovePower)
        Me.grpPowerCurve.Controls.Add(Me.btnAddPower)
        Me.grpPowerCurve.Controls.Add(Me.txtPower)
        Me.grpPowerCurve.Controls.Add(Me.lblPower)
        Me.grpPowerCurve.Controls.Add(Me.txtWindSpeed)
        Me.grpPowerCurve.Controls.Add(Me.lblWindSpeed)
        Me.grpPowerCurve.Location = New System.Drawing.Point(376, 19)
        Me.grpPowerCurve.Name = "grpPowerCurve"
        Me.grpPowerCurve.Size = New System.Drawing.Size(303, 91)
        Me.grpPowerCurve.TabIndex = 118
        Me.grpPowerCurve.TabStop = False
        Me.grpPowerCurve.Text = "Power curve"
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.White
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.Location = New System.Drawing.Point(251, 58)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(25, 25)
        Me.btnView.TabIndex = 88
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnRemoveAllPower
        '
        Me.btnRemoveAllPower.BackColor = System.Drawing.Color.White
        Me.btnRemoveAllPower.Image = CType(resources.GetObject("btnRemoveAllPower.Image"), System.Drawing.Image)
        Me.btnRemoveAllPower.Location = New System.Drawing.Point(104, 58)
        Me.btnRemoveAllPower.Name = "btnRemoveAllPower"
        Me.btnRemoveAllPower.Size = New System.Drawing.Size(25, 25)
        Me.btnRemoveAllPower.TabIndex = 86
        Me.btnRemoveAllPower.UseVisualStyleBackColor = False
        '
        'btnRemovePower
        '
        Me.btnRemovePower.BackColor = System.Drawing.Color.White
        Me.btnRemovePower.Image = CType(resources.GetObject("btnRemovePower.Image"), System.Drawing.Image)
        Me.btnRemovePower.Location = New System.Drawing.Point(38, 58)
        Me.btnRemovePower.Name = "btnRemovePower"
        Me.btnRemovePower.Size = New System.Drawing.Size(25, 25)
        Me.btnRemovePower.TabIndex = 85
        Me.btnRemovePower.UseVisualStyleBackColor = False
        '
        'btnAddPower
        '
        Me.btnAddPower.BackColor = System.Drawing.Color.White
        Me.btnAddPower.Image = CType(resources.GetObject("btnAddPower.Image"), System.Drawing.Image)
        Me.btnAddPower.Location = New System.Drawing.Point(7, 58)
        Me.btnAddPower.Name = "btnAddPower"
        Me.btnAddPower.Size = New System.Drawing.Size(25, 25)
        Me.btnAddPower.TabIndex = 84
        Me.btnAddPower.UseVisualStyleBackColor = False
        '
        'txtPower
        '
        Me.txtPower.Location = New System.Drawing.Point(196, 32)
        Me.txtPower.Name = "txtPower"
        Me.txtPower.Size = New System.Drawing.Size(80, 20)
        Me.txtPower.TabIndex = 70
        '
        'lblPower
        '
        Me.lblPower.AutoSize = True
        Me.lblPower.Location = New System.Drawing.Point(193, 16)
        Me.lblPower.Name = "lblPower"
        Me.lblPower.Size = New System.Drawing.Size(63, 13)
        Me.lblPower.TabIndex = 69
        Me.lblPower.Text = "Power (kW)"
        '
        'txtWindSpeed
        '
        Me.txtWindSpeed.Location = New System.Drawing.Point(7, 32)
        Me.txtWindSpeed.Name = "txtWindSpeed"
        Me.txtWindSpeed.Size = New System.Drawing.Size(80, 20)
        Me.txtWindSpeed.TabIndex = 68
        '
        'lblWindSpeed
        '
        Me.lblWindSpeed.AutoSize = True
        Me.lblWindSpeed.Location = New System.Drawing.Point(4, 16)
        Me.lblWindSpeed.Name = "lblWindSpeed"
        Me.lblWindSpeed.Size = New System.Drawing.Size(91, 13)
        Me.lblWindSpeed.TabIndex = 67
        Me.lblWindSpeed.Text = "Wind speed (m/s)"
        '
        'lstViewPower
        '
        Me.lstViewPower.AllowColumnReorder = True
        Me.lstViewPower.FullRowSelect = True
        Me.lstViewPower.GridLines = True
        Me.lstViewPower.Location = New System.Drawing.Point(376, 116)
        Me.lstViewPower.Name = "lstViewPower"
        Me.lstViewPower.Size = New System.Drawing.Size(303, 100)
        Me.lstViewPower.TabIndex = 117
        Me.lstViewPower.TabStop = False
        Me.lstViewPower.UseCompatibleStateImageBehavior = False
        Me.lstViewPower.View = System.Windows.Forms.View.Details
        '
        'txtHubHeight
        '
        Me.txtHubHeight.Location = New System.Drawing.Point(10, 236)
        Me.txtHubHeight.Name = "txtHubHeight"
        Me.txtHubHeight.Size = New System.Drawing.Size(80, 20)
        Me.txtHubHeight.TabIndex = 116
        '
        'txtCutOut
        '
        Me.txtCutOut.Location = New System.Drawing.Point(125, 282)
        Me.txtCutOut.Name = "txtCutOut"
        Me.txtCutOut.Size = New System.Drawing.Size(80, 20)
        Me.txtCutOut.TabIndex = 115
        '
        'txtCutIn
        '
        Me.txtCutIn.Location = New System.Drawing.Point(10, 282)
        Me.txtCutIn.Name = "txtCutIn"
        Me.txtCutIn.Size = New System.Drawing.Size(80, 20)
        Me.txtCutIn.TabIndex = 114
        '
        'txtSweptArea
        '
        Me.txtSweptArea.Location = New System.Drawing.Point(125, 237)
        Me.txtSweptArea.Name = "txtSweptArea"
        Me.txtSweptArea.Size = New System.Drawing.Size(80, 20)
        Me.txtSweptArea.TabIndex = 113
        '
        'txtDiameter
        '
        Me.txtDiameter.Location = New System.Drawing.Point(240, 236)
        Me.txtDiameter.Name = "txtDiameter"
        Me.txtDiameter.Size = New System.Drawing.Size(80, 20)
        Me.txtDiameter.TabIndex = 112
        '
        'lblHubHeight
        '
        Me.lblHubHeight.AutoSize = True
        Me.lblHubHeight.Location = New System.Drawing.Point(10, 220)
        Me.lblHubHeight.Name = "lblHubHeight"
        Me.lblHubHeight.Size = New System.Drawing.Size(76, 13)
        Me.lblHubHeight.TabIndex = 111
        Me.lblHubHeight.Text = "Hub height (m)"
        '
        'lblCutOut
        '
        Me.lblCutOut.AutoSize = True
        Me.lblCutOut.Location = New System.Drawing.Point(124, 265)
        Me.lblCutOut.Name = "lblCutOut"
        Me.lblCutOut.Size = New System.Drawing.Size(68, 13)
        Me.lblCutOut.TabIndex = 110
        Me.lblCutOut.Text = "Cut out (m/s)"
        '
        'lblCutIn
        '
        Me.lblCutIn.AutoSize = True
        Me.lblCutIn.Location = New System.Drawing.Point(12, 265)
        Me.lblCutIn.Name = "lblCutIn"
        Me.lblCutIn.Size = New System.Drawing.Size(61, 13)
        Me.lblCutIn.TabIndex = 109
        Me.lblCutIn.Text = "Cut in (m/s)"
        '
        'lblSweptArea
        '
        Me.lblSweptArea.AutoSize = True
        Me.lblSweptArea.Location = New System.Drawing.Point(124, 220)
        Me.lblSweptArea.Name = "lblSweptArea"
        Me.lblSweptArea.Size = New System.Drawing.Size(84, 13)
        Me.lblSweptArea.TabIndex = 108
        Me.lblSweptArea.Text = "Swept area (m2)"
        '
        'lblDiameter
        '
        Me.lblDiameter.AutoSize = True
        Me.lblDiameter.Location = New System.Drawing.Point(237, 219)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(66, 13)
        Me.lblDiameter.TabIndex = 107
        Me.lblDiameter.Text = "Diameter (m)"
        '
        'lblRatedPower
        '
        Me.lblRatedPower.AutoSize = True
        Me.lblRatedPower.Location = New System.Drawing.Point(237, 165)
        Me.lblRatedPower.Name = "lblRatedPower"
        Me.lblRatedPower.Size = New System.Drawing.Size(94, 13)
        Me.lblRatedPower.TabIndex = 106
        Me.lblRatedPower.Text = "Rated power (kW)"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(124, 165)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(36, 13)
        Me.lblModel.TabIndex = 105
        Me.lblModel.Text = "Model"
        '
        'txtRatedPower
        '
        Me.txtRatedPower.Location = New System.Drawing.Point(240, 182)
        Me.txtRatedPower.Name = "txtRatedPower"
        Me.txtRatedPower.Size = New System.Drawing.Size(80, 20)
        Me.txtRatedPower.TabIndex = 104
        '
        'txtModel
        '
        Me.txtModel.Location = New System.Drawing.Point(125, 181)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(80, 20)
        Me.txtModel.TabIndex = 103
        '
        'txtBuilder
        '
        Me.txtBuilder.Location = New System.Drawing.Point(10, 181)
        Me.txtBuilder.Name = "txtBuilder"
        Me.txtBuilder.Size = New System.Drawing.Size(80, 20)
        Me.txtBuilder.TabIndex = 102
        '
        'lblBuilder
        '
        Me.lblBuilder.AutoSize = True
        Me.lblBuilder.Location = New System.Drawing.Point(10, 165)
        Me.lblBuilder.Name = "lblBuilder"
        Me.lblBuilder.Size = New System.Drawing.Size(39, 13)
        Me.lblBuilder.TabIndex = 101
        Me.lblBuilder.Text = "Builder"
        '
        'frmWindPower
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(715, 529)
        Me.Controls.Add(Me.grpTurbineFeatures)
        Me.Controls.Add(Me.grpSite)
        Me.Controls.Add(Me.chkWindPower)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWindPower"
        Me.Text = "Wind power"
        Me.grpSite.ResumeLayout(False)
        Me.grpSite.PerformLayout()
        Me.grpTurbineFeatures.ResumeLayout(False)
        Me.grpTurbineFeatures.PerformLayout()
        Me.grpTurbinesFile.ResumeLayout(False)
        Me.grpTurbinesFile.PerformLayout()
        Me.grpPowerCurve.ResumeLayout(False)
        Me.grpPowerCurve.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents chkWindPower As System.Windows.Forms.CheckBox
    Friend WithEvents grpSite As System.Windows.Forms.GroupBox
    Friend WithEvents lblAnemometerHeight As System.Windows.Forms.Label
    Friend WithEvents txtAnemometerHeight As System.Windows.Forms.TextBox
    Friend WithEvents chkRoughnessLength As System.Windows.Forms.CheckBox
    Friend WithEvents txtRoughnessLength As System.Windows.Forms.TextBox
    Friend WithEvents lblRoughnessLength As System.Windows.Forms.Label
    Friend WithEvents lblLandType As System.Windows.Forms.Label
    Friend WithEvents cmbLandType As System.Windows.Forms.ComboBox
    Friend WithEvents grpTurbineFeatures As System.Windows.Forms.GroupBox
    Friend WithEvents txtHubHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtCutOut As System.Windows.Forms.TextBox
    Friend WithEvents txtCutIn As System.Windows.Forms.TextBox
    Friend WithEvents txtSweptArea As System.Windows.Forms.TextBox
    Friend WithEvents txtDiameter As System.Windows.Forms.TextBox
    Friend WithEvents lblHubHeight As System.Windows.Forms.Label
    Friend WithEvents lblCutOut As System.Windows.Forms.Label
    Friend WithEvents lblCutIn As System.Windows.Forms.Label
    Friend WithEvents lblSweptArea As System.Windows.Forms.Label
    Friend WithEvents lblDiameter As System.Windows.Forms.Label
    Friend WithEvents lblRatedPower As System.Windows.Forms.Label
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents txtRatedPower As System.Windows.Forms.TextBox
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents txtBuilder As System.Windows.Forms.TextBox
    Friend WithEvents lblBuilder As System.Windows.Forms.Label
    Friend WithEvents grpPowerCurve As System.Windows.Forms.GroupBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAllPower As System.Windows.Forms.Button
    Friend WithEvents btnRemovePower As System.Windows.Forms.Button
    Friend WithEvents btnAddPower As System.Windows.Forms.Button
    Friend WithEvents txtPower As System.Windows.Forms.TextBox
    Friend WithEvents lblPower As System.Windows.Forms.Label
    Friend WithEvents txtWindSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblWindSpeed As System.Windows.Forms.Label
    Friend WithEvents lstViewPower As System.Windows.Forms.ListView
    Friend WithEvents grpTurbinesFile As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTurbine As System.Windows.Forms.ComboBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents chkUseFile As System.Windows.Forms.CheckBox
    Friend WithEvents txtSummary As System.Windows.Forms.TextBox
    Friend WithEvents lblBinSize As System.Windows.Forms.Label
    Friend WithEvents txtBinSize As System.Windows.Forms.TextBox
    Friend WithEvents lblRatedSpeed As System.Windows.Forms.Label
    Friend WithEvents txtRatedSpeed As System.Windows.Forms.TextBox
    Friend WithEvents cmbExtrapolation As System.Windows.Forms.ComboBox
    Friend WithEvents lblExtrapolation As System.Windows.Forms.Label
    Friend WithEvents txtExponent As System.Windows.Forms.TextBox
    Friend WithEvents lblExponent As System.Windows.Forms.Label
    Friend WithEvents txtAirDensity As System.Windows.Forms.TextBox
    Friend WithEvents lblAirDensity As System.Windows.Forms.Label
    Friend WithEvents txtTotalTime As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalTime As System.Windows.Forms.Label
    Friend WithEvents txtTimeStep As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeStep As System.Windows.Forms.Label
End Class
