<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScaleDlg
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
        Me.HidView = New System.Windows.Forms.PropertyGrid()
        Me.HidList = New System.Windows.Forms.ComboBox()
        Me.LblName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'HidView
        '
        Me.HidView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HidView.HelpVisible = False
        Me.HidView.Location = New System.Drawing.Point(0, 37)
        Me.HidView.Name = "HidView"
        Me.HidView.PropertySort = System.Windows.Forms.PropertySort.Alphabetical
        Me.HidView.Size = New System.Drawing.Size(384, 228)
        Me.HidView.TabIndex = 0
        Me.HidView.ToolbarVisible = False
        '
        'HidList
        '
        Me.HidList.Dock = System.Windows.Forms.DockStyle.Top
        Me.HidList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HidList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HidList.FormattingEnabled = True
        Me.HidList.Location = New System.Drawing.Point(0, 0)
        Me.HidList.Name = "HidList"
        Me.HidList.Size = New System.Drawing.Size(384, 21)
        Me.HidList.TabIndex = 1
        '
        'LblName
        '
        Me.LblName.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblName.Location = New System.Drawing.Point(0, 21)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(384, 16)
        Me.LblName.TabIndex = 2
        '
        'ScaleDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 265)
        Me.Controls.Add(Me.HidView)
        Me.Controls.Add(Me.LblName)
        Me.Controls.Add(Me.HidList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ScaleDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "HID Viewer"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents HidView As PropertyGrid
    Friend WithEvents HidList As ComboBox
    Friend WithEvents LblName As Label
End Class
