' Part of a form that edits a label layout as HTML in a WebBrowser control through the MSHTML
' object model. When the document finishes loading, the load handler turns on element positioning
' and selection, and it caches the paper, label, fields and drag elements that the other members
' use. After that, key presses are routed to editing commands, toolbar buttons are enabled
' according to the active frame and the selection, and frame stacking is renumbered on request.
Imports mshtml

Partial Public Class ILayoutFrm : Inherits HForm

#Region "Classes"
    Private Structure UndoStruct
        Dim Html As String
        Dim Bookmark As String
    End Structure
#End Region

#Region "Declarations"
    ''' <summary>
    ''' BdrLeft through BdrBottom are powers of two, so several sides can be combined with Or;
    ''' BdrNone is 0 and BdrAll is 1.
    ''' </summary>
    Private Enum BorderStyleEnum
        BdrNone
        BdrAll
        BdrLeft = 2
        BdrRight = 4
        BdrTop = 8
        BdrBottom = 16
    End Enum

    Private Enum BorderWidthEnum
        Bdr1px = 1
        BdrHalf = 2
        Bdr1mm = 3
        Bdr2mm = 4
        Bdr3mm = 5
        Bdr4mm = 6
        Bdr5mm = 7
    End Enum

    Private Enum FieldStyleEnum
        Left
        Top
        Width
        Height
        Align
        Colour
        FontFamily
        FontSize
        FontStyle
        FontWeight
        TextDecoration
        TextTransform
        Rotate
    End Enum

    ''' <summary>
    ''' Left through Justify run from 1 to 4, which matches the 1-based order of the image keys that
    ''' Choose picks in UpdateToolBar.
    ''' </summary>
    Private Enum FieldAlignEnum
        None
        Left
        Centre
        Right
        Justify
    End Enum

#End Region

#Region "Methods"
    ''' <summary>
    ''' The menu image for a checked state: a checked item shows its image framed, as a checked
    ''' tool-strip button is drawn; an unchecked one shows it plain. The image's Tag keeps the
    ''' state, which the click handlers toggle.
    ''' </summary>
    Private Function Checked(ByVal Img As Image, ByVal State As Boolean) As Image
        If Img Is Nothing Then Return Nothing
        ' Drawing happens on a copy, so the caller's image is left unframed.
        Dim Bmp As New Bitmap(Img)
        If State Then
            Using G = Graphics.FromImage(Bmp)
                ' Width-1 and Height-1 keep the rectangle's right and bottom edges inside the
                ' bitmap.
                G.DrawRectangle(SystemPens.Highlight, 0, 0, Bmp.Width - 1, Bmp.Height - 1)
            End Using
        End If
        Bmp.Tag = State
        Return Bmp
    End Function

    Private Sub UpdateToolBar()
        ' Every error is skipped, so a member that an item lacks does not stop the loop over later
        ' items.
        On Error Resume Next
        Dim FrameActive As Boolean = IsFrameActive()
        Dim SelTextOnly As Boolean = TextOnlySelected()

        For Each Item In tStrip.Items
            Select Case LCase(Item.Name)
                Case "btsave" : Continue For
                Case "btleft", "bttop" : Item.enabled = FrameActive : ShowFramePos()
                Case "btwidth", "btheight" : Item.enabled = FrameActive : ShowFrameSize()
                Case "btedit" : Item.Enabled = FrameActive
                ' Choose is 1-based: an alignment of 3 selects "Right", and a value outside 1 to 4
                ' gives Nothing.
                Case "btalign" : Item.enabled = FrameActive And SelTextOnly : Item.imagekey = Choose(FieldAlign, "Left", "Centre", "Right", "Full")
                Case "btfield" : Item.enabled = FrameActive And SelTextOnly
                Case "btformat" : Item.enabled = FrameActive
                Case "btbarcode" : Item.enabled = FrameActive And SelTextOnly : Item.checkstate = FrameBarcodeName
                Case "btfont", "btcolour", "btborder", "btclear", "btfields" : Item.enabled = FrameActive And SelTextOnly
                Case "bttoback", "bttofront" : Item.Enabled = FrameActive
            End Select
        Next
    End Sub

    Private Sub UpdateZIndex(Order As Integer)
        On Error Resume Next
        Dim b As Integer
        Dim core(Frames.length - 2) As String
        For Each f In Frames()
            ' The key sorts by zIndex first and then by document position, so zIndex 3 at source
            ' index 17 becomes "00030017".
            If f.tagName <> "BR" Then core(b) = Format(f.style.zIndex, "0000") & Format(f.sourceIndex, "0000") : b += 1
        Next

        Array.Sort(core)
        b = 1

        For Each z In core
            ' The last four digits recover the sourceIndex, which indexes MSDoc.all.
            Dim fNo As Integer = CInt(z.Substring(z.Length - 4))
            ' Frames are renumbered 1, 2, 3 and so on in sorted order, which closes gaps and ties.
            MSDoc.all(fNo).style.zindex = b : b += 1
        Next

        ' After renumbering, every other frame has a zIndex of at least 1, so 0 puts the active
        ' frame behind all of them. With three frames, b ends at 4, which puts it in front.
        If Order = -1 Then ActiveFrame().style.zIndex = 0
        If Order = 1 Then ActiveFrame().style.zIndex = b
    End Sub

#End Region

#Region "EventHandlers"
    Private Sub wbEdit_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles wbEdit.DocumentCompleted
        On Error Resume Next

        ' These MSHTML commands let absolutely positioned elements be dragged, resized live and
        ' selected several at a time.
        MSDoc.execCommand("2d-Position", False, True)
        MSDoc.execCommand("LiveResize", False, True)
        MSDoc.execCommand("MultipleSelection", False, True)

        ' This caches the document and its elements for the other members, so those members rely
        ' on this handler having run first.
        Markup = MSDoc
        Paper = MSDoc.getElementById("paper")
        Label = MSDoc.getElementById("label")
        Body = wbEdit.Document.Body

        Body.Document.AttachEventHandler("onselectionchange", AddressOf Body_SelectionChangeEvent)

        '----Setup editing area for text editing
        Edit = wbEdit.Document.GetElementById("fields")
        dEdit = Edit.DomElement

        DragDiv = MSDoc.getElementById("drag")

        ' runtimeStyle changes only how the page is displayed. The element's style attribute is
        ' left alone, so these editing colours are not written into the saved markup.
        Paper.runtimeStyle.backgroundColor = "#f8f8f8"
        Label.runtimeStyle.backgroundColor = "white"
        Label.runtimeStyle.border = "1px solid #808080"
    End Sub

    Private Sub wbEdit_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles wbEdit.PreviewKeyDown
        If e.KeyCode = Keys.F1 Then
            OnHelpRequested(New HelpEventArgs(New Point()))
        ElseIf e.Control Then
            Select Case e.KeyCode
                ' Ctrl+T and Ctrl+W are caught here and do nothing.
                Case Keys.T : Exit Sub
                Case Keys.W : Exit Sub
                Case Keys.A : SelectAll()
                Case Keys.C : Copy()
                Case Keys.V : Paste()
                Case Keys.X : Cut()
                Case Keys.Z : Undo()
                Case Keys.Y : Redo()
                Case Keys.S : If e.Shift Then SaveLayout(True, True) Else SaveLayout(False, False)
                ' The menu check is toggled first, and then its CheckState is copied into the
                ' field setting.
                Case Keys.B : mnBold.Checked = Not (mnBold.Checked) : FieldBold = mnBold.CheckState
                Case Keys.I : mnItalic.Checked = Not (mnItalic.Checked) : FieldItalic = mnItalic.CheckState
                Case Keys.U : mnUline.Checked = Not (mnUline.Checked) : FieldUline = mnUline.CheckState
            End Select
        ElseIf e.KeyCode = Keys.Delete Then
            ' Passes True when whole elements are selected rather than text.
            Delete(If(MSDoc.selection.type = "Control", True, False))
        End If
    End Sub
#End Region

End Class
