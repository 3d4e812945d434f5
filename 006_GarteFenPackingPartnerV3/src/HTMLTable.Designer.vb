<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HTMLTable
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HTMLTable))
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.View = New System.Windows.Forms.WebBrowser()
        Me.VScroll = New System.Windows.Forms.VScrollBar()
        Me.cMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(105, 70)
        '
        'cmCut
        '
        Me.cmCut.Image = CType(resources.GetObject("cmCut.Image"), System.Drawing.Image)
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(104, 22)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(104, 22)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), System.Drawing.Image)
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(104, 22)
        Me.cmPaste.Text = "Paste"
        '
        'View
        '
        Me.View.AllowNavigation = False
        Me.View.AllowWebBrowserDrop = False
        Me.View.ContextMenuStrip = Me.cMenu
        Me.View.Dock = System.Windows.Forms.DockStyle.Fill
        Me.View.IsWebBrowserContextMenuEnabled = False
        Me.View.Location = New System.Drawing.Point(0, 0)
        Me.View.Margin = New System.Windows.Forms.Padding(0)
        Me.View.MinimumSize = New System.Drawing.Size(20, 20)
        Me.View.Name = "View"
        Me.View.ScriptErrorsSuppressed = True
        Me.View.Size = New System.Drawing.Size(667, 374)
        Me.View.TabIndex = 24
        Me.View.TabStop = False
        '
        'VScroll
        '
        Me.VScroll.Dock = System.Windows.Forms.DockStyle.Right
        Me.VScroll.LargeChange = 1
        Me.VScroll.Location = New System.Drawing.Point(667, 0)
        Me.VScroll.Maximum = 0
        Me.VScroll.Name = "VScroll"
        Me.VScroll.Size = New System.Drawing.Size(12, 374)
        Me.VScroll.TabIndex = 25
        '
        'HTMLTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.View)
        Me.Controls.Add(Me.VScroll)
        Me.Name = "HTMLTable"
        Me.Size = New System.Drawing.Size(679, 374)
        Me.cMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View As System.Windows.Forms.WebBrowser
    Friend WithEvents VScroll As System.Windows.Forms.VScrollBar
End Class
