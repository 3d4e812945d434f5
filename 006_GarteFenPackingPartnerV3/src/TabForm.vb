' Acts as the base form for tabs whose ToolStrip menu shortcuts are active only while that tab has
' focus. On load, each menu item's shortcut is stored in its MergeIndex. On enter the shortcuts
' are restored from there, and on leave they are cleared, so hidden tabs with the same keys do not
' clash. Key presses that the menus would not see are passed to CheckShortcutMenu. It builds a
' Keys value and searches the drop-down menus for an item with that shortcut, then clicks it.
' Handlers of CanClose and CanLeave can report, through ByRef flags, that the tab is busy or must
' not be left.
Imports System.Linq

Public Class TabForm : Inherits HelpForm
    Friend Strip As ToolStrip

    Public Event CanClose(ByRef Busy As Boolean) 'can handle the CanClose event if a tab cannot be closed
    Public Event CanLeave(ByRef Cancel As Boolean) 'can handle the CanLeave event if a tab cannot be left

    ''' <summary>
    ''' Starts as False and is True only if a CanClose handler sets it, so a tab with no handler is
    ''' never busy.
    ''' </summary>
    Friend ReadOnly Property IsBusy() As Boolean
        Get
            Dim Busy As Boolean
            RaiseEvent CanClose(Busy)
            Return Busy
        End Get
    End Property

    Friend ReadOnly Property IsCancelled() As Boolean
        Get
            Dim Cancel As Boolean
            RaiseEvent CanLeave(Cancel)
            Return Cancel
        End Get
    End Property

    ''' <summary>
    ''' A tab is disabled while it works (progress, file reads).
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        BrowseMod.EnabledChange(Sub() MyBase.OnEnabledChanged(e))
    End Sub

    Friend Function CheckShortcutMenu(ByVal e As DOMView2.DVAfterEventArgs) As Boolean
        ' Builds one Keys value from the key code and modifier flags; Ctrl+Shift+P becomes Keys.P
        ' + Keys.Control + Keys.Shift. The tab's own strip is tried before the main tools strip.
        Return FindShortcutMenu(Strip, e.KeyCode + If(e.ctrlKey, Keys.Control, 0) + If(e.shiftKey, Keys.Shift, 0) + If(e.altKey, Keys.Alt, 0)) OrElse FindShortcutMenu(MainFrm.tsTools, e.KeyCode + If(e.ctrlKey, Keys.Control, 0) + If(e.shiftKey, Keys.Shift, 0) + If(e.altKey, Keys.Alt, 0))
    End Function

    Friend Function CheckShortcutMenu(ByVal e As PreviewKeyDownEventArgs) As Boolean
        Return FindShortcutMenu(Strip, e.KeyCode + If(e.Control, Keys.Control, 0) + If(e.Shift, Keys.Shift, 0) + If(e.Alt, Keys.Alt, 0))
    End Function

    ''' <summary>
    ''' Searches depth-first through sub-menus and stops at the first item with this shortcut, which
    ''' is logged and clicked. No match falls through to False.
    ''' </summary>
    Private Shared Function ClickShortcut(ByVal Menu As ToolStripMenuItem, ByVal Shortcut As Keys) As Boolean
        If Menu.ShortcutKeys = Shortcut Then
            UILogger.LogShortcut(Menu)
            Menu.PerformClick()
            Return True
        ElseIf Menu.HasDropDownItems Then
            For Each i As ToolStripMenuItem In Menu.DropDownItems.OfType(Of ToolStripMenuItem)
                If ClickShortcut(i, Shortcut) Then
                    Return True
                End If
            Next
        End If
    End Function

    Friend Shared Function FindShortcutMenu(ByVal Strip As ToolStrip, ByVal Shortcut As Keys) As Boolean
        ' Skips Keys.None, which would otherwise match every menu item that has no shortcut.
        If Shortcut > 0 Then
            For Each i As ToolStripDropDownButton In Strip.Items.OfType(Of ToolStripDropDownButton)
                For Each j As ToolStripMenuItem In i.DropDownItems.OfType(Of ToolStripMenuItem)
                    If ClickShortcut(j, Shortcut) Then
                        Return True
                    End If
                Next
            Next
        End If
    End Function

    Private Sub TabForm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        For Each i As ToolStripMenuItem In ShortcutItems()
            ' MergeIndex holds the shortcut stored at load. Putting it back lets this tab's menus,
            ' and FindShortcutMenu, respond again.
            i.ShortcutKeys = i.MergeIndex
        Next
    End Sub

    Private Sub TabForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        For Each i As ToolStripMenuItem In ShortcutItems()
            i.ShortcutKeys = Keys.None
        Next
    End Sub

    Private Sub TabForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.DesignMode = False Then
            If TypeOf Me Is ScriptFrm = False Then
                ' Any tab other than ScriptFrm must have a top-level control named tStrip, or
                ' First throws. For ScriptFrm, Strip stays Nothing and ShortcutItems returns
                ' nothing.
                Strip = CType(Me.Controls.Find("tStrip", False).First, ToolStrip)
                For Each i As ToolStripDropDownButton In Strip.Items.OfType(Of ToolStripDropDownButton)
                    For Each j As ToolStripMenuItem In i.DropDownItems.OfType(Of ToolStripMenuItem)
                        ' Shortcuts are stored for every drop-down, including Tools. Since
                        ' ShortcutItems skips Tools, its keys are never cleared on leave.
                        j.MergeIndex = j.ShortcutKeys
                    Next
                Next
            End If
            Me.Hide()
        End If
    End Sub

    Private Iterator Function ShortcutItems() As IEnumerable(Of ToolStripMenuItem)
        If Strip IsNot Nothing Then
            For Each i As ToolStripDropDownButton In Strip.Items.OfType(Of ToolStripDropDownButton)
                If i.Name <> "btTools" Then 'don't redirect Tools menu or keys
                    For Each j As ToolStripMenuItem In i.DropDownItems.OfType(Of ToolStripMenuItem)
                        ' A MergeIndex of 0 means the item had no shortcut, so there is nothing to
                        ' restore or clear.
                        If j.MergeIndex > 0 Then
                            Yield j
                        End If
                    Next
                End If
            Next
        End If
    End Function
End Class
