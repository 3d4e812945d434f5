<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PreviewDlg
    Inherits HForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PreviewDlg))
        Me.tBar = New System.Windows.Forms.ToolStrip()
        Me.lbLeft = New System.Windows.Forms.ToolStripLabel()
        Me.bt1Page = New System.Windows.Forms.ToolStripButton()
        Me.bt2Page = New System.Windows.Forms.ToolStripButton()
        Me.bt4Page = New System.Windows.Forms.ToolStripButton()
        Me.btFit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrgPages = New GarteFen.Extensions.TSProgress()
        Me.lbPage = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPrev = New System.Windows.Forms.ToolStripButton()
        Me.btNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPrint = New System.Windows.Forms.ToolStripButton()
        Me.btClose = New System.Windows.Forms.ToolStripButton()
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.tBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'tBar
        '
        Me.tBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tBar.CanOverflow = False
        Me.tBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tBar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbLeft, Me.bt1Page, Me.bt2Page, Me.bt4Page, Me.btFit, Me.ToolStripSeparator1, Me.PrgPages, Me.lbPage, Me.ToolStripSeparator2, Me.btPrev, Me.btNext, Me.ToolStripSeparator3, Me.btPrint, Me.btClose})
        Me.tBar.Location = New System.Drawing.Point(0, 0)
        Me.tBar.Name = "tBar"
        Me.tBar.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.tBar.Size = New System.Drawing.Size(584, 36)
        Me.tBar.TabIndex = 1
        Me.tBar.Text = "ToolStrip1"
        '
        'lbLeft
        '
        Me.lbLeft.AutoSize = False
        Me.lbLeft.Name = "lbLeft"
        Me.lbLeft.Size = New System.Drawing.Size(0, 20)
        '
        'bt1Page
        '
        Me.bt1Page.Checked = True
        Me.bt1Page.CheckOnClick = True
        Me.bt1Page.CheckState = System.Windows.Forms.CheckState.Checked
        Me.bt1Page.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bt1Page.Image = My.Resources.Resources.one_page
        Me.bt1Page.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bt1Page.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bt1Page.Name = "bt1Page"
        Me.bt1Page.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.bt1Page.Size = New System.Drawing.Size(28, 31)
        Me.bt1Page.Text = "One down"
        '
        'bt2Page
        '
        Me.bt2Page.CheckOnClick = True
        Me.bt2Page.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bt2Page.Image = My.Resources.Resources.two_page
        Me.bt2Page.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bt2Page.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bt2Page.Name = "bt2Page"
        Me.bt2Page.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.bt2Page.Size = New System.Drawing.Size(28, 31)
        Me.bt2Page.Text = "Two across"
        '
        'bt4Page
        '
        Me.bt4Page.CheckOnClick = True
        Me.bt4Page.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bt4Page.Image = My.Resources.Resources.four_page
        Me.bt4Page.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bt4Page.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bt4Page.Name = "bt4Page"
        Me.bt4Page.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.bt4Page.Size = New System.Drawing.Size(28, 31)
        Me.bt4Page.Text = "Two down"
        '
        'btFit
        '
        Me.btFit.CheckOnClick = True
        Me.btFit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btFit.Image = My.Resources.Resources.fit_page
        Me.btFit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFit.Name = "btFit"
        Me.btFit.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.btFit.Size = New System.Drawing.Size(28, 31)
        Me.btFit.Text = "Fit across"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 34)
        '
        'PrgPages
        '
        Me.PrgPages.Margin = New System.Windows.Forms.Padding(4)
        Me.PrgPages.Maximum = 100
        Me.PrgPages.Name = "PrgPages"
        Me.PrgPages.Size = New System.Drawing.Size(100, 26)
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
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 34)
        '
        'btPrev
        '
        Me.btPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrev.Image = CType(resources.GetObject("btPrev.Image"), System.Drawing.Image)
        Me.btPrev.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrev.Name = "btPrev"
        Me.btPrev.Size = New System.Drawing.Size(24, 31)
        Me.btPrev.Text = "Previous"
        '
        'btNext
        '
        Me.btNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btNext.Image = CType(resources.GetObject("btNext.Image"), System.Drawing.Image)
        Me.btNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(24, 31)
        Me.btNext.Text = "Next"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 34)
        '
        'btPrint
        '
        Me.btPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrint.Image = CType(resources.GetObject("btPrint.Image"), System.Drawing.Image)
        Me.btPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.btPrint.Size = New System.Drawing.Size(28, 31)
        Me.btPrint.Text = "Print"
        '
        'btClose
        '
        Me.btClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btClose.Image = CType(resources.GetObject("btClose.Image"), System.Drawing.Image)
        Me.btClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClose.Name = "btClose"
        Me.btClose.Padding = New System.Windows.Forms.Padding(2, 4, 2, 2)
        Me.btClose.Size = New System.Drawing.Size(28, 31)
        Me.btClose.Text = "Close"
        '
        'wbView
        '
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 36)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.Size = New System.Drawing.Size(584, 330)
        Me.wbView.TabIndex = 0
        Me.wbView.WebBrowserShortcutsEnabled = False
        '
        'PreviewDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 366)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.tBar)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PreviewDlg"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Packing Partner Print Preview"
        Me.tBar.ResumeLayout(False)
        Me.tBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents wbView As WebBrowser
    Friend WithEvents tBar As ToolStrip
    Friend WithEvents bt1Page As ToolStripButton
    Friend WithEvents bt2Page As ToolStripButton
    Friend WithEvents bt4Page As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btPrint As ToolStripButton
    Friend WithEvents btClose As ToolStripButton
    Friend WithEvents btFit As ToolStripButton
    Friend WithEvents lbPage As ToolStripLabel
    Friend WithEvents btPrev As ToolStripButton
    Friend WithEvents btNext As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents lbLeft As ToolStripLabel
    Friend WithEvents PrgPages As GarteFen.Extensions.TSProgress
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
End Class
