' Declares the main form's picture box, toolbar buttons, separators and drop-down menu items as
' fields. The file holds no logic. Every field is WithEvents, so a handler bound to one with a
' Handles clause follows whatever instance is later assigned to that field. Reassigning a field
' therefore unhooks the old control and hooks the new one.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Drawing.Printing

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' picWM is Public, while the other fields are Friend. Because frmMain itself is Friend, it
    ''' still cannot be reached from outside the assembly, the same as the Friend fields below.
    ''' </summary>
    Public WithEvents picWM As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' PrintToolStripMenuItem, PrintToolStripMenuItem1 and PrintToolStripMenuItem2 are three
    ''' distinct fields. A Handles clause on one name does not fire for clicks on the others, so
    ''' each must be wired separately.
    ''' </summary>
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TitleToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents WindPowerToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents IntervalsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalmsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DateTimeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LegendToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AnalyseToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents LogoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RunwaysToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TypesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ScalesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CirclesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These fields only hold references. Which items sit under which drop-down button is decided
    ''' where each item is added to an owner's item collection, not by the declarations.
    ''' </summary>
    Friend WithEvents ExportToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ASCIIOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KMLToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SHPToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DXFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DrawToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelectPrinterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripItem has a single owner at a time. A second printer, preview and print set
    ''' therefore needs its own instances, declared here, rather than sharing the ones declared
    ''' above.
    ''' </summary>
    Friend WithEvents PrintToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SelectPrinterToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Each chart menu item below is an independent field with its own Click event; nothing in this
    ''' declaration ties them together.
    ''' </summary>
    Friend WithEvents ChartsToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents RawDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TypicalDayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataPieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonthlyDistributionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TurbinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeibullToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
