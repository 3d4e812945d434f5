<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InputDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnAccept = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TableLayout1 = New GarteFen.PackingPartnerV3.TableLayout()
        Me.LblCaption = New System.Windows.Forms.Label()
        Me.TxtInput = New System.Windows.Forms.TextBox()
        Me.chIssue = New System.Windows.Forms.CheckBox()
        Me.sStrip.SuspendLayout()
        Me.TableLayout1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.AutoSize = False
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.BtnAccept, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 68)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(384, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 18
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(189, 48)
        Me.ToolStripStatusLabel1.Spring = True
        '
        'BtnAccept
        '
        Me.BtnAccept.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAccept.AutoSize = False
        Me.BtnAccept.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnAccept.Image = CType(resources.GetObject("BtnAccept.Image"), System.Drawing.Image)
        Me.BtnAccept.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAccept.Margin = New System.Windows.Forms.Padding(10, 12, 0, 12)
        Me.BtnAccept.Name = "BtnAccept"
        Me.BtnAccept.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnAccept.ShowDropDownArrow = False
        Me.BtnAccept.Size = New System.Drawing.Size(80, 24)
        Me.BtnAccept.Text = "Accept"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.AutoSize = False
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(10, 12, 0, 12)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(80, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'TableLayout1
        '
        Me.TableLayout1.AutoSize = True
        Me.TableLayout1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayout1.ColumnCount = 1
        Me.TableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout1.Controls.Add(Me.LblCaption, 0, 0)
        Me.TableLayout1.Controls.Add(Me.TxtInput, 0, 1)
        Me.TableLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayout1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayout1.Name = "TableLayout1"
        Me.TableLayout1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayout1.RowCount = 2
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayout1.Size = New System.Drawing.Size(384, 68)
        Me.TableLayout1.TabIndex = 19
        '
        'LblCaption
        '
        Me.LblCaption.AutoSize = True
        Me.LblCaption.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblCaption.Location = New System.Drawing.Point(10, 10)
        Me.LblCaption.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.LblCaption.Name = "LblCaption"
        Me.LblCaption.Size = New System.Drawing.Size(364, 16)
        Me.LblCaption.TabIndex = 0
        Me.LblCaption.Text = "Caption"
        '
        'TxtInput
        '
        Me.TxtInput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtInput.Location = New System.Drawing.Point(13, 39)
        Me.TxtInput.Name = "TxtInput"
        Me.TxtInput.Size = New System.Drawing.Size(358, 16)
        Me.TxtInput.TabIndex = 1
        '
        'chIssue
        '
        Me.chIssue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chIssue.AutoSize = True
        Me.chIssue.Location = New System.Drawing.Point(13, 129)
        Me.chIssue.Name = "chIssue"
        Me.chIssue.Size = New System.Drawing.Size(15, 14)
        Me.chIssue.TabIndex = 20
        Me.chIssue.UseVisualStyleBackColor = True
        Me.chIssue.Visible = False
        '
        'InputDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(384, 161)
        Me.Controls.Add(Me.chIssue)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TableLayout1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MinimumSize = New System.Drawing.Size(400, 0)
        Me.Name = "InputDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Input"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.TableLayout1.ResumeLayout(False)
        Me.TableLayout1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnAccept As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TableLayout1 As GarteFen.PackingPartnerV3.TableLayout
    Friend WithEvents LblCaption As System.Windows.Forms.Label
    Friend WithEvents TxtInput As System.Windows.Forms.TextBox
    Friend WithEvents chIssue As System.Windows.Forms.CheckBox
End Class
