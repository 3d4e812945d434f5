''' <summary>
''' Allgemeine Hilfsfunktionen für GarteFen.
''' </summary>
Public Module General
    ''' <summary>
    ''' Font given in CSS shorthand order, size first and then family, as one string.
    ''' </summary>
    Public Const HTMLFont As String = "9pt Segoe UI"

#Region "Imports"
    ''' <summary>
    ''' Pens and brushes are declared As Object, so the DrawRectangle and FillRectangle calls that
    ''' take them bind late and pick their overload at run time. Each one is created once and shared
    ''' by every Draw routine in this module.
    ''' </summary>
    Friend ShadowLine As Object = New Pen(Color.Gainsboro)
    Private WindowFill As Object = New SolidBrush(Color.White)
    Friend DisableFill As Object = New SolidBrush(Color.FromKnownColor(KnownColor.ButtonFace))
    Friend DisablePen As Object = New Pen(Color.FromKnownColor(KnownColor.ButtonFace))
    Friend DisableColor As Color = Color.FromKnownColor(KnownColor.ButtonFace)
#End Region

#Region "Grafik"
    ''' <summary> Rahmen zeichnen </summary>
    ''' <param name="Graphics">Formulargrafik</param>
    ''' <param name="Ctl">Optionales Steuerelement</param>
    Public Sub DrawBorder(ByVal Graphics As Graphics, Optional ByVal Ctl As Control = Nothing)
        ' With Resume Next, a failing line is skipped silently and the next one runs. A bad
        ' Graphics or control therefore draws nothing instead of throwing.
        On Error Resume Next
        Dim Rct As Rectangle
        If Ctl Is Nothing Then
            ' One is subtracted because a one-pixel pen covers Width+1 columns. For a 200×100 clip
            ' the rectangle 0,0,199,99 puts the right and bottom lines on the last pixel column
            ' and row.
            Rct = New Rectangle(0, 0, Graphics.ClipBounds.Width - 1, Graphics.ClipBounds.Height - 1)
            Graphics.DrawRectangle(ShadowLine, Rct)
        ElseIf Ctl.Visible Then
            ' The frame sits one pixel outside the control. For Left=10 and Width=50 the lines
            ' fall at x=9 and x=9+51=60, just beyond the control's columns 10 to 59.
            Rct = New Rectangle(Ctl.Left - 1, Ctl.Top - 1, Ctl.Width + 1, Ctl.Height + 1)
            Graphics.DrawRectangle(ShadowLine, Rct)
        End If
    End Sub
    ''' <summary> Combo zeichnen </summary>
    ''' <param name="Graphics">Formulargrafik</param>
    ''' <param name="Ctl">das Steuerelement</param>
    ''' <remarks>Zeichnen der Kombobox funktioniert nicht, weil die Kombobox bereits gezeichnet ist. Die Funktion verhält sich wie DrawBorder</remarks>
    Public Sub DrawCombo(ByVal Graphics As Graphics, ByVal Ctl As Control)
        On Error Resume Next
        ' A hidden combo gets no border, as in DrawBorder.
        If Not Ctl.Visible Then Exit Sub
        ' This uses the same outside-by-one geometry as DrawBorder, so combos and lists get
        ' identical frames.
        Dim Rct As New Rectangle(Ctl.Left - 1, Ctl.Top - 1, Ctl.Width + 1, Ctl.Height + 1)
        Graphics.DrawRectangle(ShadowLine, Rct)
    End Sub
    ''' <summary>Rahmen um aktive Steuerelemente zeichnen</summary>
    ''' <param name="Control">das Hauptsteuerelement</param>
    Public Sub DrawControls(ByVal Control As Control)
        On Error Resume Next
        ' CreateGraphics draws straight onto the container outside a Paint event, and Using
        ' disposes the surface afterwards.
        Using Graphics As Graphics = Control.CreateGraphics
            For Each Ctl As Object In Control.Controls
                ' Matching goes by exact type name, so a class derived from TextBox, ListBox and
                ' so on is not framed. Only direct children are visited, never nested ones.
                Select Case Ctl.GetType.Name
                    Case "ListView", "ListBox", "CheckedListBox", "TreeView"
                        DrawBorder(Graphics, Ctl)
                    Case "ComboBox"
                        DrawCombo(Graphics, Ctl)
                    Case "TextBox"
                        ' MultiLine resolves late because Ctl is Object.
                        If Ctl.MultiLine Then
                            DrawTextMulti(Graphics, Ctl)
                        Else
                            DrawTextSingle(Graphics, Ctl)
                        End If
                    Case "NumericUpDown"
                        DrawUpDown(Graphics, Ctl)
                End Select
            Next
        End Using
    End Sub

    ''' <summary> Multi-Textbox zeichnen
    ''' </summary>
    ''' <param name="Graphics">Formulargrafik</param>
    ''' <param name="Ctl">das Steuerelement</param>
    Public Sub DrawTextMulti(ByVal Graphics As Graphics, ByVal Ctl As Control)
        On Error Resume Next
        If Ctl.Visible Then
            Dim Rct As Rectangle
            ' The fill reaches one pixel around the box, from Left-1 to Left+Width, in white or in
            ' the disabled colour. The frame is one pixel beyond that, at Left-2 and
            ' Left-2+Width+3 = Left+Width+1.
            Rct = New Rectangle(Ctl.Left - 1, Ctl.Top - 1, Ctl.Width + 2, Ctl.Height + 2)
            If Ctl.Enabled Then
                Graphics.FillRectangle(WindowFill, Rct)
            Else
                Graphics.FillRectangle(DisableFill, Rct)
            End If
            Rct = New Rectangle(Ctl.Left - 2, Ctl.Top - 2, Ctl.Width + 3, Ctl.Height + 3)
            Graphics.DrawRectangle(ShadowLine, Rct)
        End If
    End Sub

    ''' <summary> Text-Textbox zeichnen </summary>
    ''' <param name="Graphics">Formulargrafik</param>
    ''' <param name="Ctl">das Steuerelement</param>
    Public Sub DrawTextSingle(ByVal Graphics As Graphics, ByVal Ctl As Control)
        On Error Resume Next
        If Ctl.Visible Then
            Dim Rct As Rectangle
            ' Single-line boxes get three extra pixels above and below, covering rows Top-3 to
            ' Top+Height+2, so the white area looks taller than the control. The frame then lies
            ' at Top-4 and Top+Height+3.
            Rct = New Rectangle(Ctl.Left - 1, Ctl.Top - 3, Ctl.Width + 2, Ctl.Height + 6)
            If Ctl.Enabled Then
                Graphics.FillRectangle(WindowFill, Rct)
            Else
                Graphics.FillRectangle(DisableFill, Rct)
            End If
            Rct = New Rectangle(Ctl.Left - 2, Ctl.Top - 4, Ctl.Width + 3, Ctl.Height + 7)
            Graphics.DrawRectangle(ShadowLine, Rct)
        End If
    End Sub

    ''' <summary> Zahlensteller zeichnen </summary>
    ''' <param name="Graphics">Formulargrafik</param>
    ''' <param name="Ctl">das Steuerelement</param>
    Public Sub DrawUpDown(ByVal Graphics As Graphics, ByVal Ctl As Control)
        On Error Resume Next
        If Ctl.Visible Then
            Dim Rct As Rectangle
            ' This fill starts two pixels left and above, but it stops at Left+Width-1 and
            ' Top+Height. The frame runs from Left-3 to Left+Width+1 and from Top-3 to
            ' Top+Height+1.
            Rct = New Rectangle(Ctl.Left - 2, Ctl.Top - 2, Ctl.Width + 2, Ctl.Height + 3)
            If Ctl.Enabled Then
                Graphics.FillRectangle(WindowFill, Rct)
            Else
                Graphics.FillRectangle(DisableFill, Rct)
            End If
            Rct = New Rectangle(Ctl.Left - 3, Ctl.Top - 3, Ctl.Width + 4, Ctl.Height + 4)
            Graphics.DrawRectangle(ShadowLine, Rct)
        End If
    End Sub
#End Region


#Region "Timing"
    Private T1 As Date

    Friend Sub TimeIn()
        ' T1 is a single shared start mark, so TimeIn must come before TimeOut, and timings cannot
        ' nest.
        T1 = Now
    End Sub

    Friend Function TimeOut(Optional ByVal Title As String = "") As Date
        On Error Resume Next
        ' The difference in OLE days is turned back into a Date and printed as minutes, seconds
        ' and milliseconds. Spans of an hour or more wrap: 1h 2m 3s prints as 02:03.000.
        Dim T2 As Date = Date.FromOADate(Now.ToOADate - T1.ToOADate)
        Console.WriteLine(Format(T2, "mm:ss.fff") & vbTab & Title)
        Return T2
    End Function
#End Region

#Region "WinAPI Scrolling"
    ''' <summary>
    ''' EM_GETSCROLLPOS works out to &amp;H400+221 = &amp;H4DD, and EM_SETSCROLLPOS to &amp;H4DE.
    ''' </summary>
    Friend Const WM_USER As Integer = &H400

    Friend Enum SCROLLPOS
        EM_GETSCROLLPOS = WM_USER + 221 'mit System.Drawing.Point
        EM_SETSCROLLPOS = WM_USER + 222 'mit System.Drawing.Point
    End Enum
    Friend Enum SCROLLBAR_ENUM
        ''' <summary>
        ''' The implicit values 0 and 1 are what GetScrollPos and SetScrollPos expect for nBar.
        ''' </summary>
        SB_HORZ
        SB_VERT
    End Enum
    ''' <summary>
    ''' SB_LINEUP and SB_LINEDOWN are wParam codes for WM_VSCROLL rather than messages. They sit
    ''' here so both can be passed through the same typed parameters.
    ''' </summary>
    Friend Enum MESSAGES
        WM_HEDITCTL = &H380 + 5
        EM_SETMARGINS = &HD3
        EM_GETFIRSTVISIBLELINE = &HCE
        EM_SETEVENTMASK = WM_USER + 69
        WM_NCACTIVATE = &H86
        WM_SETREDRAW = &HB
        WM_PAINT = &HF
        WM_VSCROLL = &H115
        WM_MOUSEWHEEL = &H20A
        SB_LINEUP = 0
        SB_LINEDOWN = 1
    End Enum

    Private Declare Auto Function NativeSendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As MESSAGES, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    ''' <summary>
    ''' This second alias of SendMessage differs only in passing a Point ByRef, which lets Windows
    ''' write the scroll position back into it.
    ''' </summary>
    Private Declare Auto Function NativeRTScroll Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As SCROLLPOS, ByVal wParam As IntPtr, ByRef Pos As Point) As IntPtr
    Friend Declare Auto Function GetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As SCROLLBAR_ENUM) As Integer
    Friend Declare Auto Function SetScrollPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As SCROLLBAR_ENUM, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
    Friend Declare Auto Function UpdateWindow Lib "user32.dll" (ByVal hWnd As IntPtr)


#End Region

#Region "comboinfo"
    ''' <summary>
    ''' The field order must match the Win32 layout for marshalling, and cbSize must hold the
    ''' structure's size before GetComboBoxInfo is called.
    ''' </summary>
    Public Structure COMBOBOXINFO
        Public cbSize As Int32
        Public rcItem As RECT
        Public rcButton As RECT
        Public stateButton As Int32
        Public hwndCombo As IntPtr
        Public hwndEdit As IntPtr
        Public hwndList As IntPtr
    End Structure
    Public Structure RECT
        Public left As Int32
        Public top As Int32
        Public right As Int32
        Public bottom As Int32
    End Structure

    Friend Declare Auto Function GetComboBoxInfo Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef pcbi As COMBOBOXINFO) As Boolean
#End Region

#Region "HashFunktionen"
    Private MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
#End Region

#Region "Scaleadapter"

    Friend NumberPad As NumPad
    Private g As ScaleCls
    ''' <summary>
    ''' The scale object is created lazily on first read, and later reads return that same instance.
    ''' </summary>
    Friend ReadOnly Property ScaleReader() As ScaleCls
        Get
            If g Is Nothing Then g = New ScaleCls
            Return g
        End Get
    End Property

#End Region

End Module
