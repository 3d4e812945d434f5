' Declares the menu, toolbar and state fields of the RecordFrm form, a designer-marked partial
' class that inherits TabForm. Packing status choices appear twice, once in items prefixed mn and
' once in items prefixed cm, each set covering Printed, Picking, Packing, Packed and Shipped. The
' private fields hold record data, filter rules, sort and search state, and references into an
' mshtml document. Nothing here assigns them.
Imports System.Data.Odbc
Imports mshtml
Imports System.ComponentModel

Imports System.Data.SqlClient

Imports System.Threading

Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Security

Imports System.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RecordFrm
    Inherits TabForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnPackerRefresh As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents mnPackingNote As ToolStripMenuItem
    ''' <summary>
    ''' These status items have twins in the cm set below, so adding a status to one set needs a
    ''' matching entry in the other.
    ''' </summary>
    Friend WithEvents mnPackingStatus As ToolStripMenuItem
    Friend WithEvents mnStatusPrinted As ToolStripMenuItem
    Friend WithEvents mnStatusPicking As ToolStripMenuItem
    Friend WithEvents mnStatusPacking As ToolStripMenuItem
    Friend WithEvents mnStatusPacked As ToolStripMenuItem
    Friend WithEvents mnStatusShipped As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripSeparator
    Friend WithEvents cmMarkPrinted As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents cmPackingNote As ToolStripMenuItem
    Friend WithEvents cmPackingStatus As ToolStripMenuItem
    Friend WithEvents cmStatusPrinted As ToolStripMenuItem
    Friend WithEvents cmStatusPicking As ToolStripMenuItem
    Friend WithEvents cmStatusPacking As ToolStripMenuItem
    Friend WithEvents cmStatusPacked As ToolStripMenuItem
    Friend WithEvents cmStatusShipped As ToolStripMenuItem
    Friend WithEvents spPacking As ToolStripSeparator
    Friend WithEvents cmPackerSend As ToolStripMenuItem
    Friend WithEvents cmPackerRefresh As ToolStripMenuItem
    Friend WithEvents cmPackerNote As ToolStripMenuItem
    Friend WithEvents mnMetrics As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents mnPicking As ToolStripButton
    Friend WithEvents tStrip As ToolStripEx
    Friend WithEvents tsView As ToolStripEx
    Friend WithEvents tsFilters As ToolStripEx
    Friend WithEvents btSearch As ToolStripButton
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents mnHolding As ToolStripButton
    ''' <summary>
    ''' The holding choice appears both as a toolbar button (mnHolding) and as this context menu.
    ''' </summary>
    Friend WithEvents cmHolding As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator

    ''' <summary>
    ''' ArchData and CurrData share the DataStruct type, so two record sets of the same shape can be
    ''' held side by side.
    ''' </summary>
    Private ArchData As DataStruct
    Private CurrData As DataStruct
    Private HoldData As HoldingSection.HoldStruct
    Private FilterRules As Matching.FilterRuleStruct
    Private SortedBy As String
    Private FindText As String
    ''' <summary>
    ''' These hold the previous sort keys and direction, kept apart from SortedBy.
    ''' </summary>
    Private LastSort1 As String
    Private LastSort2 As String
    Private LastInvert As Boolean
    Private CheckCount As Integer
    Private HighIndex As Integer
    Private ExtIndex As Integer
    ''' <summary>
    ''' These are COM references into a rendered HTML document; ActiveElm and ActiveRow track the
    ''' current element and table row.
    ''' </summary>
    Private MSView As mshtml.IHTMLElement
    Private MSBase As mshtml.HTMLTableSection
    Private ActiveElm As IHTMLElement
    Private ActiveRow As HTMLTableRow
    Private MarkDone As Boolean

    Private Working As Boolean
    Private EnterSelects As Boolean
    Private HeaderWidth As Integer

    ''' <summary>
    ''' WithEvents lets methods handle this element's events through Handles clauses, and
    ''' reassigning the field moves those handlers to the new element.
    ''' </summary>
    Private WithEvents HTBody As HtmlElement

End Class
