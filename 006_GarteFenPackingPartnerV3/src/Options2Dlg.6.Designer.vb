Partial Class Options2Dlg
    Inherits HForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options2Dlg))
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Prompt = "Filter features"
        Me.txFilter.Size = New System.Drawing.Size(156, 16)
        Me.txFilter.TabIndex = 121
        Me.txFilter.Text = "Filter features"
        Me.txFilter.WordWrap = False
        '
        'tpSystem
        '
        Me.tpSystem.BackColor = System.Drawing.Color.White
        Me.tpSystem.Controls.Add(Me.OptSystem)
        Me.tpSystem.Controls.Add(Me.OptionLayout8)
        Me.tpSystem.Location = New System.Drawing.Point(4, 4)
        Me.tpSystem.Name = "tpSystem"
        Me.tpSystem.Padding = New System.Windows.Forms.Padding(5, 0, 20, 0)
        Me.tpSystem.Size = New System.Drawing.Size(706, 505)
        Me.tpSystem.TabIndex = 10
        Me.tpSystem.Text = "System"
        '
        'OptSystem
        '
        Me.OptSystem.AutoSize = True
        Me.OptSystem.ColumnCount = 4
        Me.OptSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptSystem.Controls.Add(Me.BtnRepair, 3, 1)
        Me.OptSystem.Controls.Add(Me.cbRepair, 1, 1)
        Me.OptSystem.Controls.Add(Me.Label154, 0, 0)
        Me.OptSystem.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptSystem.Location = New System.Drawing.Point(5, 270)
        Me.OptSystem.Name = "OptSystem"
        Me.OptSystem.RowCount = 2
        Me.OptSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptSystem.Size = New System.Drawing.Size(681, 72)
        Me.OptSystem.TabIndex = 2
        Me.OptSystem.Visible = False
        '
        'cbRepair
        '
        Me.OptSystem.SetColumnSpan(Me.cbRepair, 2)
        Me.cbRepair.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbRepair.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRepair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbRepair.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbRepair.FormattingEnabled = True
        Me.cbRepair.Items.AddRange(New Object() {"Apply script to records", "Create Amazon despatch file", "Create channel update", "Create Express despatch", "Edit settings.ini", "Migrate Click & Drop to API", "Recover records", "Remove corrupt in archive", "Remove duplicates in archive"})
        Me.cbRepair.Location = New System.Drawing.Point(173, 44)
        Me.cbRepair.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.cbRepair.Name = "cbRepair"
        Me.cbRepair.Size = New System.Drawing.Size(334, 24)
        Me.cbRepair.Sorted = True
        Me.cbRepair.TabIndex = 53
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.BackColor = System.Drawing.Color.Transparent
        Me.OptSystem.SetColumnSpan(Me.Label154, 4)
        Me.Label154.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label154.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label154.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label154.Location = New System.Drawing.Point(0, 11)
        Me.Label154.Margin = New System.Windows.Forms.Padding(0)
        Me.Label154.Name = "Label154"
        Me.Label154.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label154.Size = New System.Drawing.Size(681, 29)
        Me.Label154.TabIndex = 52
        Me.Label154.Text = "System Options"
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label154.UseMnemonic = False
        '
        'OptionLayout8
        '
        Me.OptionLayout8.AutoSize = True
        Me.OptionLayout8.ColumnCount = 4
        Me.OptionLayout8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.OptionLayout8.Controls.Add(Me.Label153, 0, 1)
        Me.OptionLayout8.Controls.Add(Me.Options_UseHover, 1, 1)
        Me.OptionLayout8.Controls.Add(Me.BtnBackup, 1, 5)
        Me.OptionLayout8.Controls.Add(Me.BtnOpenBackup, 2, 5)
        Me.OptionLayout8.Controls.Add(Me.BtnRestoreBackup, 3, 5)
        Me.OptionLayout8.Controls.Add(Me.Backup_Folder, 1, 4)
        Me.OptionLayout8.Controls.Add(Me.Label152, 0, 4)
        Me.OptionLayout8.Controls.Add(Me.Label150, 0, 3)
        Me.OptionLayout8.Controls.Add(Me.BtnClearImages, 2, 7)
        Me.OptionLayout8.Controls.Add(Me.BtnClearRecent, 0, 7)
        Me.OptionLayout8.Controls.Add(Me.BtnClearCustom, 3, 7)
        Me.OptionLayout8.Controls.Add(Me.BtnClearDetails, 1, 7)
        Me.OptionLayout8.Controls.Add(Me.Label149, 0, 6)
        Me.OptionLayout8.Controls.Add(Me.btAmendFirst, 3, 2)
        Me.OptionLayout8.Controls.Add(Me.btViewLogs, 3, 1)
        Me.OptionLayout8.Controls.Add(Me.btDataFolder, 2, 1)
        Me.OptionLayout8.Controls.Add(Me.Label148, 0, 0)
        Me.OptionLayout8.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout8.Location = New System.Drawing.Point(5, 0)
        Me.OptionLayout8.Name = "OptionLayout8"
        Me.OptionLayout8.RowCount = 8
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.OptionLayout8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.OptionLayout8.Size = New System.Drawing.Size(681, 270)
        Me.OptionLayout8.TabIndex = 1
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout8.SetColumnSpan(Me.Label150, 4)
        Me.Label150.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label150.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label150.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label150.Location = New System.Drawing.Point(0, 105)
        Me.Label150.Margin = New System.Windows.Forms.Padding(0)
        Me.Label150.Name = "Label150"
        Me.Label150.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label150.Size = New System.Drawing.Size(681, 29)
        Me.Label150.TabIndex = 189
        Me.Label150.Text = "Backup"
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label150.UseMnemonic = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout8.SetColumnSpan(Me.Label149, 4)
        Me.Label149.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label149.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label149.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label149.Location = New System.Drawing.Point(0, 209)
        Me.Label149.Margin = New System.Windows.Forms.Padding(0)
        Me.Label149.Name = "Label149"
        Me.Label149.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label149.Size = New System.Drawing.Size(681, 29)
        Me.Label149.TabIndex = 184
        Me.Label149.Text = "Cache"
        Me.Label149.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label149.UseMnemonic = False
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.BackColor = System.Drawing.Color.Transparent
        Me.OptionLayout8.SetColumnSpan(Me.Label148, 4)
        Me.Label148.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label148.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label148.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label148.Location = New System.Drawing.Point(0, 0)
        Me.Label148.Margin = New System.Windows.Forms.Padding(0)
        Me.Label148.Name = "Label148"
        Me.Label148.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label148.Size = New System.Drawing.Size(681, 29)
        Me.Label148.TabIndex = 52
        Me.Label148.Text = "Management"
        Me.Label148.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label148.UseMnemonic = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.Transparent
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(150, 525)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(714, 36)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 16
        Me.sStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(600, 31)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 4, 2, 8)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(40, 24)
        Me.BtnSave.Text = "Save"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 4, 2, 8)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(51, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'Options2Dlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(864, 561)
        Me.Controls.Add(Me.tbOptions)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TabBar)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Options2Dlg"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packing Partner Settings"
        Me.TabBar.ResumeLayout(False)
        Me.TabBar.PerformLayout()
        CType(Me.Print__Extras_GroupQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPostal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptEmails.ResumeLayout(False)
        Me.OptEmails.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbOptions.ResumeLayout(False)
        Me.tpBrowse.ResumeLayout(False)
        Me.tpBrowse.PerformLayout()
        Me.tbBrowse.ResumeLayout(False)
        Me.tbBrowse.PerformLayout()
        Me.tpCollect.ResumeLayout(False)
        Me.tpCollect.PerformLayout()
        Me.tbCollect.ResumeLayout(False)
        Me.tbCollect.PerformLayout()
        Me.tpRecords.ResumeLayout(False)
        Me.tpRecords.PerformLayout()
        Me.tbRecords.ResumeLayout(False)
        Me.tbRecords.PerformLayout()
        Me.tpExpress.ResumeLayout(False)
        Me.tpExpress.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.tbAccounts.ResumeLayout(False)
        Me.tbAccounts.PerformLayout()
        Me.tbExpress.ResumeLayout(False)
        Me.tbExpress.PerformLayout()
        Me.tpSync.ResumeLayout(False)
        Me.tpSync.PerformLayout()
        Me.OptSync.ResumeLayout(False)
        Me.OptSync.PerformLayout()
        Me.tpPrinting.ResumeLayout(False)
        Me.tpPrinting.PerformLayout()
        Me.OptPrint.ResumeLayout(False)
        Me.OptPrint.PerformLayout()
        Me.tpEmail.ResumeLayout(False)
        Me.tpEmail.PerformLayout()
        Me.tpShipping.ResumeLayout(False)
        Me.tpShipping.PerformLayout()
        Me.OptionLayout5.ResumeLayout(False)
        Me.OptionLayout5.PerformLayout()
        Me.tpInvoice.ResumeLayout(False)
        Me.tpInvoice.PerformLayout()
        Me.OptionLayout6.ResumeLayout(False)
        Me.OptionLayout6.PerformLayout()
        CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSettings.ResumeLayout(False)
        Me.tpSettings.PerformLayout()
        Me.OptionLayout7.ResumeLayout(False)
        Me.OptionLayout7.PerformLayout()
        Me.tpSystem.ResumeLayout(False)
        Me.tpSystem.PerformLayout()
        Me.OptSystem.ResumeLayout(False)
        Me.OptSystem.PerformLayout()
        Me.OptionLayout8.ResumeLayout(False)
        Me.OptionLayout8.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
