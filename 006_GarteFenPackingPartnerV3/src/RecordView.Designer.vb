<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordView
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
      Me.vsBar = New System.Windows.Forms.VScrollBar()
      Me.tlHeader = New System.Windows.Forms.TableLayoutPanel()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.cbAll = New System.Windows.Forms.CheckBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.pnView = New System.Windows.Forms.Panel()
      Me.wbView = New System.Windows.Forms.WebBrowser()
      Me.tHint = New GarteFen.PackingPartnerV3.HintPage()
      Me.tlHeader.SuspendLayout()
      Me.pnView.SuspendLayout()
      Me.SuspendLayout()
      '
      'vsBar
      '
      Me.vsBar.Dock = System.Windows.Forms.DockStyle.Right
      Me.vsBar.Location = New System.Drawing.Point(686, 0)
      Me.vsBar.Name = "vsBar"
      Me.vsBar.Size = New System.Drawing.Size(12, 509)
      Me.vsBar.TabIndex = 14
      '
      'tlHeader
      '
      Me.tlHeader.BackColor = System.Drawing.SystemColors.Control
      Me.tlHeader.ColumnCount = 7
      Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
      Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.78947!))
      Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.78947!))
      Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.78947!))
      Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.63159!))
      Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
      Me.tlHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
      Me.tlHeader.Controls.Add(Me.Label5, 5, 0)
      Me.tlHeader.Controls.Add(Me.Label3, 3, 0)
      Me.tlHeader.Controls.Add(Me.Label4, 4, 0)
      Me.tlHeader.Controls.Add(Me.Label2, 1, 0)
      Me.tlHeader.Controls.Add(Me.cbAll, 0, 0)
      Me.tlHeader.Controls.Add(Me.Label1, 2, 0)
      Me.tlHeader.Dock = System.Windows.Forms.DockStyle.Top
      Me.tlHeader.ForeColor = System.Drawing.Color.White
      Me.tlHeader.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
      Me.tlHeader.Location = New System.Drawing.Point(0, 0)
      Me.tlHeader.Margin = New System.Windows.Forms.Padding(0)
      Me.tlHeader.Name = "tlHeader"
      Me.tlHeader.RowCount = 1
      Me.tlHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
      Me.tlHeader.Size = New System.Drawing.Size(698, 24)
      Me.tlHeader.TabIndex = 12
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.BackColor = System.Drawing.Color.Transparent
      Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.Label5.ForeColor = System.Drawing.Color.White
      Me.Label5.Location = New System.Drawing.Point(640, 0)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(54, 24)
      Me.Label5.TabIndex = 6
      Me.Label5.Text = "Action"
      Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.Label5.UseMnemonic = False
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.BackColor = System.Drawing.Color.Transparent
      Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Label3.ForeColor = System.Drawing.Color.White
      Me.Label3.Location = New System.Drawing.Point(228, 0)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(89, 24)
      Me.Label3.TabIndex = 5
      Me.Label3.Text = "Updates"
      Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.BackColor = System.Drawing.Color.Transparent
      Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.Label4.ForeColor = System.Drawing.Color.White
      Me.Label4.Location = New System.Drawing.Point(323, 0)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(311, 24)
      Me.Label4.TabIndex = 3
      Me.Label4.Text = "Products"
      Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.Label4.UseMnemonic = False
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.BackColor = System.Drawing.Color.Transparent
      Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.Label2.ForeColor = System.Drawing.Color.White
      Me.Label2.Location = New System.Drawing.Point(38, 0)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(89, 24)
      Me.Label2.TabIndex = 1
      Me.Label2.Text = "Address"
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.Label2.UseMnemonic = False
      '
      'cbAll
      '
      Me.cbAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.cbAll.AutoSize = True
      Me.cbAll.BackColor = System.Drawing.Color.Transparent
      Me.cbAll.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
      Me.cbAll.Location = New System.Drawing.Point(0, 0)
      Me.cbAll.Margin = New System.Windows.Forms.Padding(0)
      Me.cbAll.Name = "cbAll"
      Me.cbAll.Size = New System.Drawing.Size(35, 24)
      Me.cbAll.TabIndex = 0
      Me.cbAll.UseVisualStyleBackColor = False
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.BackColor = System.Drawing.Color.Transparent
      Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Label1.ForeColor = System.Drawing.Color.White
      Me.Label1.Location = New System.Drawing.Point(133, 0)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(89, 24)
      Me.Label1.TabIndex = 4
      Me.Label1.Text = "Details"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'pnView
      '
      Me.pnView.Controls.Add(Me.wbView)
      Me.pnView.Controls.Add(Me.vsBar)
      Me.pnView.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnView.Location = New System.Drawing.Point(0, 24)
      Me.pnView.Name = "pnView"
      Me.pnView.Size = New System.Drawing.Size(698, 509)
      Me.pnView.TabIndex = 16
      '
      'wbView
      '
      Me.wbView.AllowWebBrowserDrop = False
      Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
      Me.wbView.IsWebBrowserContextMenuEnabled = False
      Me.wbView.Location = New System.Drawing.Point(0, 0)
      Me.wbView.Margin = New System.Windows.Forms.Padding(2)
      Me.wbView.MinimumSize = New System.Drawing.Size(20, 20)
      Me.wbView.Name = "wbView"
      Me.wbView.ScriptErrorsSuppressed = True
      Me.wbView.ScrollBarsEnabled = False
      Me.wbView.Size = New System.Drawing.Size(686, 509)
      Me.wbView.TabIndex = 13
      '
      'tHint
      '
      Me.tHint.Dock = System.Windows.Forms.DockStyle.Fill
      Me.tHint.Location = New System.Drawing.Point(0, 0)
      Me.tHint.Name = "tHint"
      Me.tHint.Size = New System.Drawing.Size(698, 533)
      Me.tHint.TabIndex = 15
      '
      'RecordView
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.Controls.Add(Me.pnView)
      Me.Controls.Add(Me.tlHeader)
      Me.Controls.Add(Me.tHint)
      Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Name = "RecordView"
      Me.Size = New System.Drawing.Size(698, 533)
      Me.tlHeader.ResumeLayout(False)
      Me.tlHeader.PerformLayout()
      Me.pnView.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents wbView As System.Windows.Forms.WebBrowser
   Friend WithEvents vsBar As System.Windows.Forms.VScrollBar
   Public WithEvents tlHeader As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Public WithEvents cbAll As System.Windows.Forms.CheckBox
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents Label3 As Label
   Friend WithEvents Label5 As Label
   Friend WithEvents tHint As HintPage
   Friend WithEvents pnView As Panel
   Friend WithEvents txFilter As TSInputBox
End Class
