<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTurbines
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTurbines))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lstViewTurbines = New System.Windows.Forms.ListView()
        Me.grpFeatures = New System.Windows.Forms.GroupBox()
        Me.btnView = New System.Windows.Forms.Button()
        Me.txtRatedSpeed = New System.Windows.Forms.TextBox()
        Me.lblRatedSpeed = New System.Windows.Forms.Label()
        Me.txtMaxHubHeight = New System.Windows.Forms.TextBox()
        Me.txtMinHubHeight = New System.Windows.Forms.TextBox()
        Me.txtCutOut = New System.Windows.Forms.TextBox()
        Me.txtCutIn = New System.Windows.Forms.TextBox()
        Me.txtSweptArea = New System.Windows.Forms.TextBox()
        Me.txtDiameter = New System.Windows.Forms.TextBox()
        Me.lblMaxHubHeight = New System.Windows.Forms.Label()
        Me.lblMinHubHeight = New System.Windows.Forms.Label()
        Me.lblCutOut = New System.Windows.Forms.Label()
        Me.lblCutIn = New System.Windows.Forms.Label()
        Me.lblSweptArea = New System.Windows.Forms.Label()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.btnRemoveAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblRatedPower = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.txtRatedPower = New System.Windows.Forms.TextBox()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.txtBuilder = New System.Windows.Forms.TextBox()
        Me.lblBuilder = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.grpPowerCurve = New System.Windows.Forms.GroupBox()
        Me.txtBuilderModel = New System.Windows.Forms.TextBox()
        Me.grdPowerCurve = New System.Windows.Forms.DataGridView()
        Me.WindSpeed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WindPower = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpFeatures.SuspendLayout()
        Me.grpPowerCurve.SuspendLayout()
        CType(Me.grdPowerCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(12, 378)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(25, 25)
        Me.btnExit.TabIndex = 79
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lstViewTurbines
        '
        Me.lstViewTurbines.AllowColumnReorder = True
        Me.lstViewTurbines.FullRowSelect = True
        Me.lstViewTurbines.GridLines = True
        Me.lstViewTurbines.Location = New System.Drawing.Point(12, 182)
        Me.lstViewTurbines.Name = "lstViewTurbines"
        Me.lstViewTurbines.Size = New System.Drawing.Size(560, 190)
        Me.lstViewTurbines.TabIndex = 77
        Me.lstViewTurbines.TabStop = False
        Me.lstViewTurbines.UseCompatibleStateImageBehavior = False
        Me.lstViewTurbines.View = System.Windows.Forms.View.Details
        '
        'grpFeatures
        '
        Me.grpFeatures.BackColor = System.Drawing.Color.Transparent
        Me.grpFeatures.Controls.Add(Me.btnView)
        Me.grpFeatures.Controls.Add(Me.txtRatedSpeed)
        Me.grpFeatures.Controls.Add(Me.lblRatedSpeed)
        Me.grpFeatures.Controls.Add(Me.txtMaxHubHeight)
        Me.grpFeatures.Controls.Add(Me.txtMinHubHeight)
        Me.grpFeatures.Controls.Add(Me.txtCutOut)
        Me.grpFeatures.Controls.Add(Me.txtCutIn)
        Me.grpFeatures.Controls.Add(Me.txtSweptArea)
        Me.grpFeatures.Controls.Add(Me.txtDiameter)
        Me.grpFeatures.Controls.Add(Me.lblMaxHubHeight)
        Me.grpFeatures.Controls.Add(Me.lblMinHubHeight)
        Me.grpFeatures.Controls.Add(Me.lblCutOut)
        Me.grpFeatures.Controls.Add(Me.lblCutIn)
        Me.grpFeatures.Controls.Add(Me.lblSweptArea)
        Me.grpFeatures.Controls.Add(Me.lblDiameter)
        Me.grpFeatures.Controls.Add(Me.btnRemoveAll)
        Me.grpFeatures.Controls.Add(Me.btnRemove)
        Me.grpFeatures.Controls.Add(Me.btnAdd)
        Me.grpFeatures.Controls.Add(Me.lblRatedPower)
        Me.grpFeatures.Controls.Add(Me.lblModel)
        Me.grpFeatures.Controls.Add(Me.txtRatedPower)
        Me.grpFeatures.Controls.Add(Me.txtModel)
        Me.grpFeatures.Controls.Add(Me.txtBuilder)
        Me.grpFeatures.Controls.Add(Me.lblBuilder)
        Me.grpFeatures.Location = New System.Drawing.Point(12, 41)
        Me.grpFeatures.Name = "grpFeatures"
        Me.grpFeatures.Size = New System.Drawing.Size(560, 135)
        Me.grpFeatures.TabIndex = 76
        Me.grpFeatures.TabStop = False
        Me.grpFeatures.Text = "Features"
        '
        'btnView
        '
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.Location = New System.Drawing.Point(509, 104)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(25, 25)
        Me.btnView.TabIndex = 105
        Me.btnView.UseVisualStyleBackColor = True
        '
        'txtRatedSpeed
        '
        Me.txtRatedSpeed.Location = New System.Drawing.Point(344, 81)
        Me.txtRatedSpeed.Name = "txtRatedSpeed"
        Me.txtRatedSpeed.Size = New System.Drawing.Size(80, 20)
        Me.txtRatedSpeed.TabIndex = 104
        '
        'lblRatedSpeed
        '
        Me.lblRatedSpeed.AutoSize = True
        Me.lblRatedSpeed.Location = New System.Drawing.Point(341, 65)
        Me.lblRatedSpeed.Name = "lblRatedSpeed"
        Me.lblRatedSpeed.Size = New System.Drawing.Size(95, 13)
        Me.lblRatedSpeed.TabIndex = 103
        Me.lblRatedSpeed.Text = "Rated speed (m/s)"
        '
        'txtMaxHubHeight
        '
        Me.txtMaxHubHeight.Location = New System.Drawing.Point(124, 81)
        Me.txtMaxHubHeight.Name = "txtMaxHubHeight"
        Me.txtMaxHubHeight.Size = New System.Drawing.Size(80, 20)
        Me.txtMaxHubHeight.TabIndex = 101
        '
        'txtMinHubHeight
        '
        Me.txtMinHubHeight.Location = New System.Drawing.Point(14, 81)
        Me.txtMinHubHeight.Name = "txtMinHubHeight"
        Me.txtMinHubHeight.Size = New System.Drawing.Size(80, 20)
        Me.txtMinHubHeight.TabIndex = 100
        '
        'txtCutOut
        '
        Me.txtCutOut.Location = New System.Drawing.Point(454, 81)
        Me.txtCutOut.Name = "txtCutOut"
        Me.txtCutOut.Size = New System.Drawing.Size(80, 20)
        Me.txtCutOut.TabIndex = 99
        '
        'txtCutIn
        '
        Me.txtCutIn.Location = New System.Drawing.Point(234, 81)
        Me.txtCutIn.Name = "txtCutIn"
        Me.txtCutIn.Size = New System.Drawing.Size(80, 20)
        Me.txtCutIn.TabIndex = 98
        '
        'txtSweptArea
        '
        Me.txtSweptArea.Location = New System.Drawing.Point(454, 39)
        Me.txtSweptArea.Name = "txtSweptArea"
        Me.txtSweptArea.Size = New System.Drawing.Size(80, 20)
        Me.txtSweptArea.TabIndex = 97
        '
        'txtDiameter
        '
        Me.txtDiameter.Location = New System.Drawing.Point(344, 39)
        Me.txtDiameter.Name = "txtDiameter"
        Me.txtDiameter.Size = New System.Drawing.Size(80, 20)
        Me.txtDiameter.TabIndex = 96
        '
        'lblMaxHubHeight
        '
        Me.lblMaxHubHeight.AutoSize = True
        Me.lblMaxHubHeight.Location = New System.Drawing.Point(121, 65)
        Me.lblMaxHubHeight.Name = "lblMaxHubHeight"
        Me.lblMaxHubHeight.Size = New System.Drawing.Size(97, 13)
        Me.lblMaxHubHeight.TabIndex = 95
        Me.lblMaxHubHeight.Text = "Max hub height (m)"
        '
        'lblMinHubHeight
        '
        Me.lblMinHubHeight.AutoSize = True
        Me.lblMinHubHeight.Location = New System.Drawing.Point(11, 65)
        Me.lblMinHubHeight.Name = "lblMinHubHeight"
        Me.lblMinHubHeight.Size = New System.Drawing.Size(94, 13)
        Me.lblMinHubHeight.TabIndex = 94
        Me.lblMinHubHeight.Text = "Min hub height (m)"
        '
        'lblCutOut
        '
        Me.lblCutOut.AutoSize = True
        Me.lblCutOut.Location = New System.Drawing.Point(451, 65)
        Me.lblCutOut.Name = "lblCutOut"
        Me.lblCutOut.Size = New System.Drawing.Size(68, 13)
        Me.lblCutOut.TabIndex = 93
        Me.lblCutOut.Text = "Cut out (m/s)"
        '
        'lblCutIn
        '
        Me.lblCutIn.AutoSize = True
        Me.lblCutIn.Location = New System.Drawing.Point(231, 65)
        Me.lblCutIn.Name = "lblCutIn"
        Me.lblCutIn.Size = New System.Drawing.Size(61, 13)
        Me.lblCutIn.TabIndex = 92
        Me.lblCutIn.Text = "Cut in (m/s)"
        '
        'lblSweptArea
        '
        Me.lblSweptArea.AutoSize = True
        Me.lblSweptArea.Location = New System.Drawing.Point(451, 22)
        Me.lblSweptArea.Name = "lblSweptArea"
        Me.lblSweptArea.Size = New System.Drawing.Size(84, 13)
        Me.lblSweptArea.TabIndex = 90
        Me.lblSweptArea.Text = "Swept area (m2)"
        '
        'lblDiameter
        '
        Me.lblDiameter.AutoSize = True
        Me.lblDiameter.Location = New System.Drawing.Point(341, 22)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(66, 13)
        Me.lblDiameter.TabIndex = 89
        Me.lblDiameter.Text = "Diameter (m)"
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Image = CType(resources.GetObject("btnRemoveAll.Image"), System.Drawing.Image)
        Me.btnRemoveAll.Location = New System.Drawing.Point(72, 108)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(22, 22)
        Me.btnRemoveAll.TabIndex = 83
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(42, 108)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(22, 22)
        Me.btnRemove.TabIndex = 82
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(14, 108)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(22, 22)
        Me.btnAdd.TabIndex = 81
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblRatedPower
        '
        Me.lblRatedPower.AutoSize = True
        Me.lblRatedPower.Location = New System.Drawing.Point(231, 22)
        Me.lblRatedPower.Name = "lblRatedPower"
        Me.lblRatedPower.Size = New System.Drawing.Size(94, 13)
        Me.lblRatedPower.TabIndex = 80
        Me.lblRatedPower.Text = "Rated power (kW)"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(121, 22)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(36, 13)
        Me.lblModel.TabIndex = 74
        Me.lblModel.Text = "Model"
        '
        'txtRatedPower
        '
        Me.txtRatedPower.Location = New System.Drawing.Point(234, 39)
        Me.txtRatedPower.Name = "txtRatedPower"
        Me.txtRatedPower.Size = New System.Drawing.Size(80, 20)
        Me.txtRatedPower.TabIndex = 70
        '
        'txtModel
        '
        Me.txtModel.Location = New System.Drawing.Point(124, 38)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.Size = New System.Drawing.Size(80, 20)
        Me.txtModel.TabIndex = 67
        '
        'txtBuilder
        '
        Me.txtBuilder.Location = New System.Drawing.Point(14, 38)
        Me.txtBuilder.Name = "txtBuilder"
        Me.txtBuilder.Size = New System.Drawing.Size(80, 20)
        Me.txtBuilder.TabIndex = 66
        '
        'lblBuilder
        '
        Me.lblBuilder.AutoSize = True
        Me.lblBuilder.Location = New System.Drawing.Point(11, 22)
        Me.lblBuilder.Name = "lblBuilder"
        Me.lblBuilder.Size = New System.Drawing.Size(39, 13)
        Me.lblBuilder.TabIndex = 65
        Me.lblBuilder.Text = "Builder"
        '
        'btnLoad
        '
        Me.btnLoad.BackColor = System.Drawing.Color.White
        Me.btnLoad.Image = CType(resources.GetObject("btnLoad.Image"), System.Drawing.Image)
        Me.btnLoad.Location = New System.Drawing.Point(12, 7)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(25, 25)
        Me.btnLoad.TabIndex = 90
        Me.btnLoad.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(799, 7)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(25, 25)
        Me.btnSave.TabIndex = 89
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'grpPowerCurve
        '
        Me.grpPowerCurve.Controls.Add(Me.txtBuilderModel)
        Me.grpPowerCurve.Controls.Add(Me.grdPowerCurve)
        Me.grpPowerCurve.Location = New System.Drawing.Point(578, 40)
        Me.grpPowerCurve.Name = "grpPowerCurve"
        Me.grpPowerCurve.Size = New System.Drawing.Size(289, 341)
        Me.grpPowerCurve.TabIndex = 91
        Me.grpPowerCurve.TabStop = False
        Me.grpPowerCurve.Text = "Power curve"
        '
        'txtBuilderModel
        '
        Me.txtBuilderModel.Enabled = False
        Me.txtBuilderModel.Location = New System.Drawing.Point(6, 20)
        Me.txtBuilderModel.Name = "txtBuilderModel"
        Me.txtBuilderModel.ReadOnly = True
        Me.txtBuilderModel.Size = New System.Drawing.Size(250, 20)
        Me.txtBuilderModel.TabIndex = 94
        '
        'grdPowerCurve
        '
        Me.grdPowerCurve.AllowUserToAddRows = False
        Me.grdPowerCurve.AllowUserToDeleteRows = False
        Me.grdPowerCurve.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPowerCurve.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WindSpeed, Me.WindPower})
        Me.grdPowerCurve.Location = New System.Drawing.Point(6, 46)
        Me.grdPowerCurve.Name = "grdPowerCurve"
        Me.grdPowerCurve.Size = New System.Drawing.Size(250, 286)
        Me.grdPowerCurve.TabIndex = 93
        '
        'WindSpeed
        '
        Me.WindSpeed.HeaderText = "Wind speed (m/s)"
        Me.WindSpeed.Name = "WindSpeed"
        Me.WindSpeed.ReadOnly = True
        Me.WindSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.WindSpeed.ToolTipText = "Insert wind speed, only integer numbers"
        '
        'WindPower
        '
        Me.WindPower.HeaderText = "WindPower (kW)"
        Me.WindPower.MaxInputLength = 10
        Me.WindPower.Name = "WindPower"
        Me.WindPower.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.WindPower.ToolTipText = "Wind power corresponding to the wind speed"
        '
        'frmTurbines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(879, 415)
        Me.Controls.Add(Me.grpPowerCurve)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lstViewTurbines)
        Me.Controls.Add(Me.grpFeatures)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTurbines"
        Me.Text = "Turbines"
        Me.grpFeatures.ResumeLayout(False)
        Me.grpFeatures.PerformLayout()
        Me.grpPowerCurve.ResumeLayout(False)
        Me.grpPowerCurve.PerformLayout()
        CType(Me.grdPowerCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lstViewTurbines As System.Windows.Forms.ListView
    Friend WithEvents grpFeatures As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblRatedPower As System.Windows.Forms.Label
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents txtRatedPower As System.Windows.Forms.TextBox
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents txtBuilder As System.Windows.Forms.TextBox
    Friend WithEvents lblBuilder As System.Windows.Forms.Label
    Friend WithEvents lblSweptArea As System.Windows.Forms.Label
    Friend WithEvents lblDiameter As System.Windows.Forms.Label
    Friend WithEvents lblMinHubHeight As System.Windows.Forms.Label
    Friend WithEvents lblCutOut As System.Windows.Forms.Label
    Friend WithEvents lblCutIn As System.Windows.Forms.Label
    Friend WithEvents lblMaxHubHeight As System.Windows.Forms.Label
    Friend WithEvents txtMinHubHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtCutOut As System.Windows.Forms.TextBox
    Friend WithEvents txtCutIn As System.Windows.Forms.TextBox
    Friend WithEvents txtSweptArea As System.Windows.Forms.TextBox
    Friend WithEvents txtDiameter As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxHubHeight As System.Windows.Forms.TextBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents grpPowerCurve As System.Windows.Forms.GroupBox
    Friend WithEvents txtRatedSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblRatedSpeed As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents grdPowerCurve As System.Windows.Forms.DataGridView
    Friend WithEvents WindSpeed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WindPower As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtBuilderModel As System.Windows.Forms.TextBox
End Class
