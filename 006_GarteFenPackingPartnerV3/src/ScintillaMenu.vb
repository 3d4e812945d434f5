' A right-click menu for a ScintillaEdit editor offering clipboard actions, clearing, formatting,
' word wrap and a choice among five lexers. Each time the menu opens, it takes the control it was
' opened on as its target editor and adjusts its items to that editor's state. The click handlers
' then act on that stored editor, so they rely on an opening having happened first.
Imports System.ComponentModel
Imports ScintillaNET

Friend Class ScintillaMenu
    Inherits ContextMenuStrip

    ''' <summary>
    ''' Reassigned on every opening, so the handlers act on whichever editor the menu was last
    ''' opened over.
    ''' </summary>
    Private SciEdit As ScintillaEdit

    Public Sub New()
        InitializeComponent()
        Me.Renderer = Render
    End Sub

    Private Sub MenClear_Click(sender As Object, e As EventArgs) Handles MenClear.Click
        SciEdit.ClearEditor()
    End Sub

    Private Sub MenCopy_Click(sender As Object, e As EventArgs) Handles MenCopy.Click
        SciEdit.Copy()
    End Sub

    Private Sub MenCut_Click(sender As Object, e As EventArgs) Handles MenCut.Click
        SciEdit.Cut()
    End Sub

    Private Sub MenFormat_Click(sender As Object, e As EventArgs) Handles MenFormat.Click
        SciEdit.FormatDocument()
    End Sub

    Private Sub MenLang_DropDownOpening(sender As Object, e As EventArgs) Handles MenLang.DropDownOpening
        ' Checks the item matching the current lexer; Container stands for the plain-text choice.
        MenLangTxt.Checked = (SciEdit.Lexer = Lexer.Container)
        MenLangCSS.Checked = (SciEdit.Lexer = Lexer.Css)
        MenLangJSON.Checked = (SciEdit.Lexer = Lexer.Json)
        MenLangHTML.Checked = (SciEdit.Lexer = Lexer.Html)
        MenLangXML.Checked = (SciEdit.Lexer = Lexer.Xml)
    End Sub

    Private Sub MenLangCSS_Click(sender As Object, e As EventArgs) Handles MenLangCSS.Click
        SciEdit.Lexer = Lexer.Css
    End Sub

    Private Sub MenLangHTML_Click(sender As Object, e As EventArgs) Handles MenLangHTML.Click
        SciEdit.Lexer = Lexer.Html
    End Sub

    Private Sub MenLangJSON_Click(sender As Object, e As EventArgs) Handles MenLangJSON.Click
        SciEdit.Lexer = Lexer.Json
    End Sub

    Private Sub MenLangTxt_Click(sender As Object, e As EventArgs) Handles MenLangTxt.Click
        SciEdit.Lexer = Lexer.Container
    End Sub

    Private Sub MenLangXML_Click(sender As Object, e As EventArgs) Handles MenLangXML.Click
        SciEdit.Lexer = Lexer.Xml
    End Sub

    Private Sub MenPaste_Click(sender As Object, e As EventArgs) Handles MenPaste.Click
        SciEdit.Paste()
    End Sub

    Private Sub MenWrap_Click(sender As Object, e As EventArgs) Handles MenWrap.Click
        ' Flips the current setting; the check mark is synced from WordWrap on the next opening.
        SciEdit.WordWrap = Not SciEdit.WordWrap
    End Sub

    Private Sub ScintillaMenu_Opening(sender As Object, e As CancelEventArgs) Handles Me.Opening
        ' The cast requires the menu to be attached to a ScintillaEdit.
        SciEdit = CType(SourceControl, ScintillaEdit)

        ' A read-only editor disables the modifying items, but Copy stays available.
        Dim allow As Boolean = Not SciEdit.ReadOnly
        MenCut.Enabled = allow
        MenPaste.Enabled = allow
        MenClear.Enabled = allow

        ' Language, format and separator appear only for the five lexers this menu can select, so
        ' it never replaces some other lexer.
        allow = SciEdit.Lexer = Lexer.Container Or _
            SciEdit.Lexer = Lexer.Css Or _
            SciEdit.Lexer = Lexer.Json Or _
            SciEdit.Lexer = Lexer.Html Or _
            SciEdit.Lexer = Lexer.Xml

        SepEdit.Visible = allow
        MenLang.Visible = allow
        MenFormat.Visible = allow
        MenWrap.Checked = SciEdit.WordWrap
    End Sub
End Class
