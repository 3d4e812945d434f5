<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ItemEntryDlg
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemEntryDlg))
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btExVAT = New System.Windows.Forms.Button()
        Me.cbLocation = New System.Windows.Forms.ComboBox()
        Me.cbSKU = New System.Windows.Forms.ComboBox()
        Me.txCost = New System.Windows.Forms.TextBox()
        Me.cbTaxRate = New System.Windows.Forms.ComboBox()
        Me.txQty = New System.Windows.Forms.TextBox()
        Me.txTotal = New System.Windows.Forms.TextBox()
        Me.cbTitle = New System.Windows.Forms.ComboBox()
        Me.cbCode = New System.Windows.Forms.ComboBox()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.wbImage = New System.Windows.Forms.WebBrowser()
        Me.sStrip.SuspendLayout()
        Me.OptionLayout1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btExVAT
        '
        Me.btExVAT.Dock = System.Windows.Forms.DockStyle.Top
        Me.btExVAT.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btExVAT.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExVAT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.btExVAT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btExVAT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExVAT.Location = New System.Drawing.Point(823, 26)
        Me.btExVAT.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.btExVAT.Name = "btExVAT"
        Me.btExVAT.Size = New System.Drawing.Size(54, 24)
        Me.btExVAT.TabIndex = 49
        Me.btExVAT.Text = "&VAT"
        Me.tTip.SetToolTip(Me.btExVAT, "Add VAT to cost")
        Me.btExVAT.UseVisualStyleBackColor = True
        '
        'cbLocation
        '
        Me.cbLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbLocation.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbLocation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbLocation.FormattingEnabled = True
        Me.cbLocation.Location = New System.Drawing.Point(160, 27)
        Me.cbLocation.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbLocation.Name = "cbLocation"
        Me.cbLocation.Size = New System.Drawing.Size(100, 25)
        Me.cbLocation.Sorted = True
        Me.cbLocation.TabIndex = 35
        Me.tTip.SetToolTip(Me.cbLocation, "Product Location")
        '
        'cbSKU
        '
        Me.cbSKU.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbSKU.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbSKU.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbSKU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSKU.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbSKU.FormattingEnabled = True
        Me.cbSKU.Location = New System.Drawing.Point(53, 27)
        Me.cbSKU.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbSKU.Name = "cbSKU"
        Me.cbSKU.Size = New System.Drawing.Size(100, 25)
        Me.cbSKU.Sorted = True
        Me.cbSKU.TabIndex = 34
        Me.tTip.SetToolTip(Me.cbSKU, "Product SKU")
        '
        'txCost
        '
        Me.txCost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txCost.Dock = System.Windows.Forms.DockStyle.Top
        Me.txCost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCost.Location = New System.Drawing.Point(680, 31)
        Me.txCost.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txCost.Name = "txCost"
        Me.txCost.Size = New System.Drawing.Size(40, 18)
        Me.txCost.TabIndex = 39
        Me.tTip.SetToolTip(Me.txCost, "Product Cost")
        '
        'cbTaxRate
        '
        Me.cbTaxRate.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTaxRate.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbTaxRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTaxRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbTaxRate.FormattingEnabled = True
        Me.cbTaxRate.Location = New System.Drawing.Point(728, 27)
        Me.cbTaxRate.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbTaxRate.Name = "cbTaxRate"
        Me.cbTaxRate.Size = New System.Drawing.Size(40, 25)
        Me.cbTaxRate.Sorted = True
        Me.cbTaxRate.TabIndex = 40
        Me.tTip.SetToolTip(Me.cbTaxRate, "Tax Rate")
        '
        'txQty
        '
        Me.txQty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.txQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txQty.Location = New System.Drawing.Point(5, 31)
        Me.txQty.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txQty.Name = "txQty"
        Me.txQty.Size = New System.Drawing.Size(40, 18)
        Me.txQty.TabIndex = 33
        Me.tTip.SetToolTip(Me.txQty, "Product quantity")
        '
        'txTotal
        '
        Me.txTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txTotal.Dock = System.Windows.Forms.DockStyle.Top
        Me.txTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txTotal.Location = New System.Drawing.Point(776, 31)
        Me.txTotal.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txTotal.Name = "txTotal"
        Me.txTotal.Size = New System.Drawing.Size(40, 18)
        Me.txTotal.TabIndex = 47
        Me.txTotal.TabStop = False
        Me.tTip.SetToolTip(Me.txTotal, "Item Total")
        '
        'cbTitle
        '
        Me.cbTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbTitle.FormattingEnabled = True
        Me.cbTitle.Location = New System.Drawing.Point(374, 27)
        Me.cbTitle.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbTitle.Name = "cbTitle"
        Me.cbTitle.Size = New System.Drawing.Size(298, 25)
        Me.cbTitle.Sorted = True
        Me.cbTitle.TabIndex = 38
        Me.tTip.SetToolTip(Me.cbTitle, "Product Description")
        '
        'cbCode
        '
        Me.cbCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCode.FormattingEnabled = True
        Me.cbCode.Location = New System.Drawing.Point(267, 27)
        Me.cbCode.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbCode.Name = "cbCode"
        Me.cbCode.Size = New System.Drawing.Size(100, 25)
        Me.cbCode.Sorted = True
        Me.cbCode.TabIndex = 36
        Me.tTip.SetToolTip(Me.cbCode, "Product Code")
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnCancel, Me.BtnSave})
        Me.sStrip.Location = New System.Drawing.Point(95, 60)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.sStrip.Size = New System.Drawing.Size(880, 32)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 21
        '
        'BtnCancel
        '
        Me.BtnCancel.AutoSize = False
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(5)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(70, 22)
        Me.BtnCancel.Text = "Cancel"
        '
        'BtnSave
        '
        Me.BtnSave.AutoSize = False
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(5)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(70, 22)
        Me.BtnSave.Text = "Save"
        '
        'OptionLayout1
        '
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptionLayout1.ColumnCount = 9
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.Controls.Add(Me.btExVAT, 8, 1)
        Me.OptionLayout1.Controls.Add(Me.cbLocation, 2, 1)
        Me.OptionLayout1.Controls.Add(Me.cbSKU, 1, 1)
        Me.OptionLayout1.Controls.Add(Me.Label2, 0, 0)
        Me.OptionLayout1.Controls.Add(Me.txCost, 5, 1)
        Me.OptionLayout1.Controls.Add(Me.Label7, 6, 0)
        Me.OptionLayout1.Controls.Add(Me.Label1, 1, 0)
        Me.OptionLayout1.Controls.Add(Me.Label8, 7, 0)
        Me.OptionLayout1.Controls.Add(Me.cbTaxRate, 6, 1)
        Me.OptionLayout1.Controls.Add(Me.Label6, 5, 0)
        Me.OptionLayout1.Controls.Add(Me.txQty, 0, 1)
        Me.OptionLayout1.Controls.Add(Me.txTotal, 7, 1)
        Me.OptionLayout1.Controls.Add(Me.cbTitle, 4, 1)
        Me.OptionLayout1.Controls.Add(Me.cbCode, 3, 1)
        Me.OptionLayout1.Controls.Add(Me.Label5, 4, 0)
        Me.OptionLayout1.Controls.Add(Me.Label3, 2, 0)
        Me.OptionLayout1.Controls.Add(Me.Label4, 3, 0)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.OptionLayout1.Location = New System.Drawing.Point(95, 5)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.RowCount = 2
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.Size = New System.Drawing.Size(880, 55)
        Me.OptionLayout1.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 17)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Qty"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Location = New System.Drawing.Point(727, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 17)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Tax"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(52, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 17)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "SKU"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Location = New System.Drawing.Point(774, 3)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 17)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "Total"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Location = New System.Drawing.Point(678, 3)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 17)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "Cost"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Location = New System.Drawing.Point(373, 3)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(299, 17)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Description"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(159, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 17)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Location"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(266, 3)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 17)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Code"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.wbImage)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.MinimumSize = New System.Drawing.Size(90, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(90, 107)
        Me.Panel1.TabIndex = 33
        '
        'wbImage
        '
        Me.wbImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbImage.IsWebBrowserContextMenuEnabled = False
        Me.wbImage.Location = New System.Drawing.Point(5, 5)
        Me.wbImage.Name = "wbImage"
        Me.wbImage.ScriptErrorsSuppressed = True
        Me.wbImage.ScrollBarsEnabled = False
        Me.wbImage.Size = New System.Drawing.Size(80, 97)
        Me.wbImage.TabIndex = 32
        Me.wbImage.TabStop = False
        Me.wbImage.WebBrowserShortcutsEnabled = False
        '
        'ItemEntryDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(980, 117)
        Me.ControlBox = False
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.OptionLayout1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(960, 0)
        Me.Name = "ItemEntryDlg"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item details"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.OptionLayout1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tTip As System.Windows.Forms.ToolTip
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents sStrip As GarteFen.PackingPartnerV3.StatusStripEx
    Friend WithEvents OptionLayout1 As GarteFen.PackingPartnerV3.OptionLayout
    Friend WithEvents btExVAT As System.Windows.Forms.Button
    Friend WithEvents cbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cbSKU As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txCost As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbTaxRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txQty As System.Windows.Forms.TextBox
    Friend WithEvents txTotal As System.Windows.Forms.TextBox
    Friend WithEvents cbTitle As System.Windows.Forms.ComboBox
    Friend WithEvents cbCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents wbImage As System.Windows.Forms.WebBrowser
End Class
