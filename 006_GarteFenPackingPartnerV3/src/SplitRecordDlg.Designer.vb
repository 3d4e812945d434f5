<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplitRecordDlg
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
        Me.wbView = New System.Windows.Forms.WebBrowser()
        Me.opConfirm = New GarteFen.Extensions.PanelEx()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btConfirm = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.lbCaption = New System.Windows.Forms.Label()
        Me.opConfirm.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'wbView
        '
        Me.wbView.AllowNavigation = False
        Me.wbView.AllowWebBrowserDrop = False
        Me.wbView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbView.IsWebBrowserContextMenuEnabled = False
        Me.wbView.Location = New System.Drawing.Point(0, 0)
        Me.wbView.MinimumSize = New System.Drawing.Size(20, 23)
        Me.wbView.Name = "wbView"
        Me.wbView.ScriptErrorsSuppressed = True
        Me.wbView.Size = New System.Drawing.Size(944, 526)
        Me.wbView.TabIndex = 18
        Me.wbView.TabStop = False
        '
        'opConfirm
        '
        Me.opConfirm.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opConfirm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.opConfirm.Caption = ""
        Me.opConfirm.CaptionLeft = False
        Me.opConfirm.CausesValidation = False
        Me.opConfirm.Controls.Add(Me.LblMessage)
        Me.opConfirm.Controls.Add(Me.TableLayoutPanel1)
        Me.opConfirm.Controls.Add(Me.lbCaption)
        Me.opConfirm.Divider = True
        Me.opConfirm.Divider3D = True
        Me.opConfirm.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.opConfirm.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opConfirm.HelpText = "Help"
        Me.opConfirm.Image = Nothing
        Me.opConfirm.Location = New System.Drawing.Point(0, 526)
        Me.opConfirm.Margin = New System.Windows.Forms.Padding(4, 14, 4, 5)
        Me.opConfirm.Name = "opConfirm"
        Me.opConfirm.Padding = New System.Windows.Forms.Padding(5, 35, 5, 6)
        Me.opConfirm.ShowHelp = False
        Me.opConfirm.Size = New System.Drawing.Size(944, 55)
        Me.opConfirm.TabIndex = 20
        '
        'LblMessage
        '
        Me.LblMessage.AutoSize = True
        Me.LblMessage.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage.ForeColor = System.Drawing.Color.SteelBlue
        Me.LblMessage.Location = New System.Drawing.Point(3, 23)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(56, 15)
        Me.LblMessage.TabIndex = 70
        Me.LblMessage.Text = "LblLabels"
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblMessage.UseMnemonic = False
        Me.LblMessage.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btConfirm, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(789, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 35)
        Me.TableLayoutPanel1.TabIndex = 66
        '
        'btConfirm
        '
        Me.btConfirm.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btConfirm.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btConfirm.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConfirm.Location = New System.Drawing.Point(3, 5)
        Me.btConfirm.Name = "btConfirm"
        Me.btConfirm.Size = New System.Drawing.Size(70, 24)
        Me.btConfirm.TabIndex = 0
        Me.btConfirm.Text = "OK"
        '
        'btCancel
        '
        Me.btCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Location = New System.Drawing.Point(79, 5)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(70, 24)
        Me.btCancel.TabIndex = 1
        Me.btCancel.Text = "Cancel"
        '
        'lbCaption
        '
        Me.lbCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCaption.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbCaption.Location = New System.Drawing.Point(73, 20)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(710, 23)
        Me.lbCaption.TabIndex = 67
        Me.lbCaption.Text = "Create labels for {0} records"
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbCaption.UseMnemonic = False
        '
        'SplitRecordDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 581)
        Me.Controls.Add(Me.wbView)
        Me.Controls.Add(Me.opConfirm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SplitRecordDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Split Parcels"
        Me.opConfirm.ResumeLayout(False)
        Me.opConfirm.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents wbView As System.Windows.Forms.WebBrowser
    Public WithEvents opConfirm As Extensions.PanelEx
    Public WithEvents LblMessage As Label
    Public WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents btConfirm As Button
    Public WithEvents btCancel As Button
    Public WithEvents lbCaption As Label
End Class
