<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ColourPicker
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
        Me.TblSwatch = New System.Windows.Forms.TableLayoutPanel()
        Me.SuspendLayout()
        '
        'TblSwatch
        '
        Me.TblSwatch.AutoSize = True
        Me.TblSwatch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TblSwatch.BackColor = System.Drawing.Color.Transparent
        Me.TblSwatch.ColumnCount = 10
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TblSwatch.Location = New System.Drawing.Point(4, 4)
        Me.TblSwatch.Margin = New System.Windows.Forms.Padding(0)
        Me.TblSwatch.MinimumSize = New System.Drawing.Size(100, 100)
        Me.TblSwatch.Name = "TblSwatch"
        Me.TblSwatch.RowCount = 6
        Me.TblSwatch.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblSwatch.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblSwatch.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblSwatch.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblSwatch.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblSwatch.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TblSwatch.Size = New System.Drawing.Size(100, 100)
        Me.TblSwatch.TabIndex = 0
        '
        'ColourPicker
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.TblSwatch)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ColourPicker"
        Me.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.Size = New System.Drawing.Size(104, 104)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TblSwatch As System.Windows.Forms.TableLayoutPanel

End Class
