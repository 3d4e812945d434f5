' Layout-editor code for a label form whose frames are the child elements of the dEdit element
' inside an MSHTML editing document. Selection state comes from MSDoc.selection: a control
' selection yields several frames, otherwise ActiveFrame stands alone. Edits to style, text and
' images run between BeginUndo and EndUndo. SaveLayout gathers page fields, referenced images and
' the document HTML into a LayoutStruct before writing it. The Show methods then refresh the
' toolbar indicators, frame visibility and the window title from frame and body attributes.
Imports mshtml

Partial Public Class LayoutFrm
    Inherits TabForm

#Region "Methods"

    Private Sub ReplaceImageSrc(Img As Image)
        ' The temp file, the new src and the aspect ratio are all set inside one undo bracket.
        BeginUndo("Replace Image")
        ' Width over height is rounded to four places, so a 400 by 300 image stores 1.3333.
        Dim Ratio As Decimal = Math.Round(Img.Width / Img.Height, 4)
        ' The current file time is the file name, so each replacement gets its own temp file
        ' rather than overwriting an earlier one.
        Dim Path = FileMod.TempFolder & Now.ToFileTimeUtc
        Img.Save(Path)
        With ActiveFrame
            .setAttribute("src", Path)
            .setAttribute("aspect", Ratio)
            AutoHeight(ActiveFrame)
        End With
        EndUndo()
    End Sub

    Private Property Rotate As Integer
        Get
            ' With no transform in the frame style the getter returns Nothing, which is 0 for an
            ' Integer.
            If GetFrameStyle.getAttribute("transform") > "" Then
                Return Num(MidExc(GetFrameStyle.getAttribute("transform"), "rotate(", ")"))
            Else
                Return Nothing
            End If
        End Get

        Set(Value As Integer)
            SetCurrentStyle(FieldStyleEnum.Rotate, Value)
        End Set
    End Property

    Private Sub SaveAsMenu_Click(sender As Object, e As System.EventArgs) Handles SaveAsMenu.Click
        SaveLayout(True)
    End Sub

    Private Sub SaveAsTemplateMenu_Click(sender As Object, e As System.EventArgs) Handles SaveAsTemplateMenu.Click
        SaveLayout(True, True)
    End Sub

    ''' <summary>
    ''' Returns True only after WriteLayout runs. A template save or a cancelled dialog falls
    ''' through and returns the default False.
    ''' </summary>
    Friend Function SaveLayout(SaveAs As Boolean, Optional Template As Boolean = False) As Boolean
        UpdateZIndex(0) 'set Z-Index if sort is needed
        Dim Layout As New LayoutMod.LayoutStruct With {
            .Landscape = Settings.DefaultPageSettings.Landscape,
            .PaperSize = Settings.DefaultPageSettings.PaperSize,
            .MarginLeft = TxMarginLeft.Text,
            .MarginTop = TxMarginTop.Text,
            .LabelWidth = TxLabelWidth.Text,
            .LabelHeight = TxLabelHeight.Text,
            .CountAcross = TxCountAcross.Text,
            .CountDown = TxCountDown.Text,
            .GapAcross = TxGapAcross.Text,
            .GapDown = TxGapDown.Text,
            .Title = Body.GetAttribute("layoutTitle"),
            .FileName = Body.GetAttribute("layoutFile")
        }
        ' The image list is refilled from the document on every save.
        Layout.Images.Clear()

        'find frames and read their images
        Dim ImgNo As Integer = 0
        Dim ImgName As String = ""
        ' Any child that is not an IMG, a DIV or a BR is removed from the document before the HTML
        ' is captured. ImgNo is passed by each ReadImage call for the image numbering.
        For Each Itm As IHTMLElement In dEdit.ChildElements
            Select Case Itm.tagName
                Case "IMG"
                    ' Only images whose src starts with "file" are read into the layout.
                    If Itm.getAttribute("src").StartsWith("file") Then ReadImage(Layout.Images, Itm.getAttribute("src"), ImgNo)
                Case "DIV"
                    If Itm.IsID("replace") Then
                        ' The replace attribute holds entries joined by "~~". The image name is
                        ' the text between "INSERT (" and ")" in each entry.
                        Dim Names = Split(Itm.getAttribute("replace"), "~~")
                        For Each Name As String In Names
                            ImgName = MidExc(Name, "INSERT (", ")")
                            ReadImage(Layout.Images, ImgName, ImgNo)
                        Next
                    ElseIf Itm.IsID("cn22") Then
                        ' A cn22 frame contributes the signature image rather than an image named
                        ' in its own attributes.
                        ReadImage(Layout.Images, SignatureImage, ImgNo)
                    End If
                Case "BR"
                Case Else
                    Itm.RemoveNode(True)
            End Select
        Next
        ' The captured HTML is taken after the cleanup above, so removed elements are not saved.
        Layout.Document = MSDoc.documentElement.outerHTML
        Layout.Settings = Settings
        Layout.Fields = ""
        ' The dialog is shown for a new layout with no file name, or for any Save As. Otherwise
        ' the layout is written back to its current file.
        If Layout.FileName = "" Or SaveAs Then
            Using Dlog As New SaveFileDialog
                Dlog.Title = "Save layout as..."
                If Template Then
                    Dlog.Filter = "Packing Partner Layout Templates|*pt3"
                    Dlog.FileName = "*.pt3"
                    Dlog.DefaultExt = "pt3"
                    Dlog.InitialDirectory = TemplateFolder
                Else
                    Dlog.Filter = "Packing Partner Layouts|*.pl3"
                    Dlog.FileName = "*.pl3"
                    Dlog.DefaultExt = "pl3"
                    Dlog.InitialDirectory = LayoutFolder
                End If
                If Dlog.ShowCentre = DialogResult.OK Then
                    ' Any path inside TemplateFolder is saved as a template, even from plain Save
                    ' As. Its printer settings and file name are cleared and it is written with
                    ' WriteSerial.
                    If Dlog.FileName.Contains(TemplateFolder) Then
                        Layout.Settings = Nothing
                        Layout.FileName = ""
                        WriteSerial(Dlog.FileName, Layout)
                    Else
                        Layout.FileName = Dlog.FileName
                        Layout.Title = FileTitle(Dlog.FileName)
                        ' Only files under LayoutFolder push the new title and file name onto the
                        ' body and the window title.
                        If Layout.FileName.Contains(LayoutFolder) Then SetLayoutName(Layout)
                        WriteLayout(Layout)
                        Return True
                    End If
                End If
            End Using
        Else 'save and make no changes
            WriteLayout(Layout)
            Return True
        End If
    End Function

    Private Sub SaveMenu_Click(sender As Object, e As System.EventArgs) Handles SaveMenu.Click
        SaveLayout(False)
    End Sub

    Private Sub SaveRecentList()
        ' The recent list is stored one entry per line.
        WriteText(RecentFile, RecentList.ToArray.JoinLines)
    End Sub

    Private Sub SelectAllFrames()
        Dim Range = MSBody.createControlRange
        For Each Itm As IHTMLElement In AllFrames() 'not called selected frames
            ' Frames hidden by ShowPageView have a display of "none", so only the frames now shown
            ' are selected.
            If RuntimeStyle(Itm).display = "" Then Range.add(Itm)
        Next
        Range.select()
    End Sub

    Private ReadOnly Property SelectedFrames As IHTMLElement()
        Get
            Dim Result As IHTMLElement() = {}
            ' A control selection adds every item of Range. Otherwise the result is the active
            ' frame alone, or an empty array when there is none.
            If MSDoc.selection.type = "Control" Then
                For I As Integer = 0 To Range.length - 1
                    Result.Add(Range.item(I))
                Next
            ElseIf ActiveFrame IsNot Nothing Then
                Result.Add(ActiveFrame)
            End If
            Return Result
        End Get
    End Property

    Private Sub SelectFrame(Frame As IHTMLElement)
        'scroll so the frame at top of visible page
        Dim Top = Body.ScrollTop
        Dim Bottom = Body.ClientRectangle.Height + Body.ScrollTop
        ' The page scrolls only when the frame lies wholly above or below the visible area, and
        ' then its top goes to the top of the view.
        If Frame.offsetTop + Frame.offsetHeight < Top Or Frame.offsetTop > Bottom Then MSDoc.body.scrollTop = Frame.offsetTop
        Dim Range = MSBody.createControlRange
        Range.add(Frame)
        Range.select()
    End Sub

    Public Sub SelectNextTab(Back As Boolean)
        Dim ToIndex As Integer = 0
        ' Tab indexes are compared against the child count to wrap around at either end.
        Dim MaxIndex = dEdit.children.length
        If Back Then
            ToIndex = ActiveFrame.tabindex - 1
            ' Going back from index 1 wraps to the child count less one. With 5 children, 1
            ' becomes 0 and then 4.
            If ToIndex = 0 Then ToIndex = MaxIndex - 1
        Else
            ToIndex = ActiveFrame.tabindex + 1
            ' Going forward past the end wraps to 1. With 5 children, index 4 becomes 5, which
            ' equals MaxIndex, so it becomes 1.
            If ToIndex = 0 Or ToIndex = MaxIndex Then ToIndex = 1
        End If
        For Each Itm As IHTMLElement In dEdit.ChildElements
            If Itm.tabindex = ToIndex Then
                SelectFrame(Itm)
                Exit For
            End If
        Next
    End Sub

    Private Sub SelectPasted(Index As Integer)
        'select the frames just pasted
        Dim Range = MSBody.createControlRange()
        ' Every child from Index onward is selected, so the caller passes the child count as it
        ' was before the paste.
        For I = Index To dEdit.children.length - 1 'select frames after seperator
            Range.add(dEdit.Child(I))
        Next
        Range.select()
    End Sub

    Private Sub Sender_DropDownItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnSender.DropDownItemClicked, cmSender.DropDownItemClicked
        SetText(e.ClickedItem.Text)
    End Sub

    Private Sub SetAfterPage(Item As ToolStripMenuItem)
        ' A checked page option makes the frame an after-last frame and clears the other
        ' page-position flags. Only then does ShowFrameFormat show the afterpage indicator.
        If Item.Checked Then
            SetFramesFormat("onlyfirst", False)
            SetFramesFormat("afterfirst", False)
            SetFramesFormat("afterlast", True)
            ' The menu item text in lower case becomes the value, matched in ShowFrameFormat
            ' against "end", "even" and "odd".
            SetFramesFormat("afterpage", Item.Text.ToLower)
        Else
            SetFramesFormat("afterpage", False)
        End If
        ShowPageView()
    End Sub

    Private Sub SetCurrentStyle(Selector As FieldStyleEnum, Value As Object)
        BeginUndo("Set Style")
        Select Case MSDoc.selection.type
            Case "Control" 'set style on whole controls
                For Each Frame In SelectedFrames
                    ' For autofit frames a font size is stored as minfont, not as a style. The
                    ' frame is then resized to fit after any change.
                    If Frame.GetBool("autofit") Then
                        If Selector = FieldStyleEnum.FontSize Then
                            Frame.setAttribute("minfont", Value)
                        Else
                            InsertStyle(Frame.style, Selector, Value)
                        End If
                        AutoSizeFrame(Frame)
                    Else
                        InsertStyle(Frame.style, Selector, Value)
                    End If
                Next Frame
            Case "Text" 'set style on text selection
                Dim SelRange As IHTMLTxtRange = TextRange()
                ' When the selection covers only part of its parent's text, it is wrapped in a
                ' styled span. Otherwise the parent element's style is changed directly.
                If SelRange.parentElement.innerText <> SelRange.text Then
                    ' The bookmark lets the same text be reselected after pasteHTML replaces it.
                    Dim BookMark = SelRange.getBookmark()
                    Dim Span = CType(MSDoc.createElement("span"), HTMLSpanElement)
                    InsertStyle(Span.style, Selector, Value)
                    Span.innerText = SelRange.text
                    SelRange.pasteHTML(Span.outerHTML)
                    ' Moving is raised only while the selection is restored from the bookmark.
                    Moving = True
                    SelRange.moveToBookmark(BookMark)
                    SelRange.select()
                    Moving = False
                Else
                    InsertStyle(SelRange.parentElement.style, Selector, Value)
                End If
                SelRange = Nothing
            Case "None"
                ' With no selection the style goes on the element holding the caret, and only
                ' while frame text is being edited.
                If IsEditingFrameText() Then InsertStyle(TextRange.parentElement.style, Selector, Value)
        End Select

        EndUndo()
    End Sub

    Private Sub SetDragBar(Index As Integer, Left As Integer, Top As Integer, Height As Integer)
        ' A height of 1 gives a one-pixel marker with no cursor or background, used at the outer
        ' edges. Bars sit 2 px left of the cell edge so the 3 px bar straddles it.
        If Height = 1 Then
            DragDiv.children(Index).runtimeStyle.cssText = $"position:absolute;left:{Left - 2}px;width:1px"
        Else
            DragDiv.children(Index).runtimeStyle.cssText = $"z-index:1000;cursor:col-resize;position:absolute;left:{Left - 2}px;top:{Top}px;width:3px;height:{Height}px;background:url('{CacheFolder.ToUrl}checker.gif')"
        End If
    End Sub

    Private Sub SetDragBars()
        Dim TBody = ActiveFrame.Query("tbody>tr")
        If TBody IsNot Nothing Then
            Dim I As Integer = 0
            Dim X As Integer = 0
            ' The 12 px added to the label and frame tops places the bars' top edge.
            Dim Y As Integer = Label.offsetTop + ActiveFrame.offsetTop + 12
            For Each Cell In TBody.ChildElements
                ' The bar before the first cell is the hairline marker, and each later cell gets a
                ' full-height resize bar on its left edge. With 3 cells, bar 0 is a marker, bars 1
                ' and 2 can be dragged, and bar 3 is a marker at the right edge of the last cell.
                If I Then
                    SetDragBar(I, Cell.ClientRect.left, Y, ActiveFrame.offsetHeight)
                Else
                    SetDragBar(I, Cell.ClientRect.left, Y, 1)
                End If
                I += 1
                X = Cell.ClientRect.right
            Next
            SetDragBar(I, X, Y, 1)
        Else
            HideDragBars()
        End If
    End Sub

    Private Sub SetFrameBarcode(Name As String)
        ' An empty barcode name also turns off the show-text option.
        If Name = "" Then mnShowText.Checked = False
        FrameBarcodeText = mnShowText.Checked
        FrameBarcodeName = Name
        ShowFrameFormat()
    End Sub

    ''' <summary>
    ''' A False value removes the attribute, so the flag is true only by its presence.
    ''' ShowFrameFormat tests that presence with &gt; "".
    ''' </summary>
    Private Sub SetFramesFormat(Name As String, Value As Boolean)
        For Each Frame In SelectedFrames
            If Value Then
                Frame.setAttribute(Name, True)
            Else
                Frame.removeAttribute(Name)
            End If
        Next
    End Sub

    Private Sub SetFramesFormat(Name As String, Value As String)
        For Each Frame In SelectedFrames
            ' An empty string removes the attribute instead of storing a blank value.
            If Value > "" Then
                Frame.setAttribute(Name, Value)
            Else
                Frame.removeAttribute(Name)
            End If
        Next
    End Sub

    Private Sub SetLayoutName(Layout As LayoutMod.LayoutStruct)
        ' The layout title and file live on the body. Copies on dEdit are removed so the document
        ' HTML does not carry them.
        Body.SetAttribute("layoutTitle", Layout.Title)
        Body.SetAttribute("layoutFile", Layout.FileName)
        'clear document layout attributes
        dEdit.removeAttribute("layoutTitle")
        dEdit.removeAttribute("layoutFile")
        ShowLayoutName()
    End Sub

    Private Sub SetTabOrder(Optional MoveFocus As Boolean = False)
        'Set frames tab index so first frame is the one at the top left of the page
        Dim Ordered As String() = {}
        Dim Index As Integer = -1
        For Each Frame As IHTMLElement In dEdit.ChildElements
            Index += 1
            If "DIVIMG".Contains(Frame.tagName) Then
                ' Sort key is top (4 digits), left (4 digits), then the frame's 0-based child index
                ' (3 digits), so a plain string sort orders frames by row, then column. For example,
                ' the child at index 2 at top 12, left 340 gives "00120340002". Negative offsets are
                ' clamped to 0 to keep the fixed width.
                Ordered.Add(String.Format("{0:0000}{1:0000}{2:000}", Math.Max(Frame.offsetTop, 0), Math.Max(Frame.offsetLeft, 0), Index))
            End If
        Next
        Array.Sort(Ordered)
        Dim J As Integer = 0
        'for Each int in sorted list
        For Each Item In Ordered
            ' Tab indexes start at 1 and follow the sorted top-then-left order.
            J += 1
            ' Characters 8 to 10 hold the child index written into the key.
            Dim I = Val(Item.Substring(8, 3))
            dEdit.children(I).tabindex = J
        Next
        'move the focus to the first frame in the list
        If MoveFocus Then
            If Ordered.Length Then
                ' The first sorted key gives the child index of the top-left frame.
                SelectFrame(dEdit.children(Val(Ordered(0).Substring(8, 3))))
            Else
                ' With no DIV or IMG frames, focus goes to the body instead.
                Body.Focus()
            End If
        End If
    End Sub

    Private Sub SetText(Text As String)
        BeginUndo("Change Text")
        ' A control selection replaces the whole text of each selected frame. Otherwise only the
        ' selected text is replaced, and the active frame is refitted if it autofits.
        If MSDoc.selection.type = "Control" Then
            For Each Frame In SelectedFrames
                Frame.innerText = Text
                If Frame.GetBool("autofit") Then AutoSizeFrame(Frame)
            Next
        Else
            TextRange.text = Text
            If ActiveFrame.GetBool("autofit") Then
                AutoSizeFrame(ActiveFrame)
            End If
        End If
        EndUndo()
    End Sub

    Private Sub SettingsMenu_Click(sender As Object, e As System.EventArgs) Handles SettingsMenu.Click
        Using PrintDlog As New PrintDlg
            ' CheckChangePaper is called with True before the print dialog and False after it,
            ' around the change to Settings.
            CheckChangePaper(True)
            PrintDlog.Settings = Settings
            PrintDlog.ShowOptions()
            Settings = PrintDlog.Settings
            CheckChangePaper(False)
        End Using
    End Sub

    Private Sub setZoom(Value As Integer)
        ' Values from 11 to 499 are accepted and saved to the ini file. The text box is left alone
        ' while it has focus, so typing is not overwritten.
        If Value > 10 And Value < 500 Then
            SetScreenZoom(wbEdit, Value)
            Ini.Int("Layouts", "Zoom", 0) = Value
            If txZoom.Focused = False Then txZoom.Text = Value
        End If
    End Sub

    Private Sub ShowDragBars()
        ' Drag bars are shown only for an active table frame.
        If IsActiveTable() Then
            SetDragBars()
        Else
            HideDragBars()
        End If
    End Sub

#Region "Show"

    Public Sub ShowFrameFormat()
        ' Every indicator is hidden first, so each frame change shows only the flags set on the
        ' new frame.
        ChBarcode.Visible = False
        ChQRCode.Visible = False
        ChMustExist.Visible = False
        ChMustPrint.Visible = False
        ChPerLabel.Visible = False
        ChFirst.Visible = False
        ChAfter.Visible = False
        ChLast.Visible = False
        ChAppendEnd.Visible = False
        ChAppendEven.Visible = False
        ChAppendOdd.Visible = False
        ChSkipBack.Visible = False
        Dim Frame = ActiveFrame()
        If Frame IsNot Nothing Then
            Dim Code As String = Frame.getAttribute("barcode").ToString
            If Code > "" Then
                ' "codeQR" shows the QR indicator, and any other non-empty barcode name shows the
                ' ordinary barcode indicator.
                If Code = "codeQR" Then
                    ChQRCode.Visible = True
                Else
                    ChBarcode.Visible = True
                End If
            End If
            ' mustexist takes precedence over mustprint, so at most one of the two is shown.
            If Frame.Attribute("mustexist") > "" Then
                ChMustExist.Visible = True
            ElseIf Frame.Attribute("mustprint") > "" Then
                ChMustPrint.Visible = True
            End If
            If Frame.Attribute("perlabel") > "" Then ChPerLabel.Visible = True
            ' Only one page-position indicator is shown, in the order onlyfirst, afterfirst,
            ' afterlast. afterpage is read only for after-last frames.
            If Frame.Attribute("onlyfirst") > "" Then
                ChFirst.Visible = True
            ElseIf Frame.Attribute("afterfirst") > "" Then
                ChAfter.Visible = True
            ElseIf Frame.Attribute("afterlast") > "" Then
                ChLast.Visible = True
                Select Case Frame.Attribute("afterpage")
                    Case "end"
                        ChAppendEnd.Visible = True
                    Case "even"
                        ChAppendEven.Visible = True
                    Case "odd"
                        ChAppendOdd.Visible = True
                End Select
            End If
            If Frame.Attribute("skipback") > "" Then
                ChSkipBack.Visible = True
            End If
        End If
    End Sub

    Private Sub ShowFrameMetrics()
        ShowFramePos()
        ShowFrameSize()
        ShowFrameFormat()
    End Sub

    Private Sub ShowFramePos()
        If ActiveFrame Is Nothing Then
            btLeft.Text = ""
            btTop.Text = ""
        Else
            ' Val takes the leading number of a CSS length, so "120px" shows as 120.
            btLeft.Text = Val(ActiveFrame.style.left)
            btTop.Text = Val(ActiveFrame.style.top)
        End If
    End Sub

    Private Sub ShowFrameSize()
        If ActiveFrame Is Nothing Then
            btWidth.Text = ""
            btHeight.Text = ""
        Else
            btWidth.Text = Val(ActiveFrame.style.width)
            btHeight.Text = Val(ActiveFrame.style.height)
        End If
    End Sub

    Private Sub ShowLayoutName()
        Dim Text = Body.GetAttribute("layoutTitle")
        If Text > "" Then
            ' The window title joins the layout title, or "New layout", with the printer name.
            MainFrm.Title(Me) = Text & " on " & Settings.PrinterName
        Else
            MainFrm.Title(Me) = "New layout on " & Settings.PrinterName
        End If
    End Sub

    Private Sub ShowPageView()
        Dim Show As Boolean
        For Each Frame In AllFrames()
            ' Each frame belongs to one page group, checked in the order onlyfirst, afterfirst,
            ' afterlast, then main. Its checkbox decides whether the frame is displayed.
            If Frame.GetBool("onlyfirst") Then
                Show = ChShowOnlyFirst.Checked
            ElseIf Frame.GetBool("afterfirst") Then
                Show = ChShowAfterFirst.Checked
            ElseIf Frame.GetBool("afterlast") Then
                Show = ChShowAfterLast.Checked
            Else
                Show = ChShowMain.Checked
            End If
            If Show Then
                RuntimeStyle(Frame).display = ""
            Else
                RuntimeStyle(Frame).display = "none"
            End If
        Next
        ' Drag bars and indicators are refreshed after visibility changes, since the active frame
        ' may now be hidden.
        ShowDragBars()
        ShowFrameFormat()
    End Sub

#End Region 'Show

#End Region 'Methods

End Class
