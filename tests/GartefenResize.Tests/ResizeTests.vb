Imports System.IO
Imports Xunit

Public Class ResizeTests
    Private Shared Function MakeFolder() As String
        Dim Folder = Path.Combine(Path.GetTempPath(), "resize-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Private Shared Sub SaveImage(File As String, Width As Integer, Height As Integer, Format As Imaging.ImageFormat)
        Using B As New Bitmap(Width, Height)
            B.Save(File, Format)
        End Using
    End Sub

    Private Shared Function SizeOf(File As String) As Size
        Using B As New Bitmap(File)
            Return B.Size
        End Using
    End Function

    ' The program as started with "<folder> <width>" shrinks the wider images, keeps the aspect
    ' ratio and the format, and leaves narrow images and other files alone.
    <Fact>
    Public Sub ShrinksWiderImagesInPlace()
        Dim Folder = MakeFolder()
        SaveImage(Path.Combine(Folder, "wide.png"), 1000, 750, Imaging.ImageFormat.Png)
        SaveImage(Path.Combine(Folder, "wide.JPG"), 800, 200, Imaging.ImageFormat.Jpeg)
        SaveImage(Path.Combine(Folder, "narrow.bmp"), 300, 200, Imaging.ImageFormat.Bmp)
        File.WriteAllText(Path.Combine(Folder, "notes.txt"), "not an image")
        Dim Exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "packing partner resize.exe")
        Dim Start As New ProcessStartInfo("mono", $"""{Exe}"" ""{Folder}"" 400") With {.UseShellExecute = False}
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Start = New ProcessStartInfo(Exe, $"""{Folder}"" 400") With {.UseShellExecute = False}
        Using P = Process.Start(Start)
            P.WaitForExit()
            Assert.Equal(0, P.ExitCode)
        End Using

        Assert.Equal(New Size(400, 300), SizeOf(Path.Combine(Folder, "wide.png")))
        Assert.Equal(New Size(400, 100), SizeOf(Path.Combine(Folder, "wide.JPG")))
        Assert.Equal(New Size(300, 200), SizeOf(Path.Combine(Folder, "narrow.bmp")))
        Using Png = Image.FromFile(Path.Combine(Folder, "wide.png"))
            Assert.Equal(Imaging.ImageFormat.Png, Png.RawFormat)
        End Using
        Assert.Equal("not an image", File.ReadAllText(Path.Combine(Folder, "notes.txt")))
        Assert.Empty(Directory.GetFiles(Folder, "*.tmp"))
        Directory.Delete(Folder, True)
    End Sub
End Class
