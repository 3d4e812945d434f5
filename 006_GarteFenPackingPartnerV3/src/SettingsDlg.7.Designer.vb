Partial Class SettingsDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsDlg))
        Me.tbSystem.Controls.Add(Me.Label153, 2, 1)
        Me.tbSystem.Controls.Add(Me.Options_UseHover, 3, 1)
        Me.tbSystem.Controls.Add(Me.BtnBackup, 1, 9)
        Me.tbSystem.Controls.Add(Me.BtnOpenBackup, 2, 9)
        Me.tbSystem.Controls.Add(Me.BtnRestoreBackup, 3, 9)
        Me.tbSystem.Controls.Add(Me.Backup_Folder, 1, 8)
        Me.tbSystem.Controls.Add(Me.Label152, 0, 8)
        Me.tbSystem.Controls.Add(Me.Label150, 0, 7)
        Me.tbSystem.Controls.Add(Me.BtnClearImages, 2, 11)
        Me.tbSystem.Controls.Add(Me.BtnClearRecent, 0, 11)
        Me.tbSystem.Controls.Add(Me.BtnClearCustom, 3, 11)
        Me.tbSystem.Controls.Add(Me.BtnClearDetails, 1, 11)
        Me.tbSystem.Controls.Add(Me.Label149, 0, 10)
        Me.tbSystem.Controls.Add(Me.btAmendFirst, 3, 6)
        Me.tbSystem.Controls.Add(Me.btViewLogs, 0, 6)
        Me.tbSystem.Controls.Add(Me.btDataFolder, 2, 6)
        Me.tbSystem.Controls.Add(Me.Label148, 0, 5)
        Me.tbSystem.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbSystem.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tbSystem.Location = New System.Drawing.Point(5, 0)
        Me.tbSystem.Name = "tbSystem"
        Me.tbSystem.RowCount = 13
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tbSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbSystem.Size = New System.Drawing.Size(721, 458)
        Me.tbSystem.TabIndex = 1
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label176.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label176.Location = New System.Drawing.Point(62, 141)
        Me.Label176.Margin = New System.Windows.Forms.Padding(3)
        Me.Label176.Name = "Label176"
        Me.Label176.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label176.Size = New System.Drawing.Size(115, 30)
        Me.Label176.TabIndex = 211
        Me.Label176.Text = "Main tabs at top"
        Me.Label176.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label176.UseMnemonic = False
        '
        'System_TabsAtTop
        '
        Me.System_TabsAtTop.Appearance = System.Windows.Forms.Appearance.Button
        Me.System_TabsAtTop.BackColor = System.Drawing.Color.WhiteSmoke
        Me.System_TabsAtTop.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.System_TabsAtTop.Dock = System.Windows.Forms.DockStyle.Left
        Me.System_TabsAtTop.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.System_TabsAtTop.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.System_TabsAtTop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.System_TabsAtTop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.System_TabsAtTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.System_TabsAtTop.Image = My.Resources.Resources.slider
        Me.System_TabsAtTop.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.System_TabsAtTop.Location = New System.Drawing.Point(183, 140)
        Me.System_TabsAtTop.Margin = New System.Windows.Forms.Padding(3, 2, 4, 2)
        Me.System_TabsAtTop.Name = "System_TabsAtTop"
        Me.System_TabsAtTop.Size = New System.Drawing.Size(102, 32)
        Me.System_TabsAtTop.TabIndex = 210
        Me.System_TabsAtTop.Text = "No"
        Me.System_TabsAtTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.System_TabsAtTop.UseVisualStyleBackColor = False
        Me.System_TabsAtTop.UseYesNo = True
        '
        'System_NotifySound
        '
        Me.System_NotifySound.BackColor = System.Drawing.Color.White
        Me.System_NotifySound.Dock = System.Windows.Forms.DockStyle.Left
        Me.System_NotifySound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.System_NotifySound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.System_NotifySound.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.System_NotifySound.FormattingEnabled = True
        Me.System_NotifySound.Items.AddRange(New Object() {"Sound1", "Sound2", "Sound3", "Sound4", "Sound5"})
        Me.System_NotifySound.Location = New System.Drawing.Point(544, 70)
        Me.System_NotifySound.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.System_NotifySound.Name = "System_NotifySound"
        Me.System_NotifySound.Size = New System.Drawing.Size(100, 25)
        Me.System_NotifySound.TabIndex = 206
        Me.System_NotifySound.Tag = "Sound1"
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label167.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label167.Location = New System.Drawing.Point(412, 69)
        Me.Label167.Margin = New System.Windows.Forms.Padding(3)
        Me.Label167.Name = "Label167"
        Me.Label167.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label167.Size = New System.Drawing.Size(125, 30)
        Me.Label167.TabIndex = 205
        Me.Label167.Text = "Notification sound"
        Me.Label167.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label167.UseMnemonic = False
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label162.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label162.Location = New System.Drawing.Point(48, 69)
        Me.Label162.Margin = New System.Windows.Forms.Padding(3)
        Me.Label162.Name = "Label162"
        Me.Label162.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label162.Size = New System.Drawing.Size(129, 30)
        Me.Label162.TabIndex = 204
        Me.Label162.Text = "Toolbar image size"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label162.UseMnemonic = False
        '
        'System_ButtonSize
        '
        Me.System_ButtonSize.BackColor = System.Drawing.Color.White
        Me.System_ButtonSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.System_ButtonSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.System_ButtonSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.System_ButtonSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.System_ButtonSize.FormattingEnabled = True
        Me.System_ButtonSize.Items.AddRange(New Object() {"Small", "Large"})
        Me.System_ButtonSize.Location = New System.Drawing.Point(184, 70)
        Me.System_ButtonSize.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.System_ButtonSize.Name = "System_ButtonSize"
        Me.System_ButtonSize.Size = New System.Drawing.Size(100, 25)
        Me.System_ButtonSize.TabIndex = 203
        Me.System_ButtonSize.Tag = "Large"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label160.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label160.Location = New System.Drawing.Point(55, 33)
        Me.Label160.Margin = New System.Windows.Forms.Padding(3)
        Me.Label160.Name = "Label160"
        Me.Label160.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label160.Size = New System.Drawing.Size(122, 30)
        Me.Label160.TabIndex = 202
        Me.Label160.Text = "Program font size"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label160.UseMnemonic = False
        '
        'System_FontSize
        '
        Me.System_FontSize.BackColor = System.Drawing.Color.White
        Me.System_FontSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.System_FontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.System_FontSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.System_FontSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.System_FontSize.FormattingEnabled = True
        Me.System_FontSize.Items.AddRange(New Object() {"Small", "Medium", "Large"})
        Me.System_FontSize.Location = New System.Drawing.Point(184, 34)
        Me.System_FontSize.Margin = New System.Windows.Forms.Padding(4, 4, 3, 3)
        Me.System_FontSize.Name = "System_FontSize"
        Me.System_FontSize.Size = New System.Drawing.Size(100, 25)
        Me.System_FontSize.TabIndex = 201
        Me.System_FontSize.Tag = "Medium"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label159.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label159.Location = New System.Drawing.Point(51, 105)
        Me.Label159.Margin = New System.Windows.Forms.Padding(3)
        Me.Label159.Name = "Label159"
        Me.Label159.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label159.Size = New System.Drawing.Size(126, 30)
        Me.Label159.TabIndex = 200
        Me.Label159.Text = "Toolbar text labels"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label159.UseMnemonic = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.tbSystem.SetColumnSpan(Me.Label9, 4)
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(3, 3)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(0, 2, 8, 4)
        Me.Label9.Size = New System.Drawing.Size(715, 23)
        Me.Label9.TabIndex = 198
        Me.Label9.Text = "Interface "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.UseMnemonic = False
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.BackColor = System.Drawing.Color.Transparent
        Me.tbSystem.SetColumnSpan(Me.Label150, 4)
        Me.Label150.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label150.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label150.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label150.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label150.Location = New System.Drawing.Point(3, 258)
        Me.Label150.Margin = New System.Windows.Forms.Padding(3)
        Me.Label150.Name = "Label150"
        Me.Label150.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label150.Size = New System.Drawing.Size(715, 29)
        Me.Label150.TabIndex = 189
        Me.Label150.Text = "Backup "
        Me.Label150.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label150.UseMnemonic = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.BackColor = System.Drawing.Color.Transparent
        Me.tbSystem.SetColumnSpan(Me.Label149, 4)
        Me.Label149.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label149.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label149.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label149.Location = New System.Drawing.Point(3, 370)
        Me.Label149.Margin = New System.Windows.Forms.Padding(3)
        Me.Label149.Name = "Label149"
        Me.Label149.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label149.Size = New System.Drawing.Size(715, 29)
        Me.Label149.TabIndex = 184
        Me.Label149.Text = "Cache "
        Me.Label149.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label149.UseMnemonic = False
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.BackColor = System.Drawing.Color.Transparent
        Me.tbSystem.SetColumnSpan(Me.Label148, 4)
        Me.Label148.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label148.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label148.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label148.Location = New System.Drawing.Point(3, 182)
        Me.Label148.Margin = New System.Windows.Forms.Padding(3)
        Me.Label148.Name = "Label148"
        Me.Label148.Padding = New System.Windows.Forms.Padding(0, 8, 8, 4)
        Me.Label148.Size = New System.Drawing.Size(715, 29)
        Me.Label148.TabIndex = 52
        Me.Label148.Text = "Management "
        Me.Label148.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label148.UseMnemonic = False
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(150, 641)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(754, 40)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 16
        Me.sStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(610, 35)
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
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(55, 28)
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
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(66, 28)
        Me.BtnCancel.Text = "Cancel"
        '
        'mnShortcut
        '
        Me.mnShortcut.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnShowOptions})
        Me.mnShortcut.Location = New System.Drawing.Point(0, 0)
        Me.mnShortcut.Name = "mnShortcut"
        Me.mnShortcut.Size = New System.Drawing.Size(884, 24)
        Me.mnShortcut.TabIndex = 17
        Me.mnShortcut.Visible = False
        '
        'mnShowOptions
        '
        Me.mnShowOptions.Name = "mnShowOptions"
        Me.mnShowOptions.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnShowOptions.Size = New System.Drawing.Size(101, 20)
        Me.mnShowOptions.Text = "System Options"
        Me.mnShowOptions.Visible = False
        '
        'SettingsDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(904, 681)
        Me.Controls.Add(Me.tbOptions)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TabBar)
        Me.Controls.Add(Me.mnShortcut)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpPath = ""
        Me.HelpTopic = "Settings.html"
        Me.MainMenuStrip = Me.mnShortcut
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "SettingsDlg"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Packing Partner Settings"
        Me.TabBar.ResumeLayout(False)
        Me.TabBar.PerformLayout()
        CType(Me.Print__Extras_GroupQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPostal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbEmail.ResumeLayout(False)
        Me.tbEmail.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbOptions.ResumeLayout(False)
        Me.tpBrowser.ResumeLayout(False)
        Me.tpBrowser.PerformLayout()
        Me.tbBrowser.ResumeLayout(False)
        Me.tbBrowser.PerformLayout()
        Me.tpCollect.ResumeLayout(False)
        Me.tpCollect.PerformLayout()
        Me.tbCollect.ResumeLayout(False)
        Me.tbCollect.PerformLayout()
        Me.tpRecords.ResumeLayout(False)
        Me.tpRecords.PerformLayout()
        Me.tbRecords.ResumeLayout(False)
        Me.tbRecords.PerformLayout()
        Me.tpPacking.ResumeLayout(False)
        Me.tpPacking.PerformLayout()
        Me.tbPacking.ResumeLayout(False)
        Me.tbPacking.PerformLayout()
        Me.tpExpress.ResumeLayout(False)
        Me.tpExpress.PerformLayout()
        Me.tbImport.ResumeLayout(False)
        Me.tbImport.PerformLayout()
        Me.tbAccounts.ResumeLayout(False)
        Me.tbAccounts.PerformLayout()
        Me.tbSubscription.ResumeLayout(False)
        Me.tbSubscription.PerformLayout()
        Me.tpStock.ResumeLayout(False)
        Me.tpStock.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.OptionLayout1.PerformLayout()
        Me.tpSyncing.ResumeLayout(False)
        Me.tpSyncing.PerformLayout()
        Me.tbSyncing.ResumeLayout(False)
        Me.tbSyncing.PerformLayout()
        Me.tpPrinting.ResumeLayout(False)
        Me.tpPrinting.PerformLayout()
        Me.tbPrinting.ResumeLayout(False)
        Me.tbPrinting.PerformLayout()
        Me.tpEmail.ResumeLayout(False)
        Me.tpEmail.PerformLayout()
        Me.tpShipper.ResumeLayout(False)
        Me.tpShipper.PerformLayout()
        Me.tbShipper.ResumeLayout(False)
        Me.tbShipper.PerformLayout()
        Me.tpInvoice.ResumeLayout(False)
        Me.tpInvoice.PerformLayout()
        Me.tbInvoice.ResumeLayout(False)
        Me.tbInvoice.PerformLayout()
        CType(Me.pbPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFeatures.ResumeLayout(False)
        Me.tpFeatures.PerformLayout()
        Me.tbFeatures.ResumeLayout(False)
        Me.tbFeatures.PerformLayout()
        Me.tpSystem.ResumeLayout(False)
        Me.tpSystem.PerformLayout()
        Me.tbSysOptions.ResumeLayout(False)
        Me.tbSysOptions.PerformLayout()
        Me.tbSystem.ResumeLayout(False)
        Me.tbSystem.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.mnShortcut.ResumeLayout(False)
        Me.mnShortcut.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
