' Declares the controls and per-instance state of a Windows Forms window derived from HForm. The
' controls are toolbar and menu items, separators, labels, two text boxes, a timer, a vertical
' scroll bar, a panel and a WebBrowser. The state fields cover two data sets, sort order, search
' text, counters and references into an HTML DOM. Each control is declared WithEvents, so handlers
' in this class can attach through Handles clauses and are moved to the new object whenever the
' field is reassigned. None of the state fields is initialised here, so each starts at its type's
' default until code assigns it.
Imports System.Threading
Imports System.Web
Imports GarteFen.Pdf2text
Imports GarteFen.Selling
Imports ExcelDataReader

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class IRecordFrm
    Inherits HForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents cpCreateDemand As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch these controls
    ''' directly without marshalling.
    ''' </summary>
    Private WithEvents tProg As System.Windows.Forms.Timer
    Private WithEvents mnSelectedCSV As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnVisibleCSV As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnSelectedXML As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnVisibleXML As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnHolding As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnShipped As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents lbInfo As System.Windows.Forms.ToolStripLabel
    Private WithEvents wbView As System.Windows.Forms.WebBrowser
    Private WithEvents mnCompleted As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents spTradebox As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnTradeBox As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents vsBar As System.Windows.Forms.VScrollBar
    Private WithEvents mnAmend As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnEditCSV As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnEditXML As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents lbMarked As System.Windows.Forms.ToolStripLabel
    Private WithEvents tHint As GarteFen.PackingPartnerV3.HintPage
    Private WithEvents pnView As System.Windows.Forms.Panel
    Private WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnPrintDialog As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnPreview As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnMarkPrinted As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents mnPrintOptions As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DateMen As GarteFen.PackingPartnerV3.TSSearchDates
    Private WithEvents mnQuickPrint As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnInvoice As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents csPrint As System.Windows.Forms.ToolStripSeparator
    Private WithEvents spCopy As System.Windows.Forms.ToolStripSeparator
    Private WithEvents csEdit As System.Windows.Forms.ToolStripSeparator
    Private WithEvents spAnnotate As System.Windows.Forms.ToolStripSeparator
    Private WithEvents csDespatch As System.Windows.Forms.ToolStripSeparator
    Private WithEvents cpShippingRules As System.Windows.Forms.ToolStripSeparator
    Private WithEvents txFilter As GarteFen.Extensions.TSTextBox
    Private WithEvents txFind As GarteFen.Extensions.TSTextBox
    Private WithEvents mnEditShipper As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Friend rather than Private, so other types in the same assembly can read or set this flag,
    ''' which starts as False.
    ''' </summary>
    Friend ViewChanged As Boolean

    ''' <summary>
    ''' Both fields share the RecordFrm.DataStruct type, so two data sets of the same shape can be
    ''' held at once.
    ''' </summary>
    Private ArchData As RecordFrm.DataStruct
    Private CurrData As RecordFrm.DataStruct

    Private SortName As String
    Private HoldName As String
    Private FindText As String
    ''' <summary>
    ''' Two separately stored sort settings plus an invert flag; until assigned, each enum field
    ''' holds the enum value zero and the flag is False.
    ''' </summary>
    Private LastSort1 As RecordMod.SortOrderEnum
    Private LastSort2 As RecordMod.SortOrderEnum
    Private LastInvert As Boolean
    ''' <summary>
    ''' These counters and indexes start at 0, which is also a valid first index, so a zero here
    ''' does not by itself mean that nothing has been set.
    ''' </summary>
    Private CheckCount As Integer
    Private HighIndex As Integer
    Private ExtIndex As Integer
    ''' <summary>
    ''' MSHTML COM interop types give direct DOM access beyond what the managed HtmlElement wrapper
    ''' exposes; each starts as Nothing, so any member access before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Private MSView As mshtml.IHTMLElement
    Private MSBase As mshtml.HTMLTable
    Private ActiveElm As mshtml.IHTMLElement
    Private ActiveRow As mshtml.HTMLTableRow
    ''' <summary>
    ''' Starts as Nothing and must be created with New before any Add or lookup; with the default
    ''' comparer, string keys are matched case-sensitively, and adding a duplicate key throws.
    ''' </summary>
    Private RecoverIndex As Dictionary(Of String, Integer)
    Private MarkDone As Boolean
    Private EnterSelects As Boolean
    Private Searching As Boolean
    Private HeaderWidth As Integer
    Private Reloading As Boolean
    Private ScrollTop As Integer
    Private InnerHTML As String
    Private RowIndex As Integer
    Private ElmIndex As Integer
    ''' <summary>
    ''' Declared Friend WithEvents, so other code in the assembly can reach it, and handlers
    ''' attached with Handles follow the element whenever this field is reassigned.
    ''' </summary>
    Friend WithEvents HTBody As System.Windows.Forms.HtmlElement
End Class
