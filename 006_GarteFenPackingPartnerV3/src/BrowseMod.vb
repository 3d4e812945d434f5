''' <summary>
''' What the browser screens share: the bookmarks (kept in the settings' Bookmarks section as
''' "Title=Url" lines), the cover that shows a web view is busy, and menu text cut to a width.
''' </summary>
Public Module BrowseMod

    Private Const BOOKMARKS_SECTION As String = "Bookmarks"

    ''' <summary>Each bookmark as "Title=Url", in the order they were added.</summary>
    Public Bookmarks As New List(Of String)

    Friend Sub LoadBookmarks()
        Bookmarks.Clear()
        For Each Value In Ini.SectionValues(BOOKMARKS_SECTION)
            Bookmarks.Add($"{Value.Name}={Value.Value}")
        Next
    End Sub

    ''' <summary>
    ''' Bookmarks the page a browser (DOMView2, CSBrowser or GeckoFrm) shows, under a title the user
    ''' confirms. False when the user cancels or the page is bookmarked already.
    ''' </summary>
    Friend Function AddBookmark(Web As Object) As Boolean
        If Web Is Nothing OrElse Web.Url Is Nothing Then Return False
        Dim Url As String = Web.Url.ToString
        Dim Title As String = If(TypeOf Web Is GeckoFrm, Web.Title, Web.DocumentTitle)
        If Bookmarks.Any(Function(b) Split(b, "=", 2).Last = Url) Then Return False
        If Not Inp.ShowDialog("Bookmark title", BookmarkTitle(Title, Url)) Then Return False
        Title = BookmarkTitle(Inp.Result, Url)
        Ini.Str(BOOKMARKS_SECTION, Title, "") = Url
        Ini.SaveSettings()
        Bookmarks.Add($"{Title}={Url}")
        Return True
    End Function

    ''' <summary>Renames a bookmark; the menu item shows the new title.</summary>
    Friend Sub AmendBookmark(Item As ToolStripItem)
        Dim Title = AmendBookmark(Item.Text)
        If Title > "" Then Item.Text = Title.Replace("&", "&&")
    End Sub

    ''' <summary>Renames the bookmark with this title; the new title, or "" when unchanged.</summary>
    Friend Function AmendBookmark(Title As String) As String
        Title = Title.Replace("&&", "&")
        Dim Index = Bookmarks.FindIndex(Function(b) Split(b, "=", 2).First = Title)
        If Index < 0 OrElse Not Inp.ShowDialog("Bookmark title", Title) Then Return ""
        Dim Url = Split(Bookmarks(Index), "=", 2).Last
        Dim NewTitle = BookmarkTitle(Inp.Result, Url)
        If NewTitle = Title Then Return ""
        Ini.Rename(BOOKMARKS_SECTION, Title, NewTitle)
        Ini.SaveSettings()
        Bookmarks(Index) = $"{NewTitle}={Url}"
        Return NewTitle
    End Function

    ''' <summary>Removes a bookmark and its menu item.</summary>
    Friend Sub RemoveBookmark(Item As ToolStripItem)
        RemoveBookmark(Item.Text)
        If Item.Owner IsNot Nothing Then Item.Owner.Items.Remove(Item)
    End Sub

    Friend Sub RemoveBookmark(Title As String)
        Title = Title.Replace("&&", "&")
        Dim Index = Bookmarks.FindIndex(Function(b) Split(b, "=", 2).First = Title)
        If Index < 0 Then Exit Sub
        Bookmarks.RemoveAt(Index)
        Ini.DeleteValue(BOOKMARKS_SECTION, Title)
        Ini.SaveSettings()
    End Sub

    ''' <summary>
    ''' A title a settings line can hold as its name ("=" and line breaks out), the URL for none.
    ''' </summary>
    Private Function BookmarkTitle(Title As String, Url As String) As String
        Title = If(Title, "").Replace("=", "-").Replace(vbCr, " ").Replace(vbLf, " ").Trim
        Return If(Title > "", Title, Url.Replace("=", "-"))
    End Function

    ''' <summary>
    ''' Runs an enabled change of a control that holds a WebBrowser. Mono's WebBrowser has no engine,
    ''' and once another browser was disposed the Refresh that the change runs on it throws; the
    ''' change stands and the page stays blank as it is.
    ''' </summary>
    Friend Sub EnabledChange(Change As Action)
        Try
            Change()
        Catch ex As NullReferenceException When Environment.OSVersion.Platform <> PlatformID.Win32NT
        End Try
    End Sub

    ''' <summary>
    ''' Covers an HTML view while the program works (False), with the progress text in the cover,
    ''' and takes the cover away again (True).
    ''' </summary>
    Friend Sub Enable(Document As HtmlDocument, Optional Value As Boolean = True)
        If Document Is Nothing OrElse Document.Body Is Nothing Then Exit Sub
        Dim Cover = Document.GetElementById("pp_div")
        If Value Then
            If Cover IsNot Nothing Then Cover.Style = "display:none"
            Prg.MSDiv = Nothing
        Else
            If Cover Is Nothing Then
                Cover = Document.CreateElement("div")
                Cover.Id = "pp_div"
                Document.Body.AppendChild(Cover)
            End If
            Cover.Style = "display:block;position:fixed;left:0;top:0;width:100%;height:100%;z-index:9999;cursor:wait;" &
                          "background-color:#ffffff;filter:alpha(opacity=70);opacity:0.7;text-align:center;padding-top:20%;font:14px sans-serif"
            Cover.InnerHtml = ""
            Prg.MSDiv = Cover
        End If
    End Sub

    ''' <summary>
    ''' Shows a page (a sale on its channel, a help or report link) in a web window of its own,
    ''' in front of Owner when one is given.
    ''' </summary>
    Friend Sub ShowHtmlView(Url As String, Owner As Form)
        If Not Url > "" Then Exit Sub
        Dim View As New WebForm
        If Owner Is Nothing Then View.Show() Else View.Show(Owner)
        View.WebView.Navigate(Url)
    End Sub

    ''' <summary>Shows a sale's page on its channel in a web window.</summary>
    Friend Sub ShowOrderView(Url As String)
        ShowHtmlView(Url, Nothing)
    End Sub

    ''' <summary>Text cut with "…" to fit Width pixels in the menu font.</summary>
    Friend Function MaxText(Text As String, Width As Integer) As String
        If Text Is Nothing OrElse TextRenderer.MeasureText(Text, SystemFonts.MenuFont).Width <= Width Then Return Text
        Dim Length = Text.Length
        Do While Length > 0 AndAlso TextRenderer.MeasureText(Text.Substring(0, Length) & "…", SystemFonts.MenuFont).Width > Width
            Length -= 1
        Loop
        Return Text.Substring(0, Length).TrimEnd & "…"
    End Function

End Module
