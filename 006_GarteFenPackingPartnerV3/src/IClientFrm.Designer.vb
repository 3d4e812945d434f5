<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IClientFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IClientFrm))
        Me.TmrLogout = New System.Windows.Forms.Timer(Me.components)
        Me.TmrFlash = New System.Windows.Forms.Timer(Me.components)
        Me.MenShortcuts = New System.Windows.Forms.MenuStrip()
        Me.SKNetwork = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainTbl = New GarteFen.Extensions.FlowTable()
        Me.NoteLbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnConfirm = New System.Windows.Forms.Button()
        Me.WebView = New System.Windows.Forms.WebBrowser()
        Me.LblWeight = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblMode = New System.Windows.Forms.Label()
        Me.PostLbl = New System.Windows.Forms.Label()
        Me.ScanTxt = New System.Windows.Forms.TextBox()
        Me.ScanLbl = New System.Windows.Forms.Label()
        Me.SendBox = New GarteFen.Extensions.DropBox()
        Me.TxtWeight = New GarteFen.Extensions.WeightBox()
        Me.RadGetLabel = New System.Windows.Forms.RadioButton()
        Me.RadMarkShipped = New System.Windows.Forms.RadioButton()
        Me.StatusTbl = New GarteFen.Extensions.FlowTable()
        Me.LblUser = New System.Windows.Forms.Label()
        Me.BtnUser = New System.Windows.Forms.Button()
        Me.LblCount = New System.Windows.Forms.Label()
        Me.BtnSetttings = New System.Windows.Forms.Button()
        Me.LblProgress = New System.Windows.Forms.Label()
        Me.tEvents = New System.Windows.Forms.Timer(Me.components)
        Me.MenShortcuts.SuspendLayout()
        Me.MainTbl.SuspendLayout()
        Me.StatusTbl.SuspendLayout()
        Me.SuspendLayout()
        '
        'TmrLogout
        '
        Me.TmrLogout.Interval = 300000
        '
        'TmrFlash
        '
        Me.TmrFlash.Interval = 700
        '
        'MenShortcuts
        '
        Me.MenShortcuts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SKNetwork})
        Me.MenShortcuts.Location = New System.Drawing.Point(5, 5)
        Me.MenShortcuts.Name = "MenShortcuts"
        Me.MenShortcuts.Size = New System.Drawing.Size(934, 24)
        Me.MenShortcuts.TabIndex = 3
        Me.MenShortcuts.Visible = False
        '
        'SKNetwork
        '
        Me.SKNetwork.Name = "SKNetwork"
        Me.SKNetwork.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.SKNetwork.Size = New System.Drawing.Size(99, 20)
        Me.SKNetwork.Text = "Network Traffic"
        '
        'MainTbl
        '
        Me.MainTbl.BorderColor = System.Drawing.Color.Gray
        Me.MainTbl.ButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MainTbl.ButtonForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MainTbl.ColumnCount = 3
        Me.MainTbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.MainTbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.MainTbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.MainTbl.Controls.Add(Me.NoteLbl, 1, 6)
        Me.MainTbl.Controls.Add(Me.Label1, 0, 6)
        Me.MainTbl.Controls.Add(Me.BtnConfirm, 1, 2)
        Me.MainTbl.Controls.Add(Me.WebView, 2, 0)
        Me.MainTbl.Controls.Add(Me.LblWeight, 0, 8)
        Me.MainTbl.Controls.Add(Me.Label2, 0, 5)
        Me.MainTbl.Controls.Add(Me.LblMode, 0, 3)
        Me.MainTbl.Controls.Add(Me.PostLbl, 1, 1)
        Me.MainTbl.Controls.Add(Me.ScanTxt, 1, 0)
        Me.MainTbl.Controls.Add(Me.ScanLbl, 0, 0)
        Me.MainTbl.Controls.Add(Me.SendBox, 1, 5)
        Me.MainTbl.Controls.Add(Me.TxtWeight, 1, 8)
        Me.MainTbl.Controls.Add(Me.RadGetLabel, 1, 3)
        Me.MainTbl.Controls.Add(Me.RadMarkShipped, 1, 4)
        Me.MainTbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTbl.Location = New System.Drawing.Point(5, 5)
        Me.MainTbl.Margin = New System.Windows.Forms.Padding(0)
        Me.MainTbl.Name = "MainTbl"
        Me.MainTbl.RowCount = 9
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainTbl.Size = New System.Drawing.Size(934, 558)
        Me.MainTbl.TabIndex = 1
        Me.MainTbl.Visible = False
        '
        'NoteLbl
        '
        Me.NoteLbl.AutoSize = True
        Me.NoteLbl.BackColor = System.Drawing.Color.Transparent
        Me.NoteLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.NoteLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoteLbl.ForeColor = System.Drawing.Color.White
        Me.NoteLbl.Location = New System.Drawing.Point(150, 252)
        Me.NoteLbl.Margin = New System.Windows.Forms.Padding(10)
        Me.NoteLbl.Name = "NoteLbl"
        Me.NoteLbl.Size = New System.Drawing.Size(353, 13)
        Me.NoteLbl.TabIndex = 36
        Me.NoteLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(93, 252)
        Me.Label1.Margin = New System.Windows.Forms.Padding(10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "NOTE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnConfirm
        '
        Me.BtnConfirm.AutoSize = True
        Me.BtnConfirm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnConfirm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnConfirm.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnConfirm.FlatAppearance.BorderSize = 0
        Me.BtnConfirm.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnConfirm.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnConfirm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnConfirm.Location = New System.Drawing.Point(150, 76)
        Me.BtnConfirm.Margin = New System.Windows.Forms.Padding(10)
        Me.BtnConfirm.Name = "BtnConfirm"
        Me.BtnConfirm.Size = New System.Drawing.Size(353, 23)
        Me.BtnConfirm.TabIndex = 32
        Me.BtnConfirm.TabStop = False
        Me.BtnConfirm.Text = "CONFIRM"
        Me.BtnConfirm.UseVisualStyleBackColor = False
        Me.BtnConfirm.Visible = False
        '
        'WebView
        '
        Me.WebView.AllowNavigation = False
        Me.WebView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView.IsWebBrowserContextMenuEnabled = False
        Me.WebView.Location = New System.Drawing.Point(523, 10)
        Me.WebView.Margin = New System.Windows.Forms.Padding(10)
        Me.WebView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebView.Name = "WebView"
        Me.MainTbl.SetRowSpan(Me.WebView, 9)
        Me.WebView.ScriptErrorsSuppressed = True
        Me.WebView.ScrollBarsEnabled = False
        Me.WebView.Size = New System.Drawing.Size(401, 538)
        Me.WebView.TabIndex = 8
        Me.WebView.WebBrowserShortcutsEnabled = False
        '
        'LblWeight
        '
        Me.LblWeight.AutoSize = True
        Me.LblWeight.BackColor = System.Drawing.Color.Transparent
        Me.LblWeight.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWeight.ForeColor = System.Drawing.Color.White
        Me.LblWeight.Location = New System.Drawing.Point(79, 535)
        Me.LblWeight.Margin = New System.Windows.Forms.Padding(10)
        Me.LblWeight.Name = "LblWeight"
        Me.LblWeight.Size = New System.Drawing.Size(51, 13)
        Me.LblWeight.TabIndex = 30
        Me.LblWeight.Text = "WEIGHT"
        Me.LblWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblWeight.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(93, 219)
        Me.Label2.Margin = New System.Windows.Forms.Padding(10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "SEND"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMode
        '
        Me.LblMode.AutoSize = True
        Me.LblMode.BackColor = System.Drawing.Color.Transparent
        Me.LblMode.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMode.ForeColor = System.Drawing.Color.White
        Me.LblMode.Location = New System.Drawing.Point(91, 119)
        Me.LblMode.Margin = New System.Windows.Forms.Padding(10)
        Me.LblMode.Name = "LblMode"
        Me.LblMode.Size = New System.Drawing.Size(39, 30)
        Me.LblMode.TabIndex = 13
        Me.LblMode.Text = "MODE"
        Me.LblMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMode.Visible = False
        '
        'PostLbl
        '
        Me.PostLbl.AutoSize = True
        Me.PostLbl.BackColor = System.Drawing.Color.Transparent
        Me.PostLbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PostLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PostLbl.ForeColor = System.Drawing.Color.White
        Me.PostLbl.Location = New System.Drawing.Point(150, 43)
        Me.PostLbl.Margin = New System.Windows.Forms.Padding(10)
        Me.PostLbl.Name = "PostLbl"
        Me.PostLbl.Size = New System.Drawing.Size(353, 13)
        Me.PostLbl.TabIndex = 11
        Me.PostLbl.Text = "READY TO SCAN"
        Me.PostLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ScanTxt
        '
        Me.ScanTxt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScanTxt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ScanTxt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ScanTxt.Dock = System.Windows.Forms.DockStyle.Top
        Me.ScanTxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ScanTxt.Location = New System.Drawing.Point(150, 10)
        Me.ScanTxt.Margin = New System.Windows.Forms.Padding(10)
        Me.ScanTxt.Name = "ScanTxt"
        Me.ScanTxt.Size = New System.Drawing.Size(353, 13)
        Me.ScanTxt.TabIndex = 9
        Me.ScanTxt.TabStop = False
        Me.ScanTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ScanLbl
        '
        Me.ScanLbl.AutoSize = True
        Me.ScanLbl.BackColor = System.Drawing.Color.Transparent
        Me.ScanLbl.Dock = System.Windows.Forms.DockStyle.Right
        Me.ScanLbl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ScanLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanLbl.ForeColor = System.Drawing.Color.White
        Me.ScanLbl.Location = New System.Drawing.Point(94, 10)
        Me.ScanLbl.Margin = New System.Windows.Forms.Padding(10)
        Me.ScanLbl.Name = "ScanLbl"
        Me.ScanLbl.Size = New System.Drawing.Size(36, 13)
        Me.ScanLbl.TabIndex = 7
        Me.ScanLbl.Text = "SCAN"
        Me.ScanLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SendBox
        '
        Me.SendBox.AcceptsTab = True
        Me.SendBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SendBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.SendBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.SendBox.DropDownWidth = 242
        Me.SendBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SendBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendBox.Location = New System.Drawing.Point(150, 219)
        Me.SendBox.Margin = New System.Windows.Forms.Padding(10)
        Me.SendBox.MaxDropDownItems = 8
        Me.SendBox.Name = "SendBox"
        Me.SendBox.SelectedIndex = True
        Me.SendBox.Size = New System.Drawing.Size(353, 13)
        Me.SendBox.Sorted = False
        Me.SendBox.TabIndex = 29
        Me.SendBox.UseSearch = False
        '
        'TxtWeight
        '
        Me.TxtWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtWeight.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtWeight.Location = New System.Drawing.Point(150, 535)
        Me.TxtWeight.Margin = New System.Windows.Forms.Padding(10)
        Me.TxtWeight.Name = "TxtWeight"
        Me.TxtWeight.ScalesEnabled = True
        Me.TxtWeight.Size = New System.Drawing.Size(353, 13)
        Me.TxtWeight.TabIndex = 31
        Me.TxtWeight.Text = "000"
        Me.TxtWeight.Visible = False
        '
        'RadGetLabel
        '
        Me.RadGetLabel.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadGetLabel.AutoSize = True
        Me.RadGetLabel.Checked = True
        Me.RadGetLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadGetLabel.FlatAppearance.BorderSize = 0
        Me.RadGetLabel.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.RadGetLabel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.RadGetLabel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.RadGetLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadGetLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadGetLabel.Image = CType(resources.GetObject("RadGetLabel.Image"), System.Drawing.Image)
        Me.RadGetLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadGetLabel.Location = New System.Drawing.Point(150, 119)
        Me.RadGetLabel.Margin = New System.Windows.Forms.Padding(10)
        Me.RadGetLabel.Name = "RadGetLabel"
        Me.RadGetLabel.Size = New System.Drawing.Size(353, 30)
        Me.RadGetLabel.TabIndex = 33
        Me.RadGetLabel.TabStop = True
        Me.RadGetLabel.Text = "Create Label"
        Me.RadGetLabel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadGetLabel.UseVisualStyleBackColor = True
        '
        'RadMarkShipped
        '
        Me.RadMarkShipped.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadMarkShipped.AutoSize = True
        Me.RadMarkShipped.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadMarkShipped.FlatAppearance.BorderSize = 0
        Me.RadMarkShipped.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.RadMarkShipped.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.RadMarkShipped.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.RadMarkShipped.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadMarkShipped.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadMarkShipped.Image = CType(resources.GetObject("RadMarkShipped.Image"), System.Drawing.Image)
        Me.RadMarkShipped.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadMarkShipped.Location = New System.Drawing.Point(150, 169)
        Me.RadMarkShipped.Margin = New System.Windows.Forms.Padding(10)
        Me.RadMarkShipped.Name = "RadMarkShipped"
        Me.RadMarkShipped.Size = New System.Drawing.Size(353, 30)
        Me.RadMarkShipped.TabIndex = 34
        Me.RadMarkShipped.Text = "Mark Shipped"
        Me.RadMarkShipped.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadMarkShipped.UseVisualStyleBackColor = True
        '
        'StatusTbl
        '
        Me.StatusTbl.AutoSize = True
        Me.StatusTbl.BorderColor = System.Drawing.Color.Gray
        Me.StatusTbl.ButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.StatusTbl.ButtonForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StatusTbl.ColumnCount = 4
        Me.StatusTbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.StatusTbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.StatusTbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.StatusTbl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.StatusTbl.Controls.Add(Me.LblUser, 0, 0)
        Me.StatusTbl.Controls.Add(Me.BtnUser, 2, 0)
        Me.StatusTbl.Controls.Add(Me.LblCount, 0, 0)
        Me.StatusTbl.Controls.Add(Me.BtnSetttings, 3, 0)
        Me.StatusTbl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusTbl.Location = New System.Drawing.Point(5, 563)
        Me.StatusTbl.Name = "StatusTbl"
        Me.StatusTbl.RowCount = 1
        Me.StatusTbl.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.StatusTbl.Size = New System.Drawing.Size(934, 43)
        Me.StatusTbl.TabIndex = 2
        Me.StatusTbl.Visible = False
        '
        'LblUser
        '
        Me.LblUser.AutoSize = True
        Me.LblUser.BackColor = System.Drawing.Color.Transparent
        Me.LblUser.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUser.ForeColor = System.Drawing.Color.White
        Me.LblUser.Location = New System.Drawing.Point(693, 10)
        Me.LblUser.Margin = New System.Windows.Forms.Padding(10)
        Me.LblUser.Name = "LblUser"
        Me.LblUser.Size = New System.Drawing.Size(55, 23)
        Me.LblUser.TabIndex = 38
        Me.LblUser.Text = "Username"
        Me.LblUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUser.Visible = False
        '
        'BtnUser
        '
        Me.BtnUser.AutoSize = True
        Me.BtnUser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnUser.FlatAppearance.BorderSize = 0
        Me.BtnUser.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnUser.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnUser.Location = New System.Drawing.Point(768, 10)
        Me.BtnUser.Margin = New System.Windows.Forms.Padding(10)
        Me.BtnUser.Name = "BtnUser"
        Me.BtnUser.Size = New System.Drawing.Size(65, 23)
        Me.BtnUser.TabIndex = 35
        Me.BtnUser.TabStop = False
        Me.BtnUser.Text = "LOG OUT"
        Me.BtnUser.UseVisualStyleBackColor = False
        '
        'LblCount
        '
        Me.LblCount.AutoSize = True
        Me.LblCount.BackColor = System.Drawing.Color.Transparent
        Me.LblCount.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCount.ForeColor = System.Drawing.Color.White
        Me.LblCount.Location = New System.Drawing.Point(10, 10)
        Me.LblCount.Margin = New System.Windows.Forms.Padding(10)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(40, 23)
        Me.LblCount.TabIndex = 34
        Me.LblCount.Text = "Counts"
        Me.LblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSetttings
        '
        Me.BtnSetttings.AutoSize = True
        Me.BtnSetttings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnSetttings.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnSetttings.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnSetttings.FlatAppearance.BorderSize = 0
        Me.BtnSetttings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnSetttings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnSetttings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSetttings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSetttings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnSetttings.Location = New System.Drawing.Point(853, 10)
        Me.BtnSetttings.Margin = New System.Windows.Forms.Padding(10)
        Me.BtnSetttings.Name = "BtnSetttings"
        Me.BtnSetttings.Size = New System.Drawing.Size(71, 23)
        Me.BtnSetttings.TabIndex = 33
        Me.BtnSetttings.TabStop = False
        Me.BtnSetttings.Text = "SETTINGS"
        Me.BtnSetttings.UseVisualStyleBackColor = False
        '
        'LblProgress
        '
        Me.LblProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblProgress.ForeColor = System.Drawing.Color.White
        Me.LblProgress.Location = New System.Drawing.Point(5, 5)
        Me.LblProgress.Name = "LblProgress"
        Me.LblProgress.Size = New System.Drawing.Size(934, 601)
        Me.LblProgress.TabIndex = 4
        Me.LblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tEvents
        '
        Me.tEvents.Interval = 900000
        Me.tEvents.Tag = "15mins"
        '
        'IClientFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(944, 611)
        Me.Controls.Add(Me.MainTbl)
        Me.Controls.Add(Me.StatusTbl)
        Me.Controls.Add(Me.MenShortcuts)
        Me.Controls.Add(Me.LblProgress)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenShortcuts
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "IClientFrm"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Packing Station Client"
        Me.MenShortcuts.ResumeLayout(False)
        Me.MenShortcuts.PerformLayout()
        Me.MainTbl.ResumeLayout(False)
        Me.MainTbl.PerformLayout()
        Me.StatusTbl.ResumeLayout(False)
        Me.StatusTbl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ScanLbl As Label
    Friend WithEvents WebView As WebBrowser
    Friend WithEvents ScanTxt As TextBox
    Friend WithEvents PostLbl As Label
    Friend WithEvents LblMode As Label
    Friend WithEvents MainTbl As Extensions.FlowTable
    Friend WithEvents Label2 As Label
    Friend WithEvents StatusTbl As Extensions.FlowTable
    Friend WithEvents LblCount As Label
    Friend WithEvents BtnSetttings As Button
    Friend WithEvents BtnUser As Button
    Friend WithEvents SendBox As Extensions.DropBox
    Friend WithEvents LblWeight As Label
    Friend WithEvents TxtWeight As Extensions.WeightBox
    Friend WithEvents LblUser As Label
    Friend WithEvents TmrLogout As Timer
    Friend WithEvents TmrFlash As Timer
    Friend WithEvents BtnConfirm As Button
    Friend WithEvents RadGetLabel As RadioButton
    Friend WithEvents RadMarkShipped As RadioButton
    Friend WithEvents MenShortcuts As MenuStrip
    Friend WithEvents SKNetwork As ToolStripMenuItem
    Friend WithEvents LblProgress As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents NoteLbl As Label
    Friend WithEvents tEvents As Timer
End Class
