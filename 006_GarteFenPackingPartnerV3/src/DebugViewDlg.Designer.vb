<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DebugViewDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DebugViewDlg))
        Me.tBar = New System.Windows.Forms.ToolStrip()
        Me.FindBox = New GarteFen.Extensions.TSTextBox(Me.components)
        Me.ViewBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NextBtn = New System.Windows.Forms.ToolStripButton()
        Me.RunBtn = New System.Windows.Forms.ToolStripButton()
        Me.MsgLbl = New System.Windows.Forms.ToolStripLabel()
        Me.SplitPnl = New System.Windows.Forms.SplitContainer()
        Me.ReqView = New System.Windows.Forms.RichTextBox()
        Me.ResView = New ScintillaEdit()
        Me.tBar.SuspendLayout()
        CType(Me.SplitPnl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPnl.Panel1.SuspendLayout()
        Me.SplitPnl.Panel2.SuspendLayout()
        Me.SplitPnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tBar
        '
        Me.tBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindBox, Me.ViewBtn, Me.ToolStripSeparator1, Me.NextBtn, Me.RunBtn, Me.MsgLbl})
        Me.tBar.Location = New System.Drawing.Point(0, 0)
        Me.tBar.Name = "tBar"
        Me.tBar.Size = New System.Drawing.Size(844, 27)
        Me.tBar.TabIndex = 1
        Me.tBar.Text = "Step"
        '
        'FindBox
        '
        Me.FindBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FindBox.Delay = 700
        Me.FindBox.ForeColor = System.Drawing.Color.Gray
        Me.FindBox.Name = "FindBox"
        Me.FindBox.Prompt = Nothing
        Me.FindBox.Size = New System.Drawing.Size(150, 27)
        '
        'ViewBtn
        '
        Me.ViewBtn.CheckOnClick = True
        Me.ViewBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ViewBtn.Enabled = False
        Me.ViewBtn.Image = CType(resources.GetObject("ViewBtn.Image"), System.Drawing.Image)
        Me.ViewBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewBtn.Name = "ViewBtn"
        Me.ViewBtn.Size = New System.Drawing.Size(23, 24)
        Me.ViewBtn.Text = "View"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'NextBtn
        '
        Me.NextBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NextBtn.Image = CType(resources.GetObject("NextBtn.Image"), System.Drawing.Image)
        Me.NextBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NextBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NextBtn.Name = "NextBtn"
        Me.NextBtn.Size = New System.Drawing.Size(24, 24)
        Me.NextBtn.Text = "Step"
        '
        'RunBtn
        '
        Me.RunBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RunBtn.Image = CType(resources.GetObject("RunBtn.Image"), System.Drawing.Image)
        Me.RunBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RunBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RunBtn.Name = "RunBtn"
        Me.RunBtn.Size = New System.Drawing.Size(24, 24)
        Me.RunBtn.Text = "Run"
        '
        'MsgLbl
        '
        Me.MsgLbl.Name = "MsgLbl"
        Me.MsgLbl.Size = New System.Drawing.Size(46, 24)
        Me.MsgLbl.Text = "Paused"
        '
        'SplitPnl
        '
        Me.SplitPnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitPnl.Location = New System.Drawing.Point(0, 0)
        Me.SplitPnl.Name = "SplitPnl"
        Me.SplitPnl.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitPnl.Panel1
        '
        Me.SplitPnl.Panel1.Controls.Add(Me.ReqView)
        '
        'SplitPnl.Panel2
        '
        Me.SplitPnl.Panel2.Controls.Add(Me.ResView)
        Me.SplitPnl.Panel2.Controls.Add(Me.tBar)
        Me.SplitPnl.Size = New System.Drawing.Size(844, 565)
        Me.SplitPnl.SplitterDistance = 134
        Me.SplitPnl.SplitterWidth = 5
        Me.SplitPnl.TabIndex = 2
        '
        'ReqView
        '
        Me.ReqView.BackColor = System.Drawing.Color.White
        Me.ReqView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ReqView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReqView.Font = New System.Drawing.Font("Source Code Pro", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReqView.Location = New System.Drawing.Point(0, 0)
        Me.ReqView.Name = "ReqView"
        Me.ReqView.ReadOnly = True
        Me.ReqView.Size = New System.Drawing.Size(844, 134)
        Me.ReqView.TabIndex = 0
        Me.ReqView.Text = ""
        '
        'ResView
        '
        Me.ResView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ResView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResView.Lexer = CType(120, ScintillaNET.Lexer)
        Me.ResView.Location = New System.Drawing.Point(0, 27)
        Me.ResView.Margins.Capacity = 0
        Me.ResView.Margins.Left = 0
        Me.ResView.Margins.Right = 0
        Me.ResView.Name = "ResView"
        Me.ResView.ReadOnly = True
        Me.ResView.Size = New System.Drawing.Size(844, 399)
        Me.ResView.TabIndex = 0
        Me.ResView.TabWidth = 2
        '
        'DebugViewDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(844, 565)
        Me.Controls.Add(Me.SplitPnl)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "DebugViewDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Debug View"
        Me.tBar.ResumeLayout(False)
        Me.tBar.PerformLayout()
        Me.SplitPnl.Panel1.ResumeLayout(False)
        Me.SplitPnl.Panel2.ResumeLayout(False)
        Me.SplitPnl.Panel2.PerformLayout()
        CType(Me.SplitPnl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tBar As ToolStrip
    Friend WithEvents RunBtn As ToolStripButton
    Friend WithEvents NextBtn As ToolStripButton
    Friend WithEvents SplitPnl As SplitContainer
    Friend WithEvents ReqView As RichTextBox
    Friend WithEvents ResView As ScintillaEdit
    Friend WithEvents FindBox As GarteFen.Extensions.TSTextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents MsgLbl As ToolStripLabel
    Friend WithEvents ViewBtn As ToolStripButton
End Class
