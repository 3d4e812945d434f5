<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class PopupFrm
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
        Me.components = New System.ComponentModel.Container()
        Me.DomView = New DOMView()
        Me.NavStrip = New CSBrowser.CSNavStrip()
        Me.SuspendLayout()
        '
        'DomView
        '
        Me.DomView.AddChangeListener = False
        Me.DomView.AddClickListener = True
        Me.DomView.AddDblClickListener = False
        Me.DomView.AddInputListener = False
        Me.DomView.AddMouseDownListener = False
        Me.DomView.AddMouseUpListener = False
        Me.DomView.AllowDevTools = True
        Me.DomView.AutoFillEnabled = False
        Me.DomView.AutoLoginEnabled = False
        Me.DomView.BackColor = System.Drawing.Color.White
        Me.DomView.ContentStatus = Enums.PageContentStatus.Unknown
        Me.DomView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DomView.DownloadBar = Nothing
        Me.DomView.FramesEnabled = True
        Me.DomView.ImagesEnabled = True
        Me.DomView.Location = New System.Drawing.Point(0, 40)
        Me.DomView.Name = "DomView"
        Me.DomView.NewTabUrl = "https://google.co.uk"
        Me.DomView.ScriptEnabled = True
        Me.DomView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.DomView.Size = New System.Drawing.Size(800, 410)
        Me.DomView.TabIndex = 0
        Me.DomView.Text = "DomView1"
        '
        'NavStrip
        '
        Me.NavStrip.AddressEnabled = True
        Me.NavStrip.AllowMerge = False
        Me.NavStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NavStrip.CanOverflow = False
        Me.NavStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.NavStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.NavStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.NavStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.NavStrip.Location = New System.Drawing.Point(0, 0)
        Me.NavStrip.Name = "NavStrip"
        Me.NavStrip.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.NavStrip.ShowSearchSuggestions = True
        Me.NavStrip.ShowVisitedSuggestions = True
        Me.NavStrip.Size = New System.Drawing.Size(800, 40)
        Me.NavStrip.TabIndex = 1
        '
        'PopupFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.DomView)
        Me.Controls.Add(Me.NavStrip)
        Me.Name = "PopupFrm"
        Me.Text = "PopupFrm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DomView As DOMView
    Friend WithEvents NavStrip As CSNavStrip
End Class
