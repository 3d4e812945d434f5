Partial Class ScintillaMenu
    Inherits System.Windows.Forms.ContextMenuStrip

    Friend WithEvents MenCut As ToolStripMenuItem
    Friend WithEvents MenCopy As ToolStripMenuItem
    Friend WithEvents MenPaste As ToolStripMenuItem
    Friend WithEvents MenClear As ToolStripMenuItem
    Friend WithEvents SepFormat As ToolStripSeparator
    Friend WithEvents MenLang As ToolStripMenuItem
    Friend WithEvents MenLangTxt As ToolStripMenuItem
    Friend WithEvents MenLangCSS As ToolStripMenuItem
    Friend WithEvents MenLangJSON As ToolStripMenuItem
    Friend WithEvents MenLangHTML As ToolStripMenuItem
    Friend WithEvents MenLangXML As ToolStripMenuItem
    Friend WithEvents MenFormat As ToolStripMenuItem
    Friend WithEvents SepEdit As ToolStripSeparator
    Friend WithEvents MenWrap As ToolStripMenuItem
    ' NOTE: The following procedure is required by the Windows Form Designer.
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScintillaMenu))
        Me.MenCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepFormat = New System.Windows.Forms.ToolStripSeparator()
        Me.MenLang = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenLangTxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenLangCSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenLangJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenLangHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenLangXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepEdit = New System.Windows.Forms.ToolStripSeparator()
        Me.MenWrap = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        '
        'MenCut
        '
        Me.MenCut.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MenCut.Image = My.Resources.Resources.cut
        Me.MenCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenCut.Name = "MenCut"
        Me.MenCut.Size = New System.Drawing.Size(141, 26)
        Me.MenCut.Text = "Cut"
        '
        'MenCopy
        '
        Me.MenCopy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MenCopy.Image = My.Resources.Resources.copy
        Me.MenCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenCopy.Name = "MenCopy"
        Me.MenCopy.Size = New System.Drawing.Size(141, 26)
        Me.MenCopy.Text = "Copy"
        '
        'MenPaste
        '
        Me.MenPaste.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MenPaste.Image = My.Resources.Resources.paste
        Me.MenPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenPaste.Name = "MenPaste"
        Me.MenPaste.Size = New System.Drawing.Size(141, 26)
        Me.MenPaste.Text = "Paste"
        '
        'MenClear
        '
        Me.MenClear.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MenClear.Image = CType(resources.GetObject("MenClear.Image"), System.Drawing.Image)
        Me.MenClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenClear.Name = "MenClear"
        Me.MenClear.Size = New System.Drawing.Size(141, 26)
        Me.MenClear.Text = "Clear"
        '
        'SepFormat
        '
        Me.SepFormat.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SepFormat.Name = "SepFormat"
        Me.SepFormat.Size = New System.Drawing.Size(138, 6)
        '
        'MenLang
        '
        Me.MenLang.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MenLang.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenLangTxt, Me.MenLangCSS, Me.MenLangJSON, Me.MenLangHTML, Me.MenLangXML})
        Me.MenLang.Image = CType(resources.GetObject("MenLang.Image"), System.Drawing.Image)
        Me.MenLang.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenLang.Name = "MenLang"
        Me.MenLang.Size = New System.Drawing.Size(141, 26)
        Me.MenLang.Text = "Language"
        '
        'MenLangTxt
        '
        Me.MenLangTxt.Name = "MenLangTxt"
        Me.MenLangTxt.ShowShortcutKeys = False
        Me.MenLangTxt.Size = New System.Drawing.Size(100, 22)
        Me.MenLangTxt.Text = "Text"
        '
        'MenLangCSS
        '
        Me.MenLangCSS.Name = "MenLangCSS"
        Me.MenLangCSS.ShowShortcutKeys = False
        Me.MenLangCSS.Size = New System.Drawing.Size(100, 22)
        Me.MenLangCSS.Text = "CSS"
        '
        'MenLangJSON
        '
        Me.MenLangJSON.Name = "MenLangJSON"
        Me.MenLangJSON.ShowShortcutKeys = False
        Me.MenLangJSON.Size = New System.Drawing.Size(100, 22)
        Me.MenLangJSON.Text = "JSON"
        '
        'MenLangHTML
        '
        Me.MenLangHTML.Name = "MenLangHTML"
        Me.MenLangHTML.ShowShortcutKeys = False
        Me.MenLangHTML.Size = New System.Drawing.Size(100, 22)
        Me.MenLangHTML.Text = "HTML"
        '
        'MenLangXML
        '
        Me.MenLangXML.Name = "MenLangXML"
        Me.MenLangXML.ShowShortcutKeys = False
        Me.MenLangXML.Size = New System.Drawing.Size(100, 22)
        Me.MenLangXML.Text = "XML"
        '
        'MenFormat
        '
        Me.MenFormat.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MenFormat.Image = CType(resources.GetObject("MenFormat.Image"), System.Drawing.Image)
        Me.MenFormat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenFormat.Name = "MenFormat"
        Me.MenFormat.Size = New System.Drawing.Size(141, 26)
        Me.MenFormat.Text = "Format Text"
        '
        'SepEdit
        '
        Me.SepEdit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SepEdit.Name = "SepEdit"
        Me.SepEdit.Size = New System.Drawing.Size(138, 6)
        '
        'MenWrap
        '
        Me.MenWrap.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MenWrap.Image = CType(resources.GetObject("MenWrap.Image"), System.Drawing.Image)
        Me.MenWrap.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MenWrap.Name = "MenWrap"
        Me.MenWrap.Size = New System.Drawing.Size(141, 26)
        Me.MenWrap.Text = "Word Wrap"
        '
        'ScintillaMenu
        '
        Me.AllowMerge = False
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenCut, Me.MenCopy, Me.MenPaste, Me.MenClear, Me.SepEdit, Me.MenLang, Me.MenFormat, Me.SepFormat, Me.MenWrap})
        Me.Size = New System.Drawing.Size(142, 198)
        Me.ResumeLayout(False)

    End Sub

End Class
