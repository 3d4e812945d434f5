Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HTMLOptions
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        cmClipboard = New ContextMenuStrip(components)
        cmCut = New ToolStripMenuItem()
        cmCopy = New ToolStripMenuItem()
        cmPaste = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        cmAll = New ToolStripMenuItem()
        cmDelete = New ToolStripMenuItem()
        wbView = New WebBrowser()
        cmClipboard.SuspendLayout()
        SuspendLayout()
        '
        'cmClipboard
        '
        cmClipboard.BackColor = Color.WhiteSmoke
        cmClipboard.Items.AddRange(New ToolStripItem() {cmCut, cmCopy, cmPaste, ToolStripSeparator1, cmAll, cmDelete})
        cmClipboard.Name = "mContext"
        cmClipboard.Size = New Size(171, 140)
        '
        'cmCut
        '
        cmCut.Image = My.Resources.Resources.cut
        cmCut.ImageScaling = ToolStripItemImageScaling.None
        cmCut.Name = "cmCut"
        cmCut.ShortcutKeys = CType((Keys.Control Or Keys.X), Keys)
        cmCut.Size = New Size(170, 26)
        cmCut.Text = "Cut"
        '
        'cmCopy
        '
        cmCopy.Image = My.Resources.Resources.copy
        cmCopy.ImageScaling = ToolStripItemImageScaling.None
        cmCopy.Name = "cmCopy"
        cmCopy.ShortcutKeys = CType((Keys.Control Or Keys.C), Keys)
        cmCopy.Size = New Size(170, 26)
        cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        cmPaste.Image = My.Resources.Resources.paste
        cmPaste.ImageScaling = ToolStripItemImageScaling.None
        cmPaste.Name = "cmPaste"
        cmPaste.ShortcutKeys = CType((Keys.Control Or Keys.V), Keys)
        cmPaste.Size = New Size(170, 26)
        cmPaste.Text = "Paste"
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(167, 6)
        '
        'cmAll
        '
        cmAll.Image = My.Resources.Resources.all
        cmAll.ImageScaling = ToolStripItemImageScaling.None
        cmAll.Name = "cmAll"
        cmAll.ShortcutKeys = CType((Keys.Control Or Keys.A), Keys)
        cmAll.Size = New Size(170, 26)
        cmAll.Text = "Select All"
        '
        'cmDelete
        '
        cmDelete.Image = My.Resources.Resources.clear
        cmDelete.ImageScaling = ToolStripItemImageScaling.None
        cmDelete.Name = "cmDelete"
        cmDelete.ShortcutKeys = Keys.Delete
        cmDelete.Size = New Size(170, 26)
        cmDelete.Text = "Clear"
        '
        'wbView
        '
        wbView.AllowNavigation = False
        wbView.AllowWebBrowserDrop = False
        wbView.ContextMenuStrip = cmClipboard
        wbView.Dock = DockStyle.Fill
        wbView.IsWebBrowserContextMenuEnabled = False
        wbView.Location = New Point(0, 0)
        wbView.Margin = New Padding(0)
        wbView.MinimumSize = New Size(20, 20)
        wbView.Name = "wbView"
        wbView.ScriptErrorsSuppressed = True
        wbView.ScrollBarsEnabled = False
        wbView.Size = New Size(564, 339)
        wbView.TabIndex = 27
        wbView.TabStop = False
        wbView.WebBrowserShortcutsEnabled = False
        '
        'HTMLOptions
        '
        AutoScaleMode = AutoScaleMode.None
        BackColor = Color.WhiteSmoke
        Controls.Add(wbView)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Name = "HTMLOptions"
        Size = New Size(564, 339)
        cmClipboard.ResumeLayout(False)
        ResumeLayout(False)

    End Sub

    Friend WithEvents wbView As WebBrowser
    Friend WithEvents cmClipboard As ContextMenuStrip
    Friend WithEvents cmCut As ToolStripMenuItem
    Friend WithEvents cmCopy As ToolStripMenuItem
    Friend WithEvents cmPaste As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents cmDelete As ToolStripMenuItem
    Friend WithEvents cmAll As ToolStripMenuItem
End Class
