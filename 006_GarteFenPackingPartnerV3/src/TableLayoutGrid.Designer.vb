<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableLayoutGrid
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
        Me.vsGrid = New System.Windows.Forms.VScrollBar()
        Me.tlGrid = New System.Windows.Forms.TableLayoutPanel()
        Me.SuspendLayout()
        '
        'vsGrid
        '
        Me.vsGrid.Dock = System.Windows.Forms.DockStyle.Right
        Me.vsGrid.Location = New System.Drawing.Point(500, 0)
        Me.vsGrid.Name = "vsGrid"
        Me.vsGrid.Size = New System.Drawing.Size(12, 150)
        Me.vsGrid.TabIndex = 144
        '
        'tlGrid
        '
        Me.tlGrid.AutoSize = True
        Me.tlGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlGrid.BackColor = System.Drawing.Color.White
        Me.tlGrid.ColumnCount = 4
        Me.tlGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlGrid.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlGrid.Location = New System.Drawing.Point(0, 0)
        Me.tlGrid.MaximumSize = New System.Drawing.Size(500, 0)
        Me.tlGrid.MinimumSize = New System.Drawing.Size(500, 0)
        Me.tlGrid.Name = "tlGrid"
        Me.tlGrid.RowCount = 1
        Me.tlGrid.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlGrid.Size = New System.Drawing.Size(500, 150)
        Me.tlGrid.TabIndex = 143
        '
        'TableLayoutGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.tlGrid)
        Me.Controls.Add(Me.vsGrid)
        Me.Name = "TableLayoutGrid"
        Me.Size = New System.Drawing.Size(512, 150)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents vsGrid As System.Windows.Forms.VScrollBar
    Friend WithEvents tlGrid As System.Windows.Forms.TableLayoutPanel

End Class
