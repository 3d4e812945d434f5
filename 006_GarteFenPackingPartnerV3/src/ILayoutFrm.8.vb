' Edits label layouts held as frame elements in an MSHTML document. Frames are navigated by tab
' index, given a PNG strip of state icons, hidden or shown by page role, and resized or retitled
' through the form's toolbar boxes. The methods share the active frame, the selected frames, the
' document body and the temp-file counter. Text and size edits sit between BeginUndo and EndUndo
' so each one undoes as a single step. SetTabOrder assigns the tab indexes that SetNextTab walks
' through.
Imports GarteFen.Extensions
Imports mshtml
Imports System.Drawing.Drawing2D
Imports GarteFen.CommonMod
Imports GarteFen.PublicMod
Imports GarteFen.MSHTMLMod

Partial Public Class ILayoutFrm : Inherits HForm
    ''' <summary>
    ''' Rolling counter from 0 to 999 for the temp PNG names in SetStateImage, so each strip gets a
    ''' new file name; after 999 it wraps to 0, giving "0000.png".
    ''' </summary>
    Dim ga As Integer

    ''' <summary>
    ''' The title and file name are kept only as body attributes: the same-named attributes are
    ''' removed from dEdit, and ShowLayoutName then rebuilds the window title from the body.
    ''' </summary>
    Private Sub SetLayoutName(Lay As LayoutMod.LayoutStruct)
        On Error Resume Next
        Body.SetAttribute("layoutTitle", Lay.Title)
        Body.SetAttribute("layoutFile", Lay.FileName)

        With dEdit
            .removeAttribute("layoutTitle")
            .removeAttribute("layoutFile")
        End With

        ShowLayoutName()
    End Sub

    ''' <summary>
    ''' Wraps through tab indexes as set by SetTabOrder. With 4 frames (f = 4), going forward from 3
    ''' gives 4, which equals f, so it becomes 1; going back from 1 gives 0, which becomes 3. If no
    ''' frame has the target index, the selection is unchanged.
    ''' </summary>
    Public Sub SetNextTab(Back As Boolean)
        On Error Resume Next
        Dim x, f As Integer
        f = Frames.length

        If (Back) Then
            x = ActiveFrame.tabindex - 1
            If (x = 0) Then x = f - 1
        Else
            x = ActiveFrame.tabindex + 1
            If (x = 0) Or (x = f) Then x = 1
        End If

        For Each frm In Frames()
            If (frm.tabindex = x) Then
                SelectFrame(frm)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds an icon strip from the element's attributes, saves it as a PNG in the temp folder and
    ''' shows it as the element's runtime background. Because mustexist/mustprint and
    ''' onlyfirst/afterfirst/afterlast are exclusive chains, at most five icons are drawn.
    ''' </summary>
    Public Sub SetStateImage(ByVal Elm As IHTMLElement2)
        On Error Resume Next

        ' Each state icon takes a 20 px slot, so the 100 px strip holds five icons. pt.X counts the
        ' slots used.
        Dim Bmp = New Bitmap(100, 20)
        Dim Gr = Graphics.FromImage(Bmp)
        Dim pt = New Point(0, 0)
        Dim b = Elm.getAttribute("barcode").ToString()

        ' String comparison with "" is true for any non-empty value, so the mere presence of the
        ' attribute is enough.
        If (b > "") Then
            If b = "codeQR" Then
                Gr.DrawImage(My.Resources.barcode_QR, pt)
            Else
                Gr.DrawImage(My.Resources.Barcode, pt)
            End If

            pt.X = pt.X + 20
        End If

        If (Elm.getAttribute("mustexist").ToString() > "") Then
            Gr.DrawImage(My.Resources.mustexist, pt)
            pt.X = pt.X + 20
        Else
            If (Elm.getAttribute("mustprint").ToString() > "") Then
                Gr.DrawImage(My.Resources.mustprint, pt)
                pt.X = pt.X + 20
            End If
        End If

        If (Elm.getAttribute("perlabel").ToString() > "") Then
            Gr.DrawImage(My.Resources.perlabel, pt)
            pt.X = pt.X + 20
        End If

        If (Elm.getAttribute("onlyfirst").ToString() > "") Then
            Gr.DrawImage(My.Resources.first, pt)
            pt.X = pt.X + 20
        Else
            If (Elm.getAttribute("afterfirst").ToString() > "") Then
                Gr.DrawImage(My.Resources.after, pt)
                pt.X = pt.X + 20
            Else
                If (Elm.getAttribute("afterlast").ToString() > "") Then
                    Gr.DrawImage(My.Resources.last, pt)

                    ' The afterpage count is drawn 2 px into the same slot as the "last" icon,
                    ' before pt.X advances; an afterpage of "2" overlays a bold 2 on that icon.
                    Dim n = Elm.getAttribute("afterpage").ToString().ToDec(3)

                    If (n > 0) Then
                        Gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                        Using fnt = New Font("Segoe UI", 9, FontStyle.Bold)
                            Gr.DrawString(n, fnt, Brushes.Black, pt.X + 2, 1)
                        End Using
                    End If

                    pt.X = pt.X + 20
                End If
            End If
        End If

        If (Elm.getAttribute("skipback").ToString() > "") Then
            Gr.DrawImage(My.Resources.skipback, pt)
            pt.X = pt.X + 20
        End If

        ' pt.X still 0 means no attribute matched, so any old strip is cleared.
        If (pt.X <> 0) Then
            ga = (ga + 1) Mod 1000
            Dim fn = TempFolder() & Format(ga, "0000") & ".png"
            Bmp.Save(fn, Imaging.ImageFormat.Png)
            ' runtimeStyle overrides what is displayed without writing into the element's style
            ' attribute.
            Elm.runtimeStyle.backgroundImage = "url('" & fn.ToUrl & "')"
            Elm.runtimeStyle.backgroundRepeat = "no-repeat"
        Else
            Elm.runtimeStyle.backgroundImage = ""
        End If

        ' Under On Error Resume Next, a failure above falls through to here, so the GDI objects
        ' are still released.
        Gr.Dispose()
        Bmp.Dispose()
    End Sub

    Private Sub SetFramesImage()
        For Each frm In Frames()
            SetStateImage(frm)
        Next
    End Sub

    ''' <summary>
    ''' False removes the attribute rather than storing false, because SetStateImage treats any
    ''' non-empty value as set.
    ''' </summary>
    Private Sub SetFramesFormat(Name As String, Value As Boolean)
        For Each frm In SelectedFrames
            If Value Then
                frm.setAttribute(Name, True)
            Else
                frm.removeAttribute(Name)
            End If
        Next
    End Sub

    Private Sub SetInvoiceStyle()
        With LastChild
            ' The id joins time parts without padding, for example second 5, minute 7, day 40, ms
            ' 123 gives "invoice_5740123". The rule below is scoped to that id, so the border
            ' applies only to this frame's cells.
            .id = "invoice_" & Now.Second & Now.Minute & Now.DayOfYear & Now.Millisecond
            .all("style").innerText = "#" & .id & " .td{border:black 1px solid}"
        End With

        SelectFrame(LastChild)
    End Sub

    Private Sub SetTabOrder(Optional MoveFocus As Boolean = False)
        On Error Resume Next

        Dim n, i, f As Integer
        Dim Frms() As String
        Dim Frm As Object

        f = Frames.length - 1
        ReDim Frms(f)

        Frm = ActiveFrame()
        n = 0

        For Each frm In Frames()
            ' Key is top (4 digits), left (4 digits), original index (3 digits), so a string sort
            ' orders by top and then left. For top 12, left 30 and index 2 the key is
            ' "00120030002", and Substring(8,3) recovers "002". Offsets must stay below 10000 for
            ' the order to hold.
            Frms(n) = String.Format("{0:0000}{1:0000}{2:000}", frm.offsetTop, frm.offsetLeft, n)
            n = n + 1
        Next
        Array.Sort(Frms)

        ' Sorted entries 1 to f get a tab index equal to their sorted position.
        For i = 1 To f
            Frames()(Val(Frms(i).Substring(8, 3))).tabindex = i
        Next

        If MoveFocus Then
            ' A nonzero f means more than one frame, so sorted entry 1 is selected; otherwise
            ' focus goes to the body.
            If f Then
                SelectFrame(Frames()(Val(Frms(1).Substring(8, 3))))
            Else
                Body.Focus()
            End If
        End If
    End Sub

    Private Sub SetText(ByVal Text As String)
        On Error Resume Next

        BeginUndo("Change Text")

        ' A control selection replaces the text of each selected frame; a text selection replaces
        ' only the selected range inside the active frame. Autofit frames are resized afterwards.
        If MSDoc.selection.type = "Control" Then
            For Each frm In SelectedFrames()
                frm.innerText = Text

                If frm.GetBool("autofit") Then
                    LayoutMod.AutoSizeFrame(frm)
                End If
            Next
        Else
            SelectRng.text = Text

            If ActiveFrame.GetBool("autofit") Then
                LayoutMod.AutoSizeFrame(ActiveFrame)
            End If
        End If

        EndUndo()
    End Sub

    Private Sub SettingsMenu_Click(sender As Object, e As EventArgs) Handles SettingsMenu.Click
        Using f = New PrintDlg
            ' CheckChangePaper is called with True before the dialog and with False after Settings
            ' is taken back from it.
            CheckChangePaper(True)
            f.Settings = Settings
            f.ShowOptions()
            Settings = f.Settings
            CheckChangePaper(False)
        End Using
    End Sub

    Private Sub setZoom(ByVal Value As Integer)
        On Error Resume Next

        ' Only values 11 to 499 are applied, for example 500 is ignored. The accepted value is
        ' saved under Layouts/Zoom, and txZoom is not rewritten while the user is typing in it.
        If (Value > 10 And Value < 500) Then
            wbEdit.ActiveXInstance.ExecWB(63, 2, Value, IntPtr.Zero)
            Ini.Write("Layouts", "Zoom", Value)
            If (Not txZoom.Focused) Then txZoom.Text = Value
        End If
    End Sub

    Private Sub SizeFields(x As Integer, y As Integer)
        BeginUndo("Size Field")

        For Each frm In SelectedFrames()
            ' Val reads the leading number of "25mm" as 25; with x = 2 the width becomes "27mm".
            frm.style.width = Val(frm.style.width) + x & "mm"
            frm.style.height = Val(frm.style.height) + y & "mm"
        Next

        ShowDragBars()
        ShowFramePos()
        EndUndo()
    End Sub

    Private Sub ShowDragBars()
        On Error Resume Next
        Dim frm As IHTMLElement = ActiveFrame()

        ' Drag bars are shown only when the active frame's first child is identified as "table";
        ' in every other case they are hidden.
        If MSHTMLMod.Count(frm) <> 0 Then
            If MSHTMLMod.IsID(MSHTMLMod.Child(frm, 0), "table") Then
                SetDragBars(frm)
                Exit Sub
            End If
        End If

        HideDragBars()
    End Sub

    Private Sub ShowFrameMetrics()
        ShowFramePos()
        ShowFrameSize()
    End Sub

    Private Sub ShowFramePos()
        On Error Resume Next

        If (ActiveFrame() Is Nothing) Then
            btLeft.Text = ""
            btTop.Text = ""
        Else
            ' Val drops the "mm" unit so the boxes show bare numbers.
            btLeft.Text = Val(ActiveFrame.style.left)
            btTop.Text = Val(ActiveFrame.style.top)
        End If
    End Sub

    Private Sub ShowFrameSize()
        On Error Resume Next

        If (ActiveFrame() Is Nothing) Then
            btWidth.Text = ""
            btHeight.Text = ""
        Else
            btWidth.Text = Val(ActiveFrame.style.width)
            btHeight.Text = Val(ActiveFrame.style.height)
        End If
    End Sub

    Private Sub ShowLayoutName()
        On Error Resume Next
        ' The layoutTitle attribute is written by SetLayoutName.
        Dim Title = Body.GetAttribute("layoutTitle")

        If (Title > "") Then
            MainFrm.Title(Me) = Title & " on " & Settings.PrinterName
        Else
            MainFrm.Title(Me) = "New layout on " & Settings.PrinterName
        End If
    End Sub

    Private Sub ShowPageView()
        On Error Resume Next
        Dim Show As Boolean

        ' The first matching attribute decides, in the order onlyfirst, afterfirst, afterlast;
        ' frames with none of them follow chShowMain. Hiding goes through runtimeStyle, so the
        ' saved style is untouched.
        For Each frm As IHTMLElement In Frames()
            If frm.GetBool("onlyfirst") Then
                Show = chShowOnlyFirst.Checked
            Else
                If frm.GetBool("afterfirst") Then
                    Show = chShowAfterFirst.Checked
                Else
                    If frm.GetBool("afterlast") Then
                        Show = chShowAfterLast.Checked
                    Else
                        Show = chShowMain.Checked
                    End If
                End If
            End If

            frm.RuntimeStyle.display = If(Show, "", "none")
        Next

        ShowDragBars()
    End Sub

    Private Function TableStyle(Elem As IHTMLStyleElement) As IHTMLStyle
        On Error Resume Next

        ' Returns the style of the first rule whose selector ends in ".td", the shape
        ' SetInvoiceStyle writes. It returns Nothing when no rule matches.
        For n = 0 To Elem.styleSheet.rules.length - 1
            With Elem.styleSheet.rules.item(n)
                If (.selectorText Like "*.td") Then
                    Return .style
                End If
            End With
        Next
    End Function

    ''' <summary>
    ''' Also returns True when nothing is selected.
    ''' </summary>
    Private Function TextOnlySelected() As Boolean
        For Each frm In SelectedFrames()
            If (frm.tagName = "IMG") Then
                Return False
            End If
        Next

        Return True
    End Function

    Private Sub txCountAcross_TextChanged(sender As Object, e As EventArgs) Handles txCountAcross.TextChanged
        ' Val turns non-numeric text into 0, and these handlers assign on every keystroke.
        CountAcross = Val(txCountAcross.Text)
    End Sub

    Private Sub txCountDown_TextChanged(sender As Object, e As EventArgs) Handles txCountDown.TextChanged
        CountDown = Val(txCountDown.Text)
    End Sub

    Private Sub txGapAcross_TextChanged(sender As Object, e As EventArgs) Handles txGapAcross.TextChanged
        GapAcross = Val(txGapAcross.Text)
    End Sub

    Private Sub txGapDown_TextChanged(sender As Object, e As EventArgs) Handles txGapDown.TextChanged
        GapDown = Val(txGapDown.Text)
    End Sub

    Private Sub txLabelHeight_TextChanged(sender As Object, e As EventArgs) Handles txLabelHeight.TextChanged
        LabelHeight = Val(txLabelHeight.Text)
    End Sub

    Private Sub txLabelWidth_TextChanged(sender As Object, e As EventArgs) Handles txLabelWidth.TextChanged
        LabelWidth = Val(txLabelWidth.Text)
    End Sub

    Private Sub txMarginLeft_TextChanged(sender As Object, e As EventArgs) Handles txMarginLeft.TextChanged
        MarginLeft = Val(txMarginLeft.Text)
    End Sub

    Private Sub txMarginTop_TextChanged(sender As Object, e As EventArgs) Handles txMarginTop.TextChanged
        MarginTop = Val(txMarginTop.Text)
    End Sub

    Private Sub txRotate_KeyDown(sender As Object, e As KeyEventArgs) Handles txRotate.KeyDown
        Select Case e.KeyCode
            ' Closes the dropdown, and SuppressKeyPress keeps the key out of the box.
            Case Keys.Enter, Keys.Tab, Keys.Escape
                btFormat.DropDown.Close()
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub txRotate_TextChanged(sender As Object, e As EventArgs) Handles txRotate.TextChanged
        On Error Resume Next

        ' Applied only while focused, so text set from code does not push a rotation back.
        If (txRotate.Focused) Then Rotate = Num(txRotate.Text)
    End Sub

    Private Sub txRotateCM_KeyDown(sender As Object, e As KeyEventArgs) Handles txRotateCM.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Tab, Keys.Escape
                mContext.Close()
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub txRotateCM_TextChanged(sender As Object, e As EventArgs) Handles txRotateCM.TextChanged
        On Error Resume Next

        If (txRotateCM.Focused) Then Rotate = Num(txRotateCM.Text)
    End Sub

    Private Sub txZoom_KeyDown(sender As Object, e As KeyEventArgs)
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Tab) Then btZoom.DropDown.Close()
    End Sub

    Private Sub txZoom_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Swallows the Enter character so it never reaches the box's text.
        e.Handled = (e.KeyChar = vbCr)
    End Sub

    Private Sub txZoom_TextChanged(sender As Object, e As EventArgs)
        ' Runs on each keystroke; partial values such as "1" fall outside setZoom's range and are
        ' ignored.
        setZoom(Val(txZoom.Text))
    End Sub

    Private Sub Undo()
        On Error Resume Next
        MSDoc.execCommand("Undo", False)
    End Sub

    Private Sub Unlink()
        On Error Resume Next

        ' One range is moved over each anchor in turn and unlinked, which strips every link in the
        ' body.
        With TxtRange(Body.DomElement)
            For Each ln As HtmlElement In Body.GetElementsByTagName("A")
                .moveToElementText(ln.DomElement)
                .execCommand("unlink")
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies position and size, but no other style, from Style onto LastChild.
    ''' </summary>
    Private Sub UpdateMetrics(Style As IHTMLStyle)
        With LastChild
            .style.left = Style.left
            .style.top = Style.top
            .style.width = Style.width
            .style.height = Style.height
        End With
    End Sub
End Class
