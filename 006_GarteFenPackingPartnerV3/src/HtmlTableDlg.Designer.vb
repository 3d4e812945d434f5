<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HtmlTableDlg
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HtmlTableDlg))
        Me.nuBorder = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nuPadding = New System.Windows.Forms.NumericUpDown()
        Me.nuSpacing = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txWidth = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nuRows = New System.Windows.Forms.NumericUpDown()
        Me.nuCols = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TableEx1 = New GarteFen.Extensions.TableEx()
        CType(Me.nuBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuPadding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuCols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sStrip.SuspendLayout()
        Me.TableEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'nuBorder
        '
        Me.nuBorder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nuBorder.Dock = System.Windows.Forms.DockStyle.Left
        Me.nuBorder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.nuBorder.Location = New System.Drawing.Point(345, 51)
        Me.nuBorder.Margin = New System.Windows.Forms.Padding(5)
        Me.nuBorder.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nuBorder.Name = "nuBorder"
        Me.nuBorder.Size = New System.Drawing.Size(44, 20)
        Me.nuBorder.TabIndex = 59
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(270, 51)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 16)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Border"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nuPadding
        '
        Me.nuPadding.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nuPadding.Dock = System.Windows.Forms.DockStyle.Left
        Me.nuPadding.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.nuPadding.Location = New System.Drawing.Point(215, 51)
        Me.nuPadding.Margin = New System.Windows.Forms.Padding(5)
        Me.nuPadding.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nuPadding.Name = "nuPadding"
        Me.nuPadding.Size = New System.Drawing.Size(50, 20)
        Me.nuPadding.TabIndex = 57
        '
        'nuSpacing
        '
        Me.nuSpacing.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nuSpacing.Dock = System.Windows.Forms.DockStyle.Left
        Me.nuSpacing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.nuSpacing.Location = New System.Drawing.Point(85, 51)
        Me.nuSpacing.Margin = New System.Windows.Forms.Padding(5)
        Me.nuSpacing.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nuSpacing.Name = "nuSpacing"
        Me.nuSpacing.Size = New System.Drawing.Size(50, 20)
        Me.nuSpacing.TabIndex = 56
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(275, 15)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 26)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Width"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txWidth
        '
        Me.txWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txWidth.Dock = System.Windows.Forms.DockStyle.Left
        Me.txWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txWidth.Location = New System.Drawing.Point(345, 15)
        Me.txWidth.Margin = New System.Windows.Forms.Padding(5)
        Me.txWidth.Name = "txWidth"
        Me.txWidth.Size = New System.Drawing.Size(44, 17)
        Me.txWidth.TabIndex = 54
        Me.txWidth.Text = "100%"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(140, 51)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "Padding"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nuRows
        '
        Me.nuRows.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nuRows.Dock = System.Windows.Forms.DockStyle.Left
        Me.nuRows.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.nuRows.Location = New System.Drawing.Point(215, 15)
        Me.nuRows.Margin = New System.Windows.Forms.Padding(5)
        Me.nuRows.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuRows.Name = "nuRows"
        Me.nuRows.Size = New System.Drawing.Size(50, 20)
        Me.nuRows.TabIndex = 52
        Me.nuRows.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nuCols
        '
        Me.nuCols.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nuCols.Dock = System.Windows.Forms.DockStyle.Left
        Me.nuCols.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.nuCols.Location = New System.Drawing.Point(85, 15)
        Me.nuCols.Margin = New System.Windows.Forms.Padding(5)
        Me.nuCols.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nuCols.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuCols.Name = "nuCols"
        Me.nuCols.Size = New System.Drawing.Size(50, 20)
        Me.nuCols.TabIndex = 51
        Me.nuCols.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(10, 51)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Spacing"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(145, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 26)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Rows"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Location = New System.Drawing.Point(15, 15)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 26)
        Me.Label15.TabIndex = 46
        Me.Label15.Text = "Columns"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 86)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(404, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.Stretch = False
        Me.sStrip.TabIndex = 77
        '
        'lbCaption
        '
        Me.lbCaption.Margin = New System.Windows.Forms.Padding(10, 3, 0, 2)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(231, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.AutoSize = False
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(70, 28)
        Me.BtnSave.Text = "OK"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.AutoSize = False
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(70, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'TableEx1
        '
        Me.TableEx1.AutoSize = True
        Me.TableEx1.ColumnCount = 6
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx1.Controls.Add(Me.Label15, 0, 0)
        Me.TableEx1.Controls.Add(Me.nuCols, 1, 0)
        Me.TableEx1.Controls.Add(Me.nuBorder, 5, 1)
        Me.TableEx1.Controls.Add(Me.Label1, 2, 0)
        Me.TableEx1.Controls.Add(Me.Label5, 4, 1)
        Me.TableEx1.Controls.Add(Me.nuRows, 3, 0)
        Me.TableEx1.Controls.Add(Me.nuPadding, 3, 1)
        Me.TableEx1.Controls.Add(Me.Label4, 4, 0)
        Me.TableEx1.Controls.Add(Me.Label3, 2, 1)
        Me.TableEx1.Controls.Add(Me.nuSpacing, 1, 1)
        Me.TableEx1.Controls.Add(Me.txWidth, 5, 0)
        Me.TableEx1.Controls.Add(Me.Label2, 0, 1)
        Me.TableEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableEx1.Location = New System.Drawing.Point(0, 0)
        Me.TableEx1.Name = "TableEx1"
        Me.TableEx1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableEx1.RowCount = 2
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.Size = New System.Drawing.Size(404, 86)
        Me.TableEx1.TabIndex = 78
        '
        'HtmlTableDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(404, 141)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TableEx1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HtmlTableDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Table Properties"
        CType(Me.nuBorder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuPadding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuCols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.TableEx1.ResumeLayout(False)
        Me.TableEx1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents nuRows As NumericUpDown
    Friend WithEvents nuCols As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents txWidth As TextBox
    Friend WithEvents nuPadding As NumericUpDown
    Friend WithEvents nuSpacing As NumericUpDown
    Friend WithEvents nuBorder As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents lbCaption As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents TableEx1 As GarteFen.Extensions.TableEx
    Friend WithEvents sStrip As StatusStripEx
End Class
