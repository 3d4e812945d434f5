<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountCEF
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
        Me.CEFView = New CSBrowser.DOMView()
        Me.SuspendLayout()
        '
        'CEFView
        '
        Me.CEFView.AddChangeListener = False
        Me.CEFView.AddClickListener = True
        Me.CEFView.AddDblClickListener = False
        Me.CEFView.AddInputListener = True
        Me.CEFView.AddMouseDownListener = False
        Me.CEFView.AddMouseUpListener = False
        Me.CEFView.AllowDevTools = True
        Me.CEFView.AutoFillEnabled = False
        Me.CEFView.AutoLoginEnabled = False
        Me.CEFView.BackColor = System.Drawing.Color.White
        Me.CEFView.ContentStatus = CSBrowser.Enums.PageContentStatus.NoStatus
        Me.CEFView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CEFView.DownloadBar = Nothing
        Me.CEFView.FramesEnabled = True
        Me.CEFView.ImagesEnabled = True
        Me.CEFView.Location = New System.Drawing.Point(0, 0)
        Me.CEFView.Name = "CEFView"
        Me.CEFView.NewTabUrl = "https://google.co.uk"
        Me.CEFView.ProgressBarColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CEFView.ScriptEnabled = True
        Me.CEFView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.CEFView.ShowProgressBar = False
        Me.CEFView.Size = New System.Drawing.Size(884, 641)
        Me.CEFView.TabIndex = 0
        Me.CEFView.Text = "CvBrowser1"
        '
        'AccountCEF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 641)
        Me.Controls.Add(Me.CEFView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AccountCEF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AccountCEF"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CEFView As CSBrowser.DOMView
End Class
