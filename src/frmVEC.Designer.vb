<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVEC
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
    Public WithEvents lblDelimiter As System.Windows.Forms.Label
    Public WithEvents cmbDelimiter As System.Windows.Forms.ComboBox
    Public WithEvents lblHeaders As System.Windows.Forms.Label
    Public WithEvents txtHeaders As System.Windows.Forms.TextBox
    Public WithEvents lblDirection As System.Windows.Forms.Label
    Public WithEvents txtDirection As System.Windows.Forms.TextBox
    Public WithEvents lblData As System.Windows.Forms.Label
    Public WithEvents txtData As System.Windows.Forms.TextBox
    Public WithEvents chkThirdVariable As System.Windows.Forms.CheckBox
    Public WithEvents txtThirdVariable As System.Windows.Forms.TextBox
    Public WithEvents chkDates As System.Windows.Forms.CheckBox
    Public WithEvents txtDates As System.Windows.Forms.TextBox
    Public WithEvents lblDatesFormat As System.Windows.Forms.Label
    Public WithEvents txtDatesFormat As System.Windows.Forms.TextBox
    Public WithEvents btnPreview As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents lblRecord As System.Windows.Forms.Label
    Public WithEvents btnRead As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVEC))
        Me.lblDelimiter = New System.Windows.Forms.Label()
        Me.cmbDelimiter = New System.Windows.Forms.ComboBox()
        Me.lblHeaders = New System.Windows.Forms.Label()
        Me.txtHeaders = New System.Windows.Forms.TextBox()
        Me.lblDirection = New System.Windows.Forms.Label()
        Me.txtDirection = New System.Windows.Forms.TextBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.chkThirdVariable = New System.Windows.Forms.CheckBox()
        Me.txtThirdVariable = New System.Windows.Forms.TextBox()
        Me.chkDates = New System.Windows.Forms.CheckBox()
        Me.txtDates = New System.Windows.Forms.TextBox()
        Me.lblDatesFormat = New System.Windows.Forms.Label()
        Me.txtDatesFormat = New System.Windows.Forms.TextBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblRecord = New System.Windows.Forms.Label()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDelimiter
        '
        Me.lblDelimiter.AutoSize = True
        Me.lblDelimiter.Location = New System.Drawing.Point(8, 11)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(60, 13)
        Me.lblDelimiter.TabIndex = 0
        Me.lblDelimiter.Text = "Delimiter"
        '
        'cmbDelimiter
        '
        Me.cmbDelimiter.Location = New System.Drawing.Point(150, 8)
        Me.cmbDelimiter.Name = "cmbDelimiter"
        Me.cmbDelimiter.Size = New System.Drawing.Size(132, 21)
        Me.cmbDelimiter.TabIndex = 1
        Me.cmbDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblHeaders
        '
        Me.lblHeaders.AutoSize = True
        Me.lblHeaders.Location = New System.Drawing.Point(8, 38)
        Me.lblHeaders.Name = "lblHeaders"
        Me.lblHeaders.Size = New System.Drawing.Size(110, 13)
        Me.lblHeaders.TabIndex = 2
        Me.lblHeaders.Text = "Header lines to skip"
        '
        'txtHeaders
        '
        Me.txtHeaders.Location = New System.Drawing.Point(150, 35)
        Me.txtHeaders.Name = "txtHeaders"
        Me.txtHeaders.Size = New System.Drawing.Size(40, 20)
        Me.txtHeaders.TabIndex = 3
        Me.txtHeaders.Text = "1"
        '
        'lblDirection
        '
        Me.lblDirection.AutoSize = True
        Me.lblDirection.Location = New System.Drawing.Point(8, 64)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.Size = New System.Drawing.Size(130, 13)
        Me.lblDirection.TabIndex = 4
        Me.lblDirection.Text = "Column with directions"
        '
        'txtDirection
        '
        Me.txtDirection.Location = New System.Drawing.Point(150, 61)
        Me.txtDirection.Name = "txtDirection"
        Me.txtDirection.Size = New System.Drawing.Size(40, 20)
        Me.txtDirection.TabIndex = 5
        Me.txtDirection.Text = "1"
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(8, 90)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(110, 13)
        Me.lblData.TabIndex = 6
        Me.lblData.Text = "Column with data"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(150, 87)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(40, 20)
        Me.txtData.TabIndex = 7
        Me.txtData.Text = "2"
        '
        'chkThirdVariable
        '
        Me.chkThirdVariable.AutoSize = True
        Me.chkThirdVariable.Location = New System.Drawing.Point(8, 115)
        Me.chkThirdVariable.Name = "chkThirdVariable"
        Me.chkThirdVariable.Size = New System.Drawing.Size(140, 17)
        Me.chkThirdVariable.TabIndex = 8
        Me.chkThirdVariable.Text = "Column with 3rd variable"
        '
        'txtThirdVariable
        '
        Me.txtThirdVariable.Location = New System.Drawing.Point(150, 113)
        Me.txtThirdVariable.Name = "txtThirdVariable"
        Me.txtThirdVariable.Size = New System.Drawing.Size(40, 20)
        Me.txtThirdVariable.TabIndex = 9
        Me.txtThirdVariable.Text = "3"
        '
        'chkDates
        '
        Me.chkDates.AutoSize = True
        Me.chkDates.Location = New System.Drawing.Point(8, 141)
        Me.chkDates.Name = "chkDates"
        Me.chkDates.Size = New System.Drawing.Size(110, 17)
        Me.chkDates.TabIndex = 10
        Me.chkDates.Text = "Column with dates"
        '
        'txtDates
        '
        Me.txtDates.Location = New System.Drawing.Point(150, 139)
        Me.txtDates.Name = "txtDates"
        Me.txtDates.Size = New System.Drawing.Size(40, 20)
        Me.txtDates.TabIndex = 11
        Me.txtDates.Text = "4"
        '
        'lblDatesFormat
        '
        Me.lblDatesFormat.AutoSize = True
        Me.lblDatesFormat.Location = New System.Drawing.Point(8, 168)
        Me.lblDatesFormat.Name = "lblDatesFormat"
        Me.lblDatesFormat.Size = New System.Drawing.Size(90, 13)
        Me.lblDatesFormat.TabIndex = 12
        Me.lblDatesFormat.Text = "Date/time format"
        '
        'txtDatesFormat
        '
        Me.txtDatesFormat.Location = New System.Drawing.Point(150, 165)
        Me.txtDatesFormat.Name = "txtDatesFormat"
        Me.txtDatesFormat.Size = New System.Drawing.Size(132, 20)
        Me.txtDatesFormat.TabIndex = 13
        Me.txtDatesFormat.Text = "yyyy-MM-dd HH:mm"
        '
        'btnPreview
        '
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.Location = New System.Drawing.Point(257, 52)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(25, 25)
        Me.btnPreview.TabIndex = 14
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(8, 196)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(25, 25)
        Me.btnClose.TabIndex = 15
        '
        'lblRecord
        '
        Me.lblRecord.AutoSize = True
        Me.lblRecord.Location = New System.Drawing.Point(146, 202)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.Size = New System.Drawing.Size(13, 13)
        Me.lblRecord.TabIndex = 16
        Me.lblRecord.Text = "0"
        '
        'btnRead
        '
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.Location = New System.Drawing.Point(257, 196)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(25, 25)
        Me.btnRead.TabIndex = 17
        '
        'frmVEC
        '
        Me.AcceptButton = Me.btnRead
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(294, 230)
        Me.Controls.Add(Me.lblDelimiter)
        Me.Controls.Add(Me.cmbDelimiter)
        Me.Controls.Add(Me.lblHeaders)
        Me.Controls.Add(Me.txtHeaders)
        Me.Controls.Add(Me.lblDirection)
        Me.Controls.Add(Me.txtDirection)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.chkThirdVariable)
        Me.Controls.Add(Me.txtThirdVariable)
        Me.Controls.Add(Me.chkDates)
        Me.Controls.Add(Me.txtDates)
        Me.Controls.Add(Me.lblDatesFormat)
        Me.Controls.Add(Me.txtDatesFormat)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblRecord)
        Me.Controls.Add(Me.btnRead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVEC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Delimited ASCII data on records"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
