<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ColourPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.cl47 = New System.Windows.Forms.Label()
        Me.cl46 = New System.Windows.Forms.Label()
        Me.cl45 = New System.Windows.Forms.Label()
        Me.cl44 = New System.Windows.Forms.Label()
        Me.cl43 = New System.Windows.Forms.Label()
        Me.cl42 = New System.Windows.Forms.Label()
        Me.cl41 = New System.Windows.Forms.Label()
        Me.cl35 = New System.Windows.Forms.Label()
        Me.cl29 = New System.Windows.Forms.Label()
        Me.cl23 = New System.Windows.Forms.Label()
        Me.cl17 = New System.Windows.Forms.Label()
        Me.cl11 = New System.Windows.Forms.Label()
        Me.cl5 = New System.Windows.Forms.Label()
        Me.cl40 = New System.Windows.Forms.Label()
        Me.cl39 = New System.Windows.Forms.Label()
        Me.cl38 = New System.Windows.Forms.Label()
        Me.cl37 = New System.Windows.Forms.Label()
        Me.cl36 = New System.Windows.Forms.Label()
        Me.cl34 = New System.Windows.Forms.Label()
        Me.cl28 = New System.Windows.Forms.Label()
        Me.cl22 = New System.Windows.Forms.Label()
        Me.cl16 = New System.Windows.Forms.Label()
        Me.cl10 = New System.Windows.Forms.Label()
        Me.cl4 = New System.Windows.Forms.Label()
        Me.cl33 = New System.Windows.Forms.Label()
        Me.cl27 = New System.Windows.Forms.Label()
        Me.cl21 = New System.Windows.Forms.Label()
        Me.cl15 = New System.Windows.Forms.Label()
        Me.cl9 = New System.Windows.Forms.Label()
        Me.cl32 = New System.Windows.Forms.Label()
        Me.cl26 = New System.Windows.Forms.Label()
        Me.cl20 = New System.Windows.Forms.Label()
        Me.cl14 = New System.Windows.Forms.Label()
        Me.cl8 = New System.Windows.Forms.Label()
        Me.cl3 = New System.Windows.Forms.Label()
        Me.cl2 = New System.Windows.Forms.Label()
        Me.cl31 = New System.Windows.Forms.Label()
        Me.cl25 = New System.Windows.Forms.Label()
        Me.cl19 = New System.Windows.Forms.Label()
        Me.cl13 = New System.Windows.Forms.Label()
        Me.cl7 = New System.Windows.Forms.Label()
        Me.cl1 = New System.Windows.Forms.Label()
        Me.cl30 = New System.Windows.Forms.Label()
        Me.cl24 = New System.Windows.Forms.Label()
        Me.cl18 = New System.Windows.Forms.Label()
        Me.cl12 = New System.Windows.Forms.Label()
        Me.cl6 = New System.Windows.Forms.Label()
        Me.cl0 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cl47
        '
        Me.cl47.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cl47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl47.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl47.Location = New System.Drawing.Point(147, 95)
        Me.cl47.Name = "cl47"
        Me.cl47.Size = New System.Drawing.Size(16, 16)
        Me.cl47.TabIndex = 110
        '
        'cl46
        '
        Me.cl46.BackColor = System.Drawing.Color.Purple
        Me.cl46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl46.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl46.Location = New System.Drawing.Point(147, 76)
        Me.cl46.Name = "cl46"
        Me.cl46.Size = New System.Drawing.Size(16, 16)
        Me.cl46.TabIndex = 109
        '
        'cl45
        '
        Me.cl45.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cl45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl45.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl45.Location = New System.Drawing.Point(147, 57)
        Me.cl45.Name = "cl45"
        Me.cl45.Size = New System.Drawing.Size(16, 16)
        Me.cl45.TabIndex = 108
        '
        'cl44
        '
        Me.cl44.BackColor = System.Drawing.Color.Fuchsia
        Me.cl44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl44.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl44.Location = New System.Drawing.Point(147, 38)
        Me.cl44.Name = "cl44"
        Me.cl44.Size = New System.Drawing.Size(16, 16)
        Me.cl44.TabIndex = 107
        '
        'cl43
        '
        Me.cl43.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cl43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl43.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl43.Location = New System.Drawing.Point(147, 19)
        Me.cl43.Name = "cl43"
        Me.cl43.Size = New System.Drawing.Size(16, 16)
        Me.cl43.TabIndex = 106
        '
        'cl42
        '
        Me.cl42.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cl42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl42.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl42.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cl42.Location = New System.Drawing.Point(147, 0)
        Me.cl42.Name = "cl42"
        Me.cl42.Size = New System.Drawing.Size(16, 16)
        Me.cl42.TabIndex = 105
        '
        'cl41
        '
        Me.cl41.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cl41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl41.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl41.Location = New System.Drawing.Point(126, 95)
        Me.cl41.Name = "cl41"
        Me.cl41.Size = New System.Drawing.Size(16, 16)
        Me.cl41.TabIndex = 104
        '
        'cl35
        '
        Me.cl35.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cl35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl35.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl35.Location = New System.Drawing.Point(105, 95)
        Me.cl35.Name = "cl35"
        Me.cl35.Size = New System.Drawing.Size(16, 16)
        Me.cl35.TabIndex = 103
        '
        'cl29
        '
        Me.cl29.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl29.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl29.Location = New System.Drawing.Point(84, 95)
        Me.cl29.Name = "cl29"
        Me.cl29.Size = New System.Drawing.Size(16, 16)
        Me.cl29.TabIndex = 102
        '
        'cl23
        '
        Me.cl23.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl23.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl23.Location = New System.Drawing.Point(63, 95)
        Me.cl23.Name = "cl23"
        Me.cl23.Size = New System.Drawing.Size(16, 16)
        Me.cl23.TabIndex = 101
        '
        'cl17
        '
        Me.cl17.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cl17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl17.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl17.Location = New System.Drawing.Point(42, 95)
        Me.cl17.Name = "cl17"
        Me.cl17.Size = New System.Drawing.Size(16, 16)
        Me.cl17.TabIndex = 100
        '
        'cl11
        '
        Me.cl11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl11.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl11.Location = New System.Drawing.Point(21, 95)
        Me.cl11.Name = "cl11"
        Me.cl11.Size = New System.Drawing.Size(16, 16)
        Me.cl11.TabIndex = 99
        '
        'cl5
        '
        Me.cl5.BackColor = System.Drawing.Color.Black
        Me.cl5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl5.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl5.Location = New System.Drawing.Point(0, 95)
        Me.cl5.Name = "cl5"
        Me.cl5.Size = New System.Drawing.Size(16, 16)
        Me.cl5.TabIndex = 98
        '
        'cl40
        '
        Me.cl40.BackColor = System.Drawing.Color.Navy
        Me.cl40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl40.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl40.Location = New System.Drawing.Point(126, 76)
        Me.cl40.Name = "cl40"
        Me.cl40.Size = New System.Drawing.Size(16, 16)
        Me.cl40.TabIndex = 97
        '
        'cl39
        '
        Me.cl39.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cl39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl39.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl39.Location = New System.Drawing.Point(126, 57)
        Me.cl39.Name = "cl39"
        Me.cl39.Size = New System.Drawing.Size(16, 16)
        Me.cl39.TabIndex = 96
        '
        'cl38
        '
        Me.cl38.BackColor = System.Drawing.Color.Blue
        Me.cl38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl38.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl38.Location = New System.Drawing.Point(126, 38)
        Me.cl38.Name = "cl38"
        Me.cl38.Size = New System.Drawing.Size(16, 16)
        Me.cl38.TabIndex = 95
        '
        'cl37
        '
        Me.cl37.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cl37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl37.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl37.Location = New System.Drawing.Point(126, 19)
        Me.cl37.Name = "cl37"
        Me.cl37.Size = New System.Drawing.Size(16, 16)
        Me.cl37.TabIndex = 94
        '
        'cl36
        '
        Me.cl36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cl36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl36.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl36.Location = New System.Drawing.Point(126, 0)
        Me.cl36.Name = "cl36"
        Me.cl36.Size = New System.Drawing.Size(16, 16)
        Me.cl36.TabIndex = 93
        '
        'cl34
        '
        Me.cl34.BackColor = System.Drawing.Color.Teal
        Me.cl34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl34.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl34.Location = New System.Drawing.Point(105, 76)
        Me.cl34.Name = "cl34"
        Me.cl34.Size = New System.Drawing.Size(16, 16)
        Me.cl34.TabIndex = 92
        '
        'cl28
        '
        Me.cl28.BackColor = System.Drawing.Color.Green
        Me.cl28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl28.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl28.Location = New System.Drawing.Point(84, 76)
        Me.cl28.Name = "cl28"
        Me.cl28.Size = New System.Drawing.Size(16, 16)
        Me.cl28.TabIndex = 91
        '
        'cl22
        '
        Me.cl22.BackColor = System.Drawing.Color.Olive
        Me.cl22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl22.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl22.Location = New System.Drawing.Point(63, 76)
        Me.cl22.Name = "cl22"
        Me.cl22.Size = New System.Drawing.Size(16, 16)
        Me.cl22.TabIndex = 90
        '
        'cl16
        '
        Me.cl16.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl16.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl16.Location = New System.Drawing.Point(42, 76)
        Me.cl16.Name = "cl16"
        Me.cl16.Size = New System.Drawing.Size(16, 16)
        Me.cl16.TabIndex = 89
        '
        'cl10
        '
        Me.cl10.BackColor = System.Drawing.Color.Maroon
        Me.cl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl10.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl10.Location = New System.Drawing.Point(21, 76)
        Me.cl10.Name = "cl10"
        Me.cl10.Size = New System.Drawing.Size(16, 16)
        Me.cl10.TabIndex = 88
        '
        'cl4
        '
        Me.cl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cl4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl4.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl4.Location = New System.Drawing.Point(0, 76)
        Me.cl4.Name = "cl4"
        Me.cl4.Size = New System.Drawing.Size(16, 16)
        Me.cl4.TabIndex = 87
        '
        'cl33
        '
        Me.cl33.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cl33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl33.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl33.Location = New System.Drawing.Point(105, 57)
        Me.cl33.Name = "cl33"
        Me.cl33.Size = New System.Drawing.Size(16, 16)
        Me.cl33.TabIndex = 86
        '
        'cl27
        '
        Me.cl27.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl27.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl27.Location = New System.Drawing.Point(84, 57)
        Me.cl27.Name = "cl27"
        Me.cl27.Size = New System.Drawing.Size(16, 16)
        Me.cl27.TabIndex = 85
        '
        'cl21
        '
        Me.cl21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl21.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl21.Location = New System.Drawing.Point(63, 57)
        Me.cl21.Name = "cl21"
        Me.cl21.Size = New System.Drawing.Size(16, 16)
        Me.cl21.TabIndex = 84
        '
        'cl15
        '
        Me.cl15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl15.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl15.Location = New System.Drawing.Point(42, 57)
        Me.cl15.Name = "cl15"
        Me.cl15.Size = New System.Drawing.Size(16, 16)
        Me.cl15.TabIndex = 83
        '
        'cl9
        '
        Me.cl9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl9.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl9.Location = New System.Drawing.Point(21, 57)
        Me.cl9.Name = "cl9"
        Me.cl9.Size = New System.Drawing.Size(16, 16)
        Me.cl9.TabIndex = 82
        '
        'cl32
        '
        Me.cl32.BackColor = System.Drawing.Color.Cyan
        Me.cl32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl32.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl32.Location = New System.Drawing.Point(105, 38)
        Me.cl32.Name = "cl32"
        Me.cl32.Size = New System.Drawing.Size(16, 16)
        Me.cl32.TabIndex = 81
        '
        'cl26
        '
        Me.cl26.BackColor = System.Drawing.Color.Lime
        Me.cl26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl26.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl26.Location = New System.Drawing.Point(84, 38)
        Me.cl26.Name = "cl26"
        Me.cl26.Size = New System.Drawing.Size(16, 16)
        Me.cl26.TabIndex = 80
        '
        'cl20
        '
        Me.cl20.BackColor = System.Drawing.Color.Yellow
        Me.cl20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl20.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl20.Location = New System.Drawing.Point(63, 38)
        Me.cl20.Name = "cl20"
        Me.cl20.Size = New System.Drawing.Size(16, 16)
        Me.cl20.TabIndex = 79
        '
        'cl14
        '
        Me.cl14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl14.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl14.Location = New System.Drawing.Point(42, 38)
        Me.cl14.Name = "cl14"
        Me.cl14.Size = New System.Drawing.Size(16, 16)
        Me.cl14.TabIndex = 78
        '
        'cl8
        '
        Me.cl8.BackColor = System.Drawing.Color.Red
        Me.cl8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl8.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl8.Location = New System.Drawing.Point(21, 38)
        Me.cl8.Name = "cl8"
        Me.cl8.Size = New System.Drawing.Size(16, 16)
        Me.cl8.TabIndex = 77
        '
        'cl3
        '
        Me.cl3.BackColor = System.Drawing.Color.Gray
        Me.cl3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl3.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl3.Location = New System.Drawing.Point(0, 57)
        Me.cl3.Name = "cl3"
        Me.cl3.Size = New System.Drawing.Size(16, 16)
        Me.cl3.TabIndex = 76
        '
        'cl2
        '
        Me.cl2.BackColor = System.Drawing.Color.Silver
        Me.cl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl2.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl2.Location = New System.Drawing.Point(0, 38)
        Me.cl2.Name = "cl2"
        Me.cl2.Size = New System.Drawing.Size(16, 16)
        Me.cl2.TabIndex = 75
        '
        'cl31
        '
        Me.cl31.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cl31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl31.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl31.Location = New System.Drawing.Point(105, 19)
        Me.cl31.Name = "cl31"
        Me.cl31.Size = New System.Drawing.Size(16, 16)
        Me.cl31.TabIndex = 74
        '
        'cl25
        '
        Me.cl25.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cl25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl25.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl25.Location = New System.Drawing.Point(84, 19)
        Me.cl25.Name = "cl25"
        Me.cl25.Size = New System.Drawing.Size(16, 16)
        Me.cl25.TabIndex = 73
        '
        'cl19
        '
        Me.cl19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cl19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl19.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl19.Location = New System.Drawing.Point(63, 19)
        Me.cl19.Name = "cl19"
        Me.cl19.Size = New System.Drawing.Size(16, 16)
        Me.cl19.TabIndex = 72
        '
        'cl13
        '
        Me.cl13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl13.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl13.Location = New System.Drawing.Point(42, 19)
        Me.cl13.Name = "cl13"
        Me.cl13.Size = New System.Drawing.Size(16, 16)
        Me.cl13.TabIndex = 71
        '
        'cl7
        '
        Me.cl7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cl7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl7.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl7.Location = New System.Drawing.Point(21, 19)
        Me.cl7.Name = "cl7"
        Me.cl7.Size = New System.Drawing.Size(16, 16)
        Me.cl7.TabIndex = 70
        '
        'cl1
        '
        Me.cl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl1.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl1.Location = New System.Drawing.Point(0, 19)
        Me.cl1.Name = "cl1"
        Me.cl1.Size = New System.Drawing.Size(16, 16)
        Me.cl1.TabIndex = 69
        '
        'cl30
        '
        Me.cl30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cl30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl30.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl30.Location = New System.Drawing.Point(105, 0)
        Me.cl30.Name = "cl30"
        Me.cl30.Size = New System.Drawing.Size(16, 16)
        Me.cl30.TabIndex = 68
        '
        'cl24
        '
        Me.cl24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cl24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl24.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl24.Location = New System.Drawing.Point(84, 0)
        Me.cl24.Name = "cl24"
        Me.cl24.Size = New System.Drawing.Size(16, 16)
        Me.cl24.TabIndex = 67
        '
        'cl18
        '
        Me.cl18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cl18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl18.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl18.Location = New System.Drawing.Point(63, 0)
        Me.cl18.Name = "cl18"
        Me.cl18.Size = New System.Drawing.Size(16, 16)
        Me.cl18.TabIndex = 66
        '
        'cl12
        '
        Me.cl12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl12.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl12.Location = New System.Drawing.Point(42, 0)
        Me.cl12.Name = "cl12"
        Me.cl12.Size = New System.Drawing.Size(16, 16)
        Me.cl12.TabIndex = 65
        '
        'cl6
        '
        Me.cl6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cl6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl6.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl6.Location = New System.Drawing.Point(21, 0)
        Me.cl6.Name = "cl6"
        Me.cl6.Size = New System.Drawing.Size(16, 16)
        Me.cl6.TabIndex = 64
        '
        'cl0
        '
        Me.cl0.BackColor = System.Drawing.Color.White
        Me.cl0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cl0.Cursor = System.Windows.Forms.Cursors.Cross
        Me.cl0.Location = New System.Drawing.Point(0, 0)
        Me.cl0.Name = "cl0"
        Me.cl0.Size = New System.Drawing.Size(16, 16)
        Me.cl0.TabIndex = 63
        '
        'ColourPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.cl47)
        Me.Controls.Add(Me.cl46)
        Me.Controls.Add(Me.cl45)
        Me.Controls.Add(Me.cl44)
        Me.Controls.Add(Me.cl43)
        Me.Controls.Add(Me.cl42)
        Me.Controls.Add(Me.cl41)
        Me.Controls.Add(Me.cl35)
        Me.Controls.Add(Me.cl29)
        Me.Controls.Add(Me.cl23)
        Me.Controls.Add(Me.cl17)
        Me.Controls.Add(Me.cl11)
        Me.Controls.Add(Me.cl5)
        Me.Controls.Add(Me.cl40)
        Me.Controls.Add(Me.cl39)
        Me.Controls.Add(Me.cl38)
        Me.Controls.Add(Me.cl37)
        Me.Controls.Add(Me.cl36)
        Me.Controls.Add(Me.cl34)
        Me.Controls.Add(Me.cl28)
        Me.Controls.Add(Me.cl22)
        Me.Controls.Add(Me.cl16)
        Me.Controls.Add(Me.cl10)
        Me.Controls.Add(Me.cl4)
        Me.Controls.Add(Me.cl33)
        Me.Controls.Add(Me.cl27)
        Me.Controls.Add(Me.cl21)
        Me.Controls.Add(Me.cl15)
        Me.Controls.Add(Me.cl9)
        Me.Controls.Add(Me.cl32)
        Me.Controls.Add(Me.cl26)
        Me.Controls.Add(Me.cl20)
        Me.Controls.Add(Me.cl14)
        Me.Controls.Add(Me.cl8)
        Me.Controls.Add(Me.cl3)
        Me.Controls.Add(Me.cl2)
        Me.Controls.Add(Me.cl31)
        Me.Controls.Add(Me.cl25)
        Me.Controls.Add(Me.cl19)
        Me.Controls.Add(Me.cl13)
        Me.Controls.Add(Me.cl7)
        Me.Controls.Add(Me.cl1)
        Me.Controls.Add(Me.cl30)
        Me.Controls.Add(Me.cl24)
        Me.Controls.Add(Me.cl18)
        Me.Controls.Add(Me.cl12)
        Me.Controls.Add(Me.cl6)
        Me.Controls.Add(Me.cl0)
        Me.Name = "ColourPanel"
        Me.Size = New System.Drawing.Size(166, 113)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cl47 As System.Windows.Forms.Label
    Friend WithEvents cl46 As System.Windows.Forms.Label
    Friend WithEvents cl45 As System.Windows.Forms.Label
    Friend WithEvents cl44 As System.Windows.Forms.Label
    Friend WithEvents cl43 As System.Windows.Forms.Label
    Friend WithEvents cl42 As System.Windows.Forms.Label
    Friend WithEvents cl41 As System.Windows.Forms.Label
    Friend WithEvents cl35 As System.Windows.Forms.Label
    Friend WithEvents cl29 As System.Windows.Forms.Label
    Friend WithEvents cl23 As System.Windows.Forms.Label
    Friend WithEvents cl17 As System.Windows.Forms.Label
    Friend WithEvents cl11 As System.Windows.Forms.Label
    Friend WithEvents cl5 As System.Windows.Forms.Label
    Friend WithEvents cl40 As System.Windows.Forms.Label
    Friend WithEvents cl39 As System.Windows.Forms.Label
    Friend WithEvents cl38 As System.Windows.Forms.Label
    Friend WithEvents cl37 As System.Windows.Forms.Label
    Friend WithEvents cl36 As System.Windows.Forms.Label
    Friend WithEvents cl34 As System.Windows.Forms.Label
    Friend WithEvents cl28 As System.Windows.Forms.Label
    Friend WithEvents cl22 As System.Windows.Forms.Label
    Friend WithEvents cl16 As System.Windows.Forms.Label
    Friend WithEvents cl10 As System.Windows.Forms.Label
    Friend WithEvents cl4 As System.Windows.Forms.Label
    Friend WithEvents cl33 As System.Windows.Forms.Label
    Friend WithEvents cl27 As System.Windows.Forms.Label
    Friend WithEvents cl21 As System.Windows.Forms.Label
    Friend WithEvents cl15 As System.Windows.Forms.Label
    Friend WithEvents cl9 As System.Windows.Forms.Label
    Friend WithEvents cl32 As System.Windows.Forms.Label
    Friend WithEvents cl26 As System.Windows.Forms.Label
    Friend WithEvents cl20 As System.Windows.Forms.Label
    Friend WithEvents cl14 As System.Windows.Forms.Label
    Friend WithEvents cl8 As System.Windows.Forms.Label
    Friend WithEvents cl3 As System.Windows.Forms.Label
    Friend WithEvents cl2 As System.Windows.Forms.Label
    Friend WithEvents cl31 As System.Windows.Forms.Label
    Friend WithEvents cl25 As System.Windows.Forms.Label
    Friend WithEvents cl19 As System.Windows.Forms.Label
    Friend WithEvents cl13 As System.Windows.Forms.Label
    Friend WithEvents cl7 As System.Windows.Forms.Label
    Friend WithEvents cl1 As System.Windows.Forms.Label
    Friend WithEvents cl30 As System.Windows.Forms.Label
    Friend WithEvents cl24 As System.Windows.Forms.Label
    Friend WithEvents cl18 As System.Windows.Forms.Label
    Friend WithEvents cl12 As System.Windows.Forms.Label
    Friend WithEvents cl6 As System.Windows.Forms.Label
    Friend WithEvents cl0 As System.Windows.Forms.Label

End Class
