<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemMapDlg
    Inherits System.Windows.Forms.Form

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
        Me.TableEx1 = New GarteFen.Extensions.TableEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbChannel = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbListId = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbListSKU = New System.Windows.Forms.ComboBox()
        Me.cbSellerId = New System.Windows.Forms.ComboBox()
        Me.LblText = New System.Windows.Forms.Label()
        Me.udDeduct = New System.Windows.Forms.NumericUpDown()
        Me.TableEx2 = New GarteFen.Extensions.TableEx()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btSelect = New System.Windows.Forms.Button()
        Me.TableEx1.SuspendLayout()
        CType(Me.udDeduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableEx2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableEx1
        '
        Me.TableEx1.AutoSize = True
        Me.TableEx1.ColumnCount = 5
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableEx1.Controls.Add(Me.Label4, 4, 0)
        Me.TableEx1.Controls.Add(Me.cbChannel, 0, 1)
        Me.TableEx1.Controls.Add(Me.Label3, 3, 0)
        Me.TableEx1.Controls.Add(Me.cbListId, 3, 1)
        Me.TableEx1.Controls.Add(Me.Label2, 2, 0)
        Me.TableEx1.Controls.Add(Me.Label1, 1, 0)
        Me.TableEx1.Controls.Add(Me.cbListSKU, 2, 1)
        Me.TableEx1.Controls.Add(Me.cbSellerId, 1, 1)
        Me.TableEx1.Controls.Add(Me.LblText, 0, 0)
        Me.TableEx1.Controls.Add(Me.udDeduct, 4, 1)
        Me.TableEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx1.Location = New System.Drawing.Point(5, 5)
        Me.TableEx1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableEx1.Name = "TableEx1"
        Me.TableEx1.RowCount = 2
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.Size = New System.Drawing.Size(534, 60)
        Me.TableEx1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(477, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Deduct"
        '
        'cbChannel
        '
        Me.cbChannel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbChannel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbChannel.ForeColor = System.Drawing.Color.Black
        Me.cbChannel.FormattingEnabled = True
        Me.cbChannel.Location = New System.Drawing.Point(5, 31)
        Me.cbChannel.Margin = New System.Windows.Forms.Padding(5)
        Me.cbChannel.Name = "cbChannel"
        Me.cbChannel.Size = New System.Drawing.Size(108, 24)
        Me.cbChannel.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(359, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Listing Id"
        '
        'cbListId
        '
        Me.cbListId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbListId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbListId.ForeColor = System.Drawing.Color.Black
        Me.cbListId.FormattingEnabled = True
        Me.cbListId.Location = New System.Drawing.Point(359, 31)
        Me.cbListId.Margin = New System.Windows.Forms.Padding(5)
        Me.cbListId.Name = "cbListId"
        Me.cbListId.Size = New System.Drawing.Size(108, 24)
        Me.cbListId.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(241, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Listing SKU"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(123, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Seller Id"
        '
        'cbListSKU
        '
        Me.cbListSKU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbListSKU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbListSKU.ForeColor = System.Drawing.Color.Black
        Me.cbListSKU.FormattingEnabled = True
        Me.cbListSKU.Location = New System.Drawing.Point(241, 31)
        Me.cbListSKU.Margin = New System.Windows.Forms.Padding(5)
        Me.cbListSKU.Name = "cbListSKU"
        Me.cbListSKU.Size = New System.Drawing.Size(108, 24)
        Me.cbListSKU.TabIndex = 3
        '
        'cbSellerId
        '
        Me.cbSellerId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSellerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSellerId.ForeColor = System.Drawing.Color.Black
        Me.cbSellerId.FormattingEnabled = True
        Me.cbSellerId.Location = New System.Drawing.Point(123, 31)
        Me.cbSellerId.Margin = New System.Windows.Forms.Padding(5)
        Me.cbSellerId.Name = "cbSellerId"
        Me.cbSellerId.Size = New System.Drawing.Size(108, 24)
        Me.cbSellerId.TabIndex = 0
        '
        'LblText
        '
        Me.LblText.AutoSize = True
        Me.LblText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblText.Location = New System.Drawing.Point(5, 5)
        Me.LblText.Margin = New System.Windows.Forms.Padding(5)
        Me.LblText.Name = "LblText"
        Me.LblText.Size = New System.Drawing.Size(108, 16)
        Me.LblText.TabIndex = 1
        Me.LblText.Text = "Channel"
        '
        'udDeduct
        '
        Me.udDeduct.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.udDeduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.udDeduct.Location = New System.Drawing.Point(477, 31)
        Me.udDeduct.Margin = New System.Windows.Forms.Padding(5)
        Me.udDeduct.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udDeduct.Name = "udDeduct"
        Me.udDeduct.Size = New System.Drawing.Size(52, 19)
        Me.udDeduct.TabIndex = 11
        Me.udDeduct.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TableEx2
        '
        Me.TableEx2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableEx2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableEx2.ColumnCount = 2
        Me.TableEx2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableEx2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableEx2.Controls.Add(Me.btCancel, 1, 0)
        Me.TableEx2.Controls.Add(Me.btSelect, 0, 0)
        Me.TableEx2.Location = New System.Drawing.Point(389, 76)
        Me.TableEx2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx2.Name = "TableEx2"
        Me.TableEx2.RowCount = 1
        Me.TableEx2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx2.Size = New System.Drawing.Size(150, 34)
        Me.TableEx2.TabIndex = 3
        '
        'btCancel
        '
        Me.btCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Location = New System.Drawing.Point(80, 5)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(5)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(65, 24)
        Me.btCancel.TabIndex = 18
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = False
        '
        'btSelect
        '
        Me.btSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btSelect.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btSelect.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btSelect.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btSelect.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelect.Location = New System.Drawing.Point(5, 5)
        Me.btSelect.Margin = New System.Windows.Forms.Padding(5)
        Me.btSelect.Name = "btSelect"
        Me.btSelect.Size = New System.Drawing.Size(65, 24)
        Me.btSelect.TabIndex = 17
        Me.btSelect.Text = "Select"
        Me.btSelect.UseVisualStyleBackColor = False
        '
        'ItemMapDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(544, 115)
        Me.Controls.Add(Me.TableEx2)
        Me.Controls.Add(Me.TableEx1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(360, 35)
        Me.Name = "ItemMapDlg"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Map Listing to Product"
        Me.TableEx1.ResumeLayout(False)
        Me.TableEx1.PerformLayout()
        CType(Me.udDeduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableEx2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableEx1 As Extensions.TableEx
    Friend WithEvents cbSellerId As ComboBox
    Friend WithEvents LblText As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cbListId As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cbListSKU As ComboBox
    Friend WithEvents TableEx2 As Extensions.TableEx
    Friend WithEvents btCancel As Button
    Friend WithEvents btSelect As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents cbChannel As ComboBox
    Friend WithEvents udDeduct As NumericUpDown
End Class
