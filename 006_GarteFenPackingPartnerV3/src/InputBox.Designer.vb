Partial Class InputBox
   Inherits System.Windows.Forms.TextBox

   <System.Diagnostics.DebuggerNonUserCode()>
   Public Sub New(ByVal container As System.ComponentModel.IContainer)
      MyClass.New()
      If container IsNot Nothing Then
         container.Add(Me)
      End If
   End Sub

   'InputBox overrides dispose to clean up the component list.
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
      components = New System.ComponentModel.Container()
      LblClear = New Label()
      Typing = New Timer(components)
      SuspendLayout()
      ' 
      ' LblClear
      ' 
      LblClear.BackColor = Color.Transparent
      LblClear.BorderStyle = BorderStyle.FixedSingle
      LblClear.Cursor = Cursors.Arrow
      LblClear.Dock = DockStyle.Right
      LblClear.FlatStyle = FlatStyle.Flat
      LblClear.Image = My.Resources.Resources.clear
      LblClear.ImageAlign = ContentAlignment.MiddleRight
      LblClear.Location = New Point(0, 0)
      LblClear.Margin = New Padding(0)
      LblClear.Name = "LblClear"
      LblClear.Size = New Size(16, 23)
      LblClear.TabIndex = 0
      ' 
      ' Typing
      ' 
      Typing.Interval = 700
      ' 
      ' InputBox
      ' 
      Me.ForeColor = Color.Gray
      ResumeLayout(False)
   End Sub

   Friend WithEvents LblClear As Label
   Friend WithEvents Typing As Timer

End Class
