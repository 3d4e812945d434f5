<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TranslateRedoDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TranslateRedoDlg))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbLang = New System.Windows.Forms.ComboBox
        Me.lbNative = New System.Windows.Forms.Label
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton
        Me.sStrip = New StatusStripEx
        Me.TableEx1 = New GarteFen.Extensions.TableEx
        Me.sStrip.SuspendLayout()
        Me.TableEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(10, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "From Language"
        '
        'cbLang
        '
        Me.cbLang.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLang.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbLang.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbLang.FormattingEnabled = True
        Me.cbLang.Location = New System.Drawing.Point(15, 57)
        Me.cbLang.Margin = New System.Windows.Forms.Padding(5)
        Me.cbLang.MaximumSize = New System.Drawing.Size(150, 0)
        Me.cbLang.Name = "cbLang"
        Me.cbLang.Size = New System.Drawing.Size(150, 24)
        Me.cbLang.TabIndex = 2
        '
        'lbNative
        '
        Me.lbNative.AutoSize = True
        Me.TableEx1.SetColumnSpan(Me.lbNative, 2)
        Me.lbNative.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbNative.Location = New System.Drawing.Point(10, 10)
        Me.lbNative.Margin = New System.Windows.Forms.Padding(0)
        Me.lbNative.Name = "lbNative"
        Me.lbNative.Size = New System.Drawing.Size(384, 16)
        Me.lbNative.TabIndex = 3
        '
        'lbCaption
        '
        Me.lbCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(250, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(59, 28)
        Me.BtnSave.Text = "Redo"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 83)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(404, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 77
        '
        'TableEx1
        '
        Me.TableEx1.AutoSize = True
        Me.TableEx1.ColumnCount = 2
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableEx1.Controls.Add(Me.cbLang, 0, 2)
        Me.TableEx1.Controls.Add(Me.Label1, 0, 1)
        Me.TableEx1.Controls.Add(Me.lbNative, 0, 0)
        Me.TableEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx1.Location = New System.Drawing.Point(0, 0)
        Me.TableEx1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx1.Name = "TableEx1"
        Me.TableEx1.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.TableEx1.RowCount = 3
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx1.Size = New System.Drawing.Size(404, 83)
        Me.TableEx1.TabIndex = 78
        '
        'TranslateRedoDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(404, 192)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TableEx1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TranslateRedoDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Redo translation"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.TableEx1.ResumeLayout(False)
        Me.TableEx1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbLang As System.Windows.Forms.ComboBox
    Friend WithEvents lbNative As System.Windows.Forms.Label
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents TableEx1 As GarteFen.Extensions.TableEx
End Class
