' Declares, for a Windows Forms window, the menu bar, toolbar and image list controls it is built
' from, along with a licence-related field, a title position and a date-time format. Option
' Explicit On makes every variable in this part need a declaration before use. The controls are
' Friend WithEvents, so methods in any part of this partial class can bind to their events with a
' Handles clause, and other code in the same assembly can reach them.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Handles-bound handlers follow whatever object the WithEvents field holds: assigning a new
    ''' control to the field moves the bindings to it, and Nothing leaves them unbound.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' The field has the same name as its type, so inside this class the bare name ImageList means
    ''' this field; the type has to be written with its full namespace, as it is here.
    ''' </summary>
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalmsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntervalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CirclesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TypesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilteringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindPowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunwaysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalyseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrawToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Unlike the menu items above, these three are ToolStripButton, which raises Click but has no
    ''' drop-down items of its own.
    ''' </summary>
    Friend WithEvents LoadDataToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExitToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents XLSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The field is Private and not WithEvents, so no Handles clause can bind to its events; only
    ''' code in this class reads or sets it.
    ''' </summary>
    Private lic As QLM.LV
    '-----------------------------------------------------------------------------
    ' Interfaccia oggetto DXF
    '-----------------------------------------------------------------------------
    ' Posizionamento Conrol cordinate globali
    Private pTitleStartCord As Point
    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' The pattern has no year, and the day and month names come from the current culture. The time
    ''' uses a 24-hour clock with seconds. Because it is a Const, only a literal can go here.
    ''' </summary>
    Const sDateTimeFormat As String = "dddd dd MMMM HH:mm:ss"
    '-----------------------------------------------------------------------------

End Class
