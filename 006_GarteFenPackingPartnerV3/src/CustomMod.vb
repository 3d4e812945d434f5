''' <summary>
''' Fetches each order item's custom data (JSON text plus downloaded files) into a folder named
''' after the item key under CustomFolder, and turns that JSON into HTML. QueueCustom adds items to
''' a shared queue, and BGProcessCustomQueue starts a BackgroundWorker that drains it under a lock.
''' CustomImages and CustomJSON instead download on demand before reading the folder. Each download
''' is sent to a channel class, then optionally resized by an external program. CheckCustomExpiry
''' deletes old item folders on a separate task.
''' </summary>
Public Module CustomMod

	Public Structure CustomStruct
		''' <summary>
		''' Url and Channel are read out of Json; Queue.Contains compares all four strings by value,
		''' so an identical item is queued only once.
		''' </summary>
		Dim Url, Folder, Channel, Json As String
	End Structure

	' Custom image and file queuing

	Dim Length As Integer
	Dim Queue As New Queue(Of CustomStruct)

	Private WithEvents BGProcess As New System.ComponentModel.BackgroundWorker


	Private Sub BGCheckCustomExpiry()

		' KeepFor defaults to 3 months; item folders created before that cutoff are deleted with
		' their contents.
		Dim Expiry = Now.AddMonths(-Ini.Int("Custom", "KeepFor", 3))
		Dim FolderInfo As New System.IO.DirectoryInfo(CustomFolder)
		For Each Folder In FolderInfo.GetDirectories
			If Folder.CreationTime < Expiry Then Folder.Delete(True)
		Next

	End Sub

	Private Sub BGProcess_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGProcess.DoWork
		Dim Cust As CustomStruct
		Do
			SyncLock Queue
				' Exit Do leaves the SyncLock block, which releases the lock; the status is then
				' cleared.
				If Queue.Count = 0 Then Exit Do
				MainFrm.StatusGlobal = $"Downloading custom: {Length - Queue.Count} of {Length}"
				Cust = Queue.Dequeue
			End SyncLock
			' Downloading outside the lock lets QueueCustom keep adding items meanwhile.
			DownloadCustom(Cust)
		Loop : MainFrm.StatusGlobal = ""
	End Sub

	Friend Sub BGProcessCustomQueue()

		If Queue.Count Then
			Length = Queue.Count
			' If the worker is already running, its loop picks up the new items; only the progress
			' total is reset.
			If Not BGProcess.IsBusy Then
				BGProcess.RunWorkerAsync()
			End If
		End If

	End Sub

	Private Sub CheckCustomDownload(Cust As CustomStruct)

		If FileMod.FolderClear(Cust.Folder) Then
			' Shows the item key, e.g. CustomFolder & "123\" displays "123".
			MainFrm.StatusGlobal = "Downloading custom: " & Cust.Folder.Replace(CustomFolder, "").TrimEnd("\")
			DownloadCustom(Cust) : MainFrm.StatusGlobal = ""
		End If

	End Sub

	Friend Sub CheckCustomExpiry()

		Task.Run(Sub() BGCheckCustomExpiry())

	End Sub

	Public Function CustomImages(Item As ItemStruct) As String()

		' Process any custom url and download any custom files

		Dim Cust = Struct(Item) : CheckCustomDownload(Cust)

		' Get file paths for all downloaded custom images
		Dim Images As New List(Of String)
		For Each File In IO.Directory.GetFiles(Cust.Folder, "*.*") : If IsImageFile(File) Then Images.Add(File)
		Next : Return Images.ToArray

	End Function

	Public Function CustomJSON(Item As ItemStruct) As String

		' Process any custom url and download any custom files

		Dim Cust = Struct(Item) : CheckCustomDownload(Cust)

		' Return the custom JSON according to the channel
		Select Case Cust.Channel
			' Amazon custom JSON comes from the first downloaded .json file; other listed channels
			' use the item's own JSON, and any other channel returns "".
			Case "amazon"
				Dim Files = IO.Directory.GetFiles(Cust.Folder, "*.json")
				If Files.Length > 0 Then Return ReadText(Files(0))
			Case "ebay", "etsy", "shopify", "wix", "woocommerce" : Return Cust.Json
		End Select

		Return ""

	End Function

	Friend Function CustomJsonToHtml(Json As String) As String

		' Converts simplified JSON into properly indented and formatted html

		Dim Html As New Text.StringBuilder
		Html.AppendLine("<style>pre{margin-left:200px}i{color:#448;display:inline-block;width:200px;margin-left:-200px}b{color:#844}img{width:100px;vertical-align:top;padding:5px 10px 6px 0}</style><pre>")
		For Each Line In Formatting.IndentJSON(Json).SplitLines
			' Each closing "}," becomes a blank line between objects.
			If Line.Trim = "}," Then Html.AppendLine() : Continue For
			Line = Line.Trim("{}[] ,".ToArray)
			If Line > "" Then
				' A key with nothing after it opens a nested object or array, so it is written as
				' plain text.
				If Line.EndsWith(": ") Then Html.AppendLine(Net.WebUtility.HtmlEncode(Line)) : Continue For
				If Line.Contains(": ") Then Html.AppendLine(KeyValuePair(Line)) : Continue For
				Html.AppendLine($"<b>{Net.WebUtility.HtmlEncode(Line.JsonToUni)}</b>")
			End If
		Next
		Return Html.AppendLine("</pre>").ToString

	End Function

	Private Sub DownloadCustom(Cust As CustomStruct)
		Select Case Cust.Channel
			Case "amazon" : GetChannel(Of Amazon).DownloadCustom(Cust)
			Case "etsy" : GetChannel(Of EtsyAPI).DownloadCustom(Cust)
			Case "shopify" : GetChannel(Of Shopify).DownloadCustom(Cust)
			Case "wix" : GetChannel(Of Wix).DownloadCustom(Cust)
			' Channels not listed here, including ebay and woocommerce, use ScriptChannel.
			Case Else : GetChannel(Of ScriptChannel).DownloadCustom(Cust)
		End Select
		If Gbl.ReduceCustom > 0 Then ReduceCustomImages(Cust.Folder)
	End Sub

	Public Function IsImageFile(Path As String) As Boolean

		If Path > "" Then
			' Lowercases, drops anything after "#", keeps the last dot part: "C:\A\Photo.JPG#2"
			' gives ".jpg". An empty path returns False.
			Dim Ext = $".{Path.ToLower.Split("#").First.Split(".").Last}"
			Return ".bmp.jpg.jpeg.png".Contains(Ext)
		End If

	End Function

	Private Function KeyValuePair(Line As String) As String

		' Splits at the first ": " only, so a value may itself contain ": ".
		Dim Parts = Line.SplitStr(": ", 2, CompareMethod.Binary) : Dim Value = Parts.Last.Trim(Chr(34)).JsonToUni.UniToHtml

		' Start with the key in italics
		Dim Html = $"<i>{Net.WebUtility.HtmlEncode(Parts(0).Trim(Chr(34)))}:</i>"

		If IsImageFile(Value) Then
			' Add hyperlinks for image files
			For Each Link In Value.Split(",") : Html &= $"<a href='{Link}'><img src='{Link}'></a> "
			Next
		Else
			Html &= $"<b>{Value}</b>"
		End If

		Return Html

	End Function

	Friend Sub QueueCustom(Item As ItemStruct)

		If Item.Custom > "" Then
			Dim Cust = Struct(Item)
			If FileMod.FolderClear(Cust.Folder) Then
				SyncLock Queue
					If Not Queue.Contains(Cust) Then Queue.Enqueue(Cust)
				End SyncLock
			End If
		End If

	End Sub

	Private Sub ReduceCustomImages(Folder As String)

		Using Proc As New Process
			With Proc.StartInfo
				.FileName = $"{ExeFolder}packing partner resize.exe"
				.AddArgument(Folder)
				.AddArgument(CStr(Gbl.ReduceCustom)) 'The size these images will be reduced to
				.UseShellExecute = False : .CreateNoWindow = True
			End With
			' Waits at most two seconds, then goes on whether or not resizing has finished.
			If Proc.Start Then Proc.WaitForExit(2000)
		End Using

	End Sub

	Private Function Struct(Item As ItemStruct) As CustomStruct

		' Fields are set on the function's implicit return value.
		With Struct
			.Json = Item.Custom
			.Url = .Json.JsonValue("url")
			.Folder = CustomFolder & Item.Key & "\"
			.Channel = .Json.JsonValue("channel")
		End With

	End Function

End Module
