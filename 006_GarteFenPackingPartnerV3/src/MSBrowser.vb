''' <summary>
''' Extends the WinForms WebBrowser with a handle on the underlying SHDocVw control, kept in SHWeb
''' from AttachInterfaces until DetachInterfaces, so that its download, window-closing and
''' window-sizing events can be applied to the hosting form. DOM events are relayed through HTBody,
''' a WithEvents element pointed at the top document's body when the page finishes loading, and at
''' an iframe's body when the mouse moves onto that iframe. Mouse X-button presses and child
''' destruction are picked out of WM_PARENTNOTIFY in WndProc. Helpers expose the raw MSHTML
''' document, window and body, along with printing, zoom, scroll position and a page title.
''' </summary>
Friend Class MSBrowser
    Inherits WebBrowser

    ''' <summary>
    ''' Cancel is passed by reference, but SHWeb_FileDownload cancels the built-in download whatever
    ''' handlers set.
    ''' </summary>
    Public Event DownloadFile(ByVal File As String, ByRef Cancel As Boolean)
    Public Event JavascriptEvent(ByVal e)
    Public Event Focusing(ByVal e As HtmlElementEventArgs)
    Public Event LosingFocus(ByVal e As HtmlElementEventArgs)
    Public Event XClick(ByVal Button As MouseButtons)
    Public Event MouseOver(ByVal e As HtmlElementEventArgs)
    Public Event MouseDown(e As HtmlElementEventArgs)
    Public Event MouseUp(e As HtmlElementEventArgs)
    Public Event Click(ByVal e As HtmlElementEventArgs)
    Public Event KeyDown(e As HtmlElementEventArgs)
    Public Event KeyUp(e As HtmlElementEventArgs)
    Friend FrameName As String
    Friend PopupFlags As NWMF
    Private FileUrl As String
    ''' <summary>
    ''' Started once a file download is intercepted; its first tick stops it and closes the document
    ''' window. Disposed also stops it.
    ''' </summary>
    Private WithEvents tClose As New Timer
    Private WithEvents SHWeb As SHDocVw.WebBrowser
    Private PrevSize As Integer
    Friend Structure WindowWantedEventArgs
        Public Url As String
        Public Context As String
        Public Flags As NWMF
        Public Cancel As Boolean
        Public ppDisp As SHDocVw.WebBrowser
    End Structure
    ''' <summary>
    ''' Each value is a distinct power of two, so several can be combined with Or in PopupFlags.
    ''' </summary>
    Friend Enum NWMF
        NWMF_UNLOADING = 1
        NWMF_USERINITED = 2
        NWMF_FIRST = 4
        NWMF_OVERRIDEKEY = 8
        NWMF_SHOWHELP = 16
        NWMF_HTMLDIALOG = 32
        NWMF_FROMDIALOGCHILD = 64
        NWMF_USERREQUESTED = 128
        NWMF_USERALLOWED = 256
        NWMF_FORCEWINDOW = 65536
        NWMF_FORCETAB = 131072
        NWMF_SUGGESTWINDOW = 262144
        NWMF_SUGGESTTAB = 524288
        NWMF_INACTIVETAB = 1048576
    End Enum

    ''' <summary>
    ''' Keeping the ActiveX object in the WithEvents field hooks the SHWeb_ handlers below;
    ''' DetachInterfaces clears it, which unhooks them.
    ''' </summary>
    Protected Overrides Sub AttachInterfaces(ByVal ActiveX As Object)
        SHWeb = ActiveX
        MyBase.AttachInterfaces(ActiveX)
    End Sub
    Private Sub MSBrowser_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        tClose.Stop()
    End Sub
    Private Sub MSBrowser_DocumentCompleted(sender As WebBrowser, e As WebBrowserDocumentCompletedEventArgs) Handles Me.DocumentCompleted
        ' DocumentCompleted also fires for frames, so HTBody is rebound only when the top-level
        ' page completes.
        If e.Url = Url Then HTBody = Document.Body
    End Sub
    Private Sub MSBrowser_MouseOver(e As HtmlElementEventArgs) Handles Me.MouseOver
        ' This handles the MouseOver that HTBody_MouseOver raises, so HTBody follows the pointer:
        ' over an IFRAME it switches to the body of the frame window whose element is that IFRAME,
        ' and elsewhere it returns to the top document's body.
        If e.ToElement.TagName = "IFRAME" Then
            For Each Frame As HtmlWindow In e.ToElement.Document.Window.Frames
                If Frame.WindowFrameElement = e.ToElement Then HTBody = Frame.Document.Body
            Next
        Else
            HTBody = Document.Body
        End If
    End Sub

    Private Sub MSBrowser_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        ' F1 raises HelpRequested with the point (0, 0) instead of a mouse position.
        If e.KeyCode = Keys.F1 Then OnHelpRequested(New HelpEventArgs(New System.Drawing.Point(0, 0)))
    End Sub

    Protected Overrides Sub DetachInterfaces()
        SHWeb = Nothing
        MyBase.DetachInterfaces()
    End Sub

    Friend ReadOnly Property DomBody As MSHTML.IHTMLElement
        Get
            ' If the cast fails, for example for a non-HTML document, the error is skipped and the
            ' property returns Nothing.
            On Error Resume Next

            Return CType(DomDocument, MSHTML.DispHTMLDocument).body
        End Get
    End Property
    Friend ReadOnly Property DomBrowser As SHDocVw.WebBrowser
        Get
            On Error Resume Next

            Return SHWeb
        End Get
    End Property
    Friend ReadOnly Property DomDocument As MSHTML.HTMLDocument
        Get
            Return Document.DomDocument
        End Get
    End Property
    Friend ReadOnly Property DomWindow As MSHTML.HTMLWindow2
        Get
            Return CType(DomDocument, MSHTML.DispHTMLDocument).parentWindow
        End Get
    End Property
    Friend WriteOnly Property Enabled As Boolean
        Set(ByVal value As Boolean)
            BrowseMod.Enable(Document, value)
        End Set
    End Property
    ''' <summary>
    ''' Assigning another element moves every HTBody handler below to it, which is how the relayed
    ''' events follow the frame under the mouse.
    ''' </summary>
    Private WithEvents HTBody As HtmlElement
    Private Sub HTBody_Click(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Click
        RaiseEvent Click(e)
    End Sub
    Private Sub HTBody_DoubleClick(sender As Object, e As HtmlElementEventArgs) Handles HTBody.DoubleClick
        ' Builds a range from the current selection, moves it to the click point and widens it to
        ' the whole word under the pointer.
        Dim DomRange As mshtml.IHTMLTxtRange = Document.DomDocument.selection.createRange()

        DomRange.moveToPoint(e.MousePosition.X, e.MousePosition.Y)
        DomRange.expand("word")
        ' Pulls the end back by the number of characters Trim removes: for "word " the text length
        ' is 5 and the trimmed length is 4, so the end moves back 1 character.
        DomRange.moveEnd("character", -(DomRange.text.Length - DomRange.text.Trim.Length))
        DomRange.select()
        DomRange = Nothing
    End Sub
    Private Sub HTBody_Focusing(sender As Object, e As HtmlElementEventArgs) Handles HTBody.Focusing
        RaiseEvent Focusing(e)
    End Sub
    Private Sub HTBody_KeyDown(sender As Object, e As HtmlElementEventArgs) Handles HTBody.KeyDown
        RaiseEvent KeyDown(e)
    End Sub
    Private Sub HTBody_KeyUp(sender As Object, e As HtmlElementEventArgs) Handles HTBody.KeyUp
        RaiseEvent KeyUp(e)
    End Sub
    Private Sub HTBody_LosingFocus(sender As Object, e As HtmlElementEventArgs) Handles HTBody.LosingFocus
        RaiseEvent LosingFocus(e)
    End Sub
    Private Sub HTBody_MouseDown(sender As Object, e As HtmlElementEventArgs) Handles HTBody.MouseDown
        RaiseEvent MouseDown(e)
    End Sub
    Private Sub HTBody_MouseOver(sender As Object, e As HtmlElementEventArgs) Handles HTBody.MouseOver
        RaiseEvent MouseOver(e)
    End Sub
    Private Sub HTBody_MouseUp(sender As Object, e As HtmlElementEventArgs) Handles HTBody.MouseUp
        RaiseEvent MouseUp(e)
    End Sub
    Private Function IsTarget(Target As String) As Boolean
        ' PopupFlags counts as True when nonzero. The result is True only when Target differs from
        ' FrameName, a flag is set, and Target is non-empty and contains no space; otherwise it
        ' stays False.
        If FrameName <> Target AndAlso PopupFlags Then IsTarget = Target > "" And Not Target.Contains(" ")
    End Function
    Friend ReadOnly Property PageTitle As String
        Get
            ' An untitled page falls back to its URL; otherwise the "Internet Explorer " text is
            ' removed from the title.
            If DocumentTitle = "" Then
                Return Document.Url.ToString
            Else
                Return DocumentTitle.Replace("Internet Explorer ", "")
            End If
        End Get
    End Property
    Friend Sub Print(Preview As Boolean)
        On Error Resume Next

        If Preview Then
            SHWeb.ExecWB(7, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)
        Else
            SHWeb.ExecWB(6, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)
        End If
    End Sub

    Friend Property ScrollPos As Point
        Get
            ' The getter fills the implicit return value one coordinate at a time; both accessors
            ' use the top document's body, not a frame's.
            ScrollPos.X = Document.Body.ScrollLeft
            ScrollPos.Y = Document.Body.ScrollTop
        End Get
        Set(ByVal value As Point)
            Document.Body.ScrollLeft = value.X
            Document.Body.ScrollTop = value.Y
        End Set
    End Property

    Private Sub SHWeb_FileDownload(ActiveDocument As Boolean, ByRef Cancel As Boolean) Handles SHWeb.FileDownload
        ' Downloads of documents that are not shown in the browser are reported through
        ' DownloadFile, then always cancelled, and the window is closed on the timer's next tick.
        If Not ActiveDocument Then
            RaiseEvent DownloadFile(FileUrl, Cancel)
            tClose.Start()
            Cancel = True
        End If
    End Sub
    Private Sub SHWeb_NavigateComplete2(pDisp As SHDocVw.WebBrowser, ByRef URL As Object) Handles SHWeb.NavigateComplete2
        ScriptErrorsSuppressed = True
    End Sub
    Private Sub SHWeb_WindowClosing(IsChildWindow As Boolean, ByRef Cancel As Boolean) Handles SHWeb.WindowClosing
        ' A closing child window closes the hosting form; any other close request is refused.
        If IsChildWindow Then FindForm.Close() Else Cancel = True
    End Sub
    Private Sub SHWeb_WindowSetHeight(Height As Integer) Handles SHWeb.WindowSetHeight
        ' Sizes and positions requested by script are applied to the hosting form, not to this
        ' control.
        FindForm.Height = Height
    End Sub
    Private Sub SHWeb_WindowSetLeft(Left As Integer) Handles SHWeb.WindowSetLeft
        FindForm.Left = Left
    End Sub
    Private Sub SHWeb_WindowSetResizable(Resizable As Boolean) Handles SHWeb.WindowSetResizable
        ' Script-requested resizability maps onto a sizable or a fixed tool-window border.
        If Resizable Then FindForm.FormBorderStyle = FormBorderStyle.SizableToolWindow Else FindForm.FormBorderStyle = FormBorderStyle.FixedToolWindow
    End Sub
    Private Sub SHWeb_WindowSetTop(Top As Integer) Handles SHWeb.WindowSetTop
        FindForm.Top = Top
    End Sub
    Private Sub SHWeb_WindowSetWidth(Width As Integer) Handles SHWeb.WindowSetWidth
        FindForm.Width = Width
    End Sub
    Private Sub tClose_Tick(sender As Object, e As EventArgs) Handles tClose.Tick
        tClose.Stop()
        Document.Window.Close()
    End Sub
    Friend Function TopLoading() As Boolean
        ' True when the control is Uninitialized or Complete, and False in every state in between.
        Return ReadyState = WebBrowserReadyState.Uninitialized Or ReadyState = WebBrowserReadyState.Complete
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Errors are skipped so that MyBase.WndProc still runs even if a handler or PostMessage
        ' throws, for example when Parent is Nothing.
        On Error Resume Next

        ' For WM_PARENTNOTIFY the low word of WParam is the child's message. &H020B is
        ' WM_XBUTTONDOWN, and its high word picks the button: 1 gives XButton1, 2 gives XButton2.
        ' WM_DESTROY from the child window posts WM_CLOSE to the parent. MyBase.WndProc still runs
        ' for every message.
        If m.Msg = WM_PARENTNOTIFY Then
            Select Case m.WParam
                Case New IntPtr(&H1020B)
                    RaiseEvent XClick(MouseButtons.XButton1)
                Case New IntPtr(&H2020B)
                    RaiseEvent XClick(MouseButtons.XButton2)
                ' The whole WParam is compared, so this matches only when the high word is zero.
                Case New IntPtr(WM_DESTROY)
                    Interop.PostMessage(Parent.Handle, WM_CLOSE, 0, 0)
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    Friend Property Zoom As Integer
        Set(ByVal value As Integer)
            ' The setter passes value as the command input; the getter sends Nothing as input and
            ' converts the returned output with CInt.
            SHWeb.ExecWB(63, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, value, IntPtr.Zero)
        End Set
        Get
            Dim Result As Object = Nothing
            SHWeb.ExecWB(SHDocVw.OLECMDID.OLECMDID_OPTICAL_ZOOM, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, Nothing, Result)
            Return CInt(Result)
        End Get
    End Property
End Class
