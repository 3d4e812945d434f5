<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailViewerDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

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

    'NOTE : la procédure suivante est requise par le Concepteur Windows Forms
    'Elle peut être modifiée à l'aide du Concepteur Windows Forms.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents lbSubject As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbTo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbFrom As System.Windows.Forms.ToolStripLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailViewerDlg))
        Me.tsSubject = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.lbSubject = New System.Windows.Forms.ToolStripLabel()
        Me.tsAddress = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.lbTo = New System.Windows.Forms.ToolStripLabel()
        Me.lbFrom = New System.Windows.Forms.ToolStripLabel()
        Me.wbView = New GarteFen.PackingPartnerV3.MSBrowser()
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsSubject.SuspendLayout()
        Me.tsAddress.SuspendLayout()
        Me.cMenu.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsSubject
        '
        Me.tsSubject.BackColor = System.Drawing.Color.GhostWhite
        Me.tsSubject.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSubject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbSubject})
        Me.tsSubject.Location = New System.Drawing.Point(0, 25)
        Me.tsSubject.Name = "tsSubject"
        Me.tsSubject.Padding = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.tsSubject.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsSubject.Size = New System.Drawing.Size(884, 27)
        Me.tsSubject.TabIndex = 6
        Me.tsSubject.Text = "ToolStrip1"
        '
        'lbSubject
        '
        Me.lbSubject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbSubject.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lbSubject.Image = CType(resources.GetObject("lbSubject.Image"), System.Drawing.Image)
        Me.lbSubject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbSubject.Name = "lbSubject"
        Me.lbSubject.Size = New System.Drawing.Size(47, 16)
        Me.lbSubject.Text = "Subject"
        '
        'tsAddress
        '
        Me.tsAddress.BackColor = System.Drawing.Color.GhostWhite
        Me.tsAddress.CanOverflow = False
        Me.tsAddress.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsAddress.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbTo, Me.lbFrom})
        Me.tsAddress.Location = New System.Drawing.Point(0, 0)
        Me.tsAddress.Name = "tsAddress"
        Me.tsAddress.Padding = New System.Windows.Forms.Padding(2)
        Me.tsAddress.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsAddress.Size = New System.Drawing.Size(884, 25)
        Me.tsAddress.TabIndex = 7
        Me.tsAddress.Text = "ToolStrip2"
        '
        'lbTo
        '
        Me.lbTo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lbTo.Image = CType(resources.GetObject("lbTo.Image"), System.Drawing.Image)
        Me.lbTo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbTo.Name = "lbTo"
        Me.lbTo.Size = New System.Drawing.Size(47, 18)
        Me.lbTo.Text = "Subject"
        '
        'lbFrom
        '
        Me.lbFrom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lbFrom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.lbFrom.Image = CType(resources.GetObject("lbFrom.Image"), System.Drawing.Image)
        Me.lbFrom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.lbFrom.Name = "lbFrom"
        Me.lbFrom.Size = New System.Drawing.Size(47, 18)
        Me.lbFrom.Text = "Subject"
        '
        'wbView
        '
        Me.wbView.ContextMenuStrip = Me.cMenu
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 52)
        Me.wbView.MinimumSize = New System.Drawing.Size(23, 21)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.Size = New System.Drawing.Size(884, 465)
        Me.wbView.TabIndex = 8
        Me.wbView.WebBrowserShortcutsEnabled = False
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmSelect, Me.ToolStripSeparator1, Me.cmCopy})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(129, 62)
        '
        'cmSelect
        '
        Me.cmSelect.Image = CType(resources.GetObject("cmSelect.Image"), System.Drawing.Image)
        Me.cmSelect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmSelect.Name = "cmSelect"
        Me.cmSelect.Size = New System.Drawing.Size(128, 26)
        Me.cmSelect.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(125, 6)
        '
        'cmCopy
        '
        Me.cmCopy.Image = My.Resources.Resources.copy
        Me.cmCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(128, 26)
        Me.cmCopy.Text = "Copy"
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnSave})
        Me.sStrip.Location = New System.Drawing.Point(0, 517)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 44)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 77
        '
        'lbCaption
        '
        Me.lbCaption.Margin = New System.Windows.Forms.Padding(10, 3, 0, 2)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(809, 39)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(44, 24)
        Me.BtnSave.Text = "Close"
        '
        'EmailViewerDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tsSubject)
        Me.Controls.Add(Me.tsAddress)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EmailViewerDlg"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Viewer"
        Me.tsSubject.ResumeLayout(False)
        Me.tsSubject.PerformLayout()
        Me.tsAddress.ResumeLayout(False)
        Me.tsAddress.PerformLayout()
        Me.cMenu.ResumeLayout(False)
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents wbView As GarteFen.PackingPartnerV3.MSBrowser
    Public WithEvents cMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents cmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsSubject As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents tsAddress As GarteFen.PackingPartnerV3.ToolStripEx
    Friend WithEvents sStrip As GarteFen.PackingPartnerV3.StatusStripEx
End Class
