' A dialog that lists the local HID devices found by HidSharp and shows the selected device's
' properties and friendly name.
Imports System.Windows.Forms
Imports HidSharp

Public Class ScaleDlg
    Private Sub ScaleDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        For Each Dev In DeviceList.Local.GetDevices(DeviceTypes.Hid)
            HidList.Items.Add(Dev)
        Next

    End Sub


    Private Sub HidList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HidList.SelectedIndexChanged

        ' The selected item is converted implicitly back to the Device that the Load handler
        ' added.
        Dim HD As Device = HidList.SelectedItem

        HidView.SelectedObject = HD
        LblName.Text = HD.GetFriendlyName

    End Sub

End Class
