Imports System.Windows.Forms
''' <summary>
''' Keeps notification entries in MainFrm.LstInfo and drives the bell icon from them. Every item
''' added through AddNotifyItem also records its name and status in Issues, and ShowNotifyFlag sets
''' the icon from the highest status held there, starting the tNotify timer for Flash.
''' CheckForumRecent builds items from links on a web page, using stored identifiers in Ini to
''' choose between Flash and Green. Clicks go through RecentHandler closures that handle the click
''' and then drop the item's flag.
''' </summary>
Public Module NotificationMod

  Private Structure IssueStruct
    Dim Name As String
    Dim Status As NotifyStatusEnum
  End Structure

  ''' <summary>
  ''' At most one entry per name; an empty array has upper bound -1.
  ''' </summary>
  Private Issues(-1) As IssueStruct

  Public Enum NotifyStatusEnum
    [Green] = 0
    [Yellow] = 1
    [Red] = 2
    [Flash] = 3
  End Enum

  ''' <summary>
  ''' After a full loop without Exit For, the counter ends at Issues.Length, which marks a new name
  ''' to append. A match exits early with Cnt below Length.
  ''' </summary>
  Private Sub AddNotifyFlag(ByVal Name As String, ByVal Status As NotifyStatusEnum)
    Dim Cnt As Integer

    For Cnt = 0 To UBound(Issues)
      If Issues(Cnt).Name = Name Then
        Issues(Cnt).Status = Status
        Exit For
      End If
    Next

    If Cnt = Issues.Length Then
      Issues.Resize(Cnt, False)
      Issues(Cnt).Name = Name
      Issues(Cnt).Status = Status
    End If

    ShowNotifyFlag()
  End Sub

  Public Sub AddNotifyItem(ByVal Name As String, ByVal Title As String, ByVal Content As String, ByVal Status As NotifyStatusEnum,
                           Optional ByVal Action As EventHandler = Nothing)
    Dim Item As HTMLList.ItemStruct

    ' The title block comes first. The content is wrapped in tab characters so UpdateNotifyItem
    ' can later split on them and replace it.
    Item.Html = "<div style='font-weight:bold;padding:2pt 2pt 4pt 2pt;background:lightsteelblue'"
    If Status = NotifyStatusEnum.Flash Then Item.Html &= " class=flash>" Else Item.Html &= ">"

    ' A leading "!" drops the Remove icon, and the rest of the title is inserted as it stands.
    If Title.StartsWith("!") Then
      Item.Html &= Title.Substring(1)
    Else
      Item.Html &= String.Format("{0}<img src='{1}close.png' id=Remove style=float:right;cursor:hand title='Remove'></div>",
                                 Title, CacheFolder)
    End If

    Item.Html &= String.Format("</div><div style='padding:4pt 4pt 6pt 4pt'>{0}{1}{2}</div>", vbTab, Content, vbTab)

    Item.Name = Name
    Item.Data = Action
    Item.Text = ""

    MainFrm.LstInfo.UpdateItem(Item)
    MainFrm.LstInfo.Refresh()

    ' Flash plays the configured sound, default "Sound1", and reveals the info panel.
    If Status = NotifyStatusEnum.Flash Then
      PlayNotifySound(Ini.Str("System", "NotifySound", "Sound1"))

      MainFrm.PnlInfo.Show()
    End If

    AddNotifyFlag(Name, Status)
  End Sub

  Friend Sub PlayNotifySound(ByVal Name As String)
    ' The name is a resource stream name; Background playback returns at once.
    My.Computer.Audio.Play(My.Resources.ResourceManager.GetStream(Name), AudioPlayMode.Background)
  End Sub

  Private Sub CheckForumRecent()
    ' Look for recent forum posts
    On Error GoTo Handler

    Dim Href As String
    Dim Code As String
    Dim Text As String
    Dim Note As String

    ' Each link with a "notify" attribute defines one item. Its value is the item name and the Ini
    ' key, "title" is the post identifier to compare, "head" is the item title and "note" is the
    ' extra text.
    Using Browser As New WebBrowser
      Browser.ScriptErrorsSuppressed = True
      NavigateBrowser(Browser, "https://vendor-site.example/forum/content.php", True)

      For Each Item As HtmlElement In Browser.Document.GetElementsByTagName("a")
        Code = Item.GetAttribute("notify")

        ' Load latest post ID from page, and check against stored ID,
        ' if different then set notification icon
        If Code > "" Then
          Href = Item.GetAttribute("title")
          Text = Item.GetAttribute("head")
          Note = Item.GetAttribute("note")

          ' A new identifier is stored and shown as status 3 (Flash); an unchanged one is shown as
          ' 0 (Green).
          If Href <> Ini.Str("System", Code, "") Then
            Ini.Str("System", Code, "") = Href

            AddNotifyItem(Code, Text, String.Format("<a href='{0}' id=View>{1}</a><br>{2}",
                                                    Item.GetAttribute("href"), Item.InnerText.Trim, Note), 3, RecentHandler(Code))
          Else
            AddNotifyItem(Code, Text, String.Format("<a href='{0}' id=View>{1}</a><br>{2}",
                                                    Item.GetAttribute("href"), Item.InnerText.Trim, Note), 0, RecentHandler(Code))
          End If
        End If
      Next
    End Using

    Exit Sub

Handler:
    WriteError("")
    Resume Next
  End Sub

  Friend Sub CheckNotifications()
    CheckForumRecent()
  End Sub

  Private Sub RecentClicked(ByVal Sender As Object, ByVal e As NotifyEventArgs)

    ' "Remove" is the id of the close icon. Any other click, such as the "View" link, opens its
    ' URL.
    If e.Id = "Remove" Then
      e.RemoveItem = True
    Else
      Diagnostics.Process.Start(e.Url)
    End If

    ' Runs on every click, whether the item is removed or viewed.
    Ini.Str("System", "RecentView", "") = Ini.Str("System", "RecentPost", "")
  End Sub

  Private Function RecentHandler(ByVal Name As String) As EventHandler
    ' Captures Name so each item clears its own flag.
    Return Sub(Sender As Object, e As EventArgs)
             RecentClicked(Sender, DirectCast(e, NotifyEventArgs))
             RemoveNotifyFlag(Name)
           End Sub
  End Function

  ''' <summary>
  ''' Finds the name's index, shifts the later entries down one place, shrinks the array and
  ''' refreshes the icon.
  ''' </summary>
  Public Sub RemoveNotifyFlag(ByVal Name As String)
    Dim Cnt As Integer

    For Cnt = 0 To UBound(Issues)
      If Issues(Cnt).Name = Name Then
        Exit For
      End If
    Next

    For Cnt = Cnt To Issues.Length - 2
      Issues(Cnt) = Issues(Cnt + 1)
    Next

    Issues.Resize(Cnt - 1, False)

    ShowNotifyFlag()
  End Sub

  Public Sub RemoveNotifyItem(ByVal Name As String)
    MainFrm.LstInfo.RemoveItemByName(Name)
    RemoveNotifyFlag(Name)
  End Sub

  Private Sub ShowNotifyFlag()
    On Error Resume Next

    Dim Cnt As Integer
    Dim Num As Integer

    ' Num starts at Green, so no issues gives a green bell. Flash (3) ranks above Red (2), so one
    ' flashing item overrides any red one.
    For Cnt = 0 To UBound(Issues)
      If Issues(Cnt).Status > Num Then
        Num = Issues(Cnt).Status
      End If
    Next

    Select Case Num
      Case NotifyStatusEnum.Green
        MainFrm.tNotify.Stop()
        MainFrm.InfoImg = My.Resources.bell_green

      Case NotifyStatusEnum.Yellow
        MainFrm.tNotify.Stop()
        MainFrm.InfoImg = My.Resources.bell_yellow

      Case NotifyStatusEnum.Flash
        MainFrm.tNotify.Start()
        MainFrm.InfoImg = My.Resources.bell_blue

      Case NotifyStatusEnum.Red
        MainFrm.tNotify.Stop()
        MainFrm.InfoImg = My.Resources.bell_red
    End Select
  End Sub

  ''' <summary>
  ''' Relies on the tab markers from AddNotifyItem. For example, "head\tOld\ttail" splits into three
  ''' parts, part 1 becomes the new content, and the parts are joined back.
  ''' </summary>
  Public Sub UpdateNotifyItem(ByVal Name As String, ByVal Content As String)
    Dim Item As HTMLList.ItemStruct
    Dim Bits() As String

    Item = MainFrm.LstInfo.GetItem(Name)

    Bits = Item.Html.Split(ControlChars.Tab)
    Bits(1) = Content

    Item.Html = Join(Bits, ControlChars.Tab)

    MainFrm.LstInfo.UpdateItem(Item)
    MainFrm.LstInfo.Refresh()
  End Sub

End Module

''' <summary>
''' Passed to item actions. RecentClicked sets RemoveItem when the Remove icon is clicked.
''' </summary>
Public Class NotifyEventArgs
  Inherits EventArgs

  Public Id As String
  Public CloseBar As Boolean = False
  Public RemoveItem As Boolean = False
  Public ClearFlash As Boolean = True
  Public Url As String
End Class
