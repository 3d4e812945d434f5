<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintPreviewDlg
    Inherits HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintPreviewDlg))
        Me.tStrip = New ToolStripEx()
        Me.lbLeft = New System.Windows.Forms.ToolStripLabel()
        Me.btFit = New System.Windows.Forms.ToolStripButton()
        Me.bt1Page = New System.Windows.Forms.ToolStripButton()
        Me.bt2Page = New System.Windows.Forms.ToolStripButton()
        Me.bt4Page = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrgPages = New GarteFen.Extensions.TSProgress()
        Me.lbPage = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPrev = New System.Windows.Forms.ToolStripButton()
        Me.btNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPrint = New System.Windows.Forms.ToolStripButton()
        Me.btClose = New System.Windows.Forms.ToolStripButton()
        Me.wbPrint = New System.Windows.Forms.WebBrowser()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.CanOverflow = False
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbLeft, Me.btFit, Me.bt1Page, Me.bt2Page, Me.bt4Page, Me.ToolStripSeparator1, Me.PrgPages, Me.lbPage, Me.ToolStripSeparator2, Me.btPrev, Me.btNext, Me.ToolStripSeparator3, Me.btPrint, Me.btClose})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.tStrip.Size = New System.Drawing.Size(681, 39)
        Me.tStrip.Stretch = True
        Me.tStrip.TabIndex = 1
        Me.tStrip.Text = "Main"
        '
        'lbLeft
        '
        Me.lbLeft.AutoSize = False
        Me.lbLeft.Name = "lbLeft"
        Me.lbLeft.Size = New System.Drawing.Size(0, 20)
        '
        'btFit
        '
        Me.btFit.CheckOnClick = True
        Me.btFit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btFit.Image = CType(resources.GetObject("btFit.Image"), System.Drawing.Image)
        Me.btFit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFit.Name = "btFit"
        Me.btFit.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.btFit.Size = New System.Drawing.Size(32, 34)
        Me.btFit.Text = "Fit across"
        '
        'bt1Page
        '
        Me.bt1Page.Checked = True
        Me.bt1Page.CheckOnClick = True
        Me.bt1Page.CheckState = System.Windows.Forms.CheckState.Checked
        Me.bt1Page.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bt1Page.Image = CType(resources.GetObject("bt1Page.Image"), System.Drawing.Image)
        Me.bt1Page.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bt1Page.Name = "bt1Page"
        Me.bt1Page.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.bt1Page.Size = New System.Drawing.Size(32, 34)
        Me.bt1Page.Text = "One down"
        '
        'bt2Page
        '
        Me.bt2Page.CheckOnClick = True
        Me.bt2Page.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bt2Page.Image = CType(resources.GetObject("bt2Page.Image"), System.Drawing.Image)
        Me.bt2Page.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bt2Page.Name = "bt2Page"
        Me.bt2Page.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.bt2Page.Size = New System.Drawing.Size(32, 34)
        Me.bt2Page.Text = "Two across"
        '
        'bt4Page
        '
        Me.bt4Page.CheckOnClick = True
        Me.bt4Page.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bt4Page.Image = CType(resources.GetObject("bt4Page.Image"), System.Drawing.Image)
        Me.bt4Page.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bt4Page.Name = "bt4Page"
        Me.bt4Page.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.bt4Page.Size = New System.Drawing.Size(32, 34)
        Me.bt4Page.Text = "Two down"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 37)
        '
        'PrgPages
        '
        Me.PrgPages.AutoSize = False
        Me.PrgPages.Margin = New System.Windows.Forms.Padding(4)
        Me.PrgPages.Maximum = 100
        Me.PrgPages.Name = "PrgPages"
        Me.PrgPages.Size = New System.Drawing.Size(117, 26)
        Me.PrgPages.Value = 0
        '
        'lbPage
        '
        Me.lbPage.AutoSize = False
        Me.lbPage.Name = "lbPage"
        Me.lbPage.Size = New System.Drawing.Size(100, 20)
        Me.lbPage.Text = "Page 1 of 1"
        Me.lbPage.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 37)
        '
        'btPrev
        '
        Me.btPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrev.Image = CType(resources.GetObject("btPrev.Image"), System.Drawing.Image)
        Me.btPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrev.Name = "btPrev"
        Me.btPrev.Size = New System.Drawing.Size(28, 34)
        Me.btPrev.Text = "Previous"
        '
        'btNext
        '
        Me.btNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btNext.Image = CType(resources.GetObject("btNext.Image"), System.Drawing.Image)
        Me.btNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(28, 34)
        Me.btNext.Text = "Next"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 37)
        '
        'btPrint
        '
        Me.btPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrint.Image = CType(resources.GetObject("btPrint.Image"), System.Drawing.Image)
        Me.btPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.btPrint.Size = New System.Drawing.Size(32, 34)
        Me.btPrint.Text = "Print"
        '
        'btClose
        '
        Me.btClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btClose.Image = CType(resources.GetObject("btClose.Image"), System.Drawing.Image)
        Me.btClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClose.Name = "btClose"
        Me.btClose.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.btClose.Size = New System.Drawing.Size(32, 34)
        Me.btClose.Text = "Close"
        '
        'wbPrint
        '
        Me.wbPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbPrint.IsWebBrowserContextMenuEnabled = False
        Me.wbPrint.Location = New System.Drawing.Point(0, 39)
        Me.wbPrint.MinimumSize = New System.Drawing.Size(23, 21)
        Me.wbPrint.Name = "wbPrint"
        Me.wbPrint.ScriptErrorsSuppressed = True
        Me.wbPrint.Size = New System.Drawing.Size(681, 351)
        Me.wbPrint.TabIndex = 0
        Me.wbPrint.WebBrowserShortcutsEnabled = False
        '
        'PrintPreviewDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(681, 390)
        Me.Controls.Add(Me.wbPrint)
        Me.Controls.Add(Me.tStrip)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintPreviewDlg"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Packing Partner Print Preview"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wbPrint As System.Windows.Forms.WebBrowser
    Friend WithEvents tStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents bt1Page As System.Windows.Forms.ToolStripButton
    Friend WithEvents bt2Page As System.Windows.Forms.ToolStripButton
    Friend WithEvents bt4Page As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFit As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbPage As ToolStripLabel
    Friend WithEvents btPrev As ToolStripButton
    Friend WithEvents btNext As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents lbLeft As ToolStripLabel
    Friend WithEvents PrgPages As GarteFen.Extensions.TSProgress
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
End Class
