Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports GarteFen.Extensions
Imports GarteFen.iTest
Imports GarteFen.Pricing
Imports mshtml

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ILayoutFrm
    Inherits HForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method declared with a Handles clause for one of these fields receive
    ''' that control's events, and assigning a new control to the field moves that wiring to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents LayoutBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SettingsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents msLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msCentre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents msJustify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSkipBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSkipBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmPageFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnBdrColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnColour As GarteFen.Extensions.TSColourPicker
    Friend WithEvents MenRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnAfterLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnSender As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSender As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnOpenLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnOpenA4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnOpen64 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These four fields are named for an element's left, top, width and height, and their type
    ''' comes from GarteFen.Extensions rather than from Windows Forms.
    ''' </summary>
    Friend WithEvents btLeft As GarteFen.Extensions.TSTextBox
    Friend WithEvents btTop As GarteFen.Extensions.TSTextBox
    Friend WithEvents btWidth As GarteFen.Extensions.TSTextBox
    Friend WithEvents btHeight As GarteFen.Extensions.TSTextBox
    Friend WithEvents mnLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnLabelHorz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnLabelVert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmCarrierLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmLabelHorz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmLabelVert As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Markup for the editing surface: a relatively positioned paper div holds an absolutely
    ''' positioned white label, and inside it the fields div, whose direct child divs each get a
    ''' one-pixel silver border. The body uses the appworkspace system colour with a 10px margin,
    ''' and unselectable=on keeps MSHTML from selecting those elements when they are clicked. Under
    ''' drag, 0drag to 5drag are empty siblings, while 6drag to 9drag each nest inside the one
    ''' before. Elements are told apart by their id values, so renaming an id here changes which
    ''' element a lookup by that id finds.
    ''' </summary>
    Private Const LayoutHtml As String = "<html><head><style>p{margin:0}" &
        "div,table{font:10pt Arial,arial,sans-serif}" &
        "#fields>div{border:1px solid silver}</style></head>" &
        "<body id=body unselectable=on contenteditable=false " &
        "style='background-color:appworkspace;margin:10px'>" &
        "<div id=paper style='position:relative'>" &
        "<div id=label style='position:absolute;background-color:white'>" &
        "<div id=fields unselectable=on style='cursor:inherit;margin-left:-10px'>" &
        "<br id=xx></div></div></div>" &
        "<div id=drag>" &
        "<div unselectable=on id=0drag></div>" &
        "<div unselectable=on id=1drag></div>" &
        "<div unselectable=on id=2drag></div>" &
        "<div unselectable=on id=3drag></div>" &
        "<div unselectable=on id=4drag></div>" &
        "<div unselectable=on id=5drag></div>" &
        "<div unselectable=on id=6drag><div unselectable=on id=7drag>" &
        "<div unselectable=on id=8drag>" &
        "<div unselectable=on id=9drag></div></div></body></html>"

    ''' <summary>
    ''' Edit is the Windows Forms HtmlElement wrapper. The mshtml types that follow are the raw COM
    ''' interfaces, which give access the wrapper does not expose, such as markup services and
    ''' control ranges.
    ''' </summary>
    Private Edit As HtmlElement
    ''' <summary>
    ''' dEdit and Paper hold the raw HTMLDivElement interface, so their style and COM members are
    ''' reached directly rather than through the HtmlElement wrapper.
    ''' </summary>
    Private dEdit As HTMLDivElement
    Private Paper As HTMLDivElement
    ''' <summary>
    ''' IMarkupServices is the MSHTML interface for creating markup pointers and inserting, moving
    ''' or removing content at them.
    ''' </summary>
    Private Markup As IMarkupServices
    ''' <summary>
    ''' A control range is MSHTML's selection of whole elements, as distinct from a text range over
    ''' characters.
    ''' </summary>
    Private Range As IHTMLControlRange
    Private DragDiv As IHTMLElement
    Private DragBar As IHTMLElement
    ' The frame ActiveFrame last highlighted, and the printer and paper names CheckChangePaper
    ' stored.
    Private fx As IHTMLElement
    Private fy As String
    Private fz As String

    ''' <summary>
    ''' Both Boolean flags start as False until the code sets them.
    ''' </summary>
    Private Moving As Boolean
    Private PageCount As Integer
    ''' <summary>
    ''' These Integer fields start at zero, so any comparison made before they are first assigned
    ''' sees a previous height and width of zero.
    ''' </summary>
    Private OldHeight As Integer
    Private OldWidth As Integer
    Private Loading As Boolean
    ''' <summary>
    ''' LayoutMD5 starts as Nothing until it is assigned, and a String comparison in Visual Basic
    ''' treats Nothing the same as an empty string.
    ''' </summary>
    Private LayoutMD5 As String

End Class
