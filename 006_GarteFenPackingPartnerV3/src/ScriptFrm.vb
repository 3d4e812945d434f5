' Declares, for a designer-generated partial form derived from TabForm, the tool strips, buttons,
' menu items, combo boxes and search box the form shows, plus private fields for the view, the
' script, its state and a code-map entry.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ScriptFrm
    Inherits TabForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause on these fields receive their events, and
    ''' it follows a new control automatically when a field is reassigned.
    ''' </summary>
    Friend WithEvents TxtSearchHT As GarteFen.PackingPartnerV3.TSInputBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnOver As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenSetNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenToCursor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btHelp As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnScriptHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnAPIReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSDebug As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents TSSearchVB As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents TSSearchHT As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents MenJump As GarteFen.Extensions.TSComboBox
    Friend WithEvents MenJumpHT As GarteFen.Extensions.TSComboBox

    ''' <summary>
    ''' Dim at class level declares a Private field, so this matches the fields below it.
    ''' </summary>
    Dim PrevState As FormWindowState
    Private ActiveView As ViewEnum
    Private HisMoving As Boolean
    Private Script As ScriptMod.ScriptStruct
    Private ScriptState As ScriptMod.ScriptStateEnum
    Private BreakSource As CompileCls.CodeMapStruct
End Class
