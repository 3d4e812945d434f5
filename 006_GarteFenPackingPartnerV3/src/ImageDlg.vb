''' <summary>
''' Shows the PNG images in PrintFolder whose names start with a given Luid and an underscore, one
''' at a time, and sizes the form to each image's aspect ratio. ShowFirst must run first, because
''' Files, Count and Index are set only there. The buttons then step a 1-based Index that wraps at
''' both ends, and ShowImage loads the file at Index - 1. When the user closes the form or it loses
''' focus, it is only hidden, so the same instance is reused.
''' </summary>
Public Class ImageDlg
    Inherits HelpForm

    Private Index As Integer
    Private Count As Integer
    Private Files() As String

    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        ' Wraps around, so with Count = 3, Next from 3 goes to 1.
        If Index = Count Then
            Index = 1
        Else
            Index += 1
        End If

        ShowImage()
    End Sub

    Private Sub BtnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrev.Click
        If Index = 1 Then
            Index = Count
        Else
            Index -= 1
        End If

        ShowImage()
    End Sub

    Private Sub ImageDlg_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Hide()
    End Sub

    Private Sub ImageDlg_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            ' Cancelling keeps the form for the next ShowFirst, while other close reasons still
            ' close it.
            e.Cancel = True
            Hide()
        End If
    End Sub

    Private Sub ImageDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SStrip.Renderer = Render
    End Sub

    Private Sub ImageDlg_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Visible Then
            SizeToAspect()
        End If
    End Sub

    Friend Sub ShowFirst(ByVal Luid As String)
        Files = IO.Directory.GetFiles(PrintFolder, String.Format("{0}_*.png", Luid))
        ' If no file matches, nothing changes and the form is not shown.
        If Files.Count Then
            Count = Files.Count
            Index = 1
            BtnPrev.Enabled = Count > 1
            BtnNext.Enabled = Count > 1
            ShowImage()
            Show()
        End If
    End Sub


    Private Sub ShowImage()
        ExtensionMod.Load(Img.Image, Files(Index - 1))
        LblCount.Text = String.Format("{0} of {1}", Index, Count)
        Text = If(Files(Index - 1).Contains("_doc_"), "Carrier Document", "Carrier Label")
        SizeToAspect()
    End Sub

    Private Sub SizeToAspect()
        ' Width follows the image's ratio at the current picture height, so height 400 with an
        ' 800x600 image gives width 533.
        Width = CInt(Img.Height * (Img.Image.Width / Img.Image.Height))
        ' Moves the form back so its bottom and right edges stay on screen.
        If Bottom > My.Computer.Screen.Bounds.Height Then Top = My.Computer.Screen.Bounds.Height - Height
        If Right > My.Computer.Screen.Bounds.Width Then Left = My.Computer.Screen.Bounds.Width - Width
    End Sub

End Class
