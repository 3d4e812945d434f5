' Lets the user edit the sender details kept in the "Sender" section of Ini (address, postcode,
' country, phone, signee, title, VAT and EORI) and a signature image shown in pnImage. Load fills
' the boxes from Ini and loads the image from SignatureImage if it exists. FormClosing writes the
' values back and saves or deletes the image only when the dialog ends with OK. The image can be
' browsed, cleared, copied or saved through the context menu.
Imports GarteFen.Pack.Data
Imports GarteFen.Pack.Forms
Imports GarteFen.Extensions.ImagesMod
Imports GarteFen.Common.Print
Imports GarteFen.CommonMod
Imports GarteFen.Extensions

Public Class EditSenderDlg
    Private Sub btBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btBrowse.Click

        ' An error is skipped and execution continues with the next statement, so a failed pick or
        ' load leaves the form open.
        On Error Resume Next

        Dim sFile As String = ""
        If ShowImageDlg(sFile) Then
            FileTitle(sFile)
            pnImage.BackgroundImage.Load(sFile)
        End If

    End Sub

    Private Sub cmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmCopy.Click
        Clipboard.Clear()
        Clipboard.SetImage(pnImage.BackgroundImage)
    End Sub

    Private Sub cmImage_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmImage.Opening

        ' Copy and Save both use BackgroundImage, so they are enabled only while an image is
        ' present.
        cmCopy.Enabled = pnImage.BackgroundImage IsNot Nothing
        cmSave.Enabled = pnImage.BackgroundImage IsNot Nothing

    End Sub

    Private Sub cmSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSave.Click

        On Error Resume Next

        ' A name typed without an extension gets ".png", which the Case Else branch then saves as
        ' PNG.
        Const sFilter As String = "png"

        Using dlg As New SaveFileDialog()
            dlg.InitialDirectory = SpecialDirectories.MyDocuments
            dlg.DefaultExt = sFilter
            dlg.Filter = "All Image Files|*.png;*.bmp;*.gif;*.jpg|All Files|*.*"
            dlg.FileName = ""

            If NonModal.ShowCentre(dlg) <> DialogResult.OK Then Exit Sub
            ' The format follows the chosen extension. For example, "sig.jpeg" is saved as Jpeg,
            ' while "sig.png" or an unlisted "sig.tif" falls through to PNG.
            Select Case ExtensionPart(dlg.FileName)
                Case "jpg", "jpeg"
                    pnImage.BackgroundImage.Save(dlg.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case "bmp"
                    pnImage.BackgroundImage.Save(dlg.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                Case "gif"
                    pnImage.BackgroundImage.Save(dlg.FileName, System.Drawing.Imaging.ImageFormat.Gif)
                Case Else 'PNG
                    pnImage.BackgroundImage.Save(dlg.FileName, System.Drawing.Imaging.ImageFormat.Png)
            End Select
        End Using

    End Sub

    Private Sub EditSenderDlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any error jumps to SaveFailed, which shows it and cancels the close so the edits are not
        ' lost.
        On Error GoTo SaveFailed

        ' Cancel or any other result closes the form without saving anything.
        If DialogResult = DialogResult.OK Then
            ' The address is stored on one INI line with "~" for each line break. For example, "1
            ' High St" and "Town" become "1 High St~Town".
            Ini.Str("Sender", "Address", "") = TrimCR(TxtSender.Text).Replace(vbCrLf, "~")
            Ini.Str("Sender", "Postcode", "") = TxtPostcode.Text
            Ini.Str("Sender", "Country", "") = TxtCountry.Text
            Ini.Str("Sender", "Phone", "") = TxtPhone.Text
            Ini.Str("Sender", "Signee", "") = TxtSignee.Text
            Ini.Str("Sender", "Title", "") = TxtTitle.Text
            Ini.Str("Sender", "VAT", "") = TxtVAT.Text
            Ini.Str("Sender", "EORI", "") = TxtEORI.Text

            ' Deleting the stored file when the panel is empty stops an old signature from coming
            ' back at the next load.
            If pnImage.BackgroundImage Is Nothing Then
                DeleteFile(SignatureImage)
            Else
                pnImage.BackgroundImage.Save(SignatureImage, System.Drawing.Imaging.ImageFormat.Png)
            End If
        End If
        Exit Sub

SaveFailed:
        Msg.Show(Err.Description)
        e.Cancel = True

    End Sub

    Private Sub EditSenderDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        On Error Resume Next

        ' This reverses the "~" encoding, and the trim drops stray separators at either end. For
        ' example, "~1 High St~Town~" shows as two lines.
        TxtSender.Text = Ini.Str("Sender", "Address", "").Trim("~"c).Replace("~", vbCrLf)
        TxtPostcode.Text = Ini.Str("Sender", "Postcode", "")
        TxtCountry.Text = Ini.Str("Sender", "Country", "")
        TxtPhone.Text = Ini.Str("Sender", "Phone", "")
        TxtSignee.Text = Ini.Str("Sender", "Signee", "")
        TxtTitle.Text = Ini.Str("Sender", "Title", "")
        TxtVAT.Text = Ini.Str("Sender", "VAT", "")
        TxtEORI.Text = Ini.Str("Sender", "EORI", "")

        If FileExists(SignatureImage) Then
            pnImage.BackgroundImage.Load(SignatureImage)
        End If

    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ' This clears only the panel; the stored signature file is deleted when the dialog closes
        ' with OK.
        pnImage.BackgroundImage = Nothing
    End Sub

End Class
