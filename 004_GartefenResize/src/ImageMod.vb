' Shrinks each .bmp, .jpg, .jpeg or .png file in the directory named by the first argument to the
' width given by the second, keeping the aspect ratio and overwriting the original in its own
' format; images already that narrow stay untouched.
Imports System.IO
Imports System.Drawing

Module ImageMod
    Private Function ImageFile(File As FileInfo) As Boolean
        Dim Extension = File.Extension.ToLower()
        For Each i As String In {".bmp", ".jpg", ".jpeg", ".png"}
            If Extension.Contains(i) Then Return True
        Next
        Return False
    End Function

    Sub Main()
        Dim SourcePath = My.Application.CommandLineArgs(0)
        Dim DestinationWidth = CInt(My.Application.CommandLineArgs(1))
        Dim DI As New DirectoryInfo(SourcePath)
        For Each FI As FileInfo In DI.EnumerateFiles().Where(AddressOf ImageFile)
            ' Bitmap keeps its source file open, so it reads from a copy to leave the original
            ' writable; CopyTo throws if that .tmp name already exists.
            Dim TempFI As FileInfo = FI.CopyTo($"{FI.FullName}.tmp")
            Try
            Using Source As New Bitmap(TempFI.FullName)
                If Source.Width > DestinationWidth Then
                    ' Bitmap constructor wants this as an Integer; Int() drops the fraction
                    ' of the scaled height.
                    Dim HeightScale As Double = Source.Height / Source.Width
                    ' A 4000×3000 image with width 800 gets a scale of 0.75 and a height of 600.
                    Using Target As New Bitmap(Source, DestinationWidth, Int(DestinationWidth * HeightScale))
                        Try
                            Target.Save(FI.FullName, Source.RawFormat)
                        Catch E As Exception
                            ' Save failures are only printed, so the loop goes on to the next
                            ' file.
                            Console.WriteLine(E.Message)
                        End Try
                    End Using
                End If
            End Using
            Finally
            ' This runs even when loading the copy throws, though that exception still ends the
            ' run.
            TempFI.Delete()
            End Try
        Next
    End Sub

End Module
