<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordRulesDlg
    Inherits HForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordRulesDlg))
        Me.opCompare = New GarteFen.Extensions.PanelEx()
        Me.cbField2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbField1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbTest2 = New System.Windows.Forms.ComboBox()
        Me.cbMode = New System.Windows.Forms.ComboBox()
        Me.txText2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbTest1 = New System.Windows.Forms.ComboBox()
        Me.txText1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.opList = New GarteFen.Extensions.PanelEx()
        Me.lvReplace = New System.Windows.Forms.ListView()
        Me.chFeature = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btRemove = New System.Windows.Forms.Button()
        Me.btDown = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.btDuplicate = New System.Windows.Forms.Button()
        Me.btUp = New System.Windows.Forms.Button()
        Me.opInsert = New GarteFen.Extensions.PanelEx()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbField = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.opCompare.SuspendLayout()
        Me.opList.SuspendLayout()
        Me.opInsert.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'opCompare
        '
        Me.opCompare.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opCompare.Caption = "Compare"
        Me.opCompare.CaptionLeft = True
        Me.opCompare.CausesValidation = False
        Me.opCompare.Controls.Add(Me.cbField2)
        Me.opCompare.Controls.Add(Me.Label5)
        Me.opCompare.Controls.Add(Me.cbField1)
        Me.opCompare.Controls.Add(Me.Label1)
        Me.opCompare.Controls.Add(Me.cbTest2)
        Me.opCompare.Controls.Add(Me.cbMode)
        Me.opCompare.Controls.Add(Me.txText2)
        Me.opCompare.Controls.Add(Me.Label9)
        Me.opCompare.Controls.Add(Me.cbTest1)
        Me.opCompare.Controls.Add(Me.txText1)
        Me.opCompare.Controls.Add(Me.Label6)
        Me.opCompare.Controls.Add(Me.Label3)
        Me.opCompare.Controls.Add(Me.Label2)
        Me.opCompare.Controls.Add(Me.Label8)
        Me.opCompare.Divider = True
        Me.opCompare.Divider3D = False
        Me.opCompare.Enabled = False
        Me.opCompare.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opCompare.HelpText = "Help"
        Me.opCompare.Image = Nothing
        Me.opCompare.Location = New System.Drawing.Point(12, 155)
        Me.opCompare.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opCompare.Name = "opCompare"
        Me.opCompare.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opCompare.ShowHelp = False
        Me.opCompare.Size = New System.Drawing.Size(532, 83)
        Me.opCompare.TabIndex = 71
        '
        'cbField2
        '
        Me.cbField2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbField2.DropDownWidth = 120
        Me.cbField2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbField2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbField2.FormattingEnabled = True
        Me.cbField2.Location = New System.Drawing.Point(45, 54)
        Me.cbField2.Name = "cbField2"
        Me.cbField2.Size = New System.Drawing.Size(110, 23)
        Me.cbField2.Sorted = True
        Me.cbField2.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 15)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Field 2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbField1
        '
        Me.cbField1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbField1.DropDownWidth = 120
        Me.cbField1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbField1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbField1.FormattingEnabled = True
        Me.cbField1.Location = New System.Drawing.Point(45, 27)
        Me.cbField1.Name = "cbField1"
        Me.cbField1.Size = New System.Drawing.Size(110, 23)
        Me.cbField1.Sorted = True
        Me.cbField1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Field 1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbTest2
        '
        Me.cbTest2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTest2.DropDownWidth = 120
        Me.cbTest2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTest2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbTest2.FormattingEnabled = True
        Me.cbTest2.Items.AddRange(New Object() {"contains", "equals", "does not contain", "does not equal", "is less than", "is more than", "is less or same as", "is more or same as", "matches"})
        Me.cbTest2.Location = New System.Drawing.Point(204, 54)
        Me.cbTest2.Name = "cbTest2"
        Me.cbTest2.Size = New System.Drawing.Size(110, 23)
        Me.cbTest2.TabIndex = 5
        '
        'cbMode
        '
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.DropDownWidth = 36
        Me.cbMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbMode.FormattingEnabled = True
        Me.cbMode.Items.AddRange(New Object() {"NONE", "AND", "OR"})
        Me.cbMode.Location = New System.Drawing.Point(487, 40)
        Me.cbMode.Name = "cbMode"
        Me.cbMode.Size = New System.Drawing.Size(42, 23)
        Me.cbMode.TabIndex = 3
        '
        'txText2
        '
        Me.txText2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txText2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txText2.Location = New System.Drawing.Point(363, 55)
        Me.txText2.Name = "txText2"
        Me.txText2.Size = New System.Drawing.Size(110, 15)
        Me.txText2.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(489, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 15)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "Mode"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbTest1
        '
        Me.cbTest1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTest1.DropDownWidth = 120
        Me.cbTest1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbTest1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbTest1.FormattingEnabled = True
        Me.cbTest1.Items.AddRange(New Object() {"contains", "equals", "does not contain", "does not equal", "is less than", "is more than", "is less or same as", "is more or same as", "matches"})
        Me.cbTest1.Location = New System.Drawing.Point(204, 27)
        Me.cbTest1.Name = "cbTest1"
        Me.cbTest1.Size = New System.Drawing.Size(110, 23)
        Me.cbTest1.TabIndex = 1
        '
        'txText1
        '
        Me.txText1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txText1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txText1.Location = New System.Drawing.Point(363, 28)
        Me.txText1.Name = "txText1"
        Me.txText1.Size = New System.Drawing.Size(110, 15)
        Me.txText1.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(170, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 15)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Test"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(320, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 15)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Text 1"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 15)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Test"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 57)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 15)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Text 2"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'opList
        '
        Me.opList.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opList.Caption = "Comparisons"
        Me.opList.CaptionLeft = True
        Me.opList.CausesValidation = False
        Me.opList.Controls.Add(Me.lvReplace)
        Me.opList.Controls.Add(Me.btDown)
        Me.opList.Controls.Add(Me.btUp)
        Me.opList.Divider = False
        Me.opList.Divider3D = False
        Me.opList.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opList.HelpText = "Help"
        Me.opList.Image = Nothing
        Me.opList.Location = New System.Drawing.Point(12, 0)
        Me.opList.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opList.Name = "opList"
        Me.opList.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opList.ShowHelp = True
        Me.opList.Size = New System.Drawing.Size(532, 149)
        Me.opList.TabIndex = 70
        '
        'lvReplace
        '
        Me.lvReplace.AutoArrange = False
        Me.lvReplace.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvReplace.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chFeature})
        Me.lvReplace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lvReplace.FullRowSelect = True
        Me.lvReplace.GridLines = True
        Me.lvReplace.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvReplace.HideSelection = False
        Me.lvReplace.Location = New System.Drawing.Point(1, 27)
        Me.lvReplace.MultiSelect = False
        Me.lvReplace.Name = "lvReplace"
        Me.lvReplace.ShowGroups = False
        Me.lvReplace.ShowItemToolTips = True
        Me.lvReplace.Size = New System.Drawing.Size(455, 118)
        Me.lvReplace.TabIndex = 0
        Me.lvReplace.UseCompatibleStateImageBehavior = False
        Me.lvReplace.View = System.Windows.Forms.View.Details
        '
        'chFeature
        '
        Me.chFeature.Text = "Comparisons"
        Me.chFeature.Width = 500
        '
        'btRemove
        '
        Me.btRemove.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btRemove.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRemove.Location = New System.Drawing.Point(477, 122)
        Me.btRemove.Name = "btRemove"
        Me.btRemove.Size = New System.Drawing.Size(67, 23)
        Me.btRemove.TabIndex = 5
        Me.btRemove.Text = "Remove"
        '
        'btDown
        '
        Me.btDown.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btDown.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDown.Image = CType(resources.GetObject("btDown.Image"), System.Drawing.Image)
        Me.btDown.Location = New System.Drawing.Point(462, 27)
        Me.btDown.Name = "btDown"
        Me.btDown.Size = New System.Drawing.Size(30, 23)
        Me.btDown.TabIndex = 1
        '
        'btAdd
        '
        Me.btAdd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btAdd.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAdd.Location = New System.Drawing.Point(477, 64)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(67, 23)
        Me.btAdd.TabIndex = 3
        Me.btAdd.Text = "Add"
        '
        'btDuplicate
        '
        Me.btDuplicate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btDuplicate.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btDuplicate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDuplicate.Location = New System.Drawing.Point(477, 93)
        Me.btDuplicate.Name = "btDuplicate"
        Me.btDuplicate.Size = New System.Drawing.Size(67, 23)
        Me.btDuplicate.TabIndex = 4
        Me.btDuplicate.Text = "Duplicate"
        '
        'btUp
        '
        Me.btUp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btUp.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUp.Image = CType(resources.GetObject("btUp.Image"), System.Drawing.Image)
        Me.btUp.Location = New System.Drawing.Point(499, 27)
        Me.btUp.Name = "btUp"
        Me.btUp.Size = New System.Drawing.Size(30, 23)
        Me.btUp.TabIndex = 2
        '
        'opInsert
        '
        Me.opInsert.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.opInsert.Caption = "Replace"
        Me.opInsert.CaptionLeft = True
        Me.opInsert.CausesValidation = False
        Me.opInsert.Controls.Add(Me.TextBox1)
        Me.opInsert.Controls.Add(Me.Label7)
        Me.opInsert.Controls.Add(Me.cbField)
        Me.opInsert.Controls.Add(Me.Label4)
        Me.opInsert.Divider = True
        Me.opInsert.Divider3D = False
        Me.opInsert.Enabled = False
        Me.opInsert.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opInsert.HelpText = "Help"
        Me.opInsert.Image = Nothing
        Me.opInsert.Location = New System.Drawing.Point(12, 244)
        Me.opInsert.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.opInsert.Name = "opInsert"
        Me.opInsert.Padding = New System.Windows.Forms.Padding(4, 24, 4, 4)
        Me.opInsert.ShowHelp = False
        Me.opInsert.Size = New System.Drawing.Size(532, 59)
        Me.opInsert.TabIndex = 72
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox1.Location = New System.Drawing.Point(204, 30)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(321, 15)
        Me.TextBox1.TabIndex = 60
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(169, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 15)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "With"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbField
        '
        Me.cbField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbField.DropDownWidth = 120
        Me.cbField.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbField.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbField.FormattingEnabled = True
        Me.cbField.Location = New System.Drawing.Point(45, 27)
        Me.cbField.Name = "cbField"
        Me.cbField.Size = New System.Drawing.Size(110, 23)
        Me.cbField.Sorted = True
        Me.cbField.TabIndex = 57
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 15)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Field"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(399, 311)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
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
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'RecordRulesDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 350)
        Me.Controls.Add(Me.btRemove)
        Me.Controls.Add(Me.btDuplicate)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.opCompare)
        Me.Controls.Add(Me.opList)
        Me.Controls.Add(Me.opInsert)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecordRulesDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Record Rules"
        Me.opCompare.ResumeLayout(False)
        Me.opCompare.PerformLayout()
        Me.opList.ResumeLayout(False)
        Me.opList.PerformLayout()
        Me.opInsert.ResumeLayout(False)
        Me.opInsert.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents opCompare As GarteFen.Extensions.PanelEx
    Friend WithEvents cbField2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbField1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbTest2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbMode As System.Windows.Forms.ComboBox
    Friend WithEvents txText2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbTest1 As System.Windows.Forms.ComboBox
    Friend WithEvents txText1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents opList As GarteFen.Extensions.PanelEx
    Friend WithEvents lvReplace As System.Windows.Forms.ListView
    Friend WithEvents chFeature As System.Windows.Forms.ColumnHeader
    Friend WithEvents btRemove As System.Windows.Forms.Button
    Friend WithEvents btDown As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents btDuplicate As System.Windows.Forms.Button
    Friend WithEvents btUp As System.Windows.Forms.Button
    Friend WithEvents opInsert As GarteFen.Extensions.PanelEx
    Friend WithEvents cbField As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
