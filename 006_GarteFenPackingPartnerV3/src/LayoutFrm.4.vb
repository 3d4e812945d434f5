' Tracks which element of the design surface is being edited, exposes its style, table and header
' colour, and keeps the recent-documents queue. ActiveFrame works out the element from the control
' selection or the focused element inside dEdit, and moves a ghostwhite runtime highlight from the
' previously tracked hv to it. ActiveFrame2, ActiveStyle, ActiveTable and HeaderColour all read
' through it, so any access can move that highlight. HeaderColour writes sit between BeginUndo and
' EndUndo so each change is one undo step.
Partial Public Class LayoutFrm
    Inherits TabForm

    Public WithEvents tStrip As GarteFen.PackingPartnerV3.ToolStripEx

    Private Property HeaderColour As Color
        Get
            ' Any failure reading the fourth entry of the frame's all collection, including having
            ' no active frame, falls back to black.
            Try
                Return ( _
                    ActiveFrame.all(3).style.backgroundColor.ToString() _
                ).fromHTML()
            Catch
                Return Color.Black
            End Try
        End Get
        Set(ByVal value As Color)
            BeginUndo("Header Colour")
            ActiveFrame.all(3).style.backgroundColor = value.ToHTML()
            EndUndo()
        End Set
    End Property

    Private ReadOnly Property ActiveFrame As mshtml.IHTMLElement
        Get
            Dim NewHv As mshtml.IHTMLElement

            ' With a control selection the last item of Range is used; otherwise the focused
            ' element counts only when dEdit contains it.
            If MSDoc.selection.type = "Control" Then
                NewHv = Range.item(Range.length - 1)
            ElseIf dEdit.contains(MSDoc.activeElement) Then
                NewHv = MSDoc.activeElement
            Else
                NewHv = Nothing
            End If

            ' The highlight is moved only when the tracked element changes, so repeated reads
            ' leave styles alone.
            If Not NewHv Is hv Then

                If Not hv Is Nothing Then
                    RuntimeStyle(hv).backgroundColor = ""
                End If

                If Not NewHv Is Nothing Then
                    RuntimeStyle(NewHv).backgroundColor = "ghostwhite"
                End If

                hv = NewHv
            End If

            Return NewHv
        End Get
    End Property

    Private ReadOnly Property ActiveFrame2 As mshtml.IHTMLElement2
        Get
            Return DirectCast(ActiveFrame, mshtml.IHTMLElement2)
        End Get
    End Property

    Private Function ActiveStyle() As mshtml.IHTMLStyle
        ' Tables take their style from the frame's style element through TableStyle, not from the
        ' frame's inline style.
        If IsActiveTable() Then
            Return TableStyle(DirectCast(Query(ActiveFrame, "style"), mshtml.IHTMLStyleElement))
        Else
            Return ActiveFrame.style
        End If
    End Function

    Private ReadOnly Property ActiveTable As mshtml.IHTMLTable
        Get
            Try
                ' Gives Nothing when the frame has no table or there is no frame.
                Return DirectCast(ActiveFrame2.getElementsByTagName("table").Cast(Of Object).ElementAtOrDefault(0), mshtml.IHTMLTable)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Private Sub AddRecentList(ByVal File As String)
        'Recent Docs list
        Dim CurFile As String = ""

        If RecentList.Contains(File) Then
            'Re-Queue every other entry in its current order, then put the one selected at the newest end.
            For i As Integer = 1 To RecentList.Count
                CurFile = RecentList.Dequeue()
                If CurFile <> File Then RecentList.Enqueue(CurFile)
            Next
            RecentList.Enqueue(File)
        Else
            RecentList.Enqueue(File)
            ' Adding a sixth entry drops the oldest, so the list holds at most five.
            If RecentList.Count = 6 Then RecentList.Dequeue()
        End If

        SaveRecentList()
    End Sub
End Class
