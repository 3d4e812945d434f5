' A context menu that cuts, copies, pastes, selects all or clears in whichever TextBox has
' keyboard focus, looked up from the native focused window each time the menu opens or an item is
' clicked. Opening is cancelled when no TextBox has focus, and each item is enabled only when its
' action applies.
Imports System.ComponentModel

Class TextContextMenu
    Inherits ContextMenuStrip

    Friend WithEvents CMCut As ToolStripMenuItem
    Friend WithEvents CMCopy As ToolStripMenuItem
    Friend WithEvents CMPaste As ToolStripMenuItem
    Friend WithEvents CMSep As ToolStripSeparator
    Friend WithEvents CMSelAll As ToolStripMenuItem
    Friend WithEvents CMClear As ToolStripMenuItem

    Private Sub TextMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
    Handles MyClass.ItemClicked

        ' Items are matched by Name, so the names set in InitializeComponent must stay in step
        ' with these cases.
        Select Case e.ClickedItem.Name
            Case "CMCopy"
                'Copy to Windows Clipboard
                Me.Textbox.Copy()
            Case "CMCut"
                'Cut to Windows Clipboard
                Me.Textbox.Cut()
            Case "CMPaste"
                'Paste from Windows Clipboard
                Me.Textbox.Paste()
            Case "CMSelAll"
                'Select all text
                Me.Textbox.SelectAll()
            Case "CMClear"
                'Clear all text
                Me.Textbox.Clear()
            Case Else
                Exit Sub
        End Select

    End Sub

    Private Sub TextMenu_Opening(sender As Object, e As CancelEventArgs) _
    Handles Me.Opening

        Dim TB As TextBox = Me.Textbox
        If TB Is Nothing Then
            e.Cancel = True
        Else
            Me.CMCut.Enabled = (TB.SelectionLength <> 0)
            Me.CMCopy.Enabled = (TB.SelectionLength <> 0)
            Me.CMPaste.Enabled = Clipboard.ContainsText
            Me.CMSelAll.Enabled = TB.Text <> ""
            Me.CMClear.Enabled = Me.CMSelAll.Enabled
        End If

    End Sub

    Private ReadOnly Property Textbox As TextBox
        Get
            Try
                ' A handle that belongs to no control gives Nothing, and a focused control that is
                ' not a TextBox fails the conversion, which the Catch also turns into Nothing.
                Return FromHandle(Interop.GetFocus)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Private Sub InitializeComponent()
        Me.CMCut = New ToolStripMenuItem
        Me.CMCopy = New ToolStripMenuItem
        Me.CMPaste = New ToolStripMenuItem
        Me.CMSep = New ToolStripSeparator
        Me.CMClear = New ToolStripMenuItem
        Me.CMSelAll = New ToolStripMenuItem
        Me.SuspendLayout()
        '
        'CMCut
        '
        Me.CMCut.Image = My.Resources.Resources.cut
        Me.CMCut.ImageScaling = ToolStripItemImageScaling.None
        Me.CMCut.Name = "CMCut"
        Me.CMCut.ShortcutKeys = CType((Keys.Control Or Keys.X), Keys)
        Me.CMCut.Size = New Size(167, 26)
        Me.CMCut.Text = "Cut"
        '
        'CMCopy
        '
        Me.CMCopy.Image = My.Resources.Resources.copy
        Me.CMCopy.ImageScaling = ToolStripItemImageScaling.None
        Me.CMCopy.Name = "CMCopy"
        Me.CMCopy.ShortcutKeys = CType((Keys.Control Or Keys.C), Keys)
        Me.CMCopy.Size = New Size(167, 26)
        Me.CMCopy.Text = "Copy"
        '
        'CMPaste
        '
        Me.CMPaste.Image = My.Resources.Resources.paste
        Me.CMPaste.ImageScaling = ToolStripItemImageScaling.None
        Me.CMPaste.Name = "CMPaste"
        Me.CMPaste.ShortcutKeys = CType((Keys.Control Or Keys.V), Keys)
        Me.CMPaste.Size = New Size(167, 26)
        Me.CMPaste.Text = "Paste"
        '
        'CMSep
        '
        Me.CMSep.Name = "CMSep"
        Me.CMSep.Size = New Size(164, 6)
        '
        'CMClear
        '
        Me.CMClear.Image = My.Resources.Resources.clear
        Me.CMClear.ImageScaling = ToolStripItemImageScaling.None
        Me.CMClear.Name = "CMClear"
        Me.CMClear.ShortcutKeys = CType(Keys.Delete, Keys)
        Me.CMClear.Size = New Size(167, 26)
        Me.CMClear.Text = "Clear"
        '
        'CMSelAll
        '
        Me.CMSelAll.Image = My.Resources.Resources.all
        Me.CMSelAll.Name = "CMSelAll"
        Me.CMSelAll.ShortcutKeys = CType((Keys.Control Or Keys.A), Keys)
        Me.CMSelAll.Size = New Size(167, 26)
        Me.CMSelAll.Text = "Select All"
        '
        'TextMenu
        '
        Me.Items.AddRange(New ToolStripItem() {Me.CMCut, Me.CMCopy, _
            Me.CMPaste, Me.CMSep, Me.CMSelAll, Me.CMClear})
        Me.Size = New Size(168, 140)
        Me.ResumeLayout(False)
    End Sub

    Sub New()
        MyBase.New()
        Me.InitializeComponent()

        Me.Renderer = CommonMod.Render
    End Sub

End Class
