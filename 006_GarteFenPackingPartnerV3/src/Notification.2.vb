''' <summary>
''' Keeps the notification panel and its bell indicator in step. Each notification is an HTML item
''' in MainFrm.InfoPage plus an entry in the private Issues array holding its name and status.
''' Adding an item adds or updates that entry, and removing the item or clicking a forum item drops
''' it. After each change ShowNotifyFlag picks the highest status left to choose the bell image and
''' whether tNotify runs. CheckNotifications fills the panel from anchors on a forum page and
''' flashes those whose title differs from the one stored in the ini file.
''' </summary>
Module Notification

    'Methods
    '  AddNotifyItem(Name,Title,Content,Status,Action)
    '  UpdateNotifyItem(Name,Content)
    '  CheckNotifications()
    '  RemoveNotifyFlag(Name)
    '  RemoveNotifyItem(Name)

    Friend Enum NotifyStatusEnum
        ''' <summary>
        ''' Order matters: ShowNotifyFlag compares these values numerically, so Flash outranks Red,
        ''' which outranks Yellow and Green.
        ''' </summary>
        Green
        Yellow
        Red
        Flash
    End Enum

    Private Structure IssueStruct
        Dim Name As String
        Dim Status As NotifyStatusEnum
    End Structure
    ''' <summary>
    ''' One entry per notification name, using the same Name that AddNotifyItem gives the InfoPage
    ''' item.
    ''' </summary>
    Private Issues() As IssueStruct

    Private Sub AddNotifyFlag(Name As String,Status As NotifyStatusEnum)
        On Error Resume Next
        Dim Idx As Integer

        'Try to existing issue
        For Idx=0 To UBound(Issues)
            If Issues(Idx).Name=Name Then
                Issues(Idx).Status=Status
                Exit For
            End If
        Next

        'Add issue
        If Idx=Issues.Length Then
            Issues.Resize(Idx)
            Issues(Idx).Name=Name
            Issues(Idx).Status=Status
        End If

        ShowNotifyFlag
    End Sub

    Public Sub AddNotifyItem(Name As String,Title As String,Content As String,Status As NotifyStatusEnum,Optional Action As EventHandler=Nothing)
        Dim Item As New HTMLList.ItemStruct

        Item.Html="<div style='font-weight:bold;padding:2pt 2pt 4pt 2pt;background:lightsteelblue'"
        If Status=NotifyStatusEnum.Flash Then Item.Html&=" class=flash>" Else Item.Html&=">"
        ' A title starting with "!" is shown without that first character and without the close
        ' image, so the item offers no Remove control in its header.
        If Title.StartsWith("!") Then
            Item.Html&=Title.Substring(1)
        Else
            Item.Html&=String.Format("{0}<img src='{1}close.png' id=Remove style=float:right;cursor:hand title='Remove'></div>",Title,CacheFolder)
        End If
        ' Content sits between two tab characters so UpdateNotifyItem can split on tabs and
        ' replace the middle piece; titles and the rest of the markup must therefore contain no
        ' tabs.
        Item.Html&=String.Format("</div><div style='padding:4pt 4pt 6pt 4pt'>{0}{1}{2}</div>",vbTab,Content,vbTab)
        Item.Name=Name
        ' The click action is kept as the item's data; CheckForumRecent passes a closure from
        ' RecentHandler here.
        Item.Data=Action
        Item.Text=""
        MainFrm.InfoPage.UpdateItem(Item)
        MainFrm.InfoPage.Refresh

        'Manage flag
        If Status=NotifyStatusEnum.Flash Then
            My.Computer.Audio.Play(My.Resources.Bell,AudioPlayMode.Background)
            MainFrm.InfoBar.Show
        End If
        AddNotifyFlag(Name,Status)
    End Sub

    Public Sub UpdateNotifyItem(Name As String,Content As String)
        Dim Item As HTMLList.ItemStruct=MainFrm.InfoPage.GetItem(Name)
        ' Relies on the layout from AddNotifyItem: Bits(1) is the old content, and the pieces
        ' around it are joined back unchanged.
        Dim Bits() As String=Item.Html.Split(CChar(vbTab))

        Bits(1)=Content
        Item.Html=Join(Bits,vbTab)
        MainFrm.InfoPage.UpdateItem(Item)
        MainFrm.InfoPage.Refresh
    End Sub

    Friend Sub CheckNotifications()
        CheckForumRecent
    End Sub
    Private Sub CheckForumRecent()
        On Error Resume Next
        Using IE As New WebBrowser
            NavigateBrowser(IE,"https://vendor.example/forum/content.php",True)

            'Iterate over posters
            For Each E As HtmlElement In IE.Document.GetElementsByTagName("a")
                Dim Who As String=E.GetAttribute("notify")

                'If status is newer than earlier check
                If Who>"" Then
                    Dim Title As String=E.GetAttribute("title")
                    Dim Head As String=E.GetAttribute("head")
                    Dim Note As String=E.GetAttribute("note")
                    Dim Content As String=String.Format("<a href='{0}' id=View>{1}</a><br>{2}",E.GetAttribute("href"),E.InnerText.Trim,Note)

                    ' Section System keeps the last title seen for each poster. A changed title is
                    ' saved and raised as Flash, while an unchanged one is re-added as Green,
                    ' which also resets an earlier Flash entry to Green.
                    If Title<>Ini.Str("System",Who,"") Then
                        Ini.Write("System",Who,Title)
                        AddNotifyItem(Who,Head,Content,NotifyStatusEnum.Flash,RecentHandler(Who))
                    Else
                        AddNotifyItem(Who,Head,Content,NotifyStatusEnum.Green,RecentHandler(Who))
                    End If
                End If
            Next
        End Using
    End Sub
    ''' <summary>
    ''' A click on the close image (id Remove) asks the list to drop the item through e.Remove, and
    ''' any other click opens e.Url; in both cases RecentPost is copied into RecentView.
    ''' </summary>
    Private Sub RecentClicked(Sender As Object,e As NotifyEventArgs)
        If e.Id="Remove" Then e.Remove=True Else OpenWebLink(e.Url)
        Ini.Write("System","RecentView",Ini.Str("System","RecentPost",""))
    End Sub
    Private Function RecentHandler(Name As String) As EventHandler
        ' The lambda captures Name so the clicked item's flag is cleared after the click is
        ' handled; the caller must raise it with a NotifyEventArgs or the cast fails.
        Return Sub(Sender As Object,e As EventArgs)
                   RecentClicked(Sender,DirectCast(e,NotifyEventArgs))
                   RemoveNotifyFlag(Name)
               End Sub
    End Function
    Private Sub OpenWebLink(Url As String)
        Dim Target As Uri=Nothing

        ' Only absolute http or https addresses are launched; anything else is ignored with no
        ' message.
        If Uri.TryCreate(Url,UriKind.Absolute,Target) AndAlso (Target.Scheme=Uri.UriSchemeHttp OrElse Target.Scheme=Uri.UriSchemeHttps) Then
            Process.Start(Target.AbsoluteUri)
        End If
    End Sub

    Public Sub RemoveNotifyFlag(Name As String)
        Dim Idx As Integer

        For Idx=0 To UBound(Issues)
            If Issues(Idx).Name=Name Then Exit For
        Next

        ' With three entries and a match at 0, entries 1 and 2 move down, leaving Idx at 2, so
        ' Resize gets 1; with no match Idx stays 3, and Resize gets 2.
        For Idx=Idx To Issues.Length-2
            Issues(Idx)=Issues(Idx+1)
        Next

        Issues.Resize(Idx-1)

        ShowNotifyFlag
    End Sub

    Public Sub RemoveNotifyItem(Name As String)
        MainFrm.InfoPage.RemoveItemByName(Name)

        RemoveNotifyFlag(Name)
    End Sub

    Private Sub ShowNotifyFlag()
        On Error Resume Next
        Dim Status As NotifyStatusEnum

        'Find highest status level
        For Idx As Integer=0 To UBound(Issues)
            If Issues(Idx).Status>Status Then Status=Issues(Idx).Status
        Next

        ' With Issues empty, Status keeps its default Green; only Flash starts tNotify.
        Select Case Status
        Case NotifyStatusEnum.Green
            MainFrm.tNotify.Stop
            MainFrm.InfoImg=My.Resources.bell_green
        Case NotifyStatusEnum.Yellow
            MainFrm.tNotify.Stop
            MainFrm.InfoImg=My.Resources.bell_yellow
        Case NotifyStatusEnum.Flash
            MainFrm.tNotify.Start
            MainFrm.InfoImg=My.Resources.bell_blue
        Case NotifyStatusEnum.Red
            MainFrm.tNotify.Stop
            MainFrm.InfoImg=My.Resources.bell_red
        End Select
    End Sub

End Module
