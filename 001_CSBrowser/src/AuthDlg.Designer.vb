<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuthDlg
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TxtUser = New System.Windows.Forms.TextBox()
        Me.CanBtn = New System.Windows.Forms.Button()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.LblUser = New System.Windows.Forms.Label()
        Me.LblSign = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TxtPass = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblHost = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 86)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        Me.Panel1.Size = New System.Drawing.Size(380, 24)
        Me.Panel1.TabIndex = 15
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(10, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel2.Size = New System.Drawing.Size(365, 24)
        Me.Panel2.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.TxtUser)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel3.Size = New System.Drawing.Size(363, 22)
        Me.Panel3.TabIndex = 0
        '
        'TxtUser
        '
        Me.TxtUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUser.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUser.Location = New System.Drawing.Point(2, 2)
        Me.TxtUser.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.Size = New System.Drawing.Size(359, 18)
        Me.TxtUser.TabIndex = 0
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
        Me.CanBtn.Location = New System.Drawing.Point(310, 176)
        Me.CanBtn.Margin = New System.Windows.Forms.Padding(5)
        Me.CanBtn.Name = "CanBtn"
        Me.CanBtn.Size = New System.Drawing.Size(75, 29)
        Me.CanBtn.TabIndex = 12
        Me.CanBtn.Text = "Cancel"
        Me.CanBtn.UseVisualStyleBackColor = False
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
        Me.OKBtn.Location = New System.Drawing.Point(225, 176)
        Me.OKBtn.Margin = New System.Windows.Forms.Padding(5)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 29)
        Me.OKBtn.TabIndex = 11
        Me.OKBtn.Text = "Sign in"
        Me.OKBtn.UseVisualStyleBackColor = False
        '
        'LblUser
        '
        Me.LblUser.AutoSize = True
        Me.LblUser.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblUser.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUser.Location = New System.Drawing.Point(10, 57)
        Me.LblUser.Name = "LblUser"
        Me.LblUser.Padding = New System.Windows.Forms.Padding(5)
        Me.LblUser.Size = New System.Drawing.Size(81, 29)
        Me.LblUser.TabIndex = 13
        Me.LblUser.Text = "Username"
        '
        'LblSign
        '
        Me.LblSign.AutoSize = True
        Me.LblSign.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblSign.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblSign.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSign.Location = New System.Drawing.Point(10, 10)
        Me.LblSign.Name = "LblSign"
        Me.LblSign.Size = New System.Drawing.Size(57, 20)
        Me.LblSign.TabIndex = 14
        Me.LblSign.Text = "Sign in:"
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(10, 139)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(10, 0, 5, 0)
        Me.Panel4.Size = New System.Drawing.Size(380, 21)
        Me.Panel4.TabIndex = 16
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel5.Size = New System.Drawing.Size(365, 21)
        Me.Panel5.TabIndex = 11
        '
        'Panel6
        '
        Me.Panel6.AutoSize = True
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.TxtPass)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel6.Size = New System.Drawing.Size(363, 19)
        Me.Panel6.TabIndex = 0
        '
        'TxtPass
        '
        Me.TxtPass.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPass.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtPass.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPass.Location = New System.Drawing.Point(2, 2)
        Me.TxtPass.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtPass.Name = "TxtPass"
        Me.TxtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.TxtPass.Size = New System.Drawing.Size(359, 15)
        Me.TxtPass.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(5)
        Me.Label1.Size = New System.Drawing.Size(77, 29)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Password"
        '
        'LblHost
        '
        Me.LblHost.AutoSize = True
        Me.LblHost.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblHost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblHost.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHost.Location = New System.Drawing.Point(10, 30)
        Me.LblHost.Name = "LblHost"
        Me.LblHost.Padding = New System.Windows.Forms.Padding(5)
        Me.LblHost.Size = New System.Drawing.Size(60, 27)
        Me.LblHost.TabIndex = 18
        Me.LblHost.Text = "https://"
        '
        'AuthDlg
        '
        Me.AcceptButton = Me.OKBtn
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.CanBtn
        Me.ClientSize = New System.Drawing.Size(400, 220)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CanBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.LblUser)
        Me.Controls.Add(Me.LblHost)
        Me.Controls.Add(Me.LblSign)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "AuthDlg"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "BasicAuthDlg"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents TxtUser As TextBox
    Friend WithEvents CanBtn As Button
    Friend WithEvents OKBtn As Button
    Friend WithEvents LblUser As Label
    Friend WithEvents LblSign As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents TxtPass As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LblHost As Label
End Class
