' Saves a product image as PNG at a given path. It takes the image from
' ScriptEvents.Records_ProductImage when that returns one, and otherwise downloads it to a
' temporary file. WebP downloads are converted in place by an external dwebp.exe process before
' loading. Saving scales wide images down to Gbl.ReduceImage pixels and keeps the aspect ratio.
' One WebClient and one Process are reused across calls.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net

Friend Class ImageDownload

    Private Web As New WebClient
    Private Proc As New Process

    Friend Sub New()
        With Proc.StartInfo
            .FileName = $"{ExeFolder}dwebp.exe"
            .CreateNoWindow = True
            .UseShellExecute = False
        End With
    End Sub

    Private Sub DownloadImage(Src As String, Path As String)
        If Src > "" Then
            Try
                Dim TempFile As String = FileMod.TempFile
                Web.DownloadFile(Src, TempFile)
                If Src.ToLower.EndsWith(".webp") Then
                    TryConvertWebP(TempFile)
                End If
                Using Img As Image = System.Drawing.Image.FromFile(TempFile)
                    SaveProductImage(Img, Path)
                End Using
                DeleteFile(TempFile)
            Catch ex As Exception
                ' Any failure during download, conversion or loading deletes the target file and
                ' logs the exception.
                DeleteFile(Path)
                WriteCatch(ex, "")
            End Try
        End If
    End Sub

    Private Sub TryConvertWebP(File As String)
        Proc.StartInfo.Arguments = $"{File.QuoteD} -o {File.QuoteD}"
        ' The output overwrites the input file. Waiting stops after 2000 ms, and loading goes
        ' ahead either way.
        If Proc.Start Then Proc.WaitForExit(2000)
    End Sub

    Friend Sub GetProductImage(Src As String, Path As String)
        Dim Img As Image = ScriptEvents.Records_ProductImage(Src)
        If Img Is Nothing Then
            DownloadImage(Src, Path)
        Else
            SaveProductImage(Img, Path)
        End If
    End Sub

    Private Sub SaveProductImage(Img As Image, Path As String)
        Try
            ' A ReduceImage of zero turns scaling off. For example, 1200x800 with a limit of 600
            ' gives a ratio of 0.667 and a 600x400 copy.
            If Gbl.ReduceImage And (Img.Width > Gbl.ReduceImage) Then
                Dim Ratio As Double = Img.Height / Img.Width
                Dim Width As Integer = Gbl.ReduceImage
                Dim Height As Double = Gbl.ReduceImage * Ratio
                Using Temp As New Bitmap(Img, Width, Height)
                    Temp.Save(Path, ImageFormat.Png)
                End Using
            Else
                Img.Save(Path, ImageFormat.Png)
            End If
        Catch ex As Exception
            WriteCatch(ex, Path)
        End Try
    End Sub

End Class
