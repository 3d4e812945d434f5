Imports System.Runtime.InteropServices

''' <summary>
''' The Windows API declarations, constants and COM interfaces the program calls. They reach
''' user32, urlmon and the browser's COM objects, which only Windows provides.
''' </summary>
Module Interop

#Region " Constants "
  Friend ReadOnly HWND_BROADCAST As New IntPtr(&HFFFF)

  ''' <summary>
  ''' The message a second copy of the program sends to bring the running copy forward (WM_APP + 1).
  ''' </summary>
  Friend Const PP_ACTIVATE As Integer = &H8001

  Friend Const DVASPECT_CONTENT As Integer = 1

  ''' <summary>
  ''' The MSHTML command group of IOleCommandTarget.Exec.
  ''' </summary>
  Friend ReadOnly CGID_MSHTML As New Guid("de4ba900-59ca-11cf-9592-444553540000")
#End Region

#Region " user32 "
  <DllImport("user32.dll")>
  Friend Function SendMessage(hWnd As IntPtr, Msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
  End Function

  <DllImport("user32.dll")>
  Friend Function SendMessage(hWnd As IntPtr, Msg As Integer, wParam As Integer, lParam As Integer) As IntPtr
  End Function

  <DllImport("user32.dll")>
  Friend Function PostMessage(hWnd As IntPtr, Msg As Integer, wParam As Integer, lParam As Integer) As Boolean
  End Function

  <DllImport("user32.dll")>
  Friend Function ShowWindow(hWnd As IntPtr, nCmdShow As Integer) As Boolean
  End Function

  <DllImport("user32.dll")>
  Friend Function EnableWindow(hWnd As IntPtr, bEnable As Boolean) As Boolean
  End Function

  <DllImport("user32.dll")>
  Friend Function BringWindowToTop(hWnd As IntPtr) As Boolean
  End Function

  <DllImport("user32.dll")>
  Friend Function GetFocus() As IntPtr
  End Function

  <StructLayout(LayoutKind.Sequential)>
  Friend Structure COMBOBOXINFO
    Public cbSize As Integer
    Public rcItem As Rectangle
    Public rcButton As Rectangle
    Public stateButton As Integer
    Public hwndCombo As IntPtr
    Public hwndItem As IntPtr
    Public hwndList As IntPtr
  End Structure

  <DllImport("user32.dll")>
  Friend Function GetComboBoxInfo(hWnd As IntPtr, ByRef pcbi As COMBOBOXINFO) As Boolean
  End Function
#End Region

#Region " Centring dialogs "
  Private Delegate Function HookProc(nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr

  <DllImport("user32.dll")>
  Private Function SetWindowsHookEx(idHook As Integer, lpfn As HookProc, hMod As IntPtr, dwThreadId As Integer) As IntPtr
  End Function

  <DllImport("user32.dll")>
  Private Function UnhookWindowsHookEx(hhk As IntPtr) As Boolean
  End Function

  <DllImport("user32.dll")>
  Private Function CallNextHookEx(hhk As IntPtr, nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
  End Function

  <DllImport("user32.dll")>
  Private Function GetWindowRect(hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
  End Function

  <DllImport("user32.dll")>
  Private Function MoveWindow(hWnd As IntPtr, X As Integer, Y As Integer, nWidth As Integer, nHeight As Integer, bRepaint As Boolean) As Boolean
  End Function

  <DllImport("kernel32.dll")>
  Private Function GetCurrentThreadId() As Integer
  End Function

  <StructLayout(LayoutKind.Sequential)>
  Private Structure RECT
    Public Left, Top, Right, Bottom As Integer
  End Structure

  Private CentreHook As IntPtr
  Private CentreProc As HookProc
  Private CentreOwner As Rectangle

  ''' <summary>
  ''' Centres the next window this thread activates (a common dialog) over Owner. Only Windows
  ''' places common dialogs through window hooks; elsewhere the dialog keeps its own place.
  ''' </summary>
  Friend Sub CentreNext(Owner As Form)
    If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Exit Sub
    Const WH_CBT As Integer = 5
    CentreOwner = Owner.Bounds
    CentreProc = AddressOf CentreActivated
    CentreHook = SetWindowsHookEx(WH_CBT, CentreProc, IntPtr.Zero, GetCurrentThreadId)
  End Sub

  Private Function CentreActivated(nCode As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
    Const HCBT_ACTIVATE As Integer = 5
    Dim Hook = CentreHook
    If nCode = HCBT_ACTIVATE Then
      Dim Box As RECT
      If GetWindowRect(wParam, Box) Then
        Dim Width = Box.Right - Box.Left, Height = Box.Bottom - Box.Top
        MoveWindow(wParam, CentreOwner.Left + (CentreOwner.Width - Width) \ 2, CentreOwner.Top + (CentreOwner.Height - Height) \ 2, Width, Height, True)
      End If
      UnhookWindowsHookEx(Hook)
    End If
    Return CallNextHookEx(Hook, nCode, wParam, lParam)
  End Function
#End Region

#Region " urlmon "
  <DllImport("urlmon.dll")>
  Private Function CoInternetSetFeatureEnabled(FeatureEntry As Integer, dwFlags As Integer, fEnable As Boolean) As Integer
  End Function

  ''' <summary>
  ''' Turns the browser's navigation click sound off (or back on) for this process.
  ''' </summary>
  Friend Sub DisableSound(Disable As Boolean)
    Const FEATURE_DISABLE_NAVIGATION_SOUNDS As Integer = 21
    Const SET_FEATURE_ON_PROCESS As Integer = 2
    CoInternetSetFeatureEnabled(FEATURE_DISABLE_NAVIGATION_SOUNDS, SET_FEATURE_ON_PROCESS, Disable)
  End Sub
#End Region

#Region " COM "
  <ComImport, Guid("b722bccb-4e68-101b-a2bc-00aa00404770"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
  Friend Interface IOleCommandTarget
    <PreserveSig>
    Function QueryStatus(ByRef pguidCmdGroup As Guid, cCmds As Integer, <[In], Out> prgCmds As IntPtr, pCmdText As IntPtr) As Integer
    <PreserveSig>
    Function Exec(ByRef pguidCmdGroup As Guid, nCmdID As Integer, nCmdexecopt As Integer, ByRef pvaIn As Object, ByRef pvaOut As Object) As Integer
  End Interface

  <ComImport, Guid("0000010d-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
  Friend Interface IViewObject
    <PreserveSig>
    Function Draw(dwDrawAspect As Integer, lindex As Integer, pvAspect As IntPtr, ptd As IntPtr, hdcTargetDev As IntPtr,
                  hdcDraw As IntPtr, ByRef lprcBounds As Rectangle, ByRef lprcWBounds As Rectangle, pfnContinue As IntPtr,
                  dwContinue As Integer) As Integer
  End Interface
#End Region

End Module
