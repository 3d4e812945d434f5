<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IconTextBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IconTextBox))
        Me.bt1 = New System.Windows.Forms.Button()
        Me.bt2 = New System.Windows.Forms.Button()
        Me.bt3 = New System.Windows.Forms.Button()
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSep = New System.Windows.Forms.ToolStripSeparator()
        Me.cmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Icon = New System.Windows.Forms.Label()
        Me.DockPnl = New System.Windows.Forms.Panel()
        Me.txText = New GarteFen.Extensions.InputBox(Me.components)
        Me.cMenu.SuspendLayout()
        Me.DockPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'bt1
        '
        Me.bt1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.bt1.Dock = System.Windows.Forms.DockStyle.Right
        Me.bt1.FlatAppearance.BorderSize = 0
        Me.bt1.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.bt1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt1.Image = CType(resources.GetObject("bt1.Image"), System.Drawing.Image)
        Me.bt1.Location = New System.Drawing.Point(389, 1)
        Me.bt1.Margin = New System.Windows.Forms.Padding(0)
        Me.bt1.Name = "bt1"
        Me.bt1.Size = New System.Drawing.Size(24, 20)
        Me.bt1.TabIndex = 3
        Me.bt1.TabStop = False
        Me.bt1.UseVisualStyleBackColor = True
        '
        'bt2
        '
        Me.bt2.Dock = System.Windows.Forms.DockStyle.Right
        Me.bt2.FlatAppearance.BorderSize = 0
        Me.bt2.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.bt2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt2.Image = CType(resources.GetObject("bt2.Image"), System.Drawing.Image)
        Me.bt2.Location = New System.Drawing.Point(365, 1)
        Me.bt2.Margin = New System.Windows.Forms.Padding(0)
        Me.bt2.Name = "bt2"
        Me.bt2.Size = New System.Drawing.Size(24, 20)
        Me.bt2.TabIndex = 4
        Me.bt2.TabStop = False
        Me.bt2.UseVisualStyleBackColor = True
        Me.bt2.Visible = False
        '
        'bt3
        '
        Me.bt3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.bt3.Dock = System.Windows.Forms.DockStyle.Right
        Me.bt3.FlatAppearance.BorderSize = 0
        Me.bt3.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.bt3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt3.Image = CType(resources.GetObject("bt3.Image"), System.Drawing.Image)
        Me.bt3.Location = New System.Drawing.Point(341, 1)
        Me.bt3.Margin = New System.Windows.Forms.Padding(0)
        Me.bt3.Name = "bt3"
        Me.bt3.Size = New System.Drawing.Size(24, 20)
        Me.bt3.TabIndex = 5
        Me.bt3.TabStop = False
        Me.bt3.UseVisualStyleBackColor = True
        Me.bt3.Visible = False
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste, Me.cmSep, Me.cmClear})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(130, 98)
        '
        'cmCut
        '
        Me.cmCut.Image = CType(resources.GetObject("cmCut.Image"), System.Drawing.Image)
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(129, 22)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(129, 22)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), System.Drawing.Image)
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(129, 22)
        Me.cmPaste.Text = "Paste"
        '
        'cmSep
        '
        Me.cmSep.Name = "cmSep"
        Me.cmSep.Size = New System.Drawing.Size(126, 6)
        '
        'cmClear
        '
        Me.cmClear.Image = CType(resources.GetObject("cmClear.Image"), System.Drawing.Image)
        Me.cmClear.Name = "cmClear"
        Me.cmClear.Size = New System.Drawing.Size(129, 22)
        Me.cmClear.Text = "Clear auto"
        '
        'Icon
        '
        Me.Icon.BackColor = System.Drawing.Color.Transparent
        Me.Icon.Dock = System.Windows.Forms.DockStyle.Left
        Me.Icon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Icon.Image = CType(resources.GetObject("Icon.Image"), System.Drawing.Image)
        Me.Icon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Icon.Location = New System.Drawing.Point(1, 1)
        Me.Icon.Name = "Icon"
        Me.Icon.Size = New System.Drawing.Size(24, 20)
        Me.Icon.TabIndex = 7
        Me.Icon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DockPnl
        '
        Me.DockPnl.Controls.Add(Me.txText)
        Me.DockPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPnl.Location = New System.Drawing.Point(25, 1)
        Me.DockPnl.Name = "DockPnl"
        Me.DockPnl.Size = New System.Drawing.Size(316, 20)
        Me.DockPnl.TabIndex = 8
        '
        'txText
        '
        Me.txText.AcceptsReturn = True
        Me.txText.AcceptsTab = True
        Me.txText.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txText.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txText.ContextMenuStrip = Me.cMenu
        Me.txText.Delay = 700
        Me.txText.ForeColor = System.Drawing.Color.Gray
        Me.txText.Location = New System.Drawing.Point(3, 3)
        Me.txText.Name = "txText"
        Me.txText.Prompt = Nothing
        Me.txText.Size = New System.Drawing.Size(310, 13)
        Me.txText.TabIndex = 6
        Me.txText.LblClear.Visible = False
        '
        'IconTextBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.DockPnl)
        Me.Controls.Add(Me.bt3)
        Me.Controls.Add(Me.bt2)
        Me.Controls.Add(Me.bt1)
        Me.Controls.Add(Me.Icon)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "IconTextBox"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(414, 22)
        Me.cMenu.ResumeLayout(False)
        Me.DockPnl.ResumeLayout(False)
        Me.DockPnl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents bt1 As Button
    Public WithEvents bt2 As Button
    Public WithEvents bt3 As Button
    Public WithEvents tTip As ToolTip
    Friend WithEvents cMenu As ContextMenuStrip
    Friend WithEvents cmCut As ToolStripMenuItem
    Friend WithEvents cmCopy As ToolStripMenuItem
    Friend WithEvents cmPaste As ToolStripMenuItem
    Friend WithEvents cmSep As ToolStripSeparator
    Friend WithEvents cmClear As ToolStripMenuItem
    Public WithEvents Icon As Label
    Friend WithEvents DockPnl As Panel
    Friend WithEvents txText As InputBox
End Class
