Imports System.Drawing.Drawing2D
Imports System.Reflection

''' <summary>
''' Members of General that the controls call and General.vb does not hold. The user32 messages run
''' natively on Windows; where user32 is not there (Mono), the effects the controls rely on are
''' made through WinForms.
''' </summary>
Partial Module General

    ''' <summary>
    ''' Rounded outline, 2 px corner radius, that tool-strip hosts fill and draw round their control.
    ''' </summary>
    Friend Function BorderPath(Rect As Rectangle) As GraphicsPath
        Const Diameter As Integer = 4
        BorderPath = New GraphicsPath
        BorderPath.AddArc(Rect.X, Rect.Y, Diameter, Diameter, 180, 90)
        BorderPath.AddArc(Rect.Right - Diameter, Rect.Y, Diameter, Diameter, 270, 90)
        BorderPath.AddArc(Rect.Right - Diameter, Rect.Bottom - Diameter, Diameter, Diameter, 0, 90)
        BorderPath.AddArc(Rect.X, Rect.Bottom - Diameter, Diameter, Diameter, 90, 90)
        BorderPath.CloseFigure()
    End Function

    ''' <summary>
    ''' EM_SETEVENTMASK switches the notifications of a RichTextBoxEx off and on again (SetRedraw).
    ''' Redraw and margin messages only change the look and are left alone off Windows.
    ''' </summary>
    Friend Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As MESSAGES, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        If OnWindows Then Return NativeSendMessage(hWnd, Msg, wParam, lParam)
        If Msg = MESSAGES.EM_SETEVENTMASK Then
            Dim Box = TryCast(Control.FromHandle(hWnd), RichTextBoxEx)
            If Box IsNot Nothing Then
                Dim Previous As Integer = Box.EventMask
                Box.EventMask = lParam.ToInt32
                Return New IntPtr(Previous)
            End If
        End If
        Return IntPtr.Zero
    End Function

    ''' <summary>
    ''' The scroll position of a text box in pixels, read and set through its own scroll bars.
    ''' </summary>
    Friend Function RTScroll(ByVal hWnd As IntPtr, ByVal Msg As SCROLLPOS, ByVal wParam As IntPtr, ByRef Pos As Point) As IntPtr
        If OnWindows Then Return NativeRTScroll(hWnd, Msg, wParam, Pos)
        Dim Box = TryCast(Control.FromHandle(hWnd), TextBoxBase)
        If Box Is Nothing Then Return IntPtr.Zero
        Dim BarX As ScrollBar = TextScrollBar(Box, "hscroll")
        Dim BarY As ScrollBar = TextScrollBar(Box, "vscroll")
        If BarX Is Nothing Or BarY Is Nothing Then Return IntPtr.Zero
        If Msg = SCROLLPOS.EM_GETSCROLLPOS Then
            Pos = New Point(BarX.Value, BarY.Value)
        Else
            BarX.Value = Math.Max(BarX.Minimum, Math.Min(Pos.X, BarX.Maximum - BarX.LargeChange + 1))
            BarY.Value = Math.Max(BarY.Minimum, Math.Min(Pos.Y, BarY.Maximum - BarY.LargeChange + 1))
        End If
        Return New IntPtr(1)
    End Function

    Private Function TextScrollBar(Box As TextBoxBase, Name As String) As ScrollBar
        Dim Field As FieldInfo = GetType(TextBoxBase).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If Field Is Nothing Then Return Nothing
        Return TryCast(Field.GetValue(Box), ScrollBar)
    End Function

End Module
