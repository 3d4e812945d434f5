' Shows a web page in a modal print-preview form where the user can step through pages, switch
' orientation, edit page setup and print. ShowPreview starts navigation and opens the dialog.
' DOMContentLoaded loads the global print settings and puts the viewer into page mode;
' DocumentCompleted then hooks scrolling and measures the pages. PageTops, PageIndex and PageCount
' are shared by the buttons, the page box and the scroll handler. Each settings change re-applies
' page mode and calls GetPageDetails to rebuild them.
Imports Gecko
Imports Gecko.Events

Public Class GeckoPrint

  Private Printer As nsIWebBrowserPrint
  Private Settings As nsIPrintSettings
  Private Viewer As nsIContentViewer
  ''' <summary>
  ''' Scroll offset of each page's top in pixels, one per body client rectangle; item N-1 belongs to
  ''' page N.
  ''' </summary>
  Private PageTops As New List(Of Integer)
  Private PageIndex As Integer = 1
  Private PageCount As Integer = 1
  Private PageHeight As Integer

  ''' <summary>
  ''' Any exception comes back as its message text, so a caller cannot tell a failure from a script
  ''' result.
  ''' </summary>
  Private Function Evaluate(Script As String) As String
    Try
      Using Context As New AutoJSContext(FXWeb.Window)
        Return Context.EvaluateScript(Script).ToString()
      End Using
    Catch ex As Exception
      Return ex.Message
    End Try
  End Function

  Private Sub FXWeb_DocumentCompleted(sender As Object, e As GeckoDocumentCompletedEventArgs) Handles FXWeb.DocumentCompleted
    ' The listener is registered before the script below starts dispatching 'Scroll' events, so
    ' the page box follows manual scrolling.
    FXWeb.AddMessageEventListener("Scroll", AddressOf Scroll)
    Evaluate("document.body.onscroll=function(){ev=document.createEvent('MessageEvent');ev.initMessageEvent('Scroll',false,false,null);document.dispatchEvent(ev)}")
    ' Turns off mouse interaction with the preview content.
    FXWeb.Document.Body.Style.SetPropertyValue("pointer-events", "none")
    GetPageDetails()
    HideProgress()
  End Sub

  Private Sub FXWeb_DOMContentLoaded(sender As Object, e As DomEventArgs) Handles FXWeb.DOMContentLoaded
    ' Settings must be loaded before SetPageMode below, which renders pages with them.
    LoadUserPrintSettings()
    Viewer = FXWeb.GetDocShellAttribute().GetContentViewerAttribute()
    Viewer.SetPageMode(True, Settings)
    FXWeb.Visible = True
  End Sub

  Private Sub FXWeb_ProgressChanged(sender As Object, e As GeckoProgressEventArgs) Handles FXWeb.ProgressChanged
    ProgBar.Maximum = e.MaximumProgress
    ProgBar.Value = e.CurrentProgress
  End Sub

  Private Sub GeckoPrint_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    Viewer = Nothing
    Settings = Nothing
    Printer = Nothing
  End Sub

  Private Sub GeckoPrint_Load(sender As Object, e As EventArgs) Handles Me.Load
    Toolbar.Renderer = Render
  End Sub

  Private Sub GeckoPrint_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    ' Half of what the form width leaves over 200; a width of 1000 gives 400.
    PaddingLbl.Width = (Width - 200)/2
  End Sub

  Private Sub GetPageDetails()
    ' Margins are scaled at 96 pixels per unit, so 0.5 becomes 48.
    Dim MarginTop As Double = Settings.GetMarginTopAttribute() * 96
    Dim MarginBottom As Double = Settings.GetMarginBottomAttribute() * 96
    PageTops.Clear()
    For Each Rect As Drawing.Rectangle In FXWeb.Document.Body.ClientRects
      ' A rectangle top of 1100 with a 48 margin gives a scroll target of 1040; the 12 matches the
      ' offset added in Scroll.
      PageTops.Add(Rect.Top - MarginTop - 12)
    Next
    PageIndex = 1
    PageCount = PageTops.Count
    PageHeight = Settings.GetPaperHeightAttribute() * 96
    PageTxt.Text = PageIndex
    MaxLbl.Text = String.Format("of {0}", PageCount)
    ' A nonzero orientation means landscape, matching the 1 set by LandscapeBtn.
    If Settings.GetOrientationAttribute() Then
      LandscapeBtn.Checked = True
      PortraitBtn.Checked = False
    Else
      PortraitBtn.Checked = True
      LandscapeBtn.Checked = False
    End If
  End Sub

  Private Sub HideProgress()
    PageLbl.Visible = True
    PageTxt.Visible = True
    MaxLbl.Visible = True
    ProgBar.Visible = False
  End Sub

  Private Sub LandscapeBtn_Click(sender As Object, e As EventArgs) Handles LandscapeBtn.Click
    Settings.SetOrientationAttribute(1)
    Viewer.SetPageMode(True, Settings)
    GetPageDetails()
  End Sub

  Private Sub LoadUserPrintSettings()
    Printer = Xpcom.QueryInterface(Of nsIWebBrowserPrint)(FXWeb.Window.DomWindow)
    Dim pd As New Drawing.Printing.PrinterSettings
    Settings = Printer.GetGlobalPrintSettingsAttribute()
    Settings.SetShowPrintProgressAttribute(False)
  End Sub

  Private Sub MoveToPage(Index As Integer)
    ' Clamps to 1..PageCount, so 0 moves to page 1 and 9 with five pages moves to page 5.
    If Index > PageCount Then
      PageIndex = PageCount
    ElseIf Index < 1 Then
      PageIndex = 1
    Else
      PageIndex = Index
    End If
    PageTxt.Text = PageIndex
    FXWeb.Window.ScrollTo(0, PageTops(PageIndex - 1))
  End Sub

  Private Sub NextBtn_Click(sender As Object, e As EventArgs) Handles NextBtn.Click
    PageIndex = If(PageIndex < PageCount, PageIndex + 1, PageCount)
    MoveToPage(PageIndex)
  End Sub

  Private Sub PageBtn_Click(sender As Object, e As EventArgs) Handles PageBtn.Click
    Using Dlg As New GeckoPageDlg
      Dlg.Settings = Settings
      If Dlg.ShowDialog(Me) = DialogResult.OK Then
        Viewer.SetPageMode(True, Settings)
        SaveUserPrintSettings()
        GetPageDetails()
      End If
    End Using
  End Sub

  Private Sub PageTxt_TextChanged(sender As Object, e As EventArgs) Handles PageTxt.TextChanged
    ' Only typing by the user scrolls; text set by code (Scroll, MoveToPage) would otherwise feed
    ' back into scrolling. Non-numeric text gives Val 0, which clamps to page 1.
    If PageTxt.Focused Then
      MoveToPage(CInt(Val(PageTxt.Text)))
    End If
  End Sub

  Private Sub PortraitBtn_Click(sender As Object, e As EventArgs) Handles PortraitBtn.Click
    Settings.SetOrientationAttribute(0)
    Viewer.SetPageMode(True, Settings)
    GetPageDetails()
  End Sub

  Private Sub PrevBtn_Click(sender As Object, e As EventArgs) Handles PrevBtn.Click
    PageIndex = If(PageIndex > 1, PageIndex - 1, 1)
    MoveToPage(PageIndex)
  End Sub

  ''' <summary>
  ''' Settings are saved and the dialog closed only after a successful print; on an error the
  ''' message is shown and the form stays open.
  ''' </summary>
  Private Sub PrintBtn_Click(sender As Object, e As EventArgs) Handles PrintBtn.Click
    Try
      Printer.Print(Settings, Nothing)
      SaveUserPrintSettings()
      DialogResult = DialogResult.OK
    Catch ex As Exception
      Msg.Show(ex.Message)
    End Try
  End Sub

  Private Sub SaveUserPrintSettings()
    ' One string buffer is reused for both name attributes.
    Dim S As New nsAString
    With Settings
      .GetPrinterNameAttribute(S)
      Ini.Write("Browser", "Printer", S.ToString())
      Ini.Write("Browser", "Landscape", .GetOrientationAttribute())
      .GetPaperNameAttribute(S)
      Ini.Write("Browser", "PaperName", S.ToString())
      Ini.Write("Browser", "PaperKind", CInt(.GetPaperDataAttribute()))
      Ini.Write("Browser", "PaperWidth", .GetPaperWidthAttribute())
      Ini.Write("Browser", "PaperHeight", .GetPaperHeightAttribute())
      Ini.Write("Browser", "MarginLeft", .GetMarginLeftAttribute())
      Ini.Write("Browser", "MarginTop", .GetMarginTopAttribute())
      Ini.Write("Browser", "MarginRight", .GetMarginRightAttribute())
      Ini.Write("Browser", "MarginBottom", .GetMarginBottomAttribute())
    End With
  End Sub

  Private Sub Scroll()
    ' Counts pages whose top is at or above ScrollY plus 12; with tops 0, 1040, 2080 and ScrollY
    ' 1030, the position is 1042, so the result is page 2.
    PageIndex = 0
    Dim Position As Double = FXWeb.Window.ScrollY + 12
    For Each Top As Integer In PageTops
      If Top > Position Then
        Exit For
      Else
        PageIndex += 1
      End If
    Next
    PageTxt.Text = PageIndex
  End Sub

  Public Sub ShowPreview(Url As String)
    FXWeb.Navigate(Url)
    ' Navigation events arrive while the modal dialog runs.
    ShowDialog()
  End Sub

End Class
