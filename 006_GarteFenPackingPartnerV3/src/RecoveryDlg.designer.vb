Imports GarteFen.Extensions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecoveryDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecoveryDlg))
        Me.pBar = New GarteFen.Extensions.SHProgress()
        Me.dtFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtTo = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btFolder = New System.Windows.Forms.Button()
        Me.chAll = New System.Windows.Forms.CheckBox()
        Me.txSource = New System.Windows.Forms.TextBox()
        Me.chSingle = New System.Windows.Forms.CheckBox()
        Me.TableEx1 = New GarteFen.Extensions.TableEx()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LbFiles = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btRecover = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btFinish = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TableEx1.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(14, 177)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(237, 14)
        Me.pBar.TabIndex = 3
        '
        'dtFrom
        '
        Me.dtFrom.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFrom.Location = New System.Drawing.Point(10, 94)
        Me.dtFrom.Margin = New System.Windows.Forms.Padding(0, 8, 10, 8)
        Me.dtFrom.Name = "dtFrom"
        Me.dtFrom.Size = New System.Drawing.Size(120, 24)
        Me.dtFrom.TabIndex = 10
        '
        'dtTo
        '
        Me.dtTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtTo.Location = New System.Drawing.Point(140, 94)
        Me.dtTo.Margin = New System.Windows.Forms.Padding(0, 8, 10, 8)
        Me.dtTo.Name = "dtTo"
        Me.dtTo.Size = New System.Drawing.Size(142, 24)
        Me.dtTo.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(15, 54)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 27)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "From"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(145, 54)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 27)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "To"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btFolder
        '
        Me.btFolder.AutoSize = True
        Me.btFolder.Dock = System.Windows.Forms.DockStyle.Right
        Me.btFolder.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFolder.Location = New System.Drawing.Point(304, 15)
        Me.btFolder.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.btFolder.Name = "btFolder"
        Me.btFolder.Size = New System.Drawing.Size(150, 29)
        Me.btFolder.TabIndex = 17
        Me.btFolder.Text = "Source Folder"
        Me.btFolder.UseVisualStyleBackColor = True
        '
        'chAll
        '
        Me.chAll.AutoSize = True
        Me.chAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.chAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chAll.Location = New System.Drawing.Point(332, 89)
        Me.chAll.Name = "chAll"
        Me.chAll.Size = New System.Drawing.Size(119, 34)
        Me.chAll.TabIndex = 19
        Me.chAll.Text = "Recover all dates"
        Me.chAll.UseVisualStyleBackColor = True
        '
        'txSource
        '
        Me.txSource.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TableEx1.SetColumnSpan(Me.txSource, 2)
        Me.txSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txSource.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txSource.Location = New System.Drawing.Point(10, 20)
        Me.txSource.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.txSource.Name = "txSource"
        Me.txSource.Size = New System.Drawing.Size(282, 17)
        Me.txSource.TabIndex = 18
        '
        'chSingle
        '
        Me.chSingle.AutoSize = True
        Me.chSingle.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chSingle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chSingle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chSingle.Location = New System.Drawing.Point(295, 52)
        Me.chSingle.Name = "chSingle"
        Me.chSingle.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.chSingle.Size = New System.Drawing.Size(156, 31)
        Me.chSingle.TabIndex = 20
        Me.chSingle.Text = "Recover to single file"
        Me.chSingle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chSingle.UseVisualStyleBackColor = True
        '
        'TableEx1
        '
        Me.TableEx1.AutoSize = True
        Me.TableEx1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableEx1.ColumnCount = 3
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableEx1.Controls.Add(Me.txSource, 0, 0)
        Me.TableEx1.Controls.Add(Me.chSingle, 2, 2)
        Me.TableEx1.Controls.Add(Me.Label1, 0, 2)
        Me.TableEx1.Controls.Add(Me.chAll, 2, 3)
        Me.TableEx1.Controls.Add(Me.dtFrom, 0, 3)
        Me.TableEx1.Controls.Add(Me.btFolder, 2, 0)
        Me.TableEx1.Controls.Add(Me.Label2, 1, 2)
        Me.TableEx1.Controls.Add(Me.dtTo, 1, 3)
        Me.TableEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx1.Location = New System.Drawing.Point(0, 0)
        Me.TableEx1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableEx1.Name = "TableEx1"
        Me.TableEx1.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.TableEx1.RowCount = 5
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableEx1.Size = New System.Drawing.Size(464, 126)
        Me.TableEx1.TabIndex = 21
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LbFiles, Me.btRecover, Me.btFinish})
        Me.sStrip.Location = New System.Drawing.Point(0, 126)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(464, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 69
        '
        'LbFiles
        '
        Me.LbFiles.Name = "LbFiles"
        Me.LbFiles.Size = New System.Drawing.Size(307, 43)
        Me.LbFiles.Spring = True
        Me.LbFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btRecover
        '
        Me.btRecover.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btRecover.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btRecover.Image = CType(resources.GetObject("btRecover.Image"), System.Drawing.Image)
        Me.btRecover.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRecover.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.btRecover.Name = "btRecover"
        Me.btRecover.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.btRecover.ShowDropDownArrow = False
        Me.btRecover.Size = New System.Drawing.Size(74, 28)
        Me.btRecover.Text = "Recover"
        '
        'btFinish
        '
        Me.btFinish.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btFinish.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btFinish.Image = CType(resources.GetObject("btFinish.Image"), System.Drawing.Image)
        Me.btFinish.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFinish.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.btFinish.Name = "btFinish"
        Me.btFinish.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.btFinish.ShowDropDownArrow = False
        Me.btFinish.Size = New System.Drawing.Size(60, 28)
        Me.btFinish.Text = "Close"
        '
        'RecoveryDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(464, 241)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TableEx1)
        Me.Controls.Add(Me.pBar)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecoveryDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recover Records"
        Me.TableEx1.ResumeLayout(False)
        Me.TableEx1.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btFolder As System.Windows.Forms.Button
    Friend WithEvents chAll As System.Windows.Forms.CheckBox
    Friend WithEvents txSource As System.Windows.Forms.TextBox
    Friend WithEvents chSingle As System.Windows.Forms.CheckBox
    Friend WithEvents pBar As SHProgress
    Friend WithEvents TableEx1 As GarteFen.Extensions.TableEx
    Friend WithEvents LbFiles As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btRecover As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btFinish As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents sStrip As GarteFen.PackingPartnerV3.StatusStripEx
End Class
