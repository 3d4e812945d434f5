' Declares one part of a partial, designer-generated settings dialog built on HelpForm: the
' dialog's controls and a few fields holding its opening and change state. Every control field is
' declared Friend WithEvents, so event handlers written with Handles clauses elsewhere in the
' class attach to whatever instance the field currently holds. The designer attribute marks the
' class as generated, so these control declarations are expected to stay in step with the form's
' initialization code.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports ScintillaNET


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SettingsDlg
    Inherits HelpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning Nothing to a WithEvents field detaches its Handles-based handlers, and assigning a
    ''' new control reattaches them, so replacing a control at run time keeps its event wiring.
    ''' </summary>
    Friend WithEvents System_ButtonLabel As OptionCheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label162 As Label
    Friend WithEvents System_ButtonSize As ComboBox
    Friend WithEvents Label160 As Label
    Friend WithEvents System_FontSize As ComboBox
    Friend WithEvents Label164 As Label
    Friend WithEvents Records_UseStored As OptionCheckBox
    Friend WithEvents Label163 As Label
    Friend WithEvents BtnSendPicking As Button
    Friend WithEvents SciMobile As SciPanel
    Friend WithEvents Label165 As Label
    Friend WithEvents Label166 As Label
    Friend WithEvents btPlay As Button
    Friend WithEvents System_NotifySound As ComboBox
    Friend WithEvents Label167 As Label
    Friend WithEvents ExtractMetrics As Button
    Friend WithEvents Label168 As Label
    Friend WithEvents Options_ClearSearch As OptionCheckBox
    Friend WithEvents Label169 As Label
    Friend WithEvents Records_NoMetrics As OptionCheckBox
    Friend WithEvents Email_Port As ComboBox
    Friend WithEvents Label170 As Label
    Friend WithEvents Label171 As Label
    Friend WithEvents System_Ident As ComboBox
    Friend WithEvents Label172 As Label
    Friend WithEvents btOpenSync As Button
    Friend WithEvents Label173 As Label
    Friend WithEvents Client_OnPacked As OptionCheckBox
    Friend WithEvents Label174 As Label
    Friend WithEvents Records_MatchSKU As OptionCheckBox
    Friend WithEvents Label175 As Label
    Friend WithEvents PackingList_Notes As OptionCheckBox
    Friend WithEvents mnShortcut As MenuStrip
    Friend WithEvents mnShowOptions As ToolStripMenuItem
    Friend WithEvents Label176 As Label
    Friend WithEvents System_TabsAtTop As OptionCheckBox
    Friend WithEvents TabBar As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents Sender_IOSSTax As TextBox
    Friend WithEvents Label74 As Label
    Friend WithEvents StockBtn As ToolStripButton
    Friend WithEvents tpStock As TabPage
    Friend WithEvents OptionLayout1 As OptionLayout
    Friend WithEvents btOpenUpload As Button
    Friend WithEvents Label180 As Label
    Friend WithEvents TrueSKU_APIToken As TextBox
    Friend WithEvents Label181 As Label
    Friend WithEvents TrueSKU_Active As OptionCheckBox
    Friend WithEvents Label182 As Label
    Friend WithEvents btTestToken As Button

    ''' <summary>
    ''' Like TabName and Change, this field is Friend rather than Private, so other code in the same
    ''' assembly can set or read it directly on the dialog instance.
    ''' </summary>
    Friend GroupName As String    ' on opening which group showing
    Friend TabName As String      ' on opening which tab showing
    Friend Change As NotifyChangeEnum
    ''' <summary>
    ''' Being Private, this comparison baseline can only be set and read by the dialog's own code.
    ''' </summary>
    Private LoadedValues As String  ' original values loaded used to detect modifications
    Private IsClient As Boolean    ' whether accessed from a Client (dictates which options are made available)

End Class
