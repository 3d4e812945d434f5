<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendMailDlg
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
        Me.CtlPanel1 = New GarteFen.Extensions.PanelEx()
        Me.btSetup = New System.Windows.Forms.Button()
        Me.lbEmail = New System.Windows.Forms.Label()
        Me.cbEmail = New System.Windows.Forms.ComboBox()
        Me.tpButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chSelected = New System.Windows.Forms.CheckBox()
        Me.Help = New System.Windows.Forms.HelpProvider()
        Me.CtlPanel1.SuspendLayout()
        Me.tpButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'CtlPanel1
        '
        Me.CtlPanel1.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.CtlPanel1.Caption = ""
        Me.CtlPanel1.CaptionLeft = False
        Me.CtlPanel1.CausesValidation = False
        Me.CtlPanel1.Controls.Add(Me.btSetup)
        Me.CtlPanel1.Controls.Add(Me.lbEmail)
        Me.CtlPanel1.Controls.Add(Me.cbEmail)
        Me.CtlPanel1.Controls.Add(Me.tpButtons)
        Me.CtlPanel1.Divider = False
        Me.CtlPanel1.Divider3D = False
        Me.CtlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlPanel1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Help.SetHelpKeyword(Me.CtlPanel1, "Options_Email.html")
        Me.Help.SetHelpNavigator(Me.CtlPanel1, System.Windows.Forms.HelpNavigator.Topic)
        Me.CtlPanel1.HelpText = "Help"
        Me.CtlPanel1.Image = Nothing
        Me.CtlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CtlPanel1.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.CtlPanel1.Name = "CtlPanel1"
        Me.CtlPanel1.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.Help.SetShowHelp(Me.CtlPanel1, True)
        Me.CtlPanel1.ShowHelp = True
        Me.CtlPanel1.Size = New System.Drawing.Size(336, 113)
        Me.CtlPanel1.TabIndex = 0
        '
        'btSetup
        '
        Me.btSetup.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.btSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSetup.Location = New System.Drawing.Point(261, 30)
        Me.btSetup.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
        Me.btSetup.Name = "btSetup"
        Me.btSetup.Size = New System.Drawing.Size(64, 23)
        Me.btSetup.TabIndex = 64
        Me.btSetup.Text = "Setup"
        '
        'lbEmail
        '
        Me.lbEmail.AutoSize = True
        Me.lbEmail.Location = New System.Drawing.Point(10, 14)
        Me.lbEmail.Name = "lbEmail"
        Me.lbEmail.Size = New System.Drawing.Size(73, 15)
        Me.lbEmail.TabIndex = 60
        Me.lbEmail.Text = "Email to send"
        Me.lbEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbEmail.UseMnemonic = False
        '
        'cbEmail
        '
        Me.cbEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbEmail.FormattingEnabled = True
        Me.cbEmail.Location = New System.Drawing.Point(13, 30)
        Me.cbEmail.Name = "cbEmail"
        Me.cbEmail.Size = New System.Drawing.Size(242, 23)
        Me.cbEmail.TabIndex = 59
        '
        'tpButtons
        '
        Me.tpButtons.ColumnCount = 4
        Me.tpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tpButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tpButtons.Controls.Add(Me.OK_Button, 2, 0)
        Me.tpButtons.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.tpButtons.Controls.Add(Me.chSelected, 0, 0)
        Me.tpButtons.Location = New System.Drawing.Point(13, 68)
        Me.tpButtons.Name = "tpButtons"
        Me.tpButtons.RowCount = 1
        Me.tpButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tpButtons.Size = New System.Drawing.Size(315, 29)
        Me.tpButtons.TabIndex = 58
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(177, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(64, 23)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "Send"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(247, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(65, 23)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        '
        'chSelected
        '
        Me.chSelected.AutoSize = True
        Me.chSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chSelected.Location = New System.Drawing.Point(3, 3)
        Me.chSelected.Name = "chSelected"
        Me.chSelected.Size = New System.Drawing.Size(168, 23)
        Me.chSelected.TabIndex = 0
        Me.chSelected.Text = "Selected"
        Me.chSelected.UseVisualStyleBackColor = True
        '
        'Help
        '
        Me.Help.HelpNamespace = "packing partner v3.chm"
        '
        'SendMailDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 113)
        Me.Controls.Add(Me.CtlPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Help.SetHelpKeyword(Me, "")
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SendMailDlg"
        Me.Help.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send Emails"
        Me.CtlPanel1.ResumeLayout(False)
        Me.CtlPanel1.PerformLayout()
        Me.tpButtons.ResumeLayout(False)
        Me.tpButtons.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlPanel1 As GarteFen.Extensions.PanelEx
    Friend WithEvents tpButtons As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents chSelected As CheckBox
    Friend WithEvents lbEmail As Label
    Friend WithEvents cbEmail As ComboBox
    Friend WithEvents btSetup As Button
    Friend WithEvents Help As HelpProvider
End Class
