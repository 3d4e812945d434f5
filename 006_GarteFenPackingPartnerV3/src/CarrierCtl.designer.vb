<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CarrierCtl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.opDefaults = New GarteFen.Extensions.PanelEx()
        Me.TxtWeight = New System.Windows.Forms.TextBox()
        Me.TxtHeight = New System.Windows.Forms.TextBox()
        Me.TxtWidth = New System.Windows.Forms.TextBox()
        Me.TxtDepth = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.opExport = New GarteFen.Extensions.PanelEx()
        Me.txAccount = New System.Windows.Forms.ComboBox()
        Me.txCode = New System.Windows.Forms.ComboBox()
        Me.txService = New System.Windows.Forms.ComboBox()
        Me.txClass = New System.Windows.Forms.ComboBox()
        Me.txFormat = New System.Windows.Forms.ComboBox()
        Me.cbExport = New System.Windows.Forms.ComboBox()
        Me.lbService = New System.Windows.Forms.Label()
        Me.lbFormat = New System.Windows.Forms.Label()
        Me.lbClass = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbAccount = New System.Windows.Forms.Label()
        Me.lbCode = New System.Windows.Forms.Label()
        Me.opCarrier = New GarteFen.Extensions.PanelEx()
        Me.cbCarrier = New System.Windows.Forms.ComboBox()
        Me.txMethod = New System.Windows.Forms.ComboBox()
        Me.nmParcels = New System.Windows.Forms.NumericUpDown()
        Me.chNoTax = New System.Windows.Forms.CheckBox()
        Me.lbParcels = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ChkAmazon = New System.Windows.Forms.CheckBox()
        Me.opDefaults.SuspendLayout()
        Me.opExport.SuspendLayout()
        Me.opCarrier.SuspendLayout()
        CType(Me.nmParcels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'opDefaults
        '
        Me.opDefaults.AutoSize = True
        Me.opDefaults.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opDefaults.Caption = "Default dimensions"
        Me.opDefaults.CaptionLeft = True
        Me.opDefaults.CausesValidation = False
        Me.opDefaults.Controls.Add(Me.TxtWeight)
        Me.opDefaults.Controls.Add(Me.TxtHeight)
        Me.opDefaults.Controls.Add(Me.TxtWidth)
        Me.opDefaults.Controls.Add(Me.TxtDepth)
        Me.opDefaults.Controls.Add(Me.Label6)
        Me.opDefaults.Controls.Add(Me.Label5)
        Me.opDefaults.Controls.Add(Me.Label4)
        Me.opDefaults.Controls.Add(Me.Label3)
        Me.opDefaults.Controls.Add(Me.Label2)
        Me.opDefaults.Controls.Add(Me.Label12)
        Me.opDefaults.Controls.Add(Me.Label16)
        Me.opDefaults.Controls.Add(Me.Label1)
        Me.opDefaults.Divider = False
        Me.opDefaults.Divider3D = False
        Me.opDefaults.Dock = System.Windows.Forms.DockStyle.Top
        Me.opDefaults.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opDefaults.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opDefaults.HelpText = "Help"
        Me.opDefaults.Image = Nothing
        Me.opDefaults.Location = New System.Drawing.Point(0, 143)
        Me.opDefaults.Margin = New System.Windows.Forms.Padding(4)
        Me.opDefaults.Name = "opDefaults"
        Me.opDefaults.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opDefaults.ShowHelp = False
        Me.opDefaults.Size = New System.Drawing.Size(628, 29)
        Me.opDefaults.TabIndex = 72
        '
        'TxtWeight
        '
        Me.TxtWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtWeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtWeight.Location = New System.Drawing.Point(561, 7)
        Me.TxtWeight.Name = "TxtWeight"
        Me.TxtWeight.Size = New System.Drawing.Size(36, 15)
        Me.TxtWeight.TabIndex = 48
        Me.TxtWeight.Text = "0"
        '
        'TxtHeight
        '
        Me.TxtHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtHeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtHeight.Location = New System.Drawing.Point(175, 7)
        Me.TxtHeight.Name = "TxtHeight"
        Me.TxtHeight.Size = New System.Drawing.Size(36, 15)
        Me.TxtHeight.TabIndex = 0
        Me.TxtHeight.Text = "0"
        '
        'TxtWidth
        '
        Me.TxtWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtWidth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtWidth.Location = New System.Drawing.Point(303, 7)
        Me.TxtWidth.Name = "TxtWidth"
        Me.TxtWidth.Size = New System.Drawing.Size(36, 15)
        Me.TxtWidth.TabIndex = 1
        Me.TxtWidth.Text = "0"
        '
        'TxtDepth
        '
        Me.TxtDepth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtDepth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtDepth.Location = New System.Drawing.Point(431, 7)
        Me.TxtDepth.Name = "TxtDepth"
        Me.TxtDepth.Size = New System.Drawing.Size(36, 15)
        Me.TxtDepth.TabIndex = 2
        Me.TxtDepth.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(600, 7)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 15)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "Kgs"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(470, 7)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 15)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "mm"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(342, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 15)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "mm"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(214, 7)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 15)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "mm"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(391, 7)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 15)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Depth"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(132, 7)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 15)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Height"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(516, 7)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 15)
        Me.Label16.TabIndex = 45
        Me.Label16.Text = "Weight"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(264, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 15)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Width"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'opExport
        '
        Me.opExport.AutoSize = True
        Me.opExport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opExport.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opExport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opExport.Caption = "Parcel"
        Me.opExport.CaptionLeft = True
        Me.opExport.CausesValidation = False
        Me.opExport.Controls.Add(Me.txAccount)
        Me.opExport.Controls.Add(Me.txCode)
        Me.opExport.Controls.Add(Me.txService)
        Me.opExport.Controls.Add(Me.txClass)
        Me.opExport.Controls.Add(Me.txFormat)
        Me.opExport.Controls.Add(Me.cbExport)
        Me.opExport.Controls.Add(Me.lbService)
        Me.opExport.Controls.Add(Me.lbFormat)
        Me.opExport.Controls.Add(Me.lbClass)
        Me.opExport.Controls.Add(Me.Label15)
        Me.opExport.Controls.Add(Me.lbAccount)
        Me.opExport.Controls.Add(Me.lbCode)
        Me.opExport.Divider = True
        Me.opExport.Divider3D = False
        Me.opExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.opExport.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opExport.HelpText = "Help"
        Me.opExport.Image = Nothing
        Me.opExport.Location = New System.Drawing.Point(0, 57)
        Me.opExport.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opExport.Name = "opExport"
        Me.opExport.Padding = New System.Windows.Forms.Padding(4, 24, 4, 6)
        Me.opExport.ShowHelp = False
        Me.opExport.Size = New System.Drawing.Size(628, 86)
        Me.opExport.TabIndex = 0
        Me.opExport.TabStop = False
        '
        'txAccount
        '
        Me.txAccount.DropDownHeight = 120
        Me.txAccount.DropDownWidth = 150
        Me.txAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txAccount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txAccount.FormattingEnabled = True
        Me.txAccount.IntegralHeight = False
        Me.txAccount.Location = New System.Drawing.Point(65, 54)
        Me.txAccount.Name = "txAccount"
        Me.txAccount.Size = New System.Drawing.Size(110, 23)
        Me.txAccount.Sorted = True
        Me.txAccount.TabIndex = 79
        '
        'txCode
        '
        Me.txCode.DropDownHeight = 120
        Me.txCode.DropDownWidth = 150
        Me.txCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txCode.FormattingEnabled = True
        Me.txCode.IntegralHeight = False
        Me.txCode.Location = New System.Drawing.Point(489, 27)
        Me.txCode.Name = "txCode"
        Me.txCode.Size = New System.Drawing.Size(110, 23)
        Me.txCode.TabIndex = 3
        '
        'txService
        '
        Me.txService.DropDownHeight = 120
        Me.txService.DropDownWidth = 150
        Me.txService.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txService.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txService.FormattingEnabled = True
        Me.txService.IntegralHeight = False
        Me.txService.Location = New System.Drawing.Point(278, 27)
        Me.txService.Name = "txService"
        Me.txService.Size = New System.Drawing.Size(110, 23)
        Me.txService.TabIndex = 1
        '
        'txClass
        '
        Me.txClass.DropDownHeight = 120
        Me.txClass.DropDownWidth = 150
        Me.txClass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txClass.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txClass.FormattingEnabled = True
        Me.txClass.IntegralHeight = False
        Me.txClass.Location = New System.Drawing.Point(489, 54)
        Me.txClass.Name = "txClass"
        Me.txClass.Size = New System.Drawing.Size(110, 23)
        Me.txClass.TabIndex = 4
        '
        'txFormat
        '
        Me.txFormat.DropDownHeight = 120
        Me.txFormat.DropDownWidth = 150
        Me.txFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txFormat.FormattingEnabled = True
        Me.txFormat.IntegralHeight = False
        Me.txFormat.Location = New System.Drawing.Point(278, 54)
        Me.txFormat.Name = "txFormat"
        Me.txFormat.Size = New System.Drawing.Size(110, 23)
        Me.txFormat.TabIndex = 2
        '
        'cbExport
        '
        Me.cbExport.DropDownHeight = 120
        Me.cbExport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExport.DropDownWidth = 150
        Me.cbExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbExport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbExport.FormattingEnabled = True
        Me.cbExport.IntegralHeight = False
        Me.cbExport.Location = New System.Drawing.Point(65, 27)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Size = New System.Drawing.Size(110, 23)
        Me.cbExport.Sorted = True
        Me.cbExport.TabIndex = 0
        '
        'lbService
        '
        Me.lbService.Location = New System.Drawing.Point(183, 31)
        Me.lbService.Name = "lbService"
        Me.lbService.Size = New System.Drawing.Size(91, 16)
        Me.lbService.TabIndex = 62
        Me.lbService.Text = "Service"
        Me.lbService.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFormat
        '
        Me.lbFormat.Location = New System.Drawing.Point(183, 57)
        Me.lbFormat.Name = "lbFormat"
        Me.lbFormat.Size = New System.Drawing.Size(91, 16)
        Me.lbFormat.TabIndex = 57
        Me.lbFormat.Text = "Format"
        Me.lbFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbClass
        '
        Me.lbClass.Location = New System.Drawing.Point(396, 57)
        Me.lbClass.Name = "lbClass"
        Me.lbClass.Size = New System.Drawing.Size(91, 16)
        Me.lbClass.TabIndex = 71
        Me.lbClass.Text = "Class"
        Me.lbClass.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(1, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 16)
        Me.Label15.TabIndex = 68
        Me.Label15.Text = "Creator"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbAccount
        '
        Me.lbAccount.Location = New System.Drawing.Point(1, 57)
        Me.lbAccount.Name = "lbAccount"
        Me.lbAccount.Size = New System.Drawing.Size(60, 16)
        Me.lbAccount.TabIndex = 69
        Me.lbAccount.Text = "Account"
        Me.lbAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCode
        '
        Me.lbCode.Location = New System.Drawing.Point(396, 29)
        Me.lbCode.Name = "lbCode"
        Me.lbCode.Size = New System.Drawing.Size(91, 16)
        Me.lbCode.TabIndex = 65
        Me.lbCode.Text = "Code"
        Me.lbCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'opCarrier
        '
        Me.opCarrier.AutoSize = True
        Me.opCarrier.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.opCarrier.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opCarrier.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opCarrier.Caption = "Carrier"
        Me.opCarrier.CaptionLeft = True
        Me.opCarrier.CausesValidation = False
        Me.opCarrier.Controls.Add(Me.cbCarrier)
        Me.opCarrier.Controls.Add(Me.txMethod)
        Me.opCarrier.Controls.Add(Me.nmParcels)
        Me.opCarrier.Controls.Add(Me.chNoTax)
        Me.opCarrier.Controls.Add(Me.lbParcels)
        Me.opCarrier.Controls.Add(Me.Label11)
        Me.opCarrier.Controls.Add(Me.Label7)
        Me.opCarrier.Controls.Add(Me.ChkAmazon)
        Me.opCarrier.Divider = False
        Me.opCarrier.Divider3D = False
        Me.opCarrier.Dock = System.Windows.Forms.DockStyle.Top
        Me.opCarrier.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opCarrier.HelpText = "Help"
        Me.opCarrier.Image = Nothing
        Me.opCarrier.Location = New System.Drawing.Point(0, 0)
        Me.opCarrier.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opCarrier.Name = "opCarrier"
        Me.opCarrier.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opCarrier.ShowHelp = True
        Me.opCarrier.Size = New System.Drawing.Size(628, 57)
        Me.opCarrier.TabIndex = 71
        Me.opCarrier.TabStop = False
        '
        'cbCarrier
        '
        Me.cbCarrier.DropDownHeight = 120
        Me.cbCarrier.DropDownWidth = 150
        Me.cbCarrier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbCarrier.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbCarrier.FormattingEnabled = True
        Me.cbCarrier.IntegralHeight = False
        Me.cbCarrier.Location = New System.Drawing.Point(65, 26)
        Me.cbCarrier.Name = "cbCarrier"
        Me.cbCarrier.Size = New System.Drawing.Size(110, 23)
        Me.cbCarrier.Sorted = True
        Me.cbCarrier.TabIndex = 0
        '
        'txMethod
        '
        Me.txMethod.DropDownHeight = 120
        Me.txMethod.DropDownWidth = 150
        Me.txMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txMethod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txMethod.FormattingEnabled = True
        Me.txMethod.IntegralHeight = False
        Me.txMethod.Location = New System.Drawing.Point(278, 27)
        Me.txMethod.Name = "txMethod"
        Me.txMethod.Size = New System.Drawing.Size(110, 23)
        Me.txMethod.TabIndex = 1
        '
        'nmParcels
        '
        Me.nmParcels.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.nmParcels.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.nmParcels.Location = New System.Drawing.Point(489, 29)
        Me.nmParcels.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nmParcels.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmParcels.Name = "nmParcels"
        Me.nmParcels.Size = New System.Drawing.Size(40, 18)
        Me.nmParcels.TabIndex = 71
        Me.nmParcels.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chNoTax
        '
        Me.chNoTax.AutoSize = True
        Me.chNoTax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chNoTax.Location = New System.Drawing.Point(541, 29)
        Me.chNoTax.Name = "chNoTax"
        Me.chNoTax.Size = New System.Drawing.Size(80, 19)
        Me.chNoTax.TabIndex = 70
        Me.chNoTax.Text = "VAT Exempt"
        Me.chNoTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chNoTax.UseVisualStyleBackColor = True
        '
        'lbParcels
        '
        Me.lbParcels.AutoSize = True
        Me.lbParcels.Location = New System.Drawing.Point(441, 29)
        Me.lbParcels.Name = "lbParcels"
        Me.lbParcels.Size = New System.Drawing.Size(42, 15)
        Me.lbParcels.TabIndex = 72
        Me.lbParcels.Text = "Parcels"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(22, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 15)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(224, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 15)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "Method"
        '
        'ChkAmazon
        '
        Me.ChkAmazon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkAmazon.Location = New System.Drawing.Point(64, 4)
        Me.ChkAmazon.Name = "ChkAmazon"
        Me.ChkAmazon.Size = New System.Drawing.Size(110, 19)
        Me.ChkAmazon.TabIndex = 73
        Me.ChkAmazon.Text = "Amazon carriers"
        Me.ChkAmazon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAmazon.UseVisualStyleBackColor = True
        '
        'CarrierCtl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.opDefaults)
        Me.Controls.Add(Me.opExport)
        Me.Controls.Add(Me.opCarrier)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "CarrierCtl"
        Me.Size = New System.Drawing.Size(628, 171)
        Me.opDefaults.ResumeLayout(False)
        Me.opDefaults.PerformLayout()
        Me.opExport.ResumeLayout(False)
        Me.opExport.PerformLayout()
        Me.opCarrier.ResumeLayout(False)
        Me.opCarrier.PerformLayout()
        CType(Me.nmParcels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opCarrier As Extensions.PanelEx
    Friend WithEvents txMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cbCarrier As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents opExport As Extensions.PanelEx
    Friend WithEvents txClass As System.Windows.Forms.ComboBox
    Friend WithEvents txCode As System.Windows.Forms.ComboBox
    Friend WithEvents txFormat As System.Windows.Forms.ComboBox
    Friend WithEvents txService As System.Windows.Forms.ComboBox
    Friend WithEvents lbClass As System.Windows.Forms.Label
    Friend WithEvents cbExport As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lbFormat As System.Windows.Forms.Label
    Friend WithEvents lbService As System.Windows.Forms.Label
    Friend WithEvents lbCode As System.Windows.Forms.Label
    Friend WithEvents lbAccount As System.Windows.Forms.Label
    Friend WithEvents chNoTax As System.Windows.Forms.CheckBox
    Friend WithEvents txAccount As System.Windows.Forms.ComboBox
    Friend WithEvents lbParcels As System.Windows.Forms.Label
    Friend WithEvents nmParcels As System.Windows.Forms.NumericUpDown
    Friend WithEvents opDefaults As Extensions.PanelEx
    Friend WithEvents TxtWeight As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtHeight As System.Windows.Forms.TextBox
    Friend WithEvents TxtWidth As System.Windows.Forms.TextBox
    Friend WithEvents TxtDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChkAmazon As System.Windows.Forms.CheckBox
End Class
