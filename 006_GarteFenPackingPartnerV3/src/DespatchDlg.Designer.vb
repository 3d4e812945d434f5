<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DespatchDlg
    Inherits HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DespatchDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblIssues = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnRetry = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TableEx1 = New GarteFen.Extensions.TableEx()
        Me.pbConnect = New System.Windows.Forms.PictureBox()
        Me.lbProgress = New System.Windows.Forms.Label()
        Me.lbRemain = New System.Windows.Forms.Label()
        Me.lbFailed = New System.Windows.Forms.Label()
        Me.lbThreads = New System.Windows.Forms.Label()
        Me.pBar = New GarteFen.Extensions.SHProgress()
        Me.sStrip.SuspendLayout()
        Me.TableEx1.SuspendLayout()
        CType(Me.pbConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblIssues, Me.BtnRetry, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(10, 77)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(424, 38)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 38
        '
        'LblIssues
        '
        Me.LblIssues.ActiveLinkColor = System.Drawing.Color.RoyalBlue
        Me.LblIssues.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblIssues.IsLink = True
        Me.LblIssues.Margin = New System.Windows.Forms.Padding(10, 3, 0, 2)
        Me.LblIssues.Name = "LblIssues"
        Me.LblIssues.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.LblIssues.Size = New System.Drawing.Size(267, 33)
        Me.LblIssues.Spring = True
        Me.LblIssues.Text = "Click to see known issues when collecting"
        Me.LblIssues.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnRetry
        '
        Me.BtnRetry.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnRetry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnRetry.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnRetry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnRetry.Image = CType(resources.GetObject("BtnRetry.Image"), System.Drawing.Image)
        Me.BtnRetry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRetry.Margin = New System.Windows.Forms.Padding(2, 5, 0, 5)
        Me.BtnRetry.Name = "BtnRetry"
        Me.BtnRetry.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnRetry.ShowDropDownArrow = False
        Me.BtnRetry.Size = New System.Drawing.Size(59, 28)
        Me.BtnRetry.Text = "Retry"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 5, 0, 5)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'TableEx1
        '
        Me.TableEx1.AutoSize = True
        Me.TableEx1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableEx1.ColumnCount = 3
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx1.Controls.Add(Me.pbConnect, 0, 0)
        Me.TableEx1.Controls.Add(Me.lbProgress, 1, 0)
        Me.TableEx1.Controls.Add(Me.lbRemain, 1, 1)
        Me.TableEx1.Controls.Add(Me.lbFailed, 2, 0)
        Me.TableEx1.Controls.Add(Me.lbThreads, 2, 1)
        Me.TableEx1.Controls.Add(Me.pBar, 0, 3)
        Me.TableEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx1.Location = New System.Drawing.Point(10, 10)
        Me.TableEx1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx1.Name = "TableEx1"
        Me.TableEx1.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TableEx1.RowCount = 3
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableEx1.Size = New System.Drawing.Size(424, 67)
        Me.TableEx1.TabIndex = 37
        '
        'pbConnect
        '
        Me.pbConnect.BackColor = System.Drawing.Color.Transparent
        Me.pbConnect.Dock = System.Windows.Forms.DockStyle.Left
        Me.pbConnect.Image = CType(resources.GetObject("pbConnect.Image"), System.Drawing.Image)
        Me.pbConnect.Location = New System.Drawing.Point(0, 0)
        Me.pbConnect.Margin = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.pbConnect.Name = "pbConnect"
        Me.TableEx1.SetRowSpan(Me.pbConnect, 2)
        Me.pbConnect.Size = New System.Drawing.Size(32, 47)
        Me.pbConnect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbConnect.TabIndex = 21
        Me.pbConnect.TabStop = False
        Me.pbConnect.Tag = "1"
        '
        'lbProgress
        '
        Me.lbProgress.AutoSize = True
        Me.lbProgress.BackColor = System.Drawing.Color.Transparent
        Me.lbProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbProgress.Location = New System.Drawing.Point(45, 0)
        Me.lbProgress.Name = "lbProgress"
        Me.lbProgress.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.lbProgress.Size = New System.Drawing.Size(90, 25)
        Me.lbProgress.TabIndex = 20
        Me.lbProgress.Text = "Contacting Site..."
        Me.lbProgress.UseMnemonic = False
        '
        'lbRemain
        '
        Me.lbRemain.AutoSize = True
        Me.lbRemain.BackColor = System.Drawing.Color.Transparent
        Me.lbRemain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbRemain.Location = New System.Drawing.Point(45, 25)
        Me.lbRemain.Name = "lbRemain"
        Me.lbRemain.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.lbRemain.Size = New System.Drawing.Size(90, 22)
        Me.lbRemain.TabIndex = 22
        Me.lbRemain.Text = "Estimating time..."
        Me.lbRemain.UseMnemonic = False
        '
        'lbFailed
        '
        Me.lbFailed.AutoSize = True
        Me.lbFailed.BackColor = System.Drawing.Color.Transparent
        Me.lbFailed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFailed.Location = New System.Drawing.Point(141, 0)
        Me.lbFailed.Name = "lbFailed"
        Me.lbFailed.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.lbFailed.Size = New System.Drawing.Size(270, 25)
        Me.lbFailed.TabIndex = 24
        Me.lbFailed.Text = "Errors: 0"
        Me.lbFailed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbThreads
        '
        Me.lbThreads.AutoSize = True
        Me.lbThreads.BackColor = System.Drawing.Color.Transparent
        Me.lbThreads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbThreads.Location = New System.Drawing.Point(141, 25)
        Me.lbThreads.Name = "lbThreads"
        Me.lbThreads.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.lbThreads.Size = New System.Drawing.Size(270, 22)
        Me.lbThreads.TabIndex = 23
        Me.lbThreads.Text = "Threads: 1"
        Me.lbThreads.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pBar
        '
        Me.TableEx1.SetColumnSpan(Me.pBar, 3)
        Me.pBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pBar.Location = New System.Drawing.Point(3, 50)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(408, 9)
        Me.pBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pBar.TabIndex = 19
        '
        'DespatchDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 161)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TableEx1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DespatchDlg"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Despatch Sales Records"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.TableEx1.ResumeLayout(False)
        Me.TableEx1.PerformLayout()
        CType(Me.pbConnect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents LblIssues As ToolStripStatusLabel
    Friend WithEvents BtnRetry As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents TableEx1 As Extensions.TableEx
    Friend WithEvents pbConnect As PictureBox
    Friend WithEvents lbProgress As Label
    Friend WithEvents lbRemain As Label
    Friend WithEvents lbFailed As Label
    Friend WithEvents lbThreads As Label
    Friend WithEvents pBar As Extensions.SHProgress
End Class
