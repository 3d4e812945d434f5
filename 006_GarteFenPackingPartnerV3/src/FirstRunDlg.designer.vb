<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FirstRunDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FirstRunDlg))
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.lbLabel2 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txSerial = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblCopyright = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnClose = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.txId = New System.Windows.Forms.ComboBox()
        Me.sStrip.SuspendLayout()
        Me.OptionLayout1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelVersion
        '
        Me.LabelVersion.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelVersion.Location = New System.Drawing.Point(318, 9)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelVersion.MaximumSize = New System.Drawing.Size(0, 17)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(0, 13)
        Me.LabelVersion.TabIndex = 5
        Me.LabelVersion.Text = "Version"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbLabel2
        '
        Me.lbLabel2.AutoSize = True
        Me.lbLabel2.BackColor = System.Drawing.Color.Transparent
        Me.lbLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbLabel2.Location = New System.Drawing.Point(3, 3)
        Me.lbLabel2.Margin = New System.Windows.Forms.Padding(3)
        Me.lbLabel2.MaximumSize = New System.Drawing.Size(0, 17)
        Me.lbLabel2.Name = "lbLabel2"
        Me.lbLabel2.Size = New System.Drawing.Size(72, 17)
        Me.lbLabel2.TabIndex = 8
        Me.lbLabel2.Text = "PC Identifier"
        Me.lbLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(188, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 34)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "This letter must be unique on each PC that has Packing Partner installed."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txSerial
        '
        Me.txSerial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txSerial.Dock = System.Windows.Forms.DockStyle.Top
        Me.txSerial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txSerial.Location = New System.Drawing.Point(83, 48)
        Me.txSerial.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.txSerial.Name = "txSerial"
        Me.txSerial.Size = New System.Drawing.Size(98, 16)
        Me.txSerial.TabIndex = 1
        Me.txSerial.Text = "1"
        Me.txSerial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 43)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.MaximumSize = New System.Drawing.Size(0, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 17)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Invoice No."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(188, 43)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(376, 43)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "If you use your own invoice numbers, enter the next serial number. Serial numbers" &
    " will be prefixed with the identifer."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblCopyright, Me.BtnClose})
        Me.sStrip.Location = New System.Drawing.Point(0, 172)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(567, 38)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 32
        '
        'LblCopyright
        '
        Me.LblCopyright.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblCopyright.Margin = New System.Windows.Forms.Padding(10, 3, 0, 2)
        Me.LblCopyright.Name = "LblCopyright"
        Me.LblCopyright.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.LblCopyright.Size = New System.Drawing.Size(477, 33)
        Me.LblCopyright.Spring = True
        Me.LblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnClose
        '
        Me.BtnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnClose.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnClose.Margin = New System.Windows.Forms.Padding(2, 5, 0, 5)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnClose.ShowDropDownArrow = False
        Me.BtnClose.Size = New System.Drawing.Size(63, 28)
        Me.BtnClose.Text = "Finish"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(567, 40)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Please enter details required to run Packing Partner for the first time"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OptionLayout1
        '
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.ColumnCount = 3
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.Controls.Add(Me.txId, 1, 0)
        Me.OptionLayout1.Controls.Add(Me.txSerial, 1, 1)
        Me.OptionLayout1.Controls.Add(Me.Label2, 2, 0)
        Me.OptionLayout1.Controls.Add(Me.lbLabel2, 0, 0)
        Me.OptionLayout1.Controls.Add(Me.Label3, 0, 1)
        Me.OptionLayout1.Controls.Add(Me.Label4, 2, 1)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout1.Location = New System.Drawing.Point(0, 40)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.RowCount = 2
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout1.Size = New System.Drawing.Size(567, 89)
        Me.OptionLayout1.TabIndex = 34
        '
        'txId
        '
        Me.txId.BackColor = System.Drawing.Color.White
        Me.txId.Dock = System.Windows.Forms.DockStyle.Top
        Me.txId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txId.FormattingEnabled = True
        Me.txId.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.txId.Location = New System.Drawing.Point(82, 4)
        Me.txId.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.txId.Name = "txId"
        Me.txId.Size = New System.Drawing.Size(100, 24)
        Me.txId.TabIndex = 138
        Me.txId.Tag = ""
        '
        'FirstRunDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(567, 210)
        Me.Controls.Add(Me.OptionLayout1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.LabelVersion)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FirstRunDlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packing Partner - First Run"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.OptionLayout1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelVersion As Windows.Forms.Label
    Friend WithEvents lbLabel2 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents txSerial As Windows.Forms.TextBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents sStrip As Windows.Forms.StatusStrip
    Friend WithEvents LblCopyright As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnClose As Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents OptionLayout1 As OptionLayout
    Friend WithEvents txId As Windows.Forms.ComboBox
End Class
