Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Carrier label and document images (PrintFolder), item images cached from the web
''' (CacheFolder) and image markup for the program's HTML views.
''' </summary>
Public Module ImagesMod

  ''' <summary>
  ''' Keyword of the PNG text chunk that carries a label's tracking number.
  ''' </summary>
  Private Const TrackIdKey As String = "TrackId"

  Private ReadOnly ImageQueue As New Queue(Of String)
  Private ReadOnly Downloader As New ImageDownload

#Region " Carrier labels "
  ''' <summary>
  ''' Saves a label page as PrintFolder\Name.png, with its tracking number in a PNG text chunk.
  ''' </summary>
  Friend Function SaveCarrierImage(Img As Image, Name As String, Optional TrackId As String = "") As Boolean
    If Img Is Nothing Then Return False
    Try
      Using Stream As New MemoryStream
        Img.Save(Stream, ImageFormat.Png)
        Return WriteBytes($"{PrintFolder()}{Name}.png", If(TrackId > "", AddText(Stream.ToArray, TrackIdKey, TrackId), Stream.ToArray))
      End Using
    Catch ex As Exception
      WriteCatch(ex, Name)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Saves a label page turned by Rotate degrees (90, 180 or 270).
  ''' </summary>
  Friend Function SaveCarrierImage(Img As Image, Name As String, Rotate As Integer) As Boolean
    If Img Is Nothing Then Return False
    Select Case Rotate
      Case 90 : Img.RotateFlip(RotateFlipType.Rotate90FlipNone)
      Case 180 : Img.RotateFlip(RotateFlipType.Rotate180FlipNone)
      Case 270 : Img.RotateFlip(RotateFlipType.Rotate270FlipNone)
    End Select
    Return SaveCarrierImage(Img, Name, "")
  End Function

  ''' <summary>
  ''' Saves a carrier document page (customs forms) as PrintFolder\Name.png.
  ''' </summary>
  Friend Function SaveCarrierDoc(Img As Image, Name As String) As Boolean
    Return SaveCarrierImage(Img, Name, "")
  End Function

  ''' <summary>
  ''' The tracking number SaveCarrierImage stored in a label image; "" when none.
  ''' </summary>
  Friend Function TrackIdFromImage(FilePath As String) As String
    Dim Data = ReadBytes(FilePath)
    ' PNG chunks follow the 8-byte signature: length, type, data, CRC.
    Dim Pos = 8
    Do While Pos + 8 <= Data.Length
      Dim Length = ChunkInt(Data, Pos)
      If System.Text.Encoding.ASCII.GetString(Data, Pos + 4, 4) = "tEXt" Then
        Dim Parts = System.Text.Encoding.GetEncoding("iso-8859-1").GetString(Data, Pos + 8, Length).Split(CChar(vbNullChar))
        If Parts(0) = TrackIdKey AndAlso Parts.Length > 1 Then Return Parts(1)
      End If
      Pos += Length + 12
    Loop
    Return ""
  End Function

  ''' <summary>
  ''' A PNG file with a tEXt chunk (Key, Value) added after its header chunk, which always takes
  ''' the 33 bytes after the signature's start.
  ''' </summary>
  Private Function AddText(Png As Byte(), Key As String, Value As String) As Byte()
    Dim Body = System.Text.Encoding.GetEncoding("iso-8859-1").GetBytes("tEXt" & Key & vbNullChar & Value)
    Dim Chunk As New List(Of Byte)(BigEndian(CUInt(Body.Length - 4)))
    Chunk.AddRange(Body)
    Chunk.AddRange(BigEndian(Crc32(Body)))
    Return Png.Take(33).Concat(Chunk).Concat(Png.Skip(33)).ToArray
  End Function

  Private Function ChunkInt(Data As Byte(), Pos As Integer) As Integer
    Return (CInt(Data(Pos)) << 24) Or (CInt(Data(Pos + 1)) << 16) Or (CInt(Data(Pos + 2)) << 8) Or Data(Pos + 3)
  End Function

  Private Function BigEndian(Value As UInteger) As Byte()
    Return {CByte((Value >> 24) And 255UI), CByte((Value >> 16) And 255UI), CByte((Value >> 8) And 255UI), CByte(Value And 255UI)}
  End Function

  Private Function Crc32(Data As Byte()) As UInteger
    Dim Crc As UInteger = &HFFFFFFFFUI
    For Each B In Data
      Crc = Crc Xor B
      For Bit = 1 To 8
        Crc = If((Crc And 1UI) <> 0, (Crc >> 1) Xor &HEDB88320UI, Crc >> 1)
      Next
    Next
    Return Not Crc
  End Function
#End Region

#Region " Item images "
  ''' <summary>
  ''' The cache file of a web image; other names are returned as they are.
  ''' </summary>
  Friend Function CachePath(Url As String) As String
    If Not Regex.IsMatch(If(Url, ""), "^https?://", RegexOptions.IgnoreCase) Then Return Url
    Return CacheFolder() & Regex.Replace(Url, "[:/\\?*""<>|]", "#")
  End Function

  ''' <summary>
  ''' The cache file of a web image, fetched now when it is not cached.
  ''' </summary>
  Friend Function GetCachePath(Url As String) As String
    Dim FilePath = CachePath(Url)
    If FilePath <> Url AndAlso Not FileExists(FilePath) Then Downloader.GetProductImage(Url, FilePath)
    Return FilePath
  End Function

  ''' <summary>
  ''' The src for an item image: the cached copy, else the image's own address. "imageload" and
  ''' "imagenone" name the program's placeholder images.
  ''' </summary>
  Friend Function ImageUri(Img As String) As String
    If Img = "" Then Return ""
    If Regex.IsMatch(Img, "^\w+$") Then Return $"{ResourceFolder()}{Img}.png".ToUrl
    Dim FilePath = CachePath(Img)
    Return If(FileExists(FilePath), FilePath.ToUrl, Img)
  End Function

  ''' <summary>
  ''' The local file behind an image src: a file URL's path or a web image's cache file.
  ''' </summary>
  Friend Function ImagePath(Src As String) As String
    Return CachePath(Src.ToPath)
  End Function

  Friend Sub QueueImage(Url As String)
    Dim FilePath = CachePath(Url)
    If FilePath <> Url AndAlso Not FileExists(FilePath) Then
      SyncLock ImageQueue
        If Not ImageQueue.Contains(Url) Then ImageQueue.Enqueue(Url)
      End SyncLock
    End If
  End Sub

  Friend Sub QueueImages(Products As IEnumerable(Of ProductMod.ProductStruct))
    For Each Product In Products
      QueueImage(Product.Image)
    Next
    BGProcessImageQueue()
  End Sub

  ''' <summary>
  ''' Fetches the queued images on a worker thread.
  ''' </summary>
  Friend Sub BGProcessImageQueue()
    Task.Run(Sub()
               Do
                 Dim Url As String
                 SyncLock ImageQueue
                   If ImageQueue.Count = 0 Then Exit Do
                   Url = ImageQueue.Dequeue
                 End SyncLock
                 GetCachePath(Url)
               Loop
             End Sub)
  End Sub

  ''' <summary>
  ''' An item image for printing, fitted into a square of Size (a CSS length).
  ''' </summary>
  Friend Function PrintImg(Img As String, Size As String) As String
    If Img = "" Then Return ""
    Return $"<img src='{ImageUri(Img)}' style='max-width:{Size};max-height:{Size}'>"
  End Function

  ''' <summary>
  ''' A small item image to stand before a title.
  ''' </summary>
  Friend Function ItemImg(Img As String) As String
    If Img = "" Then Return ""
    Return $"<img src='{ImageUri(Img)}' style='max-width:32px;max-height:32px;vertical-align:middle;margin-right:4px'>"
  End Function

  ''' <summary>
  ''' The image as a PNG data URL.
  ''' </summary>
  Friend Function Base64Data(Img As Image) As String
    Using Stream As New MemoryStream
      Img.Save(Stream, ImageFormat.Png)
      Return $"data:image/png;base64,{System.Convert.ToBase64String(Stream.ToArray)}"
    End Using
  End Function

  ''' <summary>
  ''' The saved icon of a site, as a file URL; "" when none is saved.
  ''' </summary>
  Friend Function FaviconPath(Url As String) As String
    Dim FilePath = $"{CacheFolder()}{Url.HostName}.png"
    Return If(FileExists(FilePath), FilePath.ToUrl, "")
  End Function

  Friend Function ImageToIcon(Img As Image) As Icon
    If Img Is Nothing Then Return Nothing
    Using Bmp As New Bitmap(Img, 16, 16)
      Return Icon.FromHandle(Bmp.GetHicon)
    End Using
  End Function

  ''' <summary>
  ''' Lets the user pick an image file. True when one was picked; its path comes back in FileName.
  ''' </summary>
  Friend Function ShowImageDlg(ByRef FileName As String) As Boolean
    Using Dlg As New OpenFileDialog
      Dlg.InitialDirectory = Ini.Str("Layouts", "ImageFolder", SpecialDirectories.MyPictures)
      Dlg.Filter = "All Image Files|*.png;*.wmf;*.bmp;*.gif;*.jpg;*.jpeg|All Files|*.*"
      Dlg.FileName = FileName
      If NonModal.ShowCentre(Dlg) = DialogResult.OK Then
        Ini.Str("Layouts", "ImageFolder") = FolderPart(Dlg.FileName, True)
        FileName = Dlg.FileName
        Return True
      End If
    End Using
    Return False
  End Function
#End Region

End Module
