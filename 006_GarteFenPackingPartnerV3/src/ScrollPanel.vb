' Overlays a narrow panel on the right edge of a Scintilla editor and paints a scrollbar thumb
' plus coloured ticks for the line numbers in its six lists. When the editor gets a parent, the
' panel adds itself to that parent on top. Editor resizes reposition the panel, and content or
' scroll updates rescale it. SetScrollbar reads the vertical range, page and position, turns them
' into a pixels-per-line VScale and repaints, and Paint maps each line through Constrain with that
' scale. Hit tests report transparent, so the mouse reaches the editor beneath.
Imports System.Runtime.InteropServices

Class ScrollPanel
  Inherits Panel

  ''' <summary>
  ''' Line numbers filled by other code; Paint draws each list in its own column and colour, scaled
  ''' by VScale.
  ''' </summary>
  Friend Occurs As New List(Of Integer)
  Friend Breaks As New List(Of Integer)
  Friend Errors As New List(Of Integer)
  Friend Warnings As New List(Of Integer)
  Friend Plus As New List(Of Integer)
  Friend Minus As New List(Of Integer)
  ''' <summary>
  ''' Pixels per editor line, set by SetScrollbar.
  ''' </summary>
  Private VScale As Single
  Private ThumbVis As Boolean
  Private ThumbHover As Boolean
  Private ThumbRect As Rectangle
  Private Info As SCROLLINFO
  Sub New(ByVal Scintilla As ScintillaEdit)
    Sci = Scintilla
    Info = New SCROLLINFO
    ' GetScrollInfo requires cbSize to be set; mask 7 asks for range, page and position together.
    Info.cbSize = Marshal.SizeOf(Info)
    Info.fMask = 7
    BackColor = Color.WhiteSmoke
  End Sub
  Private Sub PnlScroll_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    If ThumbVis Then
      If ThumbHover Then
        e.Graphics.FillRectangle(Brushes.DimGray, ThumbRect)
      Else
        e.Graphics.FillRectangle(Brushes.Silver, ThumbRect)
      End If
    End If
    For Each LineNo As Integer In Occurs
      e.Graphics.FillRectangle(Brushes.DodgerBlue, 6, Constrain(LineNo, 2), 5, 3)
    Next
    For Each LineNo As Integer In Errors
      e.Graphics.FillRectangle(Brushes.Red, 0, Constrain(LineNo, 2), 5, 3)
    Next
    For Each LineNo As Integer In Warnings
      e.Graphics.FillRectangle(Brushes.DarkOrange, 0, Constrain(LineNo, 2), 5, 3)
    Next
    For Each LineNo As Integer In Breaks
      e.Graphics.FillRectangle(Brushes.DarkRed, 3, Constrain(LineNo, 2), 5, 3)
    Next
    For Each LineNo As Integer In Minus
      e.Graphics.FillRectangle(Brushes.Pink, 2, Constrain(LineNo, 2), 7, 3)
    Next
    For Each LineNo As Integer In Plus
      e.Graphics.FillRectangle(Brushes.LightGreen, 2, Constrain(LineNo, 2), 7, 3)
    Next
    Try
      ' Drawn last so the current-line bar sits over all markers.
      e.Graphics.FillRectangle(Brushes.DimGray, 0, Constrain(Sci.Lines(Sci.CurrentLine).DisplayIndex, 2), 12, 2)
    Catch
    End Try
  End Sub
  Private Function Constrain(ByVal Value As Integer, High As Integer)
    Value *= VScale
    If Value + High >= Height Then
      Return Height - High
    Else
      If Value <= 0 Then Return 0 Else Return Value - (High \ 2)
    End If
  End Function
  Private WithEvents Sci As ScintillaEdit

  Private Sub Sci_ParentChanged(Sender As Object, e As EventArgs) Handles Sci.ParentChanged
    Sci.Parent.Controls.Add(Me)
    BringToFront()
  End Sub
  Private Structure SCROLLINFO
    Public cbSize As Integer
    Public fMask As Integer
    Public min As Integer
    Public max As Integer
    Public nPage As Integer
    Public nPos As Integer
    Public nTrackPos As Integer
  End Structure
  Private Declare Function GetScrollInfo Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal nBar As Integer, ByRef scrollInfo As SCROLLINFO) As Integer

  Private Sub Sci_UpdateUI(sender As Object, e As ScintillaNET.UpdateUIEventArgs) Handles Sci.UpdateUI
    ' 1 + 4 is added before And is applied, so this tests Change And 5.
    If e.Change And 1 + 4 Then SetScrollbar()
  End Sub
  Private Sub SciEdit_Resize(sender As Object, e As EventArgs) Handles Sci.Resize
    If Sci.Height Then SetScrollbar(True)
  End Sub
  Private Sub SetScrollbar(Optional Resize As Boolean = Nothing)


    Dim SBW As Integer = SystemInformation.VerticalScrollBarWidth
    If Environment.OSVersion.Platform = PlatformID.Win32NT Then
      GetScrollInfo(Sci.Handle, 1, Info)
    Else
      ' user32 is not there under Mono: the editor's lines give the same range, page and position.
      Info.max = Sci.Lines.Count - 1
      Info.nPage = Sci.LinesOnScreen
      Info.nPos = Sci.FirstVisibleLine
    End If
    ThumbVis = Info.nPage <= Info.max
    If Resize Then
      ' Not False is True and CInt(True) is -1, so without word wrap the panel is 12 pixels
      ' shorter; with wrap the offset is 0.
      Dim WWOffset As Integer = 12 * CInt(Not Sci.WordWrap)
      If ThumbVis Then
        SetBounds(Sci.Left + Sci.Width - SBW, Sci.Top + 12, SBW, Sci.Height - 24 + WWOffset)
      Else
        SetBounds(Sci.Left + Sci.Width - SBW, Sci.Top, SBW, Sci.Height + WWOffset)
      End If
    End If

    ' The panel is usually short than the scrollbar - we scale to fit it
    VScale = (Height / (Info.max * Sci.TextHeight)) * Sci.TextHeight

    ' VScale reduces to Height / max; a 400-pixel panel over max 199 gives about 2 pixels per
    ' line, the unit for the thumb's top and height.
    If ThumbVis Then
      ThumbRect.X = 0
      ThumbRect.Width = SBW
      ThumbRect.Y = Info.nPos * VScale
      ThumbRect.Height = Info.nPage * VScale
    End If

    Refresh()
  End Sub
  Protected Overrides Sub WndProc(ByRef m As Message)

    ' &H84 is WM_NCHITTEST; answering -1 (HTTRANSPARENT) lets clicks pass through to the window
    ' beneath.
    If m.Msg = &H84 Then
      m.Result = New IntPtr(-1)
    Else
      MyBase.WndProc(m)
    End If
  End Sub
End Class
