''' <summary>
''' The window calls of the pop-ups and message box. They run through user32 on Windows; where user32
''' is not there (Mono) the same effect is made through WinForms.
''' </summary>
Friend Module Interop

    Friend Enum ShowWindowCommands
        ShowNoActivate = 4
        ShowNA = 8
    End Enum

    Friend ReadOnly OnWindows As Boolean = (Environment.OSVersion.Platform = PlatformID.Win32NT)

    Private Declare Function NativeShowWindow Lib "user32.dll" Alias "ShowWindow" (ByVal hWnd As IntPtr, ByVal nCmdShow As ShowWindowCommands) As Boolean
    Private Declare Auto Function NativeSetWindowLong Lib "user32.dll" Alias "SetWindowLong" (ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As IntPtr) As IntPtr

    ''' <summary>
    ''' Shows the window without taking the focus from the window the user is typing in.
    ''' </summary>
    Friend Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As ShowWindowCommands) As Boolean
        If OnWindows Then Return NativeShowWindow(hWnd, nCmdShow)
        Dim Frm = TryCast(Control.FromHandle(hWnd), Form)
        If Frm Is Nothing Then Return False
        Dim WasVisible As Boolean = Frm.Visible
        ' A disabled window is shown without being given the focus.
        Dim WasEnabled As Boolean = Frm.Enabled
        Frm.Enabled = False
        Frm.Visible = True
        Frm.Enabled = WasEnabled
        Return WasVisible
    End Function

    ''' <summary>
    ''' Index -8 (GWL_HWNDPARENT) sets the window's owner.
    ''' </summary>
    Friend Function SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As IntPtr) As IntPtr
        If OnWindows Then Return NativeSetWindowLong(hWnd, nIndex, dwNewLong)
        Const GWL_HWNDPARENT As Integer = -8
        Dim Frm = TryCast(Control.FromHandle(hWnd), Form)
        If Frm Is Nothing Or nIndex <> GWL_HWNDPARENT Then Return IntPtr.Zero
        Dim Previous As IntPtr = If(Frm.Owner Is Nothing, IntPtr.Zero, Frm.Owner.Handle)
        Frm.Owner = TryCast(Control.FromHandle(dwNewLong), Form)
        Return Previous
    End Function

End Module
