<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DesktopCtl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TmrCollect = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayout1 = New GarteFen.PackingPartnerV3.TableLayout()
        Me.LblError = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblName = New System.Windows.Forms.Label()
        Me.ChkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DtpStart = New System.Windows.Forms.DateTimePicker()
        Me.DtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.TableLayout1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TmrCollect
        '
        Me.TmrCollect.Interval = 5000
        '
        'TableLayout1
        '
        Me.TableLayout1.AutoSize = True
        Me.TableLayout1.ColumnCount = 3
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayout1.Controls.Add(Me.LblError, 0, 4)
        Me.TableLayout1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayout1.Controls.Add(Me.LblName, 0, 0)
        Me.TableLayout1.Controls.Add(Me.ChkEnabled, 2, 2)
        Me.TableLayout1.Controls.Add(Me.Label2, 1, 1)
        Me.TableLayout1.Controls.Add(Me.DtpStart, 1, 2)
        Me.TableLayout1.Controls.Add(Me.DtpFrom, 0, 2)
        Me.TableLayout1.Controls.Add(Me.LblStatus, 0, 3)
        Me.TableLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayout1.Location = New System.Drawing.Point(10, 0)
        Me.TableLayout1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayout1.Name = "TableLayout1"
        Me.TableLayout1.RowCount = 5
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayout1.Size = New System.Drawing.Size(480, 130)
        Me.TableLayout1.TabIndex = 2
        '
        'LblError
        '
        Me.LblError.AutoSize = True
        Me.TableLayout1.SetColumnSpan(Me.LblError, 3)
        Me.LblError.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblError.ForeColor = System.Drawing.Color.Crimson
        Me.LblError.Location = New System.Drawing.Point(5, 113)
        Me.LblError.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.LblError.Name = "LblError"
        Me.LblError.Size = New System.Drawing.Size(66, 17)
        Me.LblError.TabIndex = 9
        Me.LblError.Text = "No errors"
        Me.LblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Location = New System.Drawing.Point(5, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Orders from"
        '
        'LblName
        '
        Me.LblName.AutoSize = True
        Me.TableLayout1.SetColumnSpan(Me.LblName, 3)
        Me.LblName.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblName.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblName.ForeColor = System.Drawing.Color.SteelBlue
        Me.LblName.Location = New System.Drawing.Point(0, 5)
        Me.LblName.Margin = New System.Windows.Forms.Padding(0, 5, 5, 5)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(127, 19)
        Me.LblName.TabIndex = 3
        Me.LblName.Text = "Channel - SellerId"
        Me.LblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkEnabled
        '
        Me.ChkEnabled.AutoSize = True
        Me.ChkEnabled.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkEnabled.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkEnabled.FlatAppearance.BorderSize = 10
        Me.ChkEnabled.Location = New System.Drawing.Point(303, 54)
        Me.ChkEnabled.Name = "ChkEnabled"
        Me.ChkEnabled.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ChkEnabled.Size = New System.Drawing.Size(174, 29)
        Me.ChkEnabled.TabIndex = 4
        Me.ChkEnabled.Text = "Enabled"
        Me.ChkEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkEnabled.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(155, 34)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Next collect"
        '
        'DtpStart
        '
        Me.DtpStart.CustomFormat = "dd MMM HH:mm"
        Me.DtpStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpStart.Location = New System.Drawing.Point(155, 56)
        Me.DtpStart.Margin = New System.Windows.Forms.Padding(5)
        Me.DtpStart.Name = "DtpStart"
        Me.DtpStart.ShowUpDown = True
        Me.DtpStart.Size = New System.Drawing.Size(140, 25)
        Me.DtpStart.TabIndex = 7
        '
        'DtpFrom
        '
        Me.DtpFrom.CustomFormat = "dd MMM HH:mm"
        Me.DtpFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpFrom.Location = New System.Drawing.Point(5, 56)
        Me.DtpFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.DtpFrom.Name = "DtpFrom"
        Me.DtpFrom.Size = New System.Drawing.Size(140, 25)
        Me.DtpFrom.TabIndex = 2
        '
        'LblStatus
        '
        Me.LblStatus.AutoSize = True
        Me.TableLayout1.SetColumnSpan(Me.LblStatus, 3)
        Me.LblStatus.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblStatus.ForeColor = System.Drawing.Color.DarkGreen
        Me.LblStatus.Location = New System.Drawing.Point(5, 91)
        Me.LblStatus.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(43, 17)
        Me.LblStatus.TabIndex = 8
        Me.LblStatus.Text = "Status"
        Me.LblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DesktopCtl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayout1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MinimumSize = New System.Drawing.Size(500, 0)
        Me.Name = "DesktopCtl"
        Me.Padding = New System.Windows.Forms.Padding(10, 0, 10, 20)
        Me.Size = New System.Drawing.Size(500, 150)
        Me.TableLayout1.ResumeLayout(False)
        Me.TableLayout1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayout1 As TableLayout
    Friend WithEvents LblName As Label
    Friend WithEvents DtpFrom As DateTimePicker
    Friend WithEvents TmrCollect As Timer
    Friend WithEvents ChkEnabled As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents DtpStart As DateTimePicker
    Friend WithEvents LblStatus As Label
    Friend WithEvents LblError As Label
End Class
