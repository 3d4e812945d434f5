Imports System.ComponentModel
Imports System.Web
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports GarteFen.Extensions
Imports GarteFen.PackingPartnerV3.Common
Imports GarteFen.PackingPartnerV3.DocPrint
Imports mshtml
Imports System.IO

'''<summary>The layout screen. </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LayoutFrm
    Inherits TabForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmAutoFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmPerLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmMustPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBarcodeNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnCode39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCode128 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCodeQR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnNarrow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnWide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnShowText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMustExist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnPerLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnLists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmLists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dmRotate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmRotate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Unlike txRotate, this is a plain ToolStripTextBox rather than a TSInputBox. Code shared
    ''' between the two cannot rely on TSInputBox members, and neither field can be stored in a
    ''' variable typed as the other.
    ''' </summary>
    Friend WithEvents txRotateCM As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents mnAfterFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmAfterFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnOnlyFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmOnlyFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMustPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmMustExist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmAfterLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mn90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mn180 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mn270 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mn0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btText As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnBold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnItalic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnUline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnCaps As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LayoutBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SettingsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenu As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This field is Private, unlike the Friend controls around it, so other classes in the
    ''' assembly cannot reach the editing browser through it. Its events still bind through
    ''' Handles wbEdit.
    ''' </summary>
    Private WithEvents wbEdit As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Despite the cm prefix used elsewhere for menu items, cmBorderColour is a whole
    ''' ContextMenuStrip. mnBorderColour next to it is a TSColourPicker, not a
    ''' ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents cmBorderColour As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnBorderColour As GarteFen.PackingPartnerV3.TSColourPicker
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel18 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel19 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel20 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel21 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel22 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents mnEditCN22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmEditCN22 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like cmBorderColour, this is a ContextMenuStrip paired with a TSColourPicker field. Code
    ''' that treats cm fields as menu items must skip both.
    ''' </summary>
    Friend WithEvents cmHeaderColour As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnHeaderColour As GarteFen.PackingPartnerV3.TSColourPicker
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveAsTemplateMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnOpenLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnWordWrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmWordWrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsLayout As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents TsView As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents mnDates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnAppend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnAppendEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnAppendOdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnAppendEven As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel17 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' These are ToolStripButtons, so any on/off state they show is read and set through their
    ''' Checked property, not through TSCheckbox members.
    ''' </summary>
    Friend WithEvents ChBarcode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChQRCode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChMustExist As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChMustPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChPerLabel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChAfter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChSkipBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChAppendEnd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChAppendEven As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChAppendOdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmAppend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmAppendEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmAppendEven As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmAppendOdd As System.Windows.Forms.ToolStripMenuItem

    ''Attributes
    'the current printer settings

    'The file name of the most recently loaded file.

    'contains the full paths of the recently opened files.

    'the main editing area of the document
    Private Edit As HtmlElement

    ' the main editing area expressed as interface
    Private dEdit As mshtml.IHTMLElement

    'the paper is the main page lying in the editing area.
    Private Paper As mshtml.IHTMLElement

    'the item label is a small element in the top left hand corner of an item that is only displayed when it is moused over.
    Private Label As mshtml.IHTMLElement

    'the grab label is a tiny box that appears in the bottom right hand corner of a selected element. You grab it and drag it to resize an element.
    Private DragDiv As mshtml.IHTMLElement
    Private DragBar As mshtml.IHTMLElement

    'the frame that ActiveFrame last tinted, so the tint can be cleared when another becomes active.
    Private hv As mshtml.IHTMLElement

    'the spot where the item gets dropped will begin with a selection, which we store here to avoid losing it as we drag.
    Private Range As mshtml.IHTMLControlRange

    'implementation of the interface for markup services (HTML actions)
    Private Markup As mshtml.IMarkupServices

    'WebBrowser to convert/load images to html.

    'The rectangles that pick up lassoed items.
    Dim SelectStart As Drawing.Point
    ''' <summary>
    ''' IHTMLElement here resolves through Imports mshtml to the same mshtml.IHTMLElement type
    ''' used for the fields above. The qualified and unqualified forms are interchangeable.
    ''' </summary>
    Dim SelectDiv As IHTMLElement
    ''' <summary>
    ''' An IHTMLControlRange is the MSHTML collection of control elements. It is not a text
    ''' range, so lassoed frames are gathered here as whole elements.
    ''' </summary>
    Dim SelectRng As mshtml.IHTMLControlRange

    'Is the mouse down with a selection (at which point we allow the selection to change)
    Dim Moving As Boolean

    'The number of pages added to the layout to accomodate the data being shown.
    Dim PageCount As Integer

    ''' <summary>
    ''' A Dim at class level is Private. Until these are first assigned they hold 0, so a
    ''' comparison made before then sees a zero size.
    ''' </summary>
    Dim OldHeight As Integer
    Dim OldWidth As Integer
    ''' <summary>
    ''' A class-level Boolean starts as False, so this reads False until it is explicitly set.
    ''' </summary>
    Dim Loading As Boolean

    'Changes to the base layout will trigger changes to all that inherit from it.
    'This is fine as long as you do not accidentally change something. This check
    'allows me to spot when changes have been made so that you can save them.
    Dim LayoutMD5 As String

    ''' <summary>
    ''' Because Body is WithEvents, handlers declared with Handles Body follow the element it
    ''' holds. Assigning a new element moves them onto it, and assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents Body As HtmlElement

    ''Forms

    'form for selecting fonts

    'form for editing html (as styles etc. not reachable through the WYSIWG interface).

End Class
