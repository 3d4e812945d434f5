<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrintDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then components.Dispose()
                wbPrint.Dispose()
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
        Me.lbPrinter = New System.Windows.Forms.Label()
        Me.cbPrinter = New System.Windows.Forms.ComboBox()
        Me.btOptions = New System.Windows.Forms.Button()
        Me.lbLayout = New System.Windows.Forms.Label()
        Me.cbLayout = New System.Windows.Forms.ComboBox()
        Me.lbCopies = New System.Windows.Forms.Label()
        Me.nuCopies = New System.Windows.Forms.NumericUpDown()
        Me.lbInvoices = New System.Windows.Forms.Label()
        Me.nuInvoices = New System.Windows.Forms.NumericUpDown()
        Me.chSelected = New System.Windows.Forms.CheckBox()
        Me.chReverse = New System.Windows.Forms.CheckBox()
        Me.btPrint = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        CType(Me.nuCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbPrinter
        '
        Me.lbPrinter.AutoSize = True
        Me.lbPrinter.Location = New System.Drawing.Point(12, 15)
        Me.lbPrinter.Name = "lbPrinter"
        Me.lbPrinter.Size = New System.Drawing.Size(42, 13)
        Me.lbPrinter.TabIndex = 0
        Me.lbPrinter.Text = "Printer"
        '
        'cbPrinter
        '
        Me.cbPrinter.Location = New System.Drawing.Point(100, 12)
        Me.cbPrinter.Name = "cbPrinter"
        Me.cbPrinter.Size = New System.Drawing.Size(200, 21)
        Me.cbPrinter.TabIndex = 1
        '
        'btOptions
        '
        Me.btOptions.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOptions.Location = New System.Drawing.Point(306, 11)
        Me.btOptions.Name = "btOptions"
        Me.btOptions.Size = New System.Drawing.Size(75, 23)
        Me.btOptions.TabIndex = 2
        Me.btOptions.Text = "Properties"
        '
        'lbLayout
        '
        Me.lbLayout.AutoSize = True
        Me.lbLayout.Location = New System.Drawing.Point(12, 44)
        Me.lbLayout.Name = "lbLayout"
        Me.lbLayout.Size = New System.Drawing.Size(39, 13)
        Me.lbLayout.TabIndex = 3
        Me.lbLayout.Text = "Layout"
        Me.lbLayout.Visible = False
        '
        'cbLayout
        '
        Me.cbLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLayout.Location = New System.Drawing.Point(100, 41)
        Me.cbLayout.Name = "cbLayout"
        Me.cbLayout.Size = New System.Drawing.Size(200, 21)
        Me.cbLayout.TabIndex = 4
        Me.cbLayout.Visible = False
        '
        'lbCopies
        '
        Me.lbCopies.AutoSize = True
        Me.lbCopies.Location = New System.Drawing.Point(12, 73)
        Me.lbCopies.Name = "lbCopies"
        Me.lbCopies.Size = New System.Drawing.Size(39, 13)
        Me.lbCopies.TabIndex = 5
        Me.lbCopies.Text = "Copies"
        '
        'nuCopies
        '
        Me.nuCopies.Location = New System.Drawing.Point(100, 70)
        Me.nuCopies.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nuCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuCopies.Name = "nuCopies"
        Me.nuCopies.Size = New System.Drawing.Size(50, 20)
        Me.nuCopies.TabIndex = 6
        Me.nuCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbInvoices
        '
        Me.lbInvoices.AutoSize = True
        Me.lbInvoices.Location = New System.Drawing.Point(170, 73)
        Me.lbInvoices.Name = "lbInvoices"
        Me.lbInvoices.Size = New System.Drawing.Size(75, 13)
        Me.lbInvoices.TabIndex = 7
        Me.lbInvoices.Text = "Invoice copies"
        Me.lbInvoices.Visible = False
        '
        'nuInvoices
        '
        Me.nuInvoices.Location = New System.Drawing.Point(250, 70)
        Me.nuInvoices.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nuInvoices.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuInvoices.Name = "nuInvoices"
        Me.nuInvoices.Size = New System.Drawing.Size(50, 20)
        Me.nuInvoices.TabIndex = 8
        Me.nuInvoices.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuInvoices.Visible = False
        '
        'chSelected
        '
        Me.chSelected.AutoSize = True
        Me.chSelected.Location = New System.Drawing.Point(100, 100)
        Me.chSelected.Name = "chSelected"
        Me.chSelected.Size = New System.Drawing.Size(131, 17)
        Me.chSelected.TabIndex = 9
        Me.chSelected.Text = "Selected records only"
        '
        'chReverse
        '
        Me.chReverse.AutoSize = True
        Me.chReverse.Location = New System.Drawing.Point(100, 123)
        Me.chReverse.Name = "chReverse"
        Me.chReverse.Size = New System.Drawing.Size(91, 17)
        Me.chReverse.TabIndex = 10
        Me.chReverse.Text = "Reverse order"
        '
        'btPrint
        '
        Me.btPrint.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPrint.Location = New System.Drawing.Point(225, 152)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(75, 23)
        Me.btPrint.TabIndex = 11
        Me.btPrint.Text = "Print"
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Location = New System.Drawing.Point(306, 152)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 12
        Me.btCancel.Text = "Cancel"
        '
        'PrintDlg
        '
        Me.AcceptButton = Me.btPrint
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(393, 187)
        Me.Controls.Add(Me.lbPrinter)
        Me.Controls.Add(Me.cbPrinter)
        Me.Controls.Add(Me.btOptions)
        Me.Controls.Add(Me.lbLayout)
        Me.Controls.Add(Me.cbLayout)
        Me.Controls.Add(Me.lbCopies)
        Me.Controls.Add(Me.nuCopies)
        Me.Controls.Add(Me.lbInvoices)
        Me.Controls.Add(Me.nuInvoices)
        Me.Controls.Add(Me.chSelected)
        Me.Controls.Add(Me.chReverse)
        Me.Controls.Add(Me.btPrint)
        Me.Controls.Add(Me.btCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print"
        CType(Me.nuCopies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbPrinter As Label
    Friend WithEvents cbPrinter As ComboBox
    Friend WithEvents btOptions As Button
    Friend WithEvents lbLayout As Label
    Friend WithEvents cbLayout As ComboBox
    Friend WithEvents lbCopies As Label
    Friend WithEvents nuCopies As NumericUpDown
    Friend WithEvents lbInvoices As Label
    Friend WithEvents nuInvoices As NumericUpDown
    Friend WithEvents chSelected As CheckBox
    Friend WithEvents chReverse As CheckBox
    Friend WithEvents btPrint As Button
    Friend WithEvents btCancel As Button
End Class
