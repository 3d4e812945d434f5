' Wraps the Gecko engine for the rest of the program: starting and configuring it, running XPath
' queries, casting DOM elements, walking siblings, running script against elements, and waiting
' for pages to load or forms to submit. InitialiseGecko sets GeckoFolder as the engine profile
' before Initialize and writes engine preferences after it. Most helpers take a Gecko element or
' document and query it either through XPath or through a script evaluated with the element as
' this. XPath paths always pass through Quoted first. Failures are turned into Nothing, an empty
' array or the error text. The spell-check fields are filled once by GeckoCreateSpellCheck and
' then shared, and AllowDialogs is switched by PreventAssetLoad.
Imports Gecko
Imports Gecko.IO
Imports Gecko.JQuery
Imports Gecko.DOM
Imports Gecko.WebIDL
Imports Gecko.Plugins
Imports Gecko.Windows
Imports System.IO
Public Module GeckoMod
#Region "Variable"
    ''' <summary>
    ''' Shared spell-check services, Nothing until GeckoCreateSpellCheck fills them; its Nothing
    ''' check on GeckoPersonal keeps that work from running twice.
    ''' </summary>
    Friend GeckoPersonal As mozIPersonalDictionary
    Friend GeckoSpell As mozISpellCheckingEngine
    Friend GeckoSuggest As nsIEditorSpellCheck
    ''' <summary>
    ''' Serves both as the engine profile directory and as the folder dictionaries are loaded from;
    ''' the trailing backslash lets file names be appended directly.
    ''' </summary>
    Friend GeckoFolder As String = AppFolder & "\_resource\Gecko\"
    ''' <summary>
    ''' Cleared while PreventAssetLoad blocks assets and set again when it stops blocking.
    ''' </summary>
    Friend AllowDialogs As Boolean = True
#End Region
    ''' <summary>
    ''' Sums OffsetTop and OffsetLeft up the OffsetParent chain to get page coordinates, stopping
    ''' when OffsetParent is Nothing. Width and height are the offset size less 2 pixels, e.g. a
    ''' 100x30 box at left 10 inside a parent at left 50 gives X 60, width 98, height 28.
    ''' </summary>
    Public Function AbsoluteRect(Element As GeckoHtmlElement) As Rectangle
        Dim X, Y, W, H As Integer
        W = Element.OffsetWidth - 2
        H = Element.OffsetHeight - 2
        While Element IsNot Nothing
            Y += Element.OffsetTop
            X += Element.OffsetLeft
            Element = Element.OffsetParent
        End While
        Return New Rectangle(X, Y, W, H)
    End Function
    ''' <summary>
    ''' Reads the computed style, so the value reflects stylesheets and inheritance, unlike the
    ''' Style overloads, which read only the inline style.
    ''' </summary>
    Public Function ActiveStyle(Element As GeckoHtmlElement, Name As String) As String
        Return Element.ComputedStyle.GetPropertyValue(Name)
    End Function
    ''' <summary>
    ''' Loads autocomplete entries from address.auto and hosts the box in the tool strip at Index;
    ''' Overflow Never keeps it out of the overflow menu when the strip is narrow.
    ''' </summary>
    Friend Sub AddUrlTextbox(UrlTxt As GarteFen.Extensions.IconTextBox, ToolBar As ToolStrip, Index As Integer)
        UrlTxt.AutoCompleteSource = AutoCompleteSource.CustomSource
        UrlTxt.AutoCompleteCustomSource = ReadAuto(AppFolder & "\address.auto")
        UrlTxt.bt3.Image = My.Resources.unsafe
        UrlTxt.bt2.Image = My.Resources.Refresh
        UrlTxt.bt1.Image = My.Resources.launch
        UrlTxt.bt2.Visible = True
        UrlTxt.bt3.Visible = True
        Dim host As New ToolStripControlHost(UrlTxt)
        host.AutoSize = False
        host.Height = 28
        host.Overflow = ToolStripItemOverflow.Never
        ToolBar.Items.Insert(Index, host)
    End Sub
    ''' <summary>
    ''' True only when the autocomplete attribute is exactly "off"; a missing attribute makes the
    ''' null-conditional yield Nothing, which converts to False.
    ''' </summary>
    Public Function AutoComplete(Elem As DOM.GeckoInputElement) As Boolean
        Return Elem.GetAttribute("autocomplete")?.Equals("off")
    End Function
    ''' <summary>
    ''' Throws InvalidCastException if Elem is not an HTML element.
    ''' </summary>
    Public Sub Click(Elem As GeckoElement)
        DirectCast(Elem, GeckoHtmlElement).Click()
    End Sub
    ''' <summary>
    ''' Finds the first descendant whose own text node equals Find exactly, then climbs parents to
    ''' the nearest TD or TH and returns its cellIndex, e.g. a header "Qty" in the third cell gives
    ''' 2. Returns -1 when no text matches or no cell encloses the match.
    ''' </summary>
    Public Function ColumnIndex(Element As GeckoHtmlElement, Find As String) As Integer
        Dim Current As GeckoHtmlElement = XPath(Element, $"descendant::*[text()='{Find}']")
        While Current IsNot Nothing
            If Current.TagName = "TD" OrElse Current.TagName = "TH" Then
                Return GetValue(Of Integer)(Current, "cellIndex")
            Else
                Current = Current.Parent
            End If
        End While
        Return -1
    End Function
    ''' <summary>
    ''' Lists distinct cookie hosts, sorted. Leading dots are trimmed before the duplicate check, so
    ''' ".example.com" and "example.com" count as one entry.
    ''' </summary>
    Friend ReadOnly Property CookieHostList As String()
        Get
            Dim Hosts As New List(Of String)
            Using Enumer As IEnumerator(Of Cookie) = CookieManager.GetEnumerator
                While Enumer.MoveNext
                    Dim Item As String = Enumer.Current.Host.TrimStart("."c)
                    If Not Hosts.Contains(Item) Then
                        Hosts.Add(Item)
                    End If
                End While
            End Using
            Hosts.Sort()
            Return Hosts.ToArray
        End Get
    End Property
    Friend Function CreateXPath(Element As GeckoElement, Optional Start As String = "") As String
        If Element.GetAttribute("id") > "" Then
            Return $"//{Element.TagName.ToLower}[@id='{Element.GetAttribute("id")}']{Start}"
        End If
        Dim Parent As GeckoElement = Element.ParentElement
        If Parent Is Nothing Then
            Return $"/{Element.TagName.ToLower}{Start}"
        End If
        Dim Position As Integer = 0
        For Each Child As GeckoNode In Parent.ChildNodes
            ' CInt(True) is -1 in VB, so subtracting it counts same-named siblings up to and
            ' including Element; the third li among its siblings gives Position 3.
            Position -= CInt(Child.NodeName = Element.NodeName)
            If Child.Equals(Element) Then Exit For
        Next
        If Position > 1 Then
            Return CreateXPath(Parent, $"/{Element.TagName.ToLower}[{Position}]{Start}")
        Else
            Return CreateXPath(Parent, $"/{Element.TagName.ToLower}{Start}")
        End If
    End Function
    ''' <summary>
    ''' The CefSharp view beside a Gecko browser in the same GeckoFrm; Nothing when the browser has
    ''' no such form.
    ''' </summary>
    Friend Function GetCSWeb(Web As FXBrowser) As CSBrowser.DOMView
        Return TryCast(Web?.FindForm, GeckoFrm)?.CSWeb
    End Function
    Public Function Inner(Element As GeckoElement, Index As Integer) As GeckoElement
        ' XPath positions start at 1, so Index is zero-based: Index 0 selects the first descendant
        ' element in document order, at any depth.
        Return XPath(DirectCast(Element, GeckoHtmlElement), $"descendant::*[{Index + 1}]")
    End Function
    Public Function Domain(Element As DOM.GeckoFormElement) As String
        Dim Action As String = Element.GetAttribute("action")
        ' Resolves the action against the document URL, so a relative or empty action yields a
        ' full address before Domain is taken; an empty action gives the page's own URL.
        Return New Uri(Element.OwnerDocument.Url, Action).Domain
    End Function
    ''' <summary>
    ''' These DOM casts use DirectCast and throw InvalidCastException when the element is of another
    ''' type; they do not test the tag.
    ''' </summary>
    Public Function DOMAnchor(Element As GeckoHtmlElement) As GeckoAnchorElement
        Return DirectCast(Element, GeckoAnchorElement)
    End Function
    Public Function DOMForm(Element As GeckoHtmlElement) As GeckoFormElement
        Return DirectCast(Element, GeckoFormElement)
    End Function
    Public Function DOMIFrame(Elem As GeckoHtmlElement) As GeckoIFrameElement
        Return DirectCast(Elem, GeckoIFrameElement)
    End Function
    Public Function DOMInput(Element As GeckoHtmlElement) As GeckoInputElement
        Return DirectCast(Element, GeckoInputElement)
    End Function
    Public Function DOMInput(Element As GeckoElement) As GeckoInputElement
        Return DirectCast(Element, GeckoInputElement)
    End Function
    Public Function DOMOption(Element As GeckoHtmlElement) As GeckoOptionElement
        Return DirectCast(Element, GeckoOptionElement)
    End Function
    Public Function DOMSelect(Element As GeckoHtmlElement) As GeckoSelectElement
        Return DirectCast(Element, GeckoSelectElement)
    End Function
    Public Function DOMSelect(Element As GeckoElement) As GeckoSelectElement
        Return DirectCast(Element, GeckoSelectElement)
    End Function
    Public Function DOMTextArea(Element As GeckoHtmlElement) As GeckoTextAreaElement
        Return DirectCast(Element, GeckoTextAreaElement)
    End Function
    ''' <summary>
    ''' Runs Script with the element bound as this, in a context for the element's window, and
    ''' returns the result as text. Any exception is returned as its message text in place of a
    ''' result.
    ''' </summary>
    Public Function Evaluate(Elem As GeckoElement, Script As String) As String
        Try
            Using Context As New AutoJSContext(DirectCast(Elem.OwnerDocument, GeckoDomDocument).DefaultView)
                Dim Result As String = ""
                Context.EvaluateScript(Script, Elem.DOMElement, Result)
                Return Result
            End Using
        Catch Ex As Exception
            Return Ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Evaluates Script in the window's global scope; exceptions come back as their message text,
    ''' as in Evaluate.
    ''' </summary>
    Public Function ExecScript(Window As GeckoWindow, Script As String) As String
        Try
            Using Context As New AutoJSContext(Window)
                Return Context.EvaluateScript(Script).ToString
            End Using
        Catch Ex As Exception
            Return Ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Skips text and comment nodes to return the first element child. When there is no element
    ''' child it returns Element itself, so a result equal to Element means none was found.
    ''' </summary>
    Public Function FirstElement(Element As GeckoHtmlElement) As GeckoHtmlElement
        If Element.FirstChild Is Nothing Then Return Element
        Dim Child As GeckoNode = Element.FirstChild
        Do
            If Child.NodeType = NodeType.Element Then
                Return DirectCast(Child, GeckoHtmlElement)
            End If
            If Child.NextSibling Is Nothing Then Exit Do
            Child = Child.NextSibling
        Loop
        Return Element
    End Function
    ''' <summary>
    ''' Creates the spell-check services once. On Error Resume Next lets each later step run even if
    ''' an earlier one fails, so a failure leaves the fields partly set instead of throwing.
    ''' Dictionaries are loaded from GeckoFolder before en-GB is selected from them.
    ''' </summary>
    Friend Sub GeckoCreateSpellCheck()
        On Error Resume Next
        If GeckoPersonal Is Nothing Then
            GeckoPersonal = Xpcom.GetService(Of mozIPersonalDictionary)("@mozilla.org/spellchecker/personaldictionary;1")
            GeckoSpell = Xpcom.GetService(Of mozISpellCheckingEngine)("@mozilla.org/spellchecker/engine;1")
            GeckoSpell.LoadDictionariesFromDir(Xpcom.NewNativeLocalFile(GeckoFolder))
            GeckoSpell.SetDictionaryAttribute("en-GB")
            GeckoSpell.SetPersonalDictionaryAttribute(GeckoPersonal)

            ' The editor spell checker is initialised against an editor, so a throwaway browser
            ' with an editable body supplies one; the Using block disposes that browser once
            ' initialisation is done.
            Using Scratch As New GeckoWebBrowser
                Scratch.LoadHtml("<html><body></body></html>")
                Scratch.Document.Body.ContentEditable = "true"
                GeckoSuggest = Xpcom.GetService(Of nsIEditorSpellCheck)("@mozilla.org/editor/editorspellchecker;1")
                GeckoSuggest.InitSpellChecker(Scratch.Editor, False, Nothing)
                GeckoSuggest.SetCurrentDictionary(ToNS("en-GB"))
            End Using
        End If
    End Sub
    ''' <summary>Whether a node's text starts with Text (the network tree names its nodes so).</summary>
    <System.Runtime.CompilerServices.Extension>
    Friend Function ContainsText(Nodes As TreeNodeCollection, Text As String) As Boolean
        Return FindNode(Nodes, Text) IsNot Nothing
    End Function

    ''' <summary>The first node whose text starts with Text; Nothing when none does.</summary>
    <System.Runtime.CompilerServices.Extension>
    Friend Function FindNode(Nodes As TreeNodeCollection, Text As String) As TreeNode
        Return Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text.StartsWith(Text))
    End Function

    <System.Runtime.CompilerServices.Extension>
    Friend Function GeckoFrm(Page As MdiTabControl.TabPage) As GeckoFrm
        Return DirectCast(Page.Form, GeckoFrm)
    End Function
    <System.Runtime.CompilerServices.Extension>
    Friend Function ClientArea(Tabs As MdiTabControl.TabControl) As Size
        ' Gives the client size below the tab strip, less 4 pixels: a 600-pixel-high control with
        ' 24-pixel tabs gives 572.
        Return New Size(Tabs.Width, Tabs.Height - Tabs.TabHeight - 4)
    End Function
    ''' <summary>
    ''' Reads a DOM property rather than an attribute through the WebIDL wrapper, e.g. cellIndex or
    ''' src, typed as T.
    ''' </summary>
    Public Function GetValue(Of T)(Element As GeckoElement, Name As String) As T
        Return IDLElement(Element).GetProperty(Of T)(Name)
    End Function
    ''' <summary>
    ''' Matches the first input whose name attribute equals Name, or Nothing when none does.
    ''' </summary>
    Public Function GetInputByName(Document As GeckoDocument, Name As String) As GeckoInputElement
        Return XPath(Document, $"//input[@name='{Name}']")
    End Function
    Friend Function HTMLElement(Target As DomEventTarget) As GeckoHtmlElement
        Return Target.CastToGeckoElement
    End Function
    Private Function IDLDocument(Doc As GeckoDocument) As WebIDL.HTMLDocument
        Return New WebIDL.HTMLDocument(Doc.Window, Doc.DomObject)
    End Function
    Private Function IDLElement(Elm As GeckoHtmlElement) As WebIDL.HTMLElement
        Return New WebIDL.HTMLElement(Elm.Window, Elm.DomObject)
    End Function
    Friend Function IDLWindow(Win As GeckoWindow) As WebIDL.Window
        Return New WebIDL.Window(Win.DomWindow, Win.DomWindow)
    End Function
    ''' <summary>
    ''' Index counts iframe elements in document order from 0, so the default is the first iframe.
    ''' </summary>
    Public Function IFrameDocument(Doc As GeckoDocument, Optional Index As Integer = 0) As GeckoDocument
        Return DOMIFrame(DirectCast(Doc, GeckoDomDocument).GetElementsByTagName("iframe")(Index)).ContentDocument
    End Function
    Public Function IFrameWindow(Doc As GeckoDocument, Optional Index As Integer = 0) As GeckoWindow
        Return DOMIFrame(DirectCast(Doc, GeckoDomDocument).GetElementsByTagName("iframe")(Index)).ContentWindow
    End Function
    ''' <summary>
    ''' Reads the src property, which the DOM returns resolved to an absolute URL, unlike the raw
    ''' attribute.
    ''' </summary>
    Public Function ImgSrc(Element As GeckoHtmlElement) As String
        Return GetValue(Of String)(Element, "src")
    End Function
    ''' <summary>
    ''' ProfileDirectory is set before Initialize so the engine starts with GeckoFolder as its
    ''' profile, and the engine is loaded from the Firefox folder beside the executable. The
    ''' preference writes follow Initialize.
    ''' </summary>
    Public Sub InitialiseGecko()
        SetSecurityProtocol()
        Xpcom.ProfileDirectory = GeckoFolder
        Xpcom.Initialize(AppDomain.CurrentDomain.BaseDirectory & "Firefox")
        GeckoPreferences.User("network.http.accept.default") = "*/*"
        GeckoPreferences.User("intl.accept_languages") = "en-GB"
        GeckoPreferences.User("security.tls.version.min") = 2
        GeckoPreferences.User("dom.enable_performance") = False
        GeckoPreferences.User("dom.enable_performance_navigation_timing") = False
        GeckoPreferences.User("dom.enable_performance_observer") = False
        GeckoPreferences.User("memory.free_dirty_pages") = True
        ' Turns off the disk, memory and offline caches.
        GeckoPreferences.User("browser.cache.disk.enable") = False
        GeckoPreferences.User("browser.cache.memory.enable") = False
        GeckoPreferences.User("browser.cache.offline.enable") = False
        GeckoPreferences.User("general.warnOnAboutConfig") = False
        ' Prompt services are created as GeckoPrompt, and download requests are routed to
        ' GeckoFile.FileDownload.
        PromptFactory.PromptServiceCreator = Function() New GeckoPrompt
        AddHandler LauncherDialog.Download, AddressOf GeckoFile.FileDownload
    End Sub
    ''' <summary>
    ''' Uses the script innerText, which follows rendering, rather than TextContent. LF becomes CRLF
    ''' and the ends are trimmed, and a null element gives "".
    ''' </summary>
    Public Function InnerText(Element As GeckoElement) As String
        If Element Is Nothing Then
            Return ""
        Else
            Return Evaluate(Element, "this.innerText").Replace(vbLf, vbCrLf).Trim
        End If
    End Function
    Public Function InnerText(Element As GeckoHtmlElement) As String
        If Element Is Nothing Then
            Return ""
        Else
            Return Evaluate(Element, "this.innerText").Replace(vbLf, vbCrLf).Trim
        End If
    End Function

    ''' <summary>
    ''' Mirrors FirstElement from the end: it returns the last element child, or Element itself when
    ''' there is none.
    ''' </summary>
    Public Function LastElement(Element As GeckoHtmlElement) As GeckoHtmlElement
        If Element.LastChild Is Nothing Then Return Element
        Dim Child As GeckoNode = Element.LastChild
        Do
            If Child.NodeType = NodeType.Element Then
                Return DirectCast(Child, GeckoHtmlElement)
            End If
            If Child.PreviousSibling Is Nothing Then Exit Do
            Child = Child.PreviousSibling
        Loop
        Return Element
    End Function
    Public Function Name(Element As GeckoHtmlElement) As String
        Return Element.GetAttribute("name")
    End Function
    ''' <summary>
    ''' Blocks until WaitLoading sees the document reach complete or State.
    ''' </summary>
    Public Sub NavigateWait(Browser As GeckoWebBrowser, Url As String, Optional State As String = "complete")
        Browser.Navigate(Url)
        WaitLoading(Browser, State)
    End Sub
    ''' <summary>
    ''' Returns the next element sibling, skipping text and comment nodes, or Element itself when
    ''' there is none.
    ''' </summary>
    Public Function NextElement(Element As GeckoHtmlElement) As GeckoHtmlElement
        If Element.NextSibling Is Nothing Then Return Element
        Dim Child As GeckoNode = Element.NextSibling
        Do
            If Child.NodeType = NodeType.Element Then
                Return DirectCast(Child, GeckoHtmlElement)
            End If
            If Child.NextSibling Is Nothing Then Exit Do
            Child = Child.NextSibling
        Loop
        Return Element
    End Function
    ''' <summary>
    ''' Prevent writes 2 to both the stylesheet and image permission preferences, and otherwise 1;
    ''' dialogs are disallowed for as long as that lasts.
    ''' </summary>
    Friend Sub PreventAssetLoad(Prevent As Boolean)
        Dim Value As Integer = If(Prevent, 2, 1)
        GeckoPreferences.User("permissions.default.stylesheet") = Value
        GeckoPreferences.User("permissions.default.image") = Value
        AllowDialogs = Not Prevent
    End Sub
    ''' <summary>
    ''' Element itself is returned when no earlier element sibling exists; the GeckoElement overload
    ''' below does the same walk without casting to HTML.
    ''' </summary>
    Public Function PreviousElement(Element As GeckoHtmlElement) As GeckoHtmlElement
        If Element.PreviousSibling Is Nothing Then Return Element
        Dim Child As GeckoNode = Element.PreviousSibling
        Do
            If Child.NodeType = NodeType.Element Then
                Return DirectCast(Child, GeckoHtmlElement)
            End If
            If Child.PreviousSibling Is Nothing Then Exit Do
            Child = Child.PreviousSibling
        Loop
        Return Element
    End Function
    Public Function PreviousElement(Element As GeckoElement) As GeckoElement
        If Element.PreviousSibling Is Nothing Then Return Element
        Dim Child As GeckoNode = Element.PreviousSibling
        Do
            If Child.NodeType = NodeType.Element Then
                Return DirectCast(Child, GeckoElement)
            End If
            If Child.PreviousSibling Is Nothing Then Exit Do
            Child = Child.PreviousSibling
        Loop
        Return Element
    End Function
    Public Function DOMElem(Element As GeckoElement) As GeckoHtmlElement
        Return DirectCast(Element, GeckoHtmlElement)
    End Function
    ''' <summary>
    ''' Expects an input with id "paypal" in Doc; it swaps that input's image between two files and
    ''' disables it when Value is False.
    ''' </summary>
    Friend Sub EnablePayPal(Doc As GeckoDocument, Value As Boolean)
        Dim Image As Gecko.DOM.GeckoInputElement = DOMInput(DirectCast(Doc, GeckoDomDocument).GetElementById("paypal"))
        If Value Then
            Image.Src = "paypal.png"
            Image.Disabled = False
        Else
            Image.Src = "paypald.png"
            Image.Disabled = True
        End If
    End Sub
    ''' <summary>
    ''' Rewrites every single quote as a double quote and expands the literal ranges A-Z and a-z
    ''' into full alphabets, e.g. translate(.,'A-Z','a-z') becomes translate(.,"ABC…Z","abc…z").
    ''' Each XPath, XPathAll and XValue overload passes its path through here, so quotes inside
    ''' searched text are changed too.
    ''' </summary>
    Private Function Quoted(XPath As String) As String
        Return XPath.Replace("'", Chr(34)).Replace("A-Z", "ABCDEFGHIJKLMNOPQRSTUVWXYZ").Replace("a-z", "abcdefghijklmnopqrstuvwxyz")
    End Function
    Friend Sub SaveScreenshot(Web As GeckoWebBrowser)
        Using Save As New SaveFileDialog
            Save.DefaultExt = "png"
            Save.AddExtension = True
            Save.Filter = "png files|*.png"
            Save.FilterIndex = 0
            If Save.ShowCentre = DialogResult.OK Then
                ' Captures the PNG at the body's client width and height; the file is written only
                ' when the dialog returns OK.
                Dim Data() As Byte = New ImageCreator(Web).CanvasGetPngImage(Web.Document.Body.ClientWidth, Web.Document.Body.ClientHeight)
                WriteBytes(Save.FileName, Data)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Block and Inline go into the script unescaped and take scrollIntoView values such as
    ''' "start", "center", "end" or "nearest". The doubled braces produce literal braces in the
    ''' interpolated string.
    ''' </summary>
    Public Sub ScrollIntoView(Elem As GeckoHtmlElement, Block As String, Inline As String)
        Evaluate(Elem, $"this.scrollIntoView({{block:'{Block}',inline:'{Inline}'}})")
    End Sub
    Public Function SelectedItem(Element As GeckoSelectElement) As GeckoOptionElement
        Return Element.Options.Item(Element.SelectedIndex)
    End Function
    ''' <summary>
    ''' Selects the first option whose visible text equals Name exactly and leaves the selection
    ''' unchanged when none matches.
    ''' </summary>
    Public Sub SelectItem(Element As GeckoSelectElement, Name As String)
        For Index = 0 To Element.Options.Length - 1
            If Element.Options.Item(Index).Text = Name Then
                Element.SelectedIndex = Index
                Return
            End If
        Next
    End Sub
    ''' <summary>
    ''' Hands the text to a page-side PP_SendText function; an empty Value sends nothing.
    ''' </summary>
    Public Sub SendText(Elem As GeckoElement, Value As String)
        If Value > "" Then
            ' Backslashes are escaped first so the backslashes added by the later replacements are
            ' not doubled again. The text then fits inside the single-quoted script literal, e.g.
            ' it's becomes it\'s and a CRLF becomes \r\n.
            Value = Value.Replace("\", "\\").Replace("'", "\'").Replace("""", "\""").Replace(vbCr, "\r").Replace(vbLf, "\n")
            Evaluate(Elem, $"PP_SendText(this,'{Value}')")
        End If
    End Sub
    ''' <summary>
    ''' Builds the agent from the OS major and minor version, e.g. 10.0.19045 gives "Windows NT
    ''' 10.0; ". It then appends one of three engine tokens, chosen by a substring match on Url. The
    ''' preference is written only when the agent differs from the current one.
    ''' </summary>
    Friend Sub SetUserAgent(Url As String)
        Dim Versions As String() = My.Computer.Info.OSVersion.Split(New Char() {"."c})
        Dim Agent As String = $"Mozilla/5.0 (Windows NT {Versions(0)}.{Versions(1)}; "
        If Url.Contains("parcelforce.net") Then
            Agent &= "Trident/7.0; rv:11.0) like Gecko"
        ElseIf Url.Contains("shopify.com") Then
            Agent &= "rv:90.0) Gecko/20100101 Firefox/90.0"
        Else
            Agent &= "rv:60.0) Gecko/20100101 Firefox/60.0"
        End If
        If Agent <> GeckoPreferences.User("general.useragent.override") Then
            GeckoPreferences.User("general.useragent.override") = Agent
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds page source text: a doctype line, any comments between the doctype and the root,
    ''' then the root element's outer HTML. Without a doctype, only the root's outer HTML is
    ''' returned. On Error Resume Next makes a failing step be skipped rather than thrown.
    ''' </summary>
    Friend Function Source(Document As GeckoDocument) As String
        On Error Resume Next
        If DirectCast(Document, GeckoDomDocument).Doctype Is Nothing Then Return Document.DocumentElement.OuterHtml
        Dim Result As String = $"<!doctype {DirectCast(Document, GeckoDomDocument).Doctype.Name}>" & vbLf
        Dim Child As GeckoNode = DirectCast(Document, GeckoDomDocument).Doctype.NextSibling
        ' Skips nodes that are neither comments nor elements, such as whitespace text; the first
        ' element ends the scan.
        Do While Child IsNot Nothing
            If Child.NodeName = "#comment" Then
                Result &= $"<!--{Child.TextContent}-->" & vbLf
                Child = Child.NextSibling
            ElseIf Child.NodeType = NodeType.Element Then
                Exit Do
            Else
                Child = Child.NextSibling
            End If
        Loop
        Result &= DirectCast(Child, GeckoHtmlElement).OuterHtml
        Return Result
    End Function
    Public Function Style(Element As GeckoElement) As GeckoStyle
        Return DirectCast(Element, GeckoHtmlElement).Style
    End Function
    Public Function Style(Element As GeckoElement, Name As String) As String
        Return Style(Element).GetPropertyValue(Name)
    End Function
    Public Function Style(Element As GeckoHtmlElement, Name As String) As String
        Return Element.Style.GetPropertyValue(Name)
    End Function
    Public Sub SubmitWait(Form As DOM.GeckoFormElement)
        ' Captures the window before submitting so the loop can notice a new document replacing
        ' Form.OwnerDocument in it.
        Dim Window As GeckoWindow = DirectCast(Form.OwnerDocument, GeckoDomDocument).DefaultView
        Form.Submit()
        ' TimeOut 20 bounds the wait, which goes on only while Pause(1) returns True.
        Dim Wait As New WaitingCls With {.TimeOut = 20}
        While Wait.Pause(1)
            ' DoEvents lets the browser on the UI thread process the submission while this loop
            ' waits. The loop ends when Pause returns False or the window's new document reports complete.
            Application.DoEvents()
            If Window.Document IsNot Nothing AndAlso Not Window.Document.Equals(Form.OwnerDocument) AndAlso Window.Document.ReadyState = "complete" Then Exit While
        End While
    End Sub
    ''' <summary>
    ''' Formats each header as "Key : value", in AllKeys order.
    ''' </summary>
    Friend Function ToArray(Headers As System.Net.WebHeaderCollection) As String()
        Dim Result As New List(Of String)
        For Each Key As String In Headers.AllKeys
            Result.Add($"{Key} : {Headers(Key)}")
        Next
        Return Result.ToArray
    End Function
    ''' <summary>
    ''' Divides by 25.4 millimetres per inch, e.g. 254 gives 10.
    ''' </summary>
    Friend Function ToIn(Value As Integer) As Decimal
        Return Value / 25.4
    End Function
    Friend Function ToNS(Value As String) As nsAString
        Return New nsAString(Value)
    End Function
    ''' <summary>
    ''' Parses "a=1,B=2" into a=1 and b=2, lowercasing keys but not values. On Error Resume Next
    ''' skips any pair whose statements fail: an item without "=" is dropped and a repeated key
    ''' keeps its first value. Text after a second "=" in an item is lost, and spaces are not
    ''' trimmed.
    ''' </summary>
    Friend Function ValuePairs(Text As String) As Dictionary(Of String, String)
        On Error Resume Next
        Dim Result As New Dictionary(Of String, String)
        Dim Pair As String() = {}
        For Each Item As String In Text.Split(","c)
            Pair = Item.Split("="c)
            Result.Add(Pair(0).ToLower, Pair(1))
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Loads the view-source: form of Url in a temporary browser and returns its body text, which
    ''' is the listing of the page source. The browser is disposed when the Using block ends.
    ''' </summary>
    Friend Function ViewSource(Url As Uri) As String
        On Error Resume Next
        Using Web As New FXBrowser
            NavigateWait(Web, $"view-source:{Url.ToString}")
            Return Web.Document.Body.TextContent
        End Using
    End Function
    ''' <summary>
    ''' Polls with Pause(0.5) until the document reports complete or State; State lets a caller
    ''' accept an earlier stage such as "interactive". The ready state matching is the loop's only
    ''' exit.
    ''' </summary>
    Public Sub WaitLoading(Browser As GeckoWebBrowser, Optional State As String = "complete")
        Dim Wait As New WaitingCls
        Do
            Wait.Pause(0.5D)
        Loop While DirectCast(Browser.Document, GeckoDomDocument).ReadyState <> "complete" And DirectCast(Browser.Document, GeckoDomDocument).ReadyState <> State
    End Sub
    ''' <summary>
    ''' Returns the first matching node as an HTML element. No match gives Nothing, and so does an
    ''' invalid path or a non-HTML match, through the catch.
    ''' </summary>
    Public Function XPath(Document As GeckoDocument, Path As String) As GeckoHtmlElement
        Try
            Return DirectCast(Document.EvaluateXPath(Quoted(Path)).GetSingleNodeValue(), GeckoHtmlElement)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function XPath(Element As GeckoHtmlElement, Path As String) As GeckoHtmlElement
        Try
            Return DirectCast(Element.EvaluateXPath(Quoted(Path)).GetSingleNodeValue(), GeckoHtmlElement)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Collects all matches as HTML elements. If any step throws, the elements gathered so far are
    ''' returned, and a bad path gives an empty array.
    ''' </summary>
    Public Function XPathAll(Document As GeckoDocument, Path As String) As GeckoHtmlElement()
        Dim Result As New List(Of GeckoHtmlElement)
        Try
            For Each Node In Document.EvaluateXPath(Quoted(Path)).GetNodes
                Result.Add(DirectCast(Node, GeckoHtmlElement))
            Next
        Catch
        End Try
        Return Result.ToArray
    End Function
    Public Function XPathAll(Element As GeckoHtmlElement, Path As String) As GeckoHtmlElement()
        Dim Result As New List(Of GeckoHtmlElement)
        Try
            For Each Node In Element.EvaluateXPath(Quoted(Path)).GetNodes
                Result.Add(DirectCast(Node, GeckoHtmlElement))
            Next
        Catch
        End Try
        Return Result.ToArray
    End Function
    Public Function XValue(Document As GeckoDocument, Path As String) As String
        Try
            Return Document.EvaluateXPath(Quoted(Path)).GetNodes.First.NodeValue
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function XValue(Element As GeckoHtmlElement, Path As String) As String
        Try
            Return Element.EvaluateXPath(Quoted(Path)).GetNodes.First.NodeValue
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Yields each declared property as "name: value" in declaration order, e.g. "color: red".
    ''' </summary>
    Private Iterator Function Items(Style As WebIDL.CSSStyleDeclaration) As IEnumerable(Of String)
        For Index = 0 To Style.Length - 1
            Dim Name As String = Style.Item(Index)
            Yield $"{Name}: {Style.GetPropertyValue(Name)}"
        Next
    End Function
End Module
