<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProdExtractDlg
    Inherits HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProdExtractDlg))
        Me.tStart = New System.Windows.Forms.Timer(Me.components)
        Me.opRecords = New GarteFen.Extensions.PanelEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblCaption = New System.Windows.Forms.Label()
        Me.CbFields = New System.Windows.Forms.ComboBox()
        Me.txFind = New System.Windows.Forms.TextBox()
        Me.cbMatch = New System.Windows.Forms.ComboBox()
        Me.cbFrom = New System.Windows.Forms.ComboBox()
        Me.ChMetrics = New System.Windows.Forms.CheckBox()
        Me.chImages = New System.Windows.Forms.CheckBox()
        Me.sStrip = New StatusStripEx()
        Me.PrgSearch = New GarteFen.Extensions.TSProgress()
        Me.LblSpring = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSearch = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.opRecords.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'opRecords
        '
        Me.opRecords.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.opRecords.AutoSize = True
        Me.opRecords.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opRecords.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opRecords.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opRecords.Caption = ""
        Me.opRecords.CaptionLeft = False
        Me.opRecords.CausesValidation = False
        Me.opRecords.Controls.Add(Me.Label2)
        Me.opRecords.Controls.Add(Me.Label1)
        Me.opRecords.Controls.Add(Me.Label3)
        Me.opRecords.Controls.Add(Me.Label5)
        Me.opRecords.Controls.Add(Me.Label4)
        Me.opRecords.Controls.Add(Me.LblCaption)
        Me.opRecords.Controls.Add(Me.CbFields)
        Me.opRecords.Controls.Add(Me.txFind)
        Me.opRecords.Controls.Add(Me.cbMatch)
        Me.opRecords.Controls.Add(Me.cbFrom)
        Me.opRecords.Controls.Add(Me.ChMetrics)
        Me.opRecords.Controls.Add(Me.chImages)
        Me.opRecords.Divider = False
        Me.opRecords.Divider3D = False
        Me.opRecords.Dock = System.Windows.Forms.DockStyle.Top
        Me.opRecords.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRecords.HelpText = "Help"
        Me.opRecords.Image = Nothing
        Me.opRecords.Location = New System.Drawing.Point(0, 0)
        Me.opRecords.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opRecords.Name = "opRecords"
        Me.opRecords.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.opRecords.ShowHelp = False
        Me.opRecords.Size = New System.Drawing.Size(448, 113)
        Me.opRecords.TabIndex = 28
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Find"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(137, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 16)
        Me.Label1.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Search"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(333, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 16)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "Identifier fields"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(225, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "Match item by"
        '
        'LblCaption
        '
        Me.LblCaption.AutoSize = True
        Me.LblCaption.Location = New System.Drawing.Point(9, 87)
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Size = New System.Drawing.Size(120, 16)
        Me.LblCaption.TabIndex = 85
        Me.LblCaption.Text = "Click Search to start..."
        '
        'CbFields
        '
        Me.CbFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbFields.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CbFields.FormattingEnabled = True
        Me.CbFields.Location = New System.Drawing.Point(336, 29)
        Me.CbFields.Name = "CbFields"
        Me.CbFields.Size = New System.Drawing.Size(100, 24)
        Me.CbFields.TabIndex = 81
        '
        'txFind
        '
        Me.txFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFind.Location = New System.Drawing.Point(12, 33)
        Me.txFind.Name = "txFind"
        Me.txFind.Size = New System.Drawing.Size(100, 16)
        Me.txFind.TabIndex = 78
        '
        'cbMatch
        '
        Me.cbMatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbMatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbMatch.FormattingEnabled = True
        Me.cbMatch.Items.AddRange(New Object() {"Title", "SKU", "Code"})
        Me.cbMatch.Location = New System.Drawing.Point(228, 29)
        Me.cbMatch.Name = "cbMatch"
        Me.cbMatch.Size = New System.Drawing.Size(100, 24)
        Me.cbMatch.TabIndex = 77
        '
        'cbFrom
        '
        Me.cbFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFrom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbFrom.FormattingEnabled = True
        Me.cbFrom.Items.AddRange(New Object() {"All archive", "Last 1 month", "Last 3 months", "Last 6 months", "Last 1 Year", "Last 2 years", "Last 3 years", "Missing images", "Recent records", "Filtered records", "Selected records"})
        Me.cbFrom.Location = New System.Drawing.Point(120, 29)
        Me.cbFrom.Name = "cbFrom"
        Me.cbFrom.Size = New System.Drawing.Size(100, 24)
        Me.cbFrom.TabIndex = 7
        '
        'ChMetrics
        '
        Me.ChMetrics.AutoSize = True
        Me.ChMetrics.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChMetrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChMetrics.Location = New System.Drawing.Point(335, 59)
        Me.ChMetrics.Name = "ChMetrics"
        Me.ChMetrics.Size = New System.Drawing.Size(101, 20)
        Me.ChMetrics.TabIndex = 82
        Me.ChMetrics.Text = "Extract metrics"
        Me.ChMetrics.UseVisualStyleBackColor = True
        '
        'chImages
        '
        Me.chImages.AutoSize = True
        Me.chImages.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chImages.Checked = True
        Me.chImages.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chImages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chImages.Location = New System.Drawing.Point(336, 85)
        Me.chImages.Name = "chImages"
        Me.chImages.Size = New System.Drawing.Size(100, 20)
        Me.chImages.TabIndex = 83
        Me.chImages.Text = "Extract images"
        Me.chImages.UseVisualStyleBackColor = True
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrgSearch, Me.LblSpring, Me.BtnSearch, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 117)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(448, 40)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 84
        '
        'PrgSearch
        '
        Me.PrgSearch.AutoSize = False
        Me.PrgSearch.Margin = New System.Windows.Forms.Padding(4, 18, 0, 16)
        Me.PrgSearch.Maximum = 100
        Me.PrgSearch.Name = "PrgSearch"
        Me.PrgSearch.Size = New System.Drawing.Size(300, 6)
        Me.PrgSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PrgSearch.Value = 0
        '
        'LblSpring
        '
        Me.LblSpring.Name = "LblSpring"
        Me.LblSpring.Size = New System.Drawing.Size(19, 35)
        Me.LblSpring.Spring = True
        Me.LblSpring.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnSearch
        '
        Me.BtnSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSearch.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSearch.ShowDropDownArrow = False
        Me.BtnSearch.Size = New System.Drawing.Size(51, 24)
        Me.BtnSearch.Text = "Search"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(51, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'ProdExtractDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 157)
        Me.Controls.Add(Me.opRecords)
        Me.Controls.Add(Me.sStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemImportDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Extract Items from Records"
        Me.opRecords.ResumeLayout(False)
        Me.opRecords.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opRecords As GarteFen.Extensions.PanelEx
    Friend WithEvents Label1 As Label
    Friend WithEvents cbFrom As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tStart As Timer
    Friend WithEvents Label2 As Label
    Friend WithEvents txFind As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbMatch As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CbFields As ComboBox
    Friend WithEvents ChMetrics As CheckBox
    Friend WithEvents chImages As CheckBox
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents PrgSearch As GarteFen.Extensions.TSProgress
    Friend WithEvents BtnSearch As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents LblCaption As Label
    Friend WithEvents LblSpring As ToolStripStatusLabel
End Class
