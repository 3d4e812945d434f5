<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchDates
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
        Me.PnlDate = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.DtTo = New GarteFen.PackingPartnerV3.DateTimePickerEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbDates = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chCollect = New System.Windows.Forms.CheckBox()
        Me.DtFrom = New GarteFen.PackingPartnerV3.DateTimePickerEx()
        Me.PnlDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlDate
        '
        Me.PnlDate.AutoMargins = True
        Me.PnlDate.AutoSize = True
        Me.PnlDate.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PnlDate.BackColor = System.Drawing.Color.White
        Me.PnlDate.ColumnCount = 4
        Me.PnlDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PnlDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PnlDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PnlDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PnlDate.Controls.Add(Me.DtTo, 3, 0)
        Me.PnlDate.Controls.Add(Me.Label5, 0, 0)
        Me.PnlDate.Controls.Add(Me.cbDates, 1, 1)
        Me.PnlDate.Controls.Add(Me.Label6, 2, 0)
        Me.PnlDate.Controls.Add(Me.Label7, 0, 1)
        Me.PnlDate.Controls.Add(Me.chCollect, 3, 1)
        Me.PnlDate.Controls.Add(Me.DtFrom, 1, 0)
        Me.PnlDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlDate.Location = New System.Drawing.Point(0, 0)
        Me.PnlDate.Name = "PnlDate"
        Me.PnlDate.RowCount = 2
        Me.PnlDate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PnlDate.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PnlDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PnlDate.Size = New System.Drawing.Size(324, 60)
        Me.PnlDate.TabIndex = 17
        '
        'DtTo
        '
        Me.DtTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.DtTo.Location = New System.Drawing.Point(201, 3)
        Me.DtTo.MinimumSize = New System.Drawing.Size(4, 22)
        Me.DtTo.Name = "DtTo"
        Me.DtTo.Size = New System.Drawing.Size(120, 23)
        Me.DtTo.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 3)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 23)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "From"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbDates
        '
        Me.cbDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbDates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbDates.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDates.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbDates.FormattingEnabled = True
        Me.cbDates.Items.AddRange(New Object() {"Today", "Yesterday", "Last 7 Days", "Last 14 Days", "Last 3 Months", "Last 6 Months", "Last 12 Months", "This Month", "Last Month", "This Year", "Last Year"})
        Me.cbDates.Location = New System.Drawing.Point(47, 33)
        Me.cbDates.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.cbDates.Name = "cbDates"
        Me.cbDates.Size = New System.Drawing.Size(122, 24)
        Me.cbDates.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label6.Location = New System.Drawing.Point(175, 3)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 23)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "To"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 32)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 25)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Dates"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chCollect
        '
        Me.chCollect.AutoSize = True
        Me.chCollect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chCollect.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chCollect.Location = New System.Drawing.Point(201, 31)
        Me.chCollect.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.chCollect.Name = "chCollect"
        Me.chCollect.Size = New System.Drawing.Size(119, 27)
        Me.chCollect.TabIndex = 3
        Me.chCollect.Text = "Use Collect Date"
        Me.chCollect.UseVisualStyleBackColor = True
        '
        'DtFrom
        '
        Me.DtFrom.CalendarForeColor = System.Drawing.Color.Black
        Me.DtFrom.CalendarMonthBackground = System.Drawing.Color.White
        Me.DtFrom.CalendarTitleBackColor = System.Drawing.Color.LightSteelBlue
        Me.DtFrom.CalendarTitleForeColor = System.Drawing.Color.Black
        Me.DtFrom.CalendarTrailingForeColor = System.Drawing.Color.Gray
        Me.DtFrom.Dock = System.Windows.Forms.DockStyle.Top
        Me.DtFrom.Location = New System.Drawing.Point(46, 3)
        Me.DtFrom.MinimumSize = New System.Drawing.Size(4, 22)
        Me.DtFrom.Name = "DtFrom"
        Me.DtFrom.Size = New System.Drawing.Size(123, 23)
        Me.DtFrom.TabIndex = 11
        '
        'SearchDates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.Controls.Add(Me.PnlDate)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "SearchDates"
        Me.Size = New System.Drawing.Size(327, 63)
        Me.PnlDate.ResumeLayout(False)
        Me.PnlDate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents Label7 As Label
    Friend WithEvents cbDates As ComboBox
    Friend WithEvents chCollect As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents PnlDate As OptionLayout
    Friend WithEvents DtFrom As DateTimePickerEx
    Friend WithEvents DtTo As DateTimePickerEx
End Class
