<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblSheet As System.Windows.Forms.Label
    Public WithEvents cmbSheet As System.Windows.Forms.ComboBox
    Public WithEvents lblDirection As System.Windows.Forms.Label
    Public WithEvents cmbDirection As System.Windows.Forms.ComboBox
    Public WithEvents lblData As System.Windows.Forms.Label
    Public WithEvents cmbData As System.Windows.Forms.ComboBox
    Public WithEvents chkThirdVariable As System.Windows.Forms.CheckBox
    Public WithEvents cmbData2 As System.Windows.Forms.ComboBox
    Public WithEvents chkDates As System.Windows.Forms.CheckBox
    Public WithEvents cmbDates As System.Windows.Forms.ComboBox
    Public WithEvents lblDatesFormat As System.Windows.Forms.Label
    Public WithEvents cmbDatesFormat As System.Windows.Forms.ComboBox
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents lblRecord As System.Windows.Forms.Label
    Public WithEvents btnRead As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcel))
        Me.lblSheet = New System.Windows.Forms.Label()
        Me.cmbSheet = New System.Windows.Forms.ComboBox()
        Me.lblDirection = New System.Windows.Forms.Label()
        Me.cmbDirection = New System.Windows.Forms.ComboBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.chkThirdVariable = New System.Windows.Forms.CheckBox()
        Me.cmbData2 = New System.Windows.Forms.ComboBox()
        Me.chkDates = New System.Windows.Forms.CheckBox()
        Me.cmbDates = New System.Windows.Forms.ComboBox()
        Me.lblDatesFormat = New System.Windows.Forms.Label()
        Me.cmbDatesFormat = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblRecord = New System.Windows.Forms.Label()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSheet
        '
        Me.lblSheet.AutoSize = True
        Me.lblSheet.Location = New System.Drawing.Point(8, 11)
        Me.lblSheet.Name = "lblSheet"
        Me.lblSheet.Size = New System.Drawing.Size(120, 13)
        Me.lblSheet.TabIndex = 0
        Me.lblSheet.Text = "Worksheet with data"
        '
        'cmbSheet
        '
        Me.cmbSheet.Location = New System.Drawing.Point(150, 8)
        Me.cmbSheet.Name = "cmbSheet"
        Me.cmbSheet.Size = New System.Drawing.Size(132, 21)
        Me.cmbSheet.TabIndex = 1
        Me.cmbSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDirection
        '
        Me.lblDirection.AutoSize = True
        Me.lblDirection.Location = New System.Drawing.Point(8, 38)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.Size = New System.Drawing.Size(130, 13)
        Me.lblDirection.TabIndex = 2
        Me.lblDirection.Text = "Column with directions"
        '
        'cmbDirection
        '
        Me.cmbDirection.Location = New System.Drawing.Point(150, 35)
        Me.cmbDirection.Name = "cmbDirection"
        Me.cmbDirection.Size = New System.Drawing.Size(132, 21)
        Me.cmbDirection.TabIndex = 3
        Me.cmbDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(8, 65)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(110, 13)
        Me.lblData.TabIndex = 4
        Me.lblData.Text = "Column with data"
        '
        'cmbData
        '
        Me.cmbData.Location = New System.Drawing.Point(150, 62)
        Me.cmbData.Name = "cmbData"
        Me.cmbData.Size = New System.Drawing.Size(132, 21)
        Me.cmbData.TabIndex = 5
        Me.cmbData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkThirdVariable
        '
        Me.chkThirdVariable.AutoSize = True
        Me.chkThirdVariable.Location = New System.Drawing.Point(8, 91)
        Me.chkThirdVariable.Name = "chkThirdVariable"
        Me.chkThirdVariable.Size = New System.Drawing.Size(140, 17)
        Me.chkThirdVariable.TabIndex = 6
        Me.chkThirdVariable.Text = "Column with 3rd variable"
        '
        'cmbData2
        '
        Me.cmbData2.Location = New System.Drawing.Point(150, 89)
        Me.cmbData2.Name = "cmbData2"
        Me.cmbData2.Size = New System.Drawing.Size(132, 21)
        Me.cmbData2.TabIndex = 7
        Me.cmbData2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkDates
        '
        Me.chkDates.AutoSize = True
        Me.chkDates.Location = New System.Drawing.Point(8, 118)
        Me.chkDates.Name = "chkDates"
        Me.chkDates.Size = New System.Drawing.Size(110, 17)
        Me.chkDates.TabIndex = 8
        Me.chkDates.Text = "Column with dates"
        '
        'cmbDates
        '
        Me.cmbDates.Location = New System.Drawing.Point(150, 116)
        Me.cmbDates.Name = "cmbDates"
        Me.cmbDates.Size = New System.Drawing.Size(132, 21)
        Me.cmbDates.TabIndex = 9
        Me.cmbDates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDatesFormat
        '
        Me.lblDatesFormat.AutoSize = True
        Me.lblDatesFormat.Location = New System.Drawing.Point(8, 146)
        Me.lblDatesFormat.Name = "lblDatesFormat"
        Me.lblDatesFormat.Size = New System.Drawing.Size(90, 13)
        Me.lblDatesFormat.TabIndex = 10
        Me.lblDatesFormat.Text = "Date/time format"
        '
        'cmbDatesFormat
        '
        Me.cmbDatesFormat.Location = New System.Drawing.Point(150, 143)
        Me.cmbDatesFormat.Name = "cmbDatesFormat"
        Me.cmbDatesFormat.Size = New System.Drawing.Size(132, 21)
        Me.cmbDatesFormat.TabIndex = 11
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(8, 176)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(25, 25)
        Me.btnClose.TabIndex = 12
        '
        'lblRecord
        '
        Me.lblRecord.AutoSize = True
        Me.lblRecord.Location = New System.Drawing.Point(146, 182)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.Size = New System.Drawing.Size(13, 13)
        Me.lblRecord.TabIndex = 13
        Me.lblRecord.Text = "0"
        '
        'btnRead
        '
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.Location = New System.Drawing.Point(257, 176)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(25, 25)
        Me.btnRead.TabIndex = 14
        '
        'frmExcel
        '
        Me.AcceptButton = Me.btnRead
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(294, 210)
        Me.Controls.Add(Me.lblSheet)
        Me.Controls.Add(Me.cmbSheet)
        Me.Controls.Add(Me.lblDirection)
        Me.Controls.Add(Me.cmbDirection)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.cmbData)
        Me.Controls.Add(Me.chkThirdVariable)
        Me.Controls.Add(Me.cmbData2)
        Me.Controls.Add(Me.chkDates)
        Me.Controls.Add(Me.cmbDates)
        Me.Controls.Add(Me.lblDatesFormat)
        Me.Controls.Add(Me.cmbDatesFormat)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblRecord)
        Me.Controls.Add(Me.btnRead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExcel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data on records"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
