Imports CefSharp

''' <summary>
''' Docked at the bottom and hidden until a download button is added. It always holds BtnClose
''' plus one DownloadBtn per shown download. Its designer height fits a button, the height that
''' Mono's ToolStrip keeps (Windows sizes the bar to its items).
''' </summary>
Public Class DownloadBar
    Inherits ToolStrip

    ''' <summary>
    ''' Handlers set Cancel to True to stop the download.
    ''' </summary>
    Public Event DownloadStarting(DownloadItem As DownloadItem, ByRef Cancel As Boolean)
    Public Event DownloadProgress(DownloadItem As DownloadItem, ByRef Cancel As Boolean)

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        ' The loop runs backwards because RemoveAt shifts later indexes. Only completed
        ' buttons are cleared, so running downloads stay while the bar hides.
        For L = Items.Count - 1 To 0 Step -1
            If TypeOf (Items(L)) Is DownloadBtn AndAlso DirectCast(Items(L), DownloadBtn).Completed Then Items.RemoveAt(L)
        Next
        Visible = False
    End Sub

    Private ReadOnly Property Browser As DOMBase
        Get
            Return Parent
        End Get
    End Property

    Private Sub DownloadBar_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles Me.ItemAdded
        If TypeOf e.Item Is ToolStripDropDownButton Then
            ' The menu shares the bar's renderer so both look the same.
            DirectCast(e.Item, ToolStripDropDownButton).DropDown.Renderer = Renderer
            Visible = True
        End If
    End Sub

    Private Sub DownloadBar_ItemRemoved(sender As Object, e As ToolStripItemEventArgs) Handles Me.ItemRemoved
        ' BtnClose is always in Items, so the bar hides once it is the only item left.
        Visible = Items.Count > 1
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend Sub OnBeforeDownload(downloadItem As DownloadItem, callback As IBeforeDownloadCallback)
        Dim Cancel = False
        ' CefSharp calls this off the UI thread. The form's Invoke runs the handlers on the UI
        ' thread and waits for them, so Cancel is already set when it is read below. The hidden
        ' bar has no handle yet, and Mono's Invoke on it would run them on the calling thread.
        FindForm.Invoke(Sub()
                   RaiseEvent DownloadStarting(downloadItem, Cancel)
               End Sub)
        ' An empty path leaves the target to CEF, and the save dialog is requested only when
        ' the item has no full path yet. If Cancel is True, the callback is never continued.
        If Cancel = False Then callback.Continue("", downloadItem.FullPath = "")
    End Sub

    Friend Sub OnDownloadUpdate(downloadItem As DownloadItem, callback As IDownloadItemCallback)
        ' Updates that arrive before a target path exists are ignored.
        If downloadItem.FullPath > "" Then
            Dim Cancel = False
            FindForm.Invoke(Sub()
                       RaiseEvent DownloadProgress(downloadItem, Cancel)
                       ' The first update with a path creates the button, and later updates
                       ' refresh it. Entries leave the list once complete or cancelled.
                       If Not Locals.DownloadList.ContainsKey(downloadItem.Id) Then
                           Locals.DownloadList.Add(downloadItem.Id, New DownloadBtn)
                           Items.Add(Locals.DownloadList(downloadItem.Id))
                           Locals.DownloadList(downloadItem.Id).StartDownload(downloadItem)
                       Else
                           Locals.DownloadList(downloadItem.Id).UpdateDownload(downloadItem, callback)
                           If downloadItem.IsComplete Or downloadItem.IsCancelled Then Locals.DownloadList.Remove(downloadItem.Id)
                       End If
                   End Sub)
            If Cancel Then callback.Cancel()
        End If
    End Sub
End Class
