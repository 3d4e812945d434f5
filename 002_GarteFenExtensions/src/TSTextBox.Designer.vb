<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TSTextBox
    Inherits System.Windows.Forms.ToolStripTextBox

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TSTextBox))
        Me.cMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Typing = New System.Windows.Forms.Timer(Me.components)
        Me.LblClear = New System.Windows.Forms.Label()
        Me.cMenu.SuspendLayout()
        '
        'cMenu
        '
        Me.cMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCut, Me.cmCopy, Me.cmPaste})
        Me.cMenu.Name = "cMenu"
        Me.cMenu.Size = New System.Drawing.Size(102, 70)
        '
        'cmCut
        '
        Me.cmCut.Image = CType(resources.GetObject("cmCut.Image"), System.Drawing.Image)
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(104, 22)
        Me.cmCut.Text = "Cut"
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(101, 22)
        Me.cmCopy.Text = "Copy"
        '
        'cmPaste
        '
        Me.cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), System.Drawing.Image)
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(101, 22)
        Me.cmPaste.Text = "Paste"
        '
        'Typing
        '
        Me.Typing.Interval = 700
        '
        'LblClear
        '
        Me.LblClear.BackColor = System.Drawing.Color.Transparent
        Me.LblClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblClear.Image = My.Resources.Resources.clear
        Me.LblClear.Location = New System.Drawing.Point(0, 0)
        Me.LblClear.Name = "LblClear"
        Me.LblClear.Size = New System.Drawing.Size(100, 23)
        Me.LblClear.TabIndex = 0
        '
        'TSTextBox
        '
        Me.AcceptsReturn = True
        Me.AcceptsTab = True
        Me.ForeColor = System.Drawing.Color.Gray
        Me.TextBox.ContextMenuStrip = Me.cMenu
        Me.cMenu.ResumeLayout(False)

    End Sub

    Friend WithEvents cMenu As ContextMenuStrip
    Friend WithEvents cmCut As ToolStripMenuItem
    Friend WithEvents cmCopy As ToolStripMenuItem
    Friend WithEvents cmPaste As ToolStripMenuItem
    Friend WithEvents Typing As Timer
    Friend WithEvents LblClear As Label
End Class
