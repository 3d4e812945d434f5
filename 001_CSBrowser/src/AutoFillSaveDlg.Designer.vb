<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoFillSaveDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoFillSaveDlg))
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.CanBtn = New System.Windows.Forms.Button()
        Me.LblIcon = New System.Windows.Forms.Label()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblHide = New System.Windows.Forms.Label()
        Me.LblHost = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.AutoSize = True
        Me.OKBtn.BackColor = System.Drawing.Color.SteelBlue
        Me.OKBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBtn.FlatAppearance.BorderSize = 0
        Me.OKBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.CornflowerBlue
        Me.OKBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OKBtn.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKBtn.ForeColor = System.Drawing.Color.White
        Me.OKBtn.Location = New System.Drawing.Point(287, 98)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 29)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.Text = "Save"
        Me.OKBtn.UseVisualStyleBackColor = False
        '
        'LblInfo
        '
        Me.LblInfo.AutoSize = True
        Me.LblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblInfo.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInfo.ImageKey = "show"
        Me.LblInfo.Location = New System.Drawing.Point(48, 57)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.LblInfo.Size = New System.Drawing.Size(73, 29)
        Me.LblInfo.TabIndex = 2
        Me.LblInfo.Text = "Message"
        '
        'Images
        '
        Me.Images.ImageStream = CType(resources.GetObject("Images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Images.TransparentColor = System.Drawing.Color.Transparent
        Me.Images.Images.SetKeyName(0, "hide")
        Me.Images.Images.SetKeyName(1, "show")
        '
        'CanBtn
        '
        Me.CanBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CanBtn.AutoSize = True
        Me.CanBtn.BackColor = System.Drawing.Color.SteelBlue
        Me.CanBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CanBtn.FlatAppearance.BorderSize = 0
        Me.CanBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.CornflowerBlue
        Me.CanBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CanBtn.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CanBtn.ForeColor = System.Drawing.Color.White
        Me.CanBtn.Location = New System.Drawing.Point(372, 98)
        Me.CanBtn.Margin = New System.Windows.Forms.Padding(5)
        Me.CanBtn.Name = "CanBtn"
        Me.CanBtn.Size = New System.Drawing.Size(75, 29)
        Me.CanBtn.TabIndex = 4
        Me.CanBtn.Text = "Discard"
        Me.CanBtn.UseVisualStyleBackColor = False
        '
        'LblIcon
        '
        Me.LblIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblIcon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblIcon.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIcon.Image = CType(resources.GetObject("LblIcon.Image"), System.Drawing.Image)
        Me.LblIcon.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LblIcon.Location = New System.Drawing.Point(10, 10)
        Me.LblIcon.Name = "LblIcon"
        Me.LblIcon.Size = New System.Drawing.Size(38, 120)
        Me.LblIcon.TabIndex = 5
        Me.LblIcon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTitle
        '
        Me.LblTitle.AutoSize = True
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblTitle.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblTitle.Location = New System.Drawing.Point(48, 10)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(38, 20)
        Me.LblTitle.TabIndex = 6
        Me.LblTitle.Text = "Title"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblHide
        '
        Me.LblHide.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblHide.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblHide.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHide.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblHide.ImageKey = "show"
        Me.LblHide.ImageList = Me.Images
        Me.LblHide.Location = New System.Drawing.Point(426, 57)
        Me.LblHide.Name = "LblHide"
        Me.LblHide.Padding = New System.Windows.Forms.Padding(0, 0, 0, 32)
        Me.LblHide.Size = New System.Drawing.Size(24, 73)
        Me.LblHide.TabIndex = 7
        '
        'LblHost
        '
        Me.LblHost.AutoSize = True
        Me.LblHost.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblHost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblHost.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHost.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblHost.Location = New System.Drawing.Point(48, 30)
        Me.LblHost.Name = "LblHost"
        Me.LblHost.Padding = New System.Windows.Forms.Padding(5)
        Me.LblHost.Size = New System.Drawing.Size(42, 27)
        Me.LblHost.TabIndex = 8
        Me.LblHost.Text = "Title"
        Me.LblHost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AutoFillSaveDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(460, 140)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.CanBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.LblHide)
        Me.Controls.Add(Me.LblHost)
        Me.Controls.Add(Me.LblTitle)
        Me.Controls.Add(Me.LblIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "AutoFillSaveDlg"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PromptDlg"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKBtn As Button
    Friend WithEvents LblInfo As Label
    Friend WithEvents CanBtn As Button
    Friend WithEvents LblIcon As Label
    Friend WithEvents LblTitle As Label
    Friend WithEvents Images As ImageList
    Friend WithEvents LblHide As Label
    Friend WithEvents LblHost As Label
End Class
