<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ItemImportDlg
    Inherits HForm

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
        Me.tStart = New System.Windows.Forms.Timer(Me.components)
        Me.opRecords = New GarteFen.Extensions.PanelEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CbFields = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txFind = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbMatch = New System.Windows.Forms.ComboBox()
        Me.cbFrom = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChMetrics = New System.Windows.Forms.CheckBox()
        Me.lbImport = New System.Windows.Forms.Label()
        Me.pbProgress = New GarteFen.Extensions.SHProgress()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btSearch = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chImages = New System.Windows.Forms.CheckBox()
        Me.opRecords.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStart
        '
        '
        'opRecords
        '
        Me.opRecords.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opRecords.Caption = ""
        Me.opRecords.CaptionLeft = False
        Me.opRecords.CausesValidation = False
        Me.opRecords.Controls.Add(Me.Label5)
        Me.opRecords.Controls.Add(Me.CbFields)
        Me.opRecords.Controls.Add(Me.Label2)
        Me.opRecords.Controls.Add(Me.txFind)
        Me.opRecords.Controls.Add(Me.Label4)
        Me.opRecords.Controls.Add(Me.cbMatch)
        Me.opRecords.Controls.Add(Me.cbFrom)
        Me.opRecords.Controls.Add(Me.Label1)
        Me.opRecords.Controls.Add(Me.Label3)
        Me.opRecords.Divider = False
        Me.opRecords.Divider3D = False
        Me.opRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.opRecords.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opRecords.HelpText = "Help"
        Me.opRecords.Image = Nothing
        Me.opRecords.Location = New System.Drawing.Point(0, 0)
        Me.opRecords.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opRecords.Name = "opRecords"
        Me.opRecords.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.opRecords.ShowHelp = False
        Me.opRecords.Size = New System.Drawing.Size(448, 165)
        Me.opRecords.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(333, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 15)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "Identifier fields"
        '
        'CbFields
        '
        Me.CbFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbFields.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CbFields.FormattingEnabled = True
        Me.CbFields.Location = New System.Drawing.Point(336, 29)
        Me.CbFields.Name = "CbFields"
        Me.CbFields.Size = New System.Drawing.Size(100, 23)
        Me.CbFields.TabIndex = 81
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 15)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Find"
        '
        'txFind
        '
        Me.txFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txFind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFind.Location = New System.Drawing.Point(12, 33)
        Me.txFind.Name = "txFind"
        Me.txFind.Size = New System.Drawing.Size(100, 15)
        Me.txFind.TabIndex = 78
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(225, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 15)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "Match item by"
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
        Me.cbMatch.Size = New System.Drawing.Size(100, 23)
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
        Me.cbFrom.Size = New System.Drawing.Size(100, 23)
        Me.cbFrom.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(137, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 15)
        Me.Label1.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Search"
        '
        'ChMetrics
        '
        Me.ChMetrics.AutoSize = True
        Me.ChMetrics.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChMetrics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChMetrics.Location = New System.Drawing.Point(340, 58)
        Me.ChMetrics.Name = "ChMetrics"
        Me.ChMetrics.Size = New System.Drawing.Size(96, 19)
        Me.ChMetrics.TabIndex = 82
        Me.ChMetrics.Text = "Extract metrics"
        Me.ChMetrics.UseVisualStyleBackColor = True
        '
        'lbImport
        '
        Me.lbImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbImport.AutoSize = True
        Me.lbImport.Location = New System.Drawing.Point(12, 123)
        Me.lbImport.Name = "lbImport"
        Me.lbImport.Size = New System.Drawing.Size(110, 15)
        Me.lbImport.TabIndex = 75
        Me.lbImport.Text = "Click search to start..."
        '
        'pbProgress
        '
        Me.pbProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbProgress.BackColor = System.Drawing.Color.Maroon
        Me.pbProgress.Location = New System.Drawing.Point(12, 141)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(272, 8)
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbProgress.TabIndex = 74
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btSearch, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(284, 123)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 30)
        Me.TableLayoutPanel1.TabIndex = 27
        '
        'btSearch
        '
        Me.btSearch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btSearch.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSearch.Location = New System.Drawing.Point(3, 3)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(70, 24)
        Me.btSearch.TabIndex = 0
        Me.btSearch.Text = "Search"
        Me.btSearch.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(79, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'chImages
        '
        Me.chImages.AutoSize = True
        Me.chImages.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chImages.Checked = True
        Me.chImages.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chImages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chImages.Location = New System.Drawing.Point(340, 83)
        Me.chImages.Name = "chImages"
        Me.chImages.Size = New System.Drawing.Size(95, 19)
        Me.chImages.TabIndex = 83
        Me.chImages.Text = "Extract images"
        Me.chImages.UseVisualStyleBackColor = True
        '
        'ItemImportDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 165)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chImages)
        Me.Controls.Add(Me.ChMetrics)
        Me.Controls.Add(Me.lbImport)
        Me.Controls.Add(Me.opRecords)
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
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btSearch As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents opRecords As Extensions.PanelEx
    Friend WithEvents Label1 As Label
    Friend WithEvents lbImport As Label
    Friend WithEvents cbFrom As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tStart As Timer
    Friend WithEvents Label2 As Label
    Friend WithEvents txFind As TextBox
    Friend WithEvents pbProgress As Extensions.SHProgress
    Friend WithEvents Label4 As Label
    Friend WithEvents cbMatch As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CbFields As ComboBox
    Friend WithEvents ChMetrics As CheckBox
    Friend WithEvents chImages As CheckBox
End Class
