Partial Public Module Utilities

    ''' <summary>
    ''' Return the cached favicon as an image
    ''' </summary>
    ''' <param name="Url"></param>
    ''' <returns></returns>
    Public Function GetCachedFavicon(Url As String, Size As Integer) As Image

        ' Get the image from the file system, or return a default
        Try

            ' The file name is the MD5 of the domain, so every page of a site shares one icon.
            Dim Path As String = $"{CacheFolder}{ToMD5(Domain(Url))}"
            CheckFaviconExists(Path, Url)
            ' A missing file, unreadable image or unset CacheFolder all fall back to the default
            ' icon at the same Size.
            Using Source As Image = Image.FromFile(Path)
                Return New Bitmap(Source, Size, Size)
            End Using

        Catch ex As Exception

            Return New Bitmap(My.Resources.Internet_24, Size, Size)

        End Try

    End Function

    ''' <summary>
    ''' Return the cached favicon as an image
    ''' </summary>
    ''' <param name="Url"></param>
    ''' <returns></returns>
    Public Function GetCachedFavicon(Url As String) As Image
        ' The default size is 24 pixels square.
        Return GetCachedFavicon(Url, 24)
    End Function

End Module
