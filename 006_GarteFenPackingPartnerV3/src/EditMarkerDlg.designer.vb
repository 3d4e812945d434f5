<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditMarkerDlg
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
        Me.PanelEx1 = New GarteFen.Extensions.PanelEx()
        Me.btEdit = New System.Windows.Forms.Button()
        Me.btRemove = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.LvMarkers = New System.Windows.Forms.ListView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PanelEx1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelEx1
        '
        Me.PanelEx1.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.PanelEx1.Caption = ""
        Me.PanelEx1.CaptionLeft = False
        Me.PanelEx1.CausesValidation = False
        Me.PanelEx1.Controls.Add(Me.Label49)
        Me.PanelEx1.Controls.Add(Me.LvMarkers)
        Me.PanelEx1.Divider = False
        Me.PanelEx1.Divider3D = False
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEx1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelEx1.HelpText = "Help"
        Me.PanelEx1.Image = Nothing
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.PanelEx1.ShowHelp = False
        Me.PanelEx1.Size = New System.Drawing.Size(484, 265)
        Me.PanelEx1.TabIndex = 1
        '
        'btEdit
        '
        Me.btEdit.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btEdit.Enabled = False
        Me.btEdit.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEdit.Location = New System.Drawing.Point(402, 59)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(70, 23)
        Me.btEdit.TabIndex = 99
        Me.btEdit.Text = "Edit"
        '
        'btRemove
        '
        Me.btRemove.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btRemove.Enabled = False
        Me.btRemove.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRemove.Location = New System.Drawing.Point(402, 88)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(70, 23)
        Me.btRemove.TabIndex = 98
        Me.btRemove.Text = "Remove"
        '
        'btAdd
        '
        Me.btAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btAdd.Enabled = False
        Me.btAdd.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAdd.Location = New System.Drawing.Point(402, 30)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(70, 23)
        Me.btAdd.TabIndex = 97
        Me.btAdd.Text = "Add"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label49.Location = New System.Drawing.Point(12, 9)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(47, 15)
        Me.Label49.TabIndex = 96
        Me.Label49.Text = "Markers"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label49.UseMnemonic = False
        '
        'LvMarkers
        '
        Me.LvMarkers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LvMarkers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LvMarkers.HideSelection = False
        Me.LvMarkers.Location = New System.Drawing.Point(15, 30)
        Me.LvMarkers.Name = "LvMarkers"
        Me.LvMarkers.Size = New System.Drawing.Size(381, 176)
        Me.LvMarkers.TabIndex = 2
        Me.LvMarkers.UseCompatibleStateImageBehavior = False
        Me.LvMarkers.View = System.Windows.Forms.View.SmallIcon
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(320, 223)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 30)
        Me.TableLayoutPanel1.TabIndex = 73
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(70, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(79, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'EditMarkerDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(484, 265)
        Me.Controls.Add(Me.btEdit)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.btRemove)
        Me.Controls.Add(Me.PanelEx1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "EditMarkerDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Define Markers"
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelEx1 As GarteFen.Extensions.PanelEx
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btRemove As System.Windows.Forms.Button
    Friend WithEvents btEdit As System.Windows.Forms.Button
    Friend WithEvents LvMarkers As System.Windows.Forms.ListView
End Class
