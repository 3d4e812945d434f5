' Shows and hides a combo box's native drop-down list window directly, through the list handle
' stored each time the control's window is created.
Imports System.Runtime.InteropServices

Class ComboList
    Inherits ComboBox
    Private Info As COMBOBOXINFO
    Public Sub New()
        ' GetComboBoxInfo expects cbSize to hold the structure's size before the call.
        Info.cbSize = Marshal.SizeOf(Info)
        ' Creating the native window reads the list handle (OnHandleCreated), as every re-creation does.
        CreateHandle()
    End Sub
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        GetComboBoxInfo(Handle, Info)
    End Sub
    ''' <summary>
    ''' Because this shadows Control.Show, only calls made through a ComboList reference reach the
    ''' list window.
    ''' </summary>
    Public Shadows Sub Show()
        ShowWindow(Info.hwndList, SW_.Normal)
        Focus()
    End Sub
    Public Shadows Sub Hide()
        ShowWindow(Info.hwndList, SW_.Hide)
    End Sub
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Return MyBase.CreateParams
        End Get
    End Property
End Class
