<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SyntaxEditDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SyntaxEditDlg))
        Me.tStrip = New System.Windows.Forms.ToolStrip()
        Me.btCut = New System.Windows.Forms.ToolStripButton()
        Me.btCopy = New System.Windows.Forms.ToolStripButton()
        Me.btPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbFind = New System.Windows.Forms.ToolStripLabel()
        Me.txFind = New System.Windows.Forms.ToolStripTextBox()
        Me.btHelp = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btWrap = New System.Windows.Forms.ToolStripButton()
        Me.btFormat = New System.Windows.Forms.ToolStripButton()
        Me.sStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnApply = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SHEdit = New GarteFen.Extensions.SHEditor()
        Me.tStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.Transparent
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btCut, Me.btCopy, Me.btPaste, Me.ToolStripSeparator2, Me.lbFind, Me.txFind, Me.btHelp, Me.ToolStripSeparator3, Me.btWrap, Me.btFormat})
        Me.tStrip.Location = New System.Drawing.Point(2, 2)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(1, 2, 1, 4)
        Me.tStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tStrip.Size = New System.Drawing.Size(780, 33)
        Me.tStrip.TabIndex = 1
        Me.tStrip.Text = "ToolStrip1"
        '
        'btCut
        '
        Me.btCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btCut.Enabled = False
        Me.btCut.Image = CType(resources.GetObject("btCut.Image"), System.Drawing.Image)
        Me.btCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCut.Name = "btCut"
        Me.btCut.Size = New System.Drawing.Size(24, 24)
        Me.btCut.Text = "Cut"
        '
        'btCopy
        '
        Me.btCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btCopy.Enabled = False
        Me.btCopy.Image = CType(resources.GetObject("btCopy.Image"), System.Drawing.Image)
        Me.btCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCopy.Name = "btCopy"
        Me.btCopy.Size = New System.Drawing.Size(24, 24)
        Me.btCopy.Text = "Copy"
        '
        'btPaste
        '
        Me.btPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPaste.Enabled = False
        Me.btPaste.Image = CType(resources.GetObject("btPaste.Image"), System.Drawing.Image)
        Me.btPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPaste.Name = "btPaste"
        Me.btPaste.Size = New System.Drawing.Size(24, 24)
        Me.btPaste.Text = "Paste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'lbFind
        '
        Me.lbFind.Name = "lbFind"
        Me.lbFind.Size = New System.Drawing.Size(31, 24)
        Me.lbFind.Text = "Find"
        '
        'txFind
        '
        Me.txFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFind.Name = "txFind"
        Me.txFind.Size = New System.Drawing.Size(100, 27)
        '
        'btHelp
        '
        Me.btHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btHelp.IsLink = True
        Me.btHelp.Name = "btHelp"
        Me.btHelp.Size = New System.Drawing.Size(33, 24)
        Me.btHelp.Text = "Help"
        Me.btHelp.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btWrap
        '
        Me.btWrap.CheckOnClick = True
        Me.btWrap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btWrap.Image = CType(resources.GetObject("btWrap.Image"), System.Drawing.Image)
        Me.btWrap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btWrap.Name = "btWrap"
        Me.btWrap.Size = New System.Drawing.Size(24, 24)
        Me.btWrap.Text = "Word Wrap"
        '
        'btFormat
        '
        Me.btFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btFormat.Image = CType(resources.GetObject("btFormat.Image"), System.Drawing.Image)
        Me.btFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFormat.Name = "btFormat"
        Me.btFormat.Size = New System.Drawing.Size(24, 24)
        Me.btFormat.Text = "Format HTML"
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.Transparent
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.BtnApply, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(2, 455)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(780, 28)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 2
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(596, 23)
        Me.ToolStripStatusLabel1.Spring = True
        '
        'BtnApply
        '
        Me.BtnApply.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnApply.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnApply.Image = CType(resources.GetObject("BtnApply.Image"), System.Drawing.Image)
        Me.BtnApply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnApply.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.ShowDropDownArrow = False
        Me.BtnApply.Size = New System.Drawing.Size(43, 20)
        Me.BtnApply.Text = "Apply"
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(36, 20)
        Me.BtnSave.Text = "Save"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 4, 2, 4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(47, 20)
        Me.BtnCancel.Text = "Cancel"
        '
        'SHEdit
        '
        Me.SHEdit.BackColor = System.Drawing.SystemColors.Window
        Me.SHEdit.Breaks = New Integer(-1) {}
        Me.SHEdit.CanBreak = True
        Me.SHEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SHEdit.FindTextbox = Nothing
        Me.SHEdit.FormatText = True
        Me.SHEdit.Html = vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf & vbLf
        Me.SHEdit.Keywords1 = ""
        Me.SHEdit.Language = GarteFen.Extensions.SHEditor.shLanguage.SQL
        Me.SHEdit.LineNumbers = True
        Me.SHEdit.Location = New System.Drawing.Point(2, 35)
        Me.SHEdit.Name = "SHEdit"
        Me.SHEdit.RTFText = resources.GetString("SHEdit.RTFText")
        Me.SHEdit.Size = New System.Drawing.Size(780, 420)
        Me.SHEdit.TabIndex = 0
        Me.SHEdit.VBBasic = False
        Me.SHEdit.ViewOnly = False
        Me.SHEdit.WordWrap = False
        '
        'SyntaxEditDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(784, 485)
        Me.Controls.Add(Me.SHEdit)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.tStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "SyntaxEditDlg"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit HTML"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents SHEdit As GarteFen.Extensions.SHEditor
    Friend WithEvents tStrip As ToolStrip
    Friend WithEvents txFind As ToolStripTextBox
    Friend WithEvents btCut As ToolStripButton
    Friend WithEvents btCopy As ToolStripButton
    Friend WithEvents btPaste As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents lbFind As ToolStripLabel
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents btHelp As ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btWrap As ToolStripButton
    Friend WithEvents btFormat As ToolStripButton
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents BtnApply As ToolStripDropDownButton
End Class
