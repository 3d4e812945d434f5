' Lets the user manage three kinds of script asset (images, text snippets and name/value
' settings), each shown in its own list view. On load, the lists are filled from the Images and
' Texts arrays set by the caller and from the "ScriptAssets" section of the INI settings. Buttons
' and double-clicks add, edit or remove rows through the Add*Asset helpers and the
' EditIni/EditText sub-dialogs. The arrays and the INI section are only written back from the list
' rows when the dialog closes with OK, so cancelling leaves them as they were.
Imports GarteFen.Extensions
Imports GarteFen.Win32.IniCls
Imports ScintillaNET

#Disable Warning IDE1006 ' Naming Styles
Partial Friend Class AssetEditDlg
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Set by the caller before the dialog is shown; each image's Tag carries its asset name, and
    ''' on OK the array is rebuilt from the image list rows.
    ''' </summary>
    Friend Images() As Image
    Friend Texts() As TextStruct

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Img.Tag must not be Nothing, because its text becomes the row name. The image index is read
    ''' before the image is added, so it points at the image just appended: with 3 images already in
    ''' ImageList, the new row uses index 3.
    ''' </summary>
    Private Sub AddImageAsset(Img As Image, Selected As Boolean)

        Dim Key As String = Img.Tag.ToString
        Dim Index As Integer = ImageList.Images.Count
        ImageList.Images.Add(Img)

        ' Clearing first means a newly added row ends up as the only selected one.
        If Selected Then LstImage.ClearSelected()

        With LstImage.Items.Add(Key, Index)
            .Tag = Img
            .SubItems.Add($"{Img.Width} x {Img.Height} {Img.PixelFormat}")

            If Selected Then .Selected = True

        End With

    End Sub
    ''' <summary>
    ''' Column 0 holds the setting name and column 1 its value; FormClosing reads the value back
    ''' from SubItems(1).
    ''' </summary>
    Private Sub AddIniAsset(Name As String, Value As String, Selected As Boolean)

        If Selected Then LstIni.ClearSelected()
        With LstIni.Items.Add(Name)
            .SubItems.Add(Value)
            If Selected Then .Selected = True
        End With

    End Sub
    ''' <summary>
    ''' The asset name goes in column 0 and the text body in column 1, matching how FormClosing
    ''' rebuilds each TextStruct.
    ''' </summary>
    Private Sub AddTextAsset(Txt As TextStruct, Selected As Boolean)

        If Selected Then LstText.ClearSelected()

        With LstText.Items.Add(Txt.Tag)
            .SubItems.Add(Txt.Text)
            If Selected Then .Selected = True
        End With

    End Sub
    ''' <summary>
    ''' Names are passed through ValidPropertyName again at save time, so names typed in the edit
    ''' dialogs are also normalised.
    ''' </summary>
    Private Sub AssetEditDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If DialogResult = DialogResult.OK Then

            'Images
            ExtensionMod.Clear(Images)
            For Each Itm As ListViewItem In LstImage.Items
                ' The row's Tag is the Image object stored by AddImageAsset, and that image's Tag
                ' is overwritten with the row's current name before it is re-added.
                Itm.Tag.Tag = ValidPropertyName(Itm.Text)
                Add(Images, CType(Itm.Tag, Image))
            Next

            'Text
            ExtensionMod.Clear(Texts)
            For Each Itm As ListViewItem In LstText.Items

                Dim Txt As New TextStruct With {
                    .Text = Itm.SubItems(1).Text,
                    .Tag = ValidPropertyName(Itm.Text)
                }

                Add(Texts, Txt)

            Next

            'Save settings
            Ini.DeleteSection("ScriptAssets")
            For Each Itm As ListViewItem In LstIni.Items
                Ini.Str("ScriptAssets", ValidPropertyName(Itm.Text), "") = Itm.SubItems(1).Text
            Next

            ' Persists the rewritten section and also the TextFolder value that BtnLoadText_Click
            ' may have changed.
            Ini.SaveSettings()

        End If

    End Sub
    Private Sub AssetEditDlg_Load(sender As Object, e As EventArgs) Handles Me.Load

        sStrip.Renderer = Render

        TSImage.Renderer = Render
        TSText.Renderer = Render
        TSIni.Renderer = Render

        'Image loader
        If Images IsNot Nothing Then
            For Each Img In Images
                AddImageAsset(Img, False)
            Next

        End If

        'Text loader
        If Texts IsNot Nothing Then
            For Each Txt In Texts
                AddTextAsset(Txt, False)
            Next
        End If

        'Add the settings
        For Each Item In Ini.Section("ScriptAssets").Values
            AddIniAsset(Item.Name, Item.Value, False)
        Next

    End Sub
    Private Sub BtnAddIni_Click(sender As Object, e As EventArgs) Handles BtnAddIni.Click

        Dim Key As String = ""
        Dim Value As String = ""

        ' EditIni returns True only on OK, so a cancelled dialog adds nothing.
        If EditIni(Key, Value) Then
            AddIniAsset(Key, Value, True)
        End If

    End Sub
    Private Sub BtnAddText_Click(sender As Object, e As EventArgs) Handles BtnAddText.Click

        Dim Txt As New TextStruct

        If EditText(Txt.Text) Then
            ' Names are numbered from the current row count: with 2 text rows, the new one is
            ' "Text3".
            Txt.Tag = $"Text{LstText.Items.Count + 1}"
            AddTextAsset(Txt, True)
        End If

    End Sub
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
    Private Sub BtnContinue_Click(sender As Object, e As EventArgs) Handles BtnContinue.Click
        DialogResult = DialogResult.OK
    End Sub
    Private Sub BtnEditIni_Click(sender As Object, e As EventArgs) Handles BtnEditIni.Click

        ' A non-zero count converts to True, so this runs only when at least one row is selected;
        ' editing then uses the first selected row.
        If LstIni.SelectedItems.Count Then
            EditSelectedIni()
        Else
            Msg.Show("Please select the text item to edit", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Sub
    Private Sub BtnLoadImage_Click(sender As Object, e As EventArgs) Handles BtnLoadImage.Click

        Dim Img As Image = Nothing

        If LoadImage(Img) Then
            ' The asset name is the file title of whatever LoadImage left in Tag, made into a
            ' valid property name.
            Img.Tag = ValidPropertyName(FileMod.FileTitle(CStr(Img.Tag)))
            AddImageAsset(Img, True)
        End If

    End Sub
    Private Sub BtnLoadText_Click(sender As Object, e As EventArgs) Handles BtnLoadText.Click

        ' Starts in the last folder used for text files, falling back to My Documents when none is
        ' stored.
        Using OFD As New OpenFileDialog With {
            .InitialDirectory = Ini.Str("Layouts", "TextFolder", SpecialDirectories.MyDocuments),
            .Filter = "All Text Files|*.txt;*.html;*.js;*.json;*.xml|All Files|*.*",
            .FileName = ""
        }

            If ShowCentre(OFD) = DialogResult.OK Then

                ' Remembers the chosen folder for the next open dialog; it is saved to disk only
                ' when the dialog closes with OK.
                Ini.Str("Layouts", "TextFolder", "") = FileMod.FolderPart(OFD.FileName, True)
                Dim Txt As New TextStruct With {
                    .Text = FileMod.ReadText(OFD.FileName),
                    .Tag = $"Text{LstText.Items.Count + 1}"
                }
                AddTextAsset(Txt, True)

            End If

        End Using

    End Sub
    ''' <summary>
    ''' Only the list rows are removed; the Images array changes when the dialog closes with OK.
    ''' </summary>
    Private Sub BtnRemoveImage_Click(sender As Object, e As EventArgs) Handles BtnRemoveImage.Click

        If LstImage.SelectedItems.Count Then
            If Msg.Show($"Remove {LstImage.SelectedItems.Count} images from the list?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Question, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                For Each Item In LstImage.SelectedItems
                    LstImage.Items.Remove(Item)
                Next
            End If
        Else
            Msg.Show("Please select the images to remove", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Sub
    Private Sub BtnRemoveIni_Click(sender As Object, e As EventArgs) Handles BtnRemoveIni.Click
        If LstIni.SelectedItems.Count Then
            If Msg.Show($"Remove {LstIni.SelectedItems.Count} settings from the list?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Question, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                For Each Item In LstIni.SelectedItems
                    LstIni.Items.Remove(Item)
                Next
            End If
        Else
            Msg.Show("Please select the settings to remove", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Sub
    Private Sub BtnRemoveText_Click(sender As Object, e As EventArgs) Handles BtnRemoveText.Click

        If LstText.SelectedItems.Count Then
            If Msg.Show($"Remove {LstText.SelectedItems.Count} text items from the list?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Question, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                For Each Item In LstText.SelectedItems
                    LstText.Items.Remove(Item)
                Next
            End If
        Else
            Msg.Show("Please select the text items to remove", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Sub
    Private Sub BtnTextEdit_Click(sender As Object, e As EventArgs) Handles BtnTextEdit.Click

        If LstText.SelectedItems.Count Then
            EditSelectedText()
        Else
            Msg.Show("Please select the text item to edit", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Sub
    ''' <summary>
    ''' Name and Value are updated only on OK; if the dialog is cancelled, the function falls
    ''' through End Using and returns the default False.
    ''' </summary>
    Private Function EditIni(ByRef Name As String, ByRef Value As String) As Boolean

        Using Dlg As New IniEditDlg

            Dlg.txName.Text = Name
            Dlg.txValue.Text = Value

            If Dlg.ShowDialog = DialogResult.OK Then
                Name = Dlg.txName.Text
                Value = Dlg.txValue.Text
                Return True
            End If

        End Using

    End Function
    Private Sub EditSelectedIni()

        With LstIni.SelectedItems(0)
            ' Properties passed ByRef are copied back after the call, so the row's name and value
            ' take whatever EditIni leaves in them, which is unchanged on cancel.
            EditIni(.Text, .SubItems(1).Text)
        End With

    End Sub
    Private Sub EditSelectedText()

        With LstText.SelectedItems(0).SubItems(1)
            ' The selected row's text column is copied back after EditText returns, so the edit
            ' lands directly in the list.
            EditText(.Text)
        End With

    End Sub
    ''' <summary>
    ''' The text is loaded and read back with Lexer.Null, so it is edited as plain text without
    ''' syntax styling; a cancelled dialog leaves Text unchanged and returns False.
    ''' </summary>
    Private Function EditText(ByRef Text As String) As Boolean

        Using Dlg As New MarkupEditDlg

            Dlg.Text = "Edit Text Asset"
            Dlg.ShowSyntax = True
            Dlg.BtnApply.Visible = False
            Dlg.SciEdit.ShowNumbers = True
            Dlg.SciEdit.ShowMargin = False
            Dlg.SciEdit.Text(Lexer.Null) = Text

            If Dlg.ShowDialog = DialogResult.OK Then
                Text = Dlg.SciEdit.Text(Lexer.Null)
                Return True
            End If

        End Using

    End Function
    Private Sub LstIni_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LstIni.MouseDoubleClick

        ' A double-click with no selection does nothing, unlike the Edit button, which shows a
        ' prompt.
        If LstIni.SelectedItems.Count Then
            EditSelectedIni()
        End If

    End Sub
    Private Sub LstText_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LstText.MouseDoubleClick

        If LstText.SelectedItems.Count Then
            EditSelectedText()
        End If

    End Sub

End Class
