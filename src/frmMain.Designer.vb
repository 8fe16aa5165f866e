Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pic = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntervalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalmsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LegendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CirclesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunwaysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SandMovementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilteringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindPowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalyseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DXFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SHPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RawDataToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypicalDayToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonthlyDistributionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeibullToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RayleighToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkingEventsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectPrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurbinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparationDistanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BatchProcessingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiBuyMeteoData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.KeyStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.LoadToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadDataToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.IntervalsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.TitleToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.LogoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CalmsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.LegendToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.TypesToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ScalesToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CirclesToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RunwaysToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SandMovementToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.FilteringToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DateTimeToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.WindPowerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SeparationToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OtherToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TurbinesToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.BatchProcessingToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnalyseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DrawToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.AnalyseAndDrawToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ChartsToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RawDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypicalDayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataPieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonthlyDistributionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WeibullToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RayleighToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkingEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ExportToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ASCIIOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KMLToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SHPToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DXFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SelectPrinterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomInToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomOutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.cmbZoomStep = New System.Windows.Forms.ToolStripComboBox()
        Me.txtZoomFactor = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbBuyMeteoData = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ExitToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.picWM = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblCurrentFile = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTotalData = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblValidData = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pgbMainMask = New System.Windows.Forms.ToolStripProgressBar()
        Me.picTitle = New System.Windows.Forms.PictureBox()
        Me.picNotes = New System.Windows.Forms.PictureBox()
        Me.picLegend = New System.Windows.Forms.PictureBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.grpNotes = New System.Windows.Forms.GroupBox()
        Me.chkDeleteAnalysing = New System.Windows.Forms.CheckBox()
        Me.chkDeleteLoading = New System.Windows.Forms.CheckBox()
        Me.btnSaveNotes = New System.Windows.Forms.Button()
        Me.btnClearNotes = New System.Windows.Forms.Button()
        Me.btnCopyNotes = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.RichTextBox()
        Me.picSubTitle = New System.Windows.Forms.PictureBox()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.picWM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNotes.SuspendLayout()
        CType(Me.picSubTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'pic
        '
        Me.pic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pic.BackColor = System.Drawing.Color.White
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic.ForeColor = System.Drawing.Color.Blue
        Me.pic.Location = New System.Drawing.Point(0, 49)
        Me.pic.Name = "pic"
        Me.pic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pic.Size = New System.Drawing.Size(739, 628)
        Me.pic.TabIndex = 0
        Me.pic.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ActionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1081, 24)
        Me.MenuStrip1.TabIndex = 25
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadConfigurationToolStripMenuItem, Me.SaveConfigurationToolStripMenuItem, Me.ToolStripSeparator8, Me.LoadDataToolStripMenuItem, Me.ToolStripSeparator9, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoadConfigurationToolStripMenuItem
        '
        Me.LoadConfigurationToolStripMenuItem.Image = CType(resources.GetObject("LoadConfigurationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoadConfigurationToolStripMenuItem.Name = "LoadConfigurationToolStripMenuItem"
        Me.LoadConfigurationToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.LoadConfigurationToolStripMenuItem.Text = "Load configuration"
        '
        'SaveConfigurationToolStripMenuItem
        '
        Me.SaveConfigurationToolStripMenuItem.Image = CType(resources.GetObject("SaveConfigurationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveConfigurationToolStripMenuItem.Name = "SaveConfigurationToolStripMenuItem"
        Me.SaveConfigurationToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.SaveConfigurationToolStripMenuItem.Text = "Save configuration"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(172, 6)
        '
        'LoadDataToolStripMenuItem
        '
        Me.LoadDataToolStripMenuItem.Image = CType(resources.GetObject("LoadDataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoadDataToolStripMenuItem.Name = "LoadDataToolStripMenuItem"
        Me.LoadDataToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.LoadDataToolStripMenuItem.Text = "Load data"
        Me.LoadDataToolStripMenuItem.ToolTipText = "Load data"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(172, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntervalsToolStripMenuItem, Me.TitleToolStripMenuItem, Me.LogoToolStripMenuItem, Me.CalmsToolStripMenuItem, Me.LegendToolStripMenuItem, Me.TypesToolStripMenuItem, Me.ScalesToolStripMenuItem, Me.CirclesToolStripMenuItem, Me.RunwaysToolStripMenuItem, Me.SandMovementToolStripMenuItem, Me.FilteringToolStripMenuItem, Me.DateTimeToolStripMenuItem, Me.WindPowerToolStripMenuItem, Me.OtherToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'IntervalsToolStripMenuItem
        '
        Me.IntervalsToolStripMenuItem.Image = CType(resources.GetObject("IntervalsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IntervalsToolStripMenuItem.Name = "IntervalsToolStripMenuItem"
        Me.IntervalsToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.IntervalsToolStripMenuItem.Text = "Intervals"
        '
        'TitleToolStripMenuItem
        '
        Me.TitleToolStripMenuItem.Image = CType(resources.GetObject("TitleToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TitleToolStripMenuItem.Name = "TitleToolStripMenuItem"
        Me.TitleToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TitleToolStripMenuItem.Text = "Title"
        '
        'LogoToolStripMenuItem
        '
        Me.LogoToolStripMenuItem.Image = CType(resources.GetObject("LogoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LogoToolStripMenuItem.Name = "LogoToolStripMenuItem"
        Me.LogoToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.LogoToolStripMenuItem.Text = "Logo"
        '
        'CalmsToolStripMenuItem
        '
        Me.CalmsToolStripMenuItem.Image = CType(resources.GetObject("CalmsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalmsToolStripMenuItem.Name = "CalmsToolStripMenuItem"
        Me.CalmsToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CalmsToolStripMenuItem.Text = "Calms"
        '
        'LegendToolStripMenuItem
        '
        Me.LegendToolStripMenuItem.Image = CType(resources.GetObject("LegendToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LegendToolStripMenuItem.Name = "LegendToolStripMenuItem"
        Me.LegendToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.LegendToolStripMenuItem.Text = "Legend"
        '
        'TypesToolStripMenuItem
        '
        Me.TypesToolStripMenuItem.Image = CType(resources.GetObject("TypesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TypesToolStripMenuItem.Name = "TypesToolStripMenuItem"
        Me.TypesToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.TypesToolStripMenuItem.Text = "Types"
        '
        'ScalesToolStripMenuItem
        '
        Me.ScalesToolStripMenuItem.Image = CType(resources.GetObject("ScalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ScalesToolStripMenuItem.Name = "ScalesToolStripMenuItem"
        Me.ScalesToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ScalesToolStripMenuItem.Text = "Scales"
        '
        'CirclesToolStripMenuItem
        '
        Me.CirclesToolStripMenuItem.Image = CType(resources.GetObject("CirclesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CirclesToolStripMenuItem.Name = "CirclesToolStripMenuItem"
        Me.CirclesToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CirclesToolStripMenuItem.Text = "Circles"
        '
        'RunwaysToolStripMenuItem
        '
        Me.RunwaysToolStripMenuItem.Image = CType(resources.GetObject("RunwaysToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RunwaysToolStripMenuItem.Name = "RunwaysToolStripMenuItem"
        Me.RunwaysToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.RunwaysToolStripMenuItem.Text = "Runways"
        '
        'SandMovementToolStripMenuItem
        '
        Me.SandMovementToolStripMenuItem.Image = CType(resources.GetObject("SandMovementToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SandMovementToolStripMenuItem.Name = "SandMovementToolStripMenuItem"
        Me.SandMovementToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SandMovementToolStripMenuItem.Text = "Sand movement"
        '
        'FilteringToolStripMenuItem
        '
        Me.FilteringToolStripMenuItem.Image = CType(resources.GetObject("FilteringToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FilteringToolStripMenuItem.Name = "FilteringToolStripMenuItem"
        Me.FilteringToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.FilteringToolStripMenuItem.Text = "Value filtering"
        '
        'DateTimeToolStripMenuItem
        '
        Me.DateTimeToolStripMenuItem.Image = CType(resources.GetObject("DateTimeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DateTimeToolStripMenuItem.Name = "DateTimeToolStripMenuItem"
        Me.DateTimeToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.DateTimeToolStripMenuItem.Text = "Date time filtering"
        '
        'WindPowerToolStripMenuItem
        '
        Me.WindPowerToolStripMenuItem.Image = CType(resources.GetObject("WindPowerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WindPowerToolStripMenuItem.Name = "WindPowerToolStripMenuItem"
        Me.WindPowerToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.WindPowerToolStripMenuItem.Text = "Wind power"
        '
        'OtherToolStripMenuItem
        '
        Me.OtherToolStripMenuItem.Image = CType(resources.GetObject("OtherToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OtherToolStripMenuItem.Name = "OtherToolStripMenuItem"
        Me.OtherToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.OtherToolStripMenuItem.Text = "Other"
        '
        'ActionsToolStripMenuItem
        '
        Me.ActionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnalyseToolStripMenuItem, Me.DrawToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ChartsToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PrintToolStripMenuItem, Me.TurbinesToolStripMenuItem, Me.SeparationDistanceToolStripMenuItem, Me.ToolStripMenuItem1, Me.BatchProcessingToolStripMenuItem})
        Me.ActionsToolStripMenuItem.Name = "ActionsToolStripMenuItem"
        Me.ActionsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ActionsToolStripMenuItem.Text = "Actions"
        '
        'AnalyseToolStripMenuItem
        '
        Me.AnalyseToolStripMenuItem.Image = CType(resources.GetObject("AnalyseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnalyseToolStripMenuItem.Name = "AnalyseToolStripMenuItem"
        Me.AnalyseToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AnalyseToolStripMenuItem.Text = "Analyse"
        '
        'DrawToolStripMenuItem
        '
        Me.DrawToolStripMenuItem.Image = CType(resources.GetObject("DrawToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DrawToolStripMenuItem.Name = "DrawToolStripMenuItem"
        Me.DrawToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.DrawToolStripMenuItem.Text = "Draw"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OutputToolStripMenuItem, Me.XLSToolStripMenuItem, Me.KMLToolStripMenuItem, Me.DXFToolStripMenuItem, Me.SHPToolStripMenuItem})
        Me.ExportToolStripMenuItem.Image = CType(resources.GetObject("ExportToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'OutputToolStripMenuItem
        '
        Me.OutputToolStripMenuItem.Image = CType(resources.GetObject("OutputToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OutputToolStripMenuItem.Name = "OutputToolStripMenuItem"
        Me.OutputToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.OutputToolStripMenuItem.Text = "ASCII output"
        '
        'XLSToolStripMenuItem
        '
        Me.XLSToolStripMenuItem.Image = CType(resources.GetObject("XLSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.XLSToolStripMenuItem.Name = "XLSToolStripMenuItem"
        Me.XLSToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.XLSToolStripMenuItem.Text = "Excel"
        '
        'KMLToolStripMenuItem
        '
        Me.KMLToolStripMenuItem.Image = CType(resources.GetObject("KMLToolStripMenuItem.Image"), System.Drawing.Image)
        Me.KMLToolStripMenuItem.Name = "KMLToolStripMenuItem"
        Me.KMLToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.KMLToolStripMenuItem.Text = "KML"
        '
        'DXFToolStripMenuItem
        '
        Me.DXFToolStripMenuItem.Name = "DXFToolStripMenuItem"
        Me.DXFToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.DXFToolStripMenuItem.Text = "DXF"
        '
        'SHPToolStripMenuItem
        '
        Me.SHPToolStripMenuItem.Name = "SHPToolStripMenuItem"
        Me.SHPToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.SHPToolStripMenuItem.Text = "SHP"
        '
        'ChartsToolStripMenuItem
        '
        Me.ChartsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RawDataToolStripMenuItem1, Me.TypicalDayToolStripMenuItem1, Me.DataColumnsToolStripMenuItem, Me.MonthlyDistributionToolStripMenuItem1, Me.WeibullToolStripMenuItem1, Me.RayleighToolStripMenuItem1, Me.WorkingEventsToolStripMenuItem1})
        Me.ChartsToolStripMenuItem.Image = CType(resources.GetObject("ChartsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ChartsToolStripMenuItem.Name = "ChartsToolStripMenuItem"
        Me.ChartsToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ChartsToolStripMenuItem.Text = "Charts"
        '
        'RawDataToolStripMenuItem1
        '
        Me.RawDataToolStripMenuItem1.Name = "RawDataToolStripMenuItem1"
        Me.RawDataToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.RawDataToolStripMenuItem1.Text = "Raw data"
        '
        'TypicalDayToolStripMenuItem1
        '
        Me.TypicalDayToolStripMenuItem1.Name = "TypicalDayToolStripMenuItem1"
        Me.TypicalDayToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.TypicalDayToolStripMenuItem1.Text = "Typical day"
        '
        'DataColumnsToolStripMenuItem
        '
        Me.DataColumnsToolStripMenuItem.Name = "DataColumnsToolStripMenuItem"
        Me.DataColumnsToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DataColumnsToolStripMenuItem.Text = "Data columns"
        '
        'MonthlyDistributionToolStripMenuItem1
        '
        Me.MonthlyDistributionToolStripMenuItem1.Name = "MonthlyDistributionToolStripMenuItem1"
        Me.MonthlyDistributionToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.MonthlyDistributionToolStripMenuItem1.Text = "Monthly distribution"
        '
        'WeibullToolStripMenuItem1
        '
        Me.WeibullToolStripMenuItem1.Name = "WeibullToolStripMenuItem1"
        Me.WeibullToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.WeibullToolStripMenuItem1.Text = "Weibull"
        '
        'RayleighToolStripMenuItem1
        '
        Me.RayleighToolStripMenuItem1.Name = "RayleighToolStripMenuItem1"
        Me.RayleighToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.RayleighToolStripMenuItem1.Text = "Rayleigh"
        '
        'WorkingEventsToolStripMenuItem1
        '
        Me.WorkingEventsToolStripMenuItem1.Name = "WorkingEventsToolStripMenuItem1"
        Me.WorkingEventsToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.WorkingEventsToolStripMenuItem1.Text = "Working events"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectPrinterToolStripMenuItem, Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem1, Me.PageSetupToolStripMenuItem1})
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        Me.PrintToolStripMenuItem.Visible = False
        '
        'SelectPrinterToolStripMenuItem
        '
        Me.SelectPrinterToolStripMenuItem.Name = "SelectPrinterToolStripMenuItem"
        Me.SelectPrinterToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.SelectPrinterToolStripMenuItem.Text = "Select printer"
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(143, 22)
        Me.PrintToolStripMenuItem1.Text = "Print now"
        '
        'PageSetupToolStripMenuItem1
        '
        Me.PageSetupToolStripMenuItem1.Name = "PageSetupToolStripMenuItem1"
        Me.PageSetupToolStripMenuItem1.Size = New System.Drawing.Size(143, 22)
        Me.PageSetupToolStripMenuItem1.Text = "Page setup"
        '
        'TurbinesToolStripMenuItem
        '
        Me.TurbinesToolStripMenuItem.Image = CType(resources.GetObject("TurbinesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TurbinesToolStripMenuItem.Name = "TurbinesToolStripMenuItem"
        Me.TurbinesToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.TurbinesToolStripMenuItem.Text = "Turbines"
        '
        'SeparationDistanceToolStripMenuItem
        '
        Me.SeparationDistanceToolStripMenuItem.Image = CType(resources.GetObject("SeparationDistanceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SeparationDistanceToolStripMenuItem.Name = "SeparationDistanceToolStripMenuItem"
        Me.SeparationDistanceToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SeparationDistanceToolStripMenuItem.Text = "Separation distance"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(174, 6)
        '
        'BatchProcessingToolStripMenuItem
        '
        Me.BatchProcessingToolStripMenuItem.Image = CType(resources.GetObject("BatchProcessingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BatchProcessingToolStripMenuItem.Name = "BatchProcessingToolStripMenuItem"
        Me.BatchProcessingToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.BatchProcessingToolStripMenuItem.Text = "Batch processing"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpStripMenuItem, Me.ToolStripMenuItem4, Me.tsmiBuyMeteoData, Me.ToolStripMenuItem2, Me.KeyStripMenuItem, Me.ClearLicenseToolStripMenuItem, Me.ToolStripMenuItem3, Me.EmailToolStripMenuItem, Me.WebToolStripMenuItem, Me.UpdatesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpStripMenuItem
        '
        Me.HelpStripMenuItem.Image = CType(resources.GetObject("HelpStripMenuItem.Image"), System.Drawing.Image)
        Me.HelpStripMenuItem.Name = "HelpStripMenuItem"
        Me.HelpStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.HelpStripMenuItem.Text = "Help"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(177, 6)
        '
        'tsmiBuyMeteoData
        '
        Me.tsmiBuyMeteoData.Image = CType(resources.GetObject("tsmiBuyMeteoData.Image"), System.Drawing.Image)
        Me.tsmiBuyMeteoData.Name = "tsmiBuyMeteoData"
        Me.tsmiBuyMeteoData.Size = New System.Drawing.Size(180, 22)
        Me.tsmiBuyMeteoData.Text = "Buy meteo data"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(177, 6)
        '
        'KeyStripMenuItem
        '
        Me.KeyStripMenuItem.Image = CType(resources.GetObject("KeyStripMenuItem.Image"), System.Drawing.Image)
        Me.KeyStripMenuItem.Name = "KeyStripMenuItem"
        Me.KeyStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.KeyStripMenuItem.Text = "Enter license key"
        '
        'ClearLicenseToolStripMenuItem
        '
        Me.ClearLicenseToolStripMenuItem.Image = CType(resources.GetObject("ClearLicenseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearLicenseToolStripMenuItem.Name = "ClearLicenseToolStripMenuItem"
        Me.ClearLicenseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ClearLicenseToolStripMenuItem.Text = "Clear license"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(177, 6)
        '
        'EmailToolStripMenuItem
        '
        Me.EmailToolStripMenuItem.Image = CType(resources.GetObject("EmailToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmailToolStripMenuItem.Name = "EmailToolStripMenuItem"
        Me.EmailToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.EmailToolStripMenuItem.Text = "Contact us"
        '
        'WebToolStripMenuItem
        '
        Me.WebToolStripMenuItem.Image = CType(resources.GetObject("WebToolStripMenuItem.Image"), System.Drawing.Image)
        Me.WebToolStripMenuItem.Name = "WebToolStripMenuItem"
        Me.WebToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.WebToolStripMenuItem.Text = "Web site"
        '
        'UpdatesToolStripMenuItem
        '
        Me.UpdatesToolStripMenuItem.Image = CType(resources.GetObject("UpdatesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpdatesToolStripMenuItem.Name = "UpdatesToolStripMenuItem"
        Me.UpdatesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.UpdatesToolStripMenuItem.Text = "Check for updates"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator3, Me.LoadDataToolStripButton, Me.ToolStripSeparator7, Me.IntervalsToolStripButton, Me.TitleToolStripButton, Me.LogoToolStripButton, Me.CalmsToolStripButton, Me.LegendToolStripButton, Me.TypesToolStripButton, Me.ScalesToolStripButton, Me.CirclesToolStripButton, Me.RunwaysToolStripButton, Me.SandMovementToolStripButton, Me.FilteringToolStripButton, Me.DateTimeToolStripButton, Me.WindPowerToolStripButton, Me.SeparationToolStripButton, Me.OtherToolStripButton, Me.ToolStripSeparator1, Me.TurbinesToolStripButton, Me.ToolStripSeparator5, Me.BatchProcessingToolStripButton, Me.ToolStripSeparator10, Me.AnalyseToolStripButton, Me.DrawToolStripButton, Me.AnalyseAndDrawToolStripButton, Me.ChartsToolStripDropDownButton, Me.ToolStripSeparator6, Me.CopyToolStripButton, Me.SaveToolStripButton1, Me.ExportToolStripDropDownButton1, Me.PrintToolStripDropDownButton1, Me.ToolStripSeparator2, Me.ZoomInToolStripButton, Me.ZoomOutToolStripButton, Me.cmbZoomStep, Me.txtZoomFactor, Me.ToolStripSeparator4, Me.tsbBuyMeteoData, Me.HelpToolStripButton, Me.ExitToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1081, 25)
        Me.ToolStrip1.TabIndex = 26
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'LoadToolStripButton
        '
        Me.LoadToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LoadToolStripButton.Image = CType(resources.GetObject("LoadToolStripButton.Image"), System.Drawing.Image)
        Me.LoadToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LoadToolStripButton.Name = "LoadToolStripButton"
        Me.LoadToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LoadToolStripButton.ToolTipText = "Load configuration"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.ToolTipText = "Save configuration"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'LoadDataToolStripButton
        '
        Me.LoadDataToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LoadDataToolStripButton.Image = CType(resources.GetObject("LoadDataToolStripButton.Image"), System.Drawing.Image)
        Me.LoadDataToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LoadDataToolStripButton.Name = "LoadDataToolStripButton"
        Me.LoadDataToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LoadDataToolStripButton.ToolTipText = "Load data"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'IntervalsToolStripButton
        '
        Me.IntervalsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IntervalsToolStripButton.Image = CType(resources.GetObject("IntervalsToolStripButton.Image"), System.Drawing.Image)
        Me.IntervalsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IntervalsToolStripButton.Name = "IntervalsToolStripButton"
        Me.IntervalsToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.IntervalsToolStripButton.ToolTipText = "Intervals"
        '
        'TitleToolStripButton
        '
        Me.TitleToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TitleToolStripButton.Image = CType(resources.GetObject("TitleToolStripButton.Image"), System.Drawing.Image)
        Me.TitleToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TitleToolStripButton.Name = "TitleToolStripButton"
        Me.TitleToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.TitleToolStripButton.ToolTipText = "Title"
        '
        'LogoToolStripButton
        '
        Me.LogoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LogoToolStripButton.Image = CType(resources.GetObject("LogoToolStripButton.Image"), System.Drawing.Image)
        Me.LogoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LogoToolStripButton.Name = "LogoToolStripButton"
        Me.LogoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LogoToolStripButton.ToolTipText = "Logo"
        '
        'CalmsToolStripButton
        '
        Me.CalmsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CalmsToolStripButton.Image = CType(resources.GetObject("CalmsToolStripButton.Image"), System.Drawing.Image)
        Me.CalmsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalmsToolStripButton.Name = "CalmsToolStripButton"
        Me.CalmsToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CalmsToolStripButton.ToolTipText = "Calms"
        '
        'LegendToolStripButton
        '
        Me.LegendToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LegendToolStripButton.Image = CType(resources.GetObject("LegendToolStripButton.Image"), System.Drawing.Image)
        Me.LegendToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LegendToolStripButton.Name = "LegendToolStripButton"
        Me.LegendToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.LegendToolStripButton.ToolTipText = "Legend"
        '
        'TypesToolStripButton
        '
        Me.TypesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TypesToolStripButton.Image = CType(resources.GetObject("TypesToolStripButton.Image"), System.Drawing.Image)
        Me.TypesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TypesToolStripButton.Name = "TypesToolStripButton"
        Me.TypesToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.TypesToolStripButton.ToolTipText = "Types"
        '
        'ScalesToolStripButton
        '
        Me.ScalesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ScalesToolStripButton.Image = CType(resources.GetObject("ScalesToolStripButton.Image"), System.Drawing.Image)
        Me.ScalesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ScalesToolStripButton.Name = "ScalesToolStripButton"
        Me.ScalesToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ScalesToolStripButton.ToolTipText = "Scales"
        '
        'CirclesToolStripButton
        '
        Me.CirclesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CirclesToolStripButton.Image = CType(resources.GetObject("CirclesToolStripButton.Image"), System.Drawing.Image)
        Me.CirclesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CirclesToolStripButton.Name = "CirclesToolStripButton"
        Me.CirclesToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CirclesToolStripButton.ToolTipText = "Circles"
        '
        'RunwaysToolStripButton
        '
        Me.RunwaysToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RunwaysToolStripButton.Image = CType(resources.GetObject("RunwaysToolStripButton.Image"), System.Drawing.Image)
        Me.RunwaysToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RunwaysToolStripButton.Name = "RunwaysToolStripButton"
        Me.RunwaysToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.RunwaysToolStripButton.ToolTipText = "Runways"
        '
        'SandMovementToolStripButton
        '
        Me.SandMovementToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SandMovementToolStripButton.Image = CType(resources.GetObject("SandMovementToolStripButton.Image"), System.Drawing.Image)
        Me.SandMovementToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SandMovementToolStripButton.Name = "SandMovementToolStripButton"
        Me.SandMovementToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SandMovementToolStripButton.Text = "Sand movement"
        '
        'FilteringToolStripButton
        '
        Me.FilteringToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FilteringToolStripButton.Image = CType(resources.GetObject("FilteringToolStripButton.Image"), System.Drawing.Image)
        Me.FilteringToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FilteringToolStripButton.Name = "FilteringToolStripButton"
        Me.FilteringToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.FilteringToolStripButton.Text = "ToolStripButton1"
        Me.FilteringToolStripButton.ToolTipText = "Data filtering"
        '
        'DateTimeToolStripButton
        '
        Me.DateTimeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DateTimeToolStripButton.Image = CType(resources.GetObject("DateTimeToolStripButton.Image"), System.Drawing.Image)
        Me.DateTimeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DateTimeToolStripButton.Name = "DateTimeToolStripButton"
        Me.DateTimeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DateTimeToolStripButton.ToolTipText = "Date time filtering"
        '
        'WindPowerToolStripButton
        '
        Me.WindPowerToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WindPowerToolStripButton.Image = CType(resources.GetObject("WindPowerToolStripButton.Image"), System.Drawing.Image)
        Me.WindPowerToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WindPowerToolStripButton.Name = "WindPowerToolStripButton"
        Me.WindPowerToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.WindPowerToolStripButton.ToolTipText = "Wind power"
        '
        'SeparationToolStripButton
        '
        Me.SeparationToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SeparationToolStripButton.Image = CType(resources.GetObject("SeparationToolStripButton.Image"), System.Drawing.Image)
        Me.SeparationToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SeparationToolStripButton.Name = "SeparationToolStripButton"
        Me.SeparationToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SeparationToolStripButton.Text = "ToolStripButton1"
        Me.SeparationToolStripButton.ToolTipText = "Separation distances"
        '
        'OtherToolStripButton
        '
        Me.OtherToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OtherToolStripButton.Image = CType(resources.GetObject("OtherToolStripButton.Image"), System.Drawing.Image)
        Me.OtherToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OtherToolStripButton.Name = "OtherToolStripButton"
        Me.OtherToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OtherToolStripButton.ToolTipText = "Other options"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TurbinesToolStripButton
        '
        Me.TurbinesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TurbinesToolStripButton.Image = CType(resources.GetObject("TurbinesToolStripButton.Image"), System.Drawing.Image)
        Me.TurbinesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TurbinesToolStripButton.Name = "TurbinesToolStripButton"
        Me.TurbinesToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.TurbinesToolStripButton.Text = "Turbines"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'BatchProcessingToolStripButton
        '
        Me.BatchProcessingToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BatchProcessingToolStripButton.Image = CType(resources.GetObject("BatchProcessingToolStripButton.Image"), System.Drawing.Image)
        Me.BatchProcessingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BatchProcessingToolStripButton.Name = "BatchProcessingToolStripButton"
        Me.BatchProcessingToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.BatchProcessingToolStripButton.Text = "ToolStripButton1"
        Me.BatchProcessingToolStripButton.ToolTipText = "Batch processing"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'AnalyseToolStripButton
        '
        Me.AnalyseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AnalyseToolStripButton.Image = CType(resources.GetObject("AnalyseToolStripButton.Image"), System.Drawing.Image)
        Me.AnalyseToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AnalyseToolStripButton.Name = "AnalyseToolStripButton"
        Me.AnalyseToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AnalyseToolStripButton.ToolTipText = "Analyse"
        '
        'DrawToolStripButton
        '
        Me.DrawToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DrawToolStripButton.Image = CType(resources.GetObject("DrawToolStripButton.Image"), System.Drawing.Image)
        Me.DrawToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DrawToolStripButton.Name = "DrawToolStripButton"
        Me.DrawToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DrawToolStripButton.ToolTipText = "Draw"
        '
        'AnalyseAndDrawToolStripButton
        '
        Me.AnalyseAndDrawToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AnalyseAndDrawToolStripButton.Image = CType(resources.GetObject("AnalyseAndDrawToolStripButton.Image"), System.Drawing.Image)
        Me.AnalyseAndDrawToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AnalyseAndDrawToolStripButton.Name = "AnalyseAndDrawToolStripButton"
        Me.AnalyseAndDrawToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AnalyseAndDrawToolStripButton.Text = "ToolStripButton1"
        Me.AnalyseAndDrawToolStripButton.ToolTipText = "Analyse & Draw"
        '
        'ChartsToolStripDropDownButton
        '
        Me.ChartsToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ChartsToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RawDataToolStripMenuItem, Me.TypicalDayToolStripMenuItem, Me.DataPieToolStripMenuItem, Me.MonthlyDistributionToolStripMenuItem, Me.WeibullToolStripMenuItem, Me.RayleighToolStripMenuItem, Me.WorkingEventsToolStripMenuItem})
        Me.ChartsToolStripDropDownButton.Image = CType(resources.GetObject("ChartsToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.ChartsToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ChartsToolStripDropDownButton.Name = "ChartsToolStripDropDownButton"
        Me.ChartsToolStripDropDownButton.Size = New System.Drawing.Size(29, 22)
        Me.ChartsToolStripDropDownButton.ToolTipText = "Charts"
        '
        'RawDataToolStripMenuItem
        '
        Me.RawDataToolStripMenuItem.Name = "RawDataToolStripMenuItem"
        Me.RawDataToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.RawDataToolStripMenuItem.Text = "Raw data"
        '
        'TypicalDayToolStripMenuItem
        '
        Me.TypicalDayToolStripMenuItem.Name = "TypicalDayToolStripMenuItem"
        Me.TypicalDayToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TypicalDayToolStripMenuItem.Text = "Typical day"
        '
        'DataPieToolStripMenuItem
        '
        Me.DataPieToolStripMenuItem.Name = "DataPieToolStripMenuItem"
        Me.DataPieToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DataPieToolStripMenuItem.Text = "Data columns"
        '
        'MonthlyDistributionToolStripMenuItem
        '
        Me.MonthlyDistributionToolStripMenuItem.Name = "MonthlyDistributionToolStripMenuItem"
        Me.MonthlyDistributionToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.MonthlyDistributionToolStripMenuItem.Text = "Monthly distribution"
        '
        'WeibullToolStripMenuItem
        '
        Me.WeibullToolStripMenuItem.Name = "WeibullToolStripMenuItem"
        Me.WeibullToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.WeibullToolStripMenuItem.Text = "Weibull"
        '
        'RayleighToolStripMenuItem
        '
        Me.RayleighToolStripMenuItem.Name = "RayleighToolStripMenuItem"
        Me.RayleighToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.RayleighToolStripMenuItem.Text = "Rayleigh"
        '
        'WorkingEventsToolStripMenuItem
        '
        Me.WorkingEventsToolStripMenuItem.Name = "WorkingEventsToolStripMenuItem"
        Me.WorkingEventsToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.WorkingEventsToolStripMenuItem.Text = "Working events"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.ToolTipText = "Copy"
        '
        'SaveToolStripButton1
        '
        Me.SaveToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton1.Image = CType(resources.GetObject("SaveToolStripButton1.Image"), System.Drawing.Image)
        Me.SaveToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton1.Name = "SaveToolStripButton1"
        Me.SaveToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton1.ToolTipText = "Save"
        '
        'ExportToolStripDropDownButton1
        '
        Me.ExportToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExportToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ASCIIOutputToolStripMenuItem, Me.ExcelToolStripMenuItem, Me.KMLToolStripMenuItem1, Me.SHPToolStripMenuItem1, Me.DXFToolStripMenuItem1})
        Me.ExportToolStripDropDownButton1.Image = CType(resources.GetObject("ExportToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ExportToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExportToolStripDropDownButton1.Name = "ExportToolStripDropDownButton1"
        Me.ExportToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ExportToolStripDropDownButton1.ToolTipText = "Export"
        '
        'ASCIIOutputToolStripMenuItem
        '
        Me.ASCIIOutputToolStripMenuItem.Image = CType(resources.GetObject("ASCIIOutputToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ASCIIOutputToolStripMenuItem.Name = "ASCIIOutputToolStripMenuItem"
        Me.ASCIIOutputToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ASCIIOutputToolStripMenuItem.Text = "ASCII output"
        Me.ASCIIOutputToolStripMenuItem.ToolTipText = "Export analysis in ASCII file"
        '
        'ExcelToolStripMenuItem
        '
        Me.ExcelToolStripMenuItem.Image = CType(resources.GetObject("ExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExcelToolStripMenuItem.Name = "ExcelToolStripMenuItem"
        Me.ExcelToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ExcelToolStripMenuItem.Text = "Excel"
        Me.ExcelToolStripMenuItem.ToolTipText = "Export analysis in MS Excel"
        '
        'KMLToolStripMenuItem1
        '
        Me.KMLToolStripMenuItem1.Image = CType(resources.GetObject("KMLToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.KMLToolStripMenuItem1.Name = "KMLToolStripMenuItem1"
        Me.KMLToolStripMenuItem1.Size = New System.Drawing.Size(141, 22)
        Me.KMLToolStripMenuItem1.Text = "KML"
        Me.KMLToolStripMenuItem1.ToolTipText = "Export drawing in KML format"
        '
        'SHPToolStripMenuItem1
        '
        Me.SHPToolStripMenuItem1.Name = "SHPToolStripMenuItem1"
        Me.SHPToolStripMenuItem1.Size = New System.Drawing.Size(141, 22)
        Me.SHPToolStripMenuItem1.Text = "SHP"
        Me.SHPToolStripMenuItem1.ToolTipText = "Export drawing in SHP format"
        '
        'DXFToolStripMenuItem1
        '
        Me.DXFToolStripMenuItem1.Name = "DXFToolStripMenuItem1"
        Me.DXFToolStripMenuItem1.Size = New System.Drawing.Size(141, 22)
        Me.DXFToolStripMenuItem1.Text = "DXF"
        Me.DXFToolStripMenuItem1.ToolTipText = "Export drawing in DXF format"
        '
        'PrintToolStripDropDownButton1
        '
        Me.PrintToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectPrinterToolStripMenuItem1, Me.PreviewToolStripMenuItem1, Me.PrintToolStripMenuItem2, Me.PageSetupToolStripMenuItem})
        Me.PrintToolStripDropDownButton1.Image = CType(resources.GetObject("PrintToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.PrintToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripDropDownButton1.Name = "PrintToolStripDropDownButton1"
        Me.PrintToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.PrintToolStripDropDownButton1.Visible = False
        '
        'SelectPrinterToolStripMenuItem1
        '
        Me.SelectPrinterToolStripMenuItem1.Name = "SelectPrinterToolStripMenuItem1"
        Me.SelectPrinterToolStripMenuItem1.Size = New System.Drawing.Size(143, 22)
        Me.SelectPrinterToolStripMenuItem1.Text = "Select printer"
        '
        'PreviewToolStripMenuItem1
        '
        Me.PreviewToolStripMenuItem1.Name = "PreviewToolStripMenuItem1"
        Me.PreviewToolStripMenuItem1.Size = New System.Drawing.Size(143, 22)
        Me.PreviewToolStripMenuItem1.Text = "Preview"
        '
        'PrintToolStripMenuItem2
        '
        Me.PrintToolStripMenuItem2.Name = "PrintToolStripMenuItem2"
        Me.PrintToolStripMenuItem2.Size = New System.Drawing.Size(143, 22)
        Me.PrintToolStripMenuItem2.Text = "Print now"
        '
        'PageSetupToolStripMenuItem
        '
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        Me.PageSetupToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.PageSetupToolStripMenuItem.Text = "Page setup"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ZoomInToolStripButton
        '
        Me.ZoomInToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomInToolStripButton.Image = CType(resources.GetObject("ZoomInToolStripButton.Image"), System.Drawing.Image)
        Me.ZoomInToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomInToolStripButton.Name = "ZoomInToolStripButton"
        Me.ZoomInToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ZoomInToolStripButton.Text = "Zoom In"
        '
        'ZoomOutToolStripButton
        '
        Me.ZoomOutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomOutToolStripButton.Image = CType(resources.GetObject("ZoomOutToolStripButton.Image"), System.Drawing.Image)
        Me.ZoomOutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomOutToolStripButton.Name = "ZoomOutToolStripButton"
        Me.ZoomOutToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ZoomOutToolStripButton.Text = "Zoom out"
        '
        'cmbZoomStep
        '
        Me.cmbZoomStep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZoomStep.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cmbZoomStep.Name = "cmbZoomStep"
        Me.cmbZoomStep.Size = New System.Drawing.Size(75, 25)
        Me.cmbZoomStep.ToolTipText = "Zooming step"
        '
        'txtZoomFactor
        '
        Me.txtZoomFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZoomFactor.Enabled = False
        Me.txtZoomFactor.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtZoomFactor.Name = "txtZoomFactor"
        Me.txtZoomFactor.Size = New System.Drawing.Size(50, 25)
        Me.txtZoomFactor.ToolTipText = "Zoom factor"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbBuyMeteoData
        '
        Me.tsbBuyMeteoData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBuyMeteoData.Image = CType(resources.GetObject("tsbBuyMeteoData.Image"), System.Drawing.Image)
        Me.tsbBuyMeteoData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBuyMeteoData.Name = "tsbBuyMeteoData"
        Me.tsbBuyMeteoData.Size = New System.Drawing.Size(23, 22)
        Me.tsbBuyMeteoData.ToolTipText = "Buy meteo data"
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.ToolTipText = "Help"
        '
        'ExitToolStripButton
        '
        Me.ExitToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExitToolStripButton.Image = CType(resources.GetObject("ExitToolStripButton.Image"), System.Drawing.Image)
        Me.ExitToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExitToolStripButton.Name = "ExitToolStripButton"
        Me.ExitToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ExitToolStripButton.Text = "ToolStripButton3"
        Me.ExitToolStripButton.ToolTipText = "Quit"
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'picWM
        '
        Me.picWM.BackColor = System.Drawing.SystemColors.Control
        Me.picWM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWM.Cursor = System.Windows.Forms.Cursors.Default
        Me.picWM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picWM.Image = CType(resources.GetObject("picWM.Image"), System.Drawing.Image)
        Me.picWM.Location = New System.Drawing.Point(210, 636)
        Me.picWM.Name = "picWM"
        Me.picWM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picWM.Size = New System.Drawing.Size(85, 29)
        Me.picWM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picWM.TabIndex = 27
        Me.picWM.TabStop = False
        Me.picWM.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblCurrentFile, Me.lblTotalData, Me.lblValidData, Me.pgbMainMask})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 677)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1081, 22)
        Me.StatusStrip1.TabIndex = 28
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblCurrentFile
        '
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Size = New System.Drawing.Size(81, 17)
        Me.lblCurrentFile.Text = "No file loaded"
        '
        'lblTotalData
        '
        Me.lblTotalData.Name = "lblTotalData"
        Me.lblTotalData.Size = New System.Drawing.Size(70, 17)
        Me.lblTotalData.Text = "Total data: 0"
        '
        'lblValidData
        '
        Me.lblValidData.Name = "lblValidData"
        Me.lblValidData.Size = New System.Drawing.Size(70, 17)
        Me.lblValidData.Text = "Valid data: 0"
        '
        'pgbMainMask
        '
        Me.pgbMainMask.Name = "pgbMainMask"
        Me.pgbMainMask.Size = New System.Drawing.Size(100, 16)
        '
        'picTitle
        '
        Me.picTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTitle.Location = New System.Drawing.Point(51, 504)
        Me.picTitle.Name = "picTitle"
        Me.picTitle.Size = New System.Drawing.Size(324, 63)
        Me.picTitle.TabIndex = 29
        Me.picTitle.TabStop = False
        '
        'picNotes
        '
        Me.picNotes.Location = New System.Drawing.Point(183, 283)
        Me.picNotes.Name = "picNotes"
        Me.picNotes.Size = New System.Drawing.Size(215, 182)
        Me.picNotes.TabIndex = 30
        Me.picNotes.TabStop = False
        '
        'picLegend
        '
        Me.picLegend.Location = New System.Drawing.Point(247, 71)
        Me.picLegend.Name = "picLegend"
        Me.picLegend.Size = New System.Drawing.Size(189, 165)
        Me.picLegend.TabIndex = 31
        Me.picLegend.TabStop = False
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(28, 71)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 50)
        Me.picLogo.TabIndex = 32
        Me.picLogo.TabStop = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 49)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 628)
        Me.Splitter1.TabIndex = 33
        Me.Splitter1.TabStop = False
        '
        'grpNotes
        '
        Me.grpNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNotes.Controls.Add(Me.chkDeleteAnalysing)
        Me.grpNotes.Controls.Add(Me.chkDeleteLoading)
        Me.grpNotes.Controls.Add(Me.btnSaveNotes)
        Me.grpNotes.Controls.Add(Me.btnClearNotes)
        Me.grpNotes.Controls.Add(Me.btnCopyNotes)
        Me.grpNotes.Controls.Add(Me.txtNotes)
        Me.grpNotes.Location = New System.Drawing.Point(745, 52)
        Me.grpNotes.Name = "grpNotes"
        Me.grpNotes.Size = New System.Drawing.Size(324, 613)
        Me.grpNotes.TabIndex = 35
        Me.grpNotes.TabStop = False
        Me.grpNotes.Text = "Notes"
        '
        'chkDeleteAnalysing
        '
        Me.chkDeleteAnalysing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDeleteAnalysing.AutoSize = True
        Me.chkDeleteAnalysing.Location = New System.Drawing.Point(106, 587)
        Me.chkDeleteAnalysing.Name = "chkDeleteAnalysing"
        Me.chkDeleteAnalysing.Size = New System.Drawing.Size(104, 17)
        Me.chkDeleteAnalysing.TabIndex = 40
        Me.chkDeleteAnalysing.Text = "Delete analysing"
        Me.chkDeleteAnalysing.UseVisualStyleBackColor = True
        '
        'chkDeleteLoading
        '
        Me.chkDeleteLoading.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDeleteLoading.AutoSize = True
        Me.chkDeleteLoading.Location = New System.Drawing.Point(6, 587)
        Me.chkDeleteLoading.Name = "chkDeleteLoading"
        Me.chkDeleteLoading.Size = New System.Drawing.Size(94, 17)
        Me.chkDeleteLoading.TabIndex = 39
        Me.chkDeleteLoading.Text = "Delete loading"
        Me.chkDeleteLoading.UseVisualStyleBackColor = True
        '
        'btnSaveNotes
        '
        Me.btnSaveNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNotes.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveNotes.Image = CType(resources.GetObject("btnSaveNotes.Image"), System.Drawing.Image)
        Me.btnSaveNotes.Location = New System.Drawing.Point(262, 582)
        Me.btnSaveNotes.Name = "btnSaveNotes"
        Me.btnSaveNotes.Size = New System.Drawing.Size(25, 25)
        Me.btnSaveNotes.TabIndex = 38
        Me.btnSaveNotes.UseVisualStyleBackColor = False
        '
        'btnClearNotes
        '
        Me.btnClearNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearNotes.BackColor = System.Drawing.Color.Transparent
        Me.btnClearNotes.Image = CType(resources.GetObject("btnClearNotes.Image"), System.Drawing.Image)
        Me.btnClearNotes.Location = New System.Drawing.Point(231, 582)
        Me.btnClearNotes.Name = "btnClearNotes"
        Me.btnClearNotes.Size = New System.Drawing.Size(25, 25)
        Me.btnClearNotes.TabIndex = 37
        Me.btnClearNotes.UseVisualStyleBackColor = False
        '
        'btnCopyNotes
        '
        Me.btnCopyNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyNotes.BackColor = System.Drawing.Color.Transparent
        Me.btnCopyNotes.Image = CType(resources.GetObject("btnCopyNotes.Image"), System.Drawing.Image)
        Me.btnCopyNotes.Location = New System.Drawing.Point(293, 582)
        Me.btnCopyNotes.Name = "btnCopyNotes"
        Me.btnCopyNotes.Size = New System.Drawing.Size(25, 25)
        Me.btnCopyNotes.TabIndex = 36
        Me.btnCopyNotes.UseVisualStyleBackColor = False
        '
        'txtNotes
        '
        Me.txtNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotes.BackColor = System.Drawing.Color.White
        Me.txtNotes.Location = New System.Drawing.Point(6, 19)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(312, 557)
        Me.txtNotes.TabIndex = 35
        Me.txtNotes.Text = ""
        Me.txtNotes.WordWrap = False
        Me.txtNotes.ZoomFactor = 2.0!
        '
        'picSubTitle
        '
        Me.picSubTitle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSubTitle.Location = New System.Drawing.Point(210, 552)
        Me.picSubTitle.Name = "picSubTitle"
        Me.picSubTitle.Size = New System.Drawing.Size(324, 63)
        Me.picSubTitle.TabIndex = 36
        Me.picSubTitle.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1081, 699)
        Me.Controls.Add(Me.picSubTitle)
        Me.Controls.Add(Me.grpNotes)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.picLegend)
        Me.Controls.Add(Me.picNotes)
        Me.Controls.Add(Me.picTitle)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.picWM)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(11, 11)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wind Rose"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.picWM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLegend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNotes.ResumeLayout(False)
        Me.grpNotes.PerformLayout()
        CType(Me.picSubTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
