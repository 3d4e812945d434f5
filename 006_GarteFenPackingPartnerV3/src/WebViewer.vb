' Web browser control that routes its own context menu and Ctrl shortcuts to MSHTML edit commands
' through MSHTMLMod.ExecCommand. After each page load the document is kept in HTDoc. Every focus
' change there rebinds HTInput to the focused INPUT element or to Nothing, and because HTInput is
' WithEvents, its focus and mouse handlers follow it. Those handlers use the MouseDown and
' Focusing flags to select an input's whole text when it gains focus other than by a mouse press.
Imports System.ComponentModel
Partial Friend Class WebViewer
    Inherits WebBrowser
  Public Sub New()
    InitializeComponent()
    cmClipboard.Renderer = Render
    ContextMenuStrip = cmClipboard
  End Sub

  Private Sub cmClipboard_ItemClicked(
    sender As Object,
    e As ToolStripItemClickedEventArgs) _
    Handles cmClipboard.ItemClicked
    Select Case e.ClickedItem.Name
      Case "cmCopy"
        MSHTMLMod.ExecCommand(Me, "copy")

      Case "cmCut"
        MSHTMLMod.ExecCommand(Me, "cut")

      Case "cmPaste"
        MSHTMLMod.ExecCommand(Me, "paste")

      Case "cmAll"
        MSHTMLMod.ExecCommand(Me, "selectAll")

      Case "cmDelete"
        ' Selects everything first so the delete clears the whole content, not only the current
        ' selection.
        MSHTMLMod.ExecCommand(Me, "selectAll")
        MSHTMLMod.ExecCommand(Me, "delete")
    End Select
  End Sub

  Private Sub cmClipboard_Opening(
    sender As Object,
    e As CancelEventArgs) _
    Handles cmClipboard.Opening
    ' The menu opens only over a focused INPUT element and is cancelled elsewhere; Paste is
    ' enabled when the clipboard holds non-empty text.
    If Document.ActiveElement.TagName = "INPUT" Then
      cmCut.Enabled = IsSelected()
      cmCopy.Enabled = IsSelected()
      cmPaste.Enabled = (Clipboard.GetText() > "")
    Else
      e.Cancel = True
    End If
  End Sub

  Private Sub HTDoc_Focusing(sender As Object, e As HtmlElementEventArgs) _
    Handles HTDoc.Focusing
    If HTDoc.ActiveElement.TagName = "INPUT" Then
      ' Assigning the WithEvents field moves the GotFocus, MouseDown and MouseUp handlers to this
      ' element.
      HTInput = HTDoc.ActiveElement
    Else
      HTInput = Nothing
    End If
  End Sub

  Private Sub HTInput_GotFocus(sender As Object, e As HtmlElementEventArgs) _
    Handles HTInput.GotFocus
    ' A mouse press sets MouseDown before focus arrives, so a click keeps its caret position; any
    ' other focus selects all and sets Focusing for the next mouse-up.
    If Not MouseDown Then
      MSHTMLMod.ExecCommand(Me, "selectAll")
      Focusing = True
    End If
    MouseDown = False
  End Sub

  Private Sub HTInput_MouseDown(sender As Object, e As HtmlElementEventArgs) _
    Handles HTInput.MouseDown
    MouseDown = True
    Focusing = False
  End Sub

  Private Sub HTInput_MouseUp(sender As Object, e As HtmlElementEventArgs) _
    Handles HTInput.MouseUp
    ' Any mouse press clears Focusing, so this repeats the select-all only on a mouse-up with no
    ' press on this element since focus arrived.
    If Focusing Then
      MSHTMLMod.ExecCommand(Me, "selectAll")
      Focusing = False
    End If
  End Sub

    Private Function IsSelected() As Boolean
        ' Late-bound call on the MSHTML selection object; a type of "Text" means text is selected.
        Return (Document.DomDocument.selection.type = "Text")
    End Function


  Private Sub WebViewer_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) _
    Handles Me.DocumentCompleted
    ' HTDoc is set only here, so its Focusing handler is not hooked until the first page finishes
    ' loading.
    HTDoc = Document
  End Sub

  Private Sub WebViewer_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
    Handles Me.PreviewKeyDown
    ' Delete is forwarded whatever modifier keys are held; the Ctrl combinations cover the same
    ' commands as the menu.
    If e.KeyCode = Keys.Delete Then
      MSHTMLMod.ExecCommand(Me, "delete")

    ElseIf e.Control Then
      Select Case e.KeyCode
        Case Keys.A
          MSHTMLMod.ExecCommand(Me, "selectAll")

        Case Keys.C
          MSHTMLMod.ExecCommand(Me, "copy")

        Case Keys.X
          MSHTMLMod.ExecCommand(Me, "cut")

        Case Keys.V
          MSHTMLMod.ExecCommand(Me, "paste")
      End Select
    End If
  End Sub

    Private WithEvents HTDoc As HtmlDocument
    Private WithEvents HTInput As HtmlElement
    Private Focusing As Boolean
    Private MouseDown As Boolean

End Class
