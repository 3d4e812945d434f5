<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditSenderDlg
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditSenderDlg))
        Me.CtlPanel1 = New GarteFen.Extensions.PanelEx()
        Me.TxtTitle = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtPhone = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtCountry = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtPostcode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtSignee = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtEORI = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TxtVAT = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TxtSender = New System.Windows.Forms.TextBox()
        Me.btClear = New System.Windows.Forms.Button()
        Me.btBrowse = New System.Windows.Forms.Button()
        Me.pnImage = New System.Windows.Forms.Panel()
        Me.cmImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CtlPanel1.SuspendLayout()
        Me.cmImage.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtlPanel1
        '
        Me.CtlPanel1.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.CtlPanel1.Caption = ""
        Me.CtlPanel1.CaptionLeft = False
        Me.CtlPanel1.CausesValidation = False
        Me.CtlPanel1.Controls.Add(Me.TxtTitle)
        Me.CtlPanel1.Controls.Add(Me.Label6)
        Me.CtlPanel1.Controls.Add(Me.TxtPhone)
        Me.CtlPanel1.Controls.Add(Me.Label5)
        Me.CtlPanel1.Controls.Add(Me.TxtCountry)
        Me.CtlPanel1.Controls.Add(Me.Label3)
        Me.CtlPanel1.Controls.Add(Me.TxtPostcode)
        Me.CtlPanel1.Controls.Add(Me.Label2)
        Me.CtlPanel1.Controls.Add(Me.TxtSignee)
        Me.CtlPanel1.Controls.Add(Me.Label1)
        Me.CtlPanel1.Controls.Add(Me.TxtEORI)
        Me.CtlPanel1.Controls.Add(Me.Label51)
        Me.CtlPanel1.Controls.Add(Me.TxtVAT)
        Me.CtlPanel1.Controls.Add(Me.Label50)
        Me.CtlPanel1.Controls.Add(Me.Label49)
        Me.CtlPanel1.Controls.Add(Me.TxtSender)
        Me.CtlPanel1.Controls.Add(Me.pnImage)
        Me.CtlPanel1.Controls.Add(Me.Label4)
        Me.CtlPanel1.Divider = False
        Me.CtlPanel1.Divider3D = False
        Me.CtlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlPanel1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CtlPanel1.HelpText = "Help"
        Me.CtlPanel1.Image = Nothing
        Me.CtlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CtlPanel1.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.CtlPanel1.Name = "CtlPanel1"
        Me.CtlPanel1.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.CtlPanel1.ShowHelp = False
        Me.CtlPanel1.Size = New System.Drawing.Size(484, 265)
        Me.CtlPanel1.TabIndex = 67
        '
        'TxtTitle
        '
        Me.TxtTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtTitle.Location = New System.Drawing.Point(316, 123)
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(153, 15)
        Me.TxtTitle.TabIndex = 104
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(240, 123)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 15)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "Signee Title"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtPhone
        '
        Me.TxtPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtPhone.Location = New System.Drawing.Point(71, 183)
        Me.TxtPhone.Name = "TxtPhone"
        Me.TxtPhone.Size = New System.Drawing.Size(155, 15)
        Me.TxtPhone.TabIndex = 102
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(9, 183)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 15)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "Telephone"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtCountry
        '
        Me.TxtCountry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtCountry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtCountry.Location = New System.Drawing.Point(71, 153)
        Me.TxtCountry.Name = "TxtCountry"
        Me.TxtCountry.Size = New System.Drawing.Size(155, 15)
        Me.TxtCountry.TabIndex = 100
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(9, 153)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 15)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "Country"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtPostcode
        '
        Me.TxtPostcode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPostcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtPostcode.Location = New System.Drawing.Point(71, 123)
        Me.TxtPostcode.Name = "TxtPostcode"
        Me.TxtPostcode.Size = New System.Drawing.Size(155, 15)
        Me.TxtPostcode.TabIndex = 98
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(9, 123)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 15)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "Postcode"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSignee
        '
        Me.TxtSignee.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSignee.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtSignee.Location = New System.Drawing.Point(316, 93)
        Me.TxtSignee.Name = "TxtSignee"
        Me.TxtSignee.Size = New System.Drawing.Size(153, 15)
        Me.TxtSignee.TabIndex = 96
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(240, 93)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 15)
        Me.Label1.TabIndex = 97
        Me.Label1.Text = "Signee Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtEORI
        '
        Me.TxtEORI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtEORI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtEORI.Location = New System.Drawing.Point(316, 183)
        Me.TxtEORI.Name = "TxtEORI"
        Me.TxtEORI.Size = New System.Drawing.Size(153, 15)
        Me.TxtEORI.TabIndex = 92
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(240, 183)
        Me.Label51.Margin = New System.Windows.Forms.Padding(0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(73, 15)
        Me.Label51.TabIndex = 93
        Me.Label51.Text = "EORI Number"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtVAT
        '
        Me.TxtVAT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtVAT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtVAT.Location = New System.Drawing.Point(316, 153)
        Me.TxtVAT.Name = "TxtVAT"
        Me.TxtVAT.Size = New System.Drawing.Size(153, 15)
        Me.TxtVAT.TabIndex = 90
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(240, 153)
        Me.Label50.Margin = New System.Windows.Forms.Padding(0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(67, 15)
        Me.Label50.TabIndex = 91
        Me.Label50.Text = "VAT Number"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label49.Location = New System.Drawing.Point(12, 9)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(90, 15)
        Me.Label49.TabIndex = 95
        Me.Label49.Text = "Name & Address"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label49.UseMnemonic = False
        '
        'TxtSender
        '
        Me.TxtSender.AcceptsReturn = True
        Me.TxtSender.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtSender.Location = New System.Drawing.Point(14, 27)
        Me.TxtSender.Multiline = True
        Me.TxtSender.Name = "TxtSender"
        Me.TxtSender.Size = New System.Drawing.Size(212, 77)
        Me.TxtSender.TabIndex = 94
        '
        'btClear
        '
        Me.btClear.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClear.Location = New System.Drawing.Point(402, 57)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(70, 24)
        Me.btClear.TabIndex = 80
        Me.btClear.Text = "Clear"
        '
        'btBrowse
        '
        Me.btBrowse.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBrowse.Location = New System.Drawing.Point(402, 27)
        Me.btBrowse.Name = "btBrowse"
        Me.btBrowse.Size = New System.Drawing.Size(70, 24)
        Me.btBrowse.TabIndex = 79
        Me.btBrowse.Text = "Browse"
        '
        'pnImage
        '
        Me.pnImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pnImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnImage.ContextMenuStrip = Me.cmImage
        Me.pnImage.Location = New System.Drawing.Point(243, 27)
        Me.pnImage.Name = "pnImage"
        Me.pnImage.Size = New System.Drawing.Size(153, 54)
        Me.pnImage.TabIndex = 82
        '
        'cmImage
        '
        Me.cmImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCopy, Me.cmSave})
        Me.cmImage.Name = "cmImage"
        Me.cmImage.Size = New System.Drawing.Size(139, 48)
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(138, 22)
        Me.cmCopy.Text = "Copy Image"
        '
        'cmSave
        '
        Me.cmSave.Image = CType(resources.GetObject("cmSave.Image"), System.Drawing.Image)
        Me.cmSave.Name = "cmSave"
        Me.cmSave.Size = New System.Drawing.Size(138, 22)
        Me.cmSave.Text = "Save Image"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 15)
        Me.Label4.TabIndex = 83
        Me.Label4.Text = "Signature Image"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(320, 223)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 30)
        Me.TableLayoutPanel1.TabIndex = 89
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(70, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(79, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'EditSenderDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(484, 265)
        Me.Controls.Add(Me.btClear)
        Me.Controls.Add(Me.btBrowse)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.CtlPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpPath = ""
        Me.HelpTopic = "Guides/customs-invoices.html"
        Me.Name = "EditSenderDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sender Customs Details"
        Me.CtlPanel1.ResumeLayout(False)
        Me.CtlPanel1.PerformLayout()
        Me.cmImage.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CtlPanel1 As GarteFen.Extensions.PanelEx
    Friend WithEvents btClear As System.Windows.Forms.Button
    Friend WithEvents btBrowse As System.Windows.Forms.Button
    Friend WithEvents pnImage As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TxtEORI As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TxtVAT As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TxtSender As System.Windows.Forms.TextBox
    Friend WithEvents cmImage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtSignee As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtPostcode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
