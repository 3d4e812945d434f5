<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SHAuto
    Inherits GarteFen.HelpViewer.HForm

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
        Me.lbAuto = New System.Windows.Forms.ListBox()
        Me.SuspendLayout
        '
        'lbAuto
        '
        Me.lbAuto.BackColor = System.Drawing.Color.GhostWhite
        Me.lbAuto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbAuto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(32,Byte),Integer), CType(CType(32,Byte),Integer))
        Me.lbAuto.FormattingEnabled = true
        Me.lbAuto.ItemHeight = 15
        Me.lbAuto.Location = New System.Drawing.Point(0, 0)
        Me.lbAuto.Margin = New System.Windows.Forms.Padding(0)
        Me.lbAuto.Name = "lbAuto"
        Me.lbAuto.Size = New System.Drawing.Size(200, 92)
        Me.lbAuto.TabIndex = 0
        Me.lbAuto.TabStop = false
        Me.lbAuto.UseTabStops = false
        '
        'SHAuto
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = true
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.ClientSize = New System.Drawing.Size(202, 187)
        Me.ControlBox = false
        Me.Controls.Add(Me.lbAuto)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32,Byte),Integer), CType(CType(32,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "SHAuto"
        Me.Opacity = 0.9R
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(false)

End Sub
    Public WithEvents lbAuto As ListBox
End Class
