<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelEx
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.lbText = New System.Windows.Forms.Label()
		Me.lbImage = New System.Windows.Forms.Label()
		Me.lkLabel = New System.Windows.Forms.LinkLabel()
		Me.SuspendLayout()
		'
		'lbText
		'
		Me.lbText.AutoSize = True
		Me.lbText.Location = New System.Drawing.Point(29, 7)
		Me.lbText.Margin = New System.Windows.Forms.Padding(4, 4, 4, 0)
		Me.lbText.Name = "lbText"
		Me.lbText.Size = New System.Drawing.Size(39, 15)
		Me.lbText.TabIndex = 0
		Me.lbText.Text = "Label1"
		'
		'lbImage
		'
		Me.lbImage.Location = New System.Drawing.Point(4, 4)
		Me.lbImage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lbImage.Name = "lbImage"
		Me.lbImage.Size = New System.Drawing.Size(23, 20)
		Me.lbImage.TabIndex = 1
		Me.lbImage.Visible = False
		'
		'lkLabel
		'
		Me.lkLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lkLabel.AutoSize = True
		Me.lkLabel.Location = New System.Drawing.Point(285, 7)
		Me.lkLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lkLabel.Name = "lkLabel"
		Me.lkLabel.Size = New System.Drawing.Size(30, 15)
		Me.lkLabel.TabIndex = 2
		Me.lkLabel.TabStop = True
		Me.lkLabel.Text = "Help"
		Me.lkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lkLabel.Visible = False
		'
		'PanelEx
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
		Me.AutoValidate = System.Windows.Forms.AutoValidate.Disable
		Me.CausesValidation = False
		Me.Controls.Add(Me.lkLabel)
		Me.Controls.Add(Me.lbText)
		Me.Controls.Add(Me.lbImage)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Margin = New System.Windows.Forms.Padding(4, 12, 4, 4)
		Me.Name = "PanelEx"
		Me.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
		Me.Size = New System.Drawing.Size(336, 180)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents lbText As Label
	Friend WithEvents lbImage As Label
	Friend WithEvents lkLabel As LinkLabel
End Class
