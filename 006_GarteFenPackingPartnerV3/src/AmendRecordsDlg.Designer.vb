<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AmendRecordsDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AmendRecordsDlg))
        Me.TestBtn = New System.Windows.Forms.Button()
        Me.ApplyBtn = New System.Windows.Forms.Button()
        Me.PBar = New GarteFen.Extensions.SHProgress()
        Me.ProgLbl = New System.Windows.Forms.Label()
        Me.BtnArchive = New System.Windows.Forms.RadioButton()
        Me.BtnPrevious = New System.Windows.Forms.RadioButton()
        Me.BtnExpress = New System.Windows.Forms.RadioButton()
        Me.BtnWork = New System.Windows.Forms.RadioButton()
        Me.ShEdit = New GarteFen.Extensions.SHEditor()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.StepBtn = New System.Windows.Forms.Button()
        Me.StopBtn = New System.Windows.Forms.Button()
        Me.ChkApply = New System.Windows.Forms.CheckBox()
        Me.BtnLookup = New System.Windows.Forms.Button()
        Me.RecView = New ScintillaEdit()
        Me.Dates = New GarteFen.PackingPartnerV3.SearchDates()
        Me.ChkSync = New System.Windows.Forms.CheckBox()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TestBtn
        '
        Me.TestBtn.BackColor = System.Drawing.Color.Transparent
        Me.TestBtn.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.TestBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TestBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TestBtn.Location = New System.Drawing.Point(526, 42)
        Me.TestBtn.Name = "TestBtn"
        Me.TestBtn.Size = New System.Drawing.Size(70, 24)
        Me.TestBtn.TabIndex = 1
        Me.TestBtn.Text = "Test"
        Me.TestBtn.UseVisualStyleBackColor = False
        '
        'ApplyBtn
        '
        Me.ApplyBtn.BackColor = System.Drawing.Color.Transparent
        Me.ApplyBtn.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.ApplyBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ApplyBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ApplyBtn.Location = New System.Drawing.Point(602, 42)
        Me.ApplyBtn.Name = "ApplyBtn"
        Me.ApplyBtn.Size = New System.Drawing.Size(70, 24)
        Me.ApplyBtn.TabIndex = 2
        Me.ApplyBtn.Text = "Apply"
        Me.ApplyBtn.UseVisualStyleBackColor = False
        '
        'PBar
        '
        Me.PBar.Location = New System.Drawing.Point(12, 113)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(660, 5)
        Me.PBar.TabIndex = 3
        '
        'ProgLbl
        '
        Me.ProgLbl.AutoSize = True
        Me.ProgLbl.BackColor = System.Drawing.Color.Transparent
        Me.ProgLbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ProgLbl.Location = New System.Drawing.Point(7, 95)
        Me.ProgLbl.Name = "ProgLbl"
        Me.ProgLbl.Size = New System.Drawing.Size(48, 13)
        Me.ProgLbl.TabIndex = 4
        Me.ProgLbl.Text = "Progress"
        '
        'BtnArchive
        '
        Me.BtnArchive.AutoSize = True
        Me.BtnArchive.BackColor = System.Drawing.Color.Transparent
        Me.BtnArchive.Checked = True
        Me.BtnArchive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnArchive.Location = New System.Drawing.Point(10, 12)
        Me.BtnArchive.Margin = New System.Windows.Forms.Padding(1)
        Me.BtnArchive.Name = "BtnArchive"
        Me.BtnArchive.Size = New System.Drawing.Size(61, 17)
        Me.BtnArchive.TabIndex = 5
        Me.BtnArchive.TabStop = True
        Me.BtnArchive.Text = "Archive"
        Me.BtnArchive.UseVisualStyleBackColor = False
        '
        'BtnPrevious
        '
        Me.BtnPrevious.AutoSize = True
        Me.BtnPrevious.BackColor = System.Drawing.Color.Transparent
        Me.BtnPrevious.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnPrevious.Location = New System.Drawing.Point(10, 31)
        Me.BtnPrevious.Margin = New System.Windows.Forms.Padding(1)
        Me.BtnPrevious.Name = "BtnPrevious"
        Me.BtnPrevious.Size = New System.Drawing.Size(66, 17)
        Me.BtnPrevious.TabIndex = 6
        Me.BtnPrevious.Text = "Previous"
        Me.BtnPrevious.UseVisualStyleBackColor = False
        '
        'BtnExpress
        '
        Me.BtnExpress.AutoSize = True
        Me.BtnExpress.BackColor = System.Drawing.Color.Transparent
        Me.BtnExpress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnExpress.Location = New System.Drawing.Point(88, 12)
        Me.BtnExpress.Margin = New System.Windows.Forms.Padding(1)
        Me.BtnExpress.Name = "BtnExpress"
        Me.BtnExpress.Size = New System.Drawing.Size(62, 17)
        Me.BtnExpress.TabIndex = 7
        Me.BtnExpress.Text = "Express"
        Me.BtnExpress.UseVisualStyleBackColor = False
        '
        'BtnWork
        '
        Me.BtnWork.AutoSize = True
        Me.BtnWork.BackColor = System.Drawing.Color.Transparent
        Me.BtnWork.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnWork.Location = New System.Drawing.Point(88, 31)
        Me.BtnWork.Margin = New System.Windows.Forms.Padding(1)
        Me.BtnWork.Name = "BtnWork"
        Me.BtnWork.Size = New System.Drawing.Size(83, 17)
        Me.BtnWork.TabIndex = 8
        Me.BtnWork.Text = "Work Folder"
        Me.BtnWork.UseVisualStyleBackColor = False
        '
        'ShEdit
        '
        Me.ShEdit.BackColor = System.Drawing.Color.White
        Me.ShEdit.Breaks = New Integer(-1) {}
        Me.ShEdit.CanBreak = True
        Me.ShEdit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ShEdit.FindTextbox = Nothing
        Me.ShEdit.FormatText = True
        Me.ShEdit.Html = "" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ShEdit.Keywords1 = resources.GetString("ShEdit.Keywords1")
        Me.ShEdit.Language = GarteFen.Extensions.SHEditor.shLanguage.VB
        Me.ShEdit.LineNumbers = False
        Me.ShEdit.Location = New System.Drawing.Point(0, 124)
        Me.ShEdit.Name = "ShEdit"
        Me.ShEdit.RTFText = resources.GetString("ShEdit.RTFText")
        Me.ShEdit.Size = New System.Drawing.Size(684, 120)
        Me.ShEdit.TabIndex = 9
        Me.ShEdit.VBBasic = True
        Me.ShEdit.ViewOnly = False
        Me.ShEdit.WordWrap = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 494)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(684, 1)
        Me.Panel1.TabIndex = 11
        '
        'StepBtn
        '
        Me.StepBtn.BackColor = System.Drawing.Color.Transparent
        Me.StepBtn.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.StepBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StepBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StepBtn.Location = New System.Drawing.Point(526, 12)
        Me.StepBtn.Name = "StepBtn"
        Me.StepBtn.Size = New System.Drawing.Size(70, 24)
        Me.StepBtn.TabIndex = 12
        Me.StepBtn.Text = "Step"
        Me.StepBtn.UseVisualStyleBackColor = False
        '
        'StopBtn
        '
        Me.StopBtn.BackColor = System.Drawing.Color.Transparent
        Me.StopBtn.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.StopBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StopBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StopBtn.Location = New System.Drawing.Point(602, 12)
        Me.StopBtn.Name = "StopBtn"
        Me.StopBtn.Size = New System.Drawing.Size(70, 24)
        Me.StopBtn.TabIndex = 14
        Me.StopBtn.Text = "Stop"
        Me.StopBtn.UseVisualStyleBackColor = False
        '
        'ChkApply
        '
        Me.ChkApply.AutoSize = True
        Me.ChkApply.BackColor = System.Drawing.Color.Transparent
        Me.ChkApply.Checked = True
        Me.ChkApply.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkApply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChkApply.Location = New System.Drawing.Point(10, 55)
        Me.ChkApply.Margin = New System.Windows.Forms.Padding(6)
        Me.ChkApply.Name = "ChkApply"
        Me.ChkApply.Size = New System.Drawing.Size(171, 17)
        Me.ChkApply.TabIndex = 15
        Me.ChkApply.Text = "Apply lookup, metrics and VAT"
        Me.ChkApply.UseMnemonic = False
        Me.ChkApply.UseVisualStyleBackColor = False
        '
        'BtnLookup
        '
        Me.BtnLookup.BackColor = System.Drawing.Color.Transparent
        Me.BtnLookup.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnLookup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLookup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnLookup.Location = New System.Drawing.Point(602, 72)
        Me.BtnLookup.Name = "BtnLookup"
        Me.BtnLookup.Size = New System.Drawing.Size(70, 24)
        Me.BtnLookup.TabIndex = 16
        Me.BtnLookup.Text = "Lookup"
        Me.BtnLookup.UseVisualStyleBackColor = False
        '
        'RecView
        '
        Me.RecView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RecView.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RecView.Location = New System.Drawing.Point(0, 244)
        Me.RecView.Margins.Left = 2
        Me.RecView.Margins.Right = 0
        Me.RecView.Name = "RecView"
        Me.RecView.ReadOnly = True
        Me.RecView.Size = New System.Drawing.Size(684, 250)
        Me.RecView.TabIndex = 13
        Me.RecView.TabWidth = 2
        Me.RecView.WordWrap = False
        '
        'Dates
        '
        Me.Dates.AutoSize = True
        Me.Dates.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Dates.BackColor = System.Drawing.Color.Transparent
        Me.Dates.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Dates.Location = New System.Drawing.Point(200, 9)
        Me.Dates.Margin = New System.Windows.Forms.Padding(0)
        Me.Dates.Name = "Dates"
        Me.Dates.Size = New System.Drawing.Size(281, 57)
        Me.Dates.TabIndex = 0
        '
        'ChkSync
        '
        Me.ChkSync.AutoSize = True
        Me.ChkSync.BackColor = System.Drawing.Color.Transparent
        Me.ChkSync.Checked = True
        Me.ChkSync.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSync.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ChkSync.Location = New System.Drawing.Point(10, 74)
        Me.ChkSync.Margin = New System.Windows.Forms.Padding(6)
        Me.ChkSync.Name = "ChkSync"
        Me.ChkSync.Size = New System.Drawing.Size(154, 17)
        Me.ChkSync.TabIndex = 17
        Me.ChkSync.Text = "Write to sync after applying"
        Me.ChkSync.UseMnemonic = False
        Me.ChkSync.UseVisualStyleBackColor = False
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'AmendRecordsDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(684, 495)
        Me.Controls.Add(Me.ChkSync)
        Me.Controls.Add(Me.BtnLookup)
        Me.Controls.Add(Me.ChkApply)
        Me.Controls.Add(Me.StopBtn)
        Me.Controls.Add(Me.ShEdit)
        Me.Controls.Add(Me.RecView)
        Me.Controls.Add(Me.StepBtn)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnWork)
        Me.Controls.Add(Me.BtnExpress)
        Me.Controls.Add(Me.BtnPrevious)
        Me.Controls.Add(Me.BtnArchive)
        Me.Controls.Add(Me.ProgLbl)
        Me.Controls.Add(Me.PBar)
        Me.Controls.Add(Me.ApplyBtn)
        Me.Controls.Add(Me.TestBtn)
        Me.Controls.Add(Me.Dates)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AmendRecordsDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Amend Records"
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Dates As GarteFen.PackingPartnerV3.SearchDates
    Friend WithEvents TestBtn As Button
    Friend WithEvents ApplyBtn As Button
    Friend WithEvents PBar As GarteFen.Extensions.SHProgress
    Friend WithEvents ProgLbl As Label
    Friend WithEvents BtnArchive As RadioButton
    Friend WithEvents BtnPrevious As RadioButton
    Friend WithEvents BtnExpress As RadioButton
    Friend WithEvents BtnWork As RadioButton
    Friend WithEvents ShEdit As GarteFen.Extensions.SHEditor
    Friend WithEvents Panel1 As Panel
    Friend WithEvents StepBtn As Button
    Friend WithEvents StopBtn As Button
    Friend WithEvents RecView As ScintillaEdit
    Friend WithEvents ChkApply As CheckBox
    Friend WithEvents BtnLookup As Button
    Friend WithEvents ChkSync As CheckBox
    Friend WithEvents FileSystemWatcher1 As IO.FileSystemWatcher
End Class
