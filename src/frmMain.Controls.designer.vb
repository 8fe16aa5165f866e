Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents RayleighToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkingEventsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblCurrentFile As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblTotalData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblValidData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RawDataToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TypicalDayToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonthlyDistributionToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeibullToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RayleighToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkingEventsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

#Region "Logos"
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox
    Friend WithEvents picNotes As System.Windows.Forms.PictureBox
    Friend WithEvents picLegend As System.Windows.Forms.PictureBox
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
#End Region
    Friend WithEvents FilteringToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZoomInToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZoomOutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbZoomStep As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents grpNotes As System.Windows.Forms.GroupBox
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents btnCopyNotes As System.Windows.Forms.Button
    Friend WithEvents btnClearNotes As System.Windows.Forms.Button
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveNotes As System.Windows.Forms.Button
    Friend WithEvents TurbinesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtZoomFactor As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PageSetupToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkDeleteAnalysing As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteLoading As System.Windows.Forms.CheckBox
    Friend WithEvents pgbMainMask As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents AnalyseAndDrawToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents picSubTitle As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
End Class
