' Declares the designer-managed part of a partial form class derived from HForm. It holds the
' disposal override, the toolbar separators and buttons, the column header, the editor controls,
' and a set of plain state fields.
Imports System.ComponentModel
Imports System.Reflection
Imports GarteFen.Extensions
Imports GarteFen.Utilities
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class IScriptFrm
    Inherits HForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so the form's own cleanup still runs if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call; when disposing is False,
            ' as on the finalizer path, other managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents LibEdit As ScriptEdit
    Friend WithEvents MainEdit As ScriptEdit
    Friend WithEvents chFile As ColumnHeader
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents SciEdit As ScintillaEdit
    Friend WithEvents BtnFormatDash As ToolStripButton
    Friend WithEvents BtnWrapDash As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator

    ''' <summary>
    ''' Editing is Friend, unlike the other state fields, so code elsewhere in the assembly can read
    ''' or set it.
    ''' </summary>
    Friend Editing As Boolean
    Dim ENDNUMS() As Char
    Dim LocalFlags As BindingFlags
    Dim Script As ScriptMod.ScriptStruct
    Dim Breaks As Dictionary(Of String, Integer())
    Dim Snippets() As String
    Dim Reload As Boolean
    Dim EvData As EvalData
    Dim PrevState As FormWindowState
    Dim Frame As System.Windows.Threading.DispatcherFrame
    Dim CanBreak As Boolean
    Dim Stepping As Boolean
End Class
