Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Text
Imports System.Threading
Imports CSBrowser
Imports CSBrowser.Structures
Imports CSBrowser.Utilities
Imports Microsoft.Win32
Imports MSHTML
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack.Shell

''' <summary>
''' WebClient that sends browser cookies with each request and reports progress either in a
''' notification or in the progress caption.
''' </summary>
Friend Class DownloadCls
	Inherits Net.WebClient

	Friend UseCEFCookies As Boolean = False
	Private UseProgress As Boolean = False
	Private Name As String = ""
	Private File As String = ""
	Private Watch As Stopwatch = New Stopwatch

	Public Sub New()
		Encoding = System.Text.Encoding.UTF8
	End Sub

	''' <summary>
	''' The browser's cookies for the host (the Gecko screens' cookie store, where the download
	''' started), as the comma list CookieContainer.SetCookies reads.
	''' </summary>
	Private Function Cookies(Url As Uri) As String
		Dim List As New List(Of String)
		Using Found = Gecko.CookieManager.GetCookiesFromHost(Url.Host)
			Do While Found.MoveNext
				List.Add($"{Found.Current.Name}={Found.Current.Value}")
			Loop
		End Using
		Return String.Join(",", List)
	End Function

	Friend Sub CopyWithNotify(From As String, Path As String)
		File = Path
		Name = IO.Path.GetFileNameWithoutExtension(Path)
		CopyFile(From, Path)
		' A copy is finished on return, so the completed notice is posted straight away. Items are
		' keyed by GetHashCode, so later updates and removal reach this object's item.
		AddNotifyItem(GetHashCode, "Downloaded: " & Name, "<a href='' id='file'>Open File</a>  <a href='' id='folder'>Open Location</a>", NotifyStatusEnum.Flash, AddressOf NotifyClicked)
	End Sub

	Private Sub DownloadCls_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles Me.DownloadFileCompleted
		Watch.Stop()
		' A cancelled download disposes itself and shows no completion notice.
		If e.Cancelled Then
			Me.Dispose()
			Exit Sub
		End If
		If UseProgress Then
			Prg.Caption = "Download complete"
		Else
			AddNotifyItem(GetHashCode, "Downloaded: " & Name, "<a href='' id='file'>Open File</a>  <a href='' id='folder'>Open Location</a>", NotifyStatusEnum.Flash, AddressOf NotifyClicked)
		End If
	End Sub

	Private Sub DownloadCls_DownloadProgressChanged(sender As Object, e As Net.DownloadProgressChangedEventArgs) Handles Me.DownloadProgressChanged
		' Static keeps the value between calls on this instance. Elapsed.Seconds is the 0–59
		' seconds part, so the display refreshes at most once for each change of that value.
		Static LastSecond = 0
		If Watch.IsRunning Then
			If LastSecond <> Watch.Elapsed.Seconds Then
				If UseProgress Then
					Prg.Caption = Progress(e.ProgressPercentage, e.BytesReceived, e.TotalBytesToReceive)
				Else
					UpdateNotifyItem(GetHashCode, Progress(e.ProgressPercentage, e.BytesReceived, e.TotalBytesToReceive))
				End If
				LastSecond = Watch.Elapsed.Seconds
			End If
		End If
	End Sub

	Friend Sub DownloadWithNotify(Url As String, Path As String)
		File = Path
		Name = IO.Path.GetFileNameWithoutExtension(Path)
		UseCEFCookies = True
		UseProgress = False
		Watch.Start()
		AddNotifyItem(GetHashCode, "Download: " & Name, Progress(0, 0, 0), NotifyStatusEnum.Yellow, AddressOf NotifyClicked)
		DownloadFileAsync(New Uri(Url), Path)
	End Sub

	Friend Sub DownloadWithProgress(Url As String, Path As String)
		File = Path
		Name = IO.Path.GetFileNameWithoutExtension(Path)
		UseCEFCookies = True
		UseProgress = True
		Watch.Start()
		Prg.Caption = Progress(0, 0, 0)
		DownloadFileAsync(New Uri(Url), Path)
		Dim Wait As New WaitingCls
		' Blocks the caller until the download ends, whether it succeeded, failed or was
		' cancelled.
		Do
			Wait.Pause(1)
		Loop While IsBusy
	End Sub

	Protected Overrides Function GetWebRequest(Url As Uri) As Net.WebRequest
		Dim Request As Net.HttpWebRequest
		Request = CType(MyBase.GetWebRequest(Url), Net.HttpWebRequest)
		' A fresh container is made for each request, filled from the browser's cookies for the
		' host.
		Request.CookieContainer = New Net.CookieContainer
		Request.CookieContainer.SetCookies(Url, Cookies(Url))
		Request.AllowAutoRedirect = True
		Request.AutomaticDecompression = Net.DecompressionMethods.GZip Or Net.DecompressionMethods.Deflate
		Return Request
	End Function

	Friend Sub NotifyClicked(Sender As Object, e As NotifyEventArgs)
		Select Case e.Id
			Case "Remove"
				If IsBusy Then
					' Answering No leaves both the download and the notification in place.
					If Msg.Show("Cancel this download?", "", "", ExtMsgBox.MsgButtons.YesNo) = ExtMsgBox.MsgResult.Button1 Then
						CancelAsync()
					Else
						Exit Sub
					End If
				Else
					Me.Dispose()
				End If
				e.RemoveItem = True
			Case "file"
				Process.Start(File)
			Case "folder"
				' /select opens Explorer with the file highlighted.
				Process.Start("explorer.exe", "/select, " & File)
		End Select
	End Sub

	Private Function ProgBar(Percent As Integer) As String

		' The bar is 14px tall in the progress caption and 8px tall in a notification.
		Return $"<span style='display:inline-block;padding:2px;width:calc(100% - 2pt);background:gainsboro'><span style='display:inline-block;height:{If(UseProgress, 14, 8)}px;width:{Percent}%;background:steelblue'></span></span>"

	End Function

	Private Function Progress(Pc As Integer, Done As Long, Total As Long) As String
		' Time left is the projected total time minus the time elapsed. For example, 25 of 100
		' bytes after 10 s gives 100/25*10 - 10 = 30 s. With nothing received yet it shows zero.
		Dim Est As Double = If(Done <> 0, (Total / Done * Watch.Elapsed.TotalSeconds) - Watch.Elapsed.TotalSeconds, 0)
		Return $"<div style='text-align:left'>{ProgBar(Pc)}</div><div style='text-align:center'>{Done.ToSize} of {Total.ToSize} - {New TimeSpan(0, 0, CInt(Est)):hh\:mm\:ss}"
	End Function

End Class
