''' <summary>
''' Holds a cancel flag for long-running loops, tied to the main form's cancel button: Start clears
''' the flag and shows the button, Cancel sets it and disables the button, and Finish clears it and
''' hides the button.
''' </summary>
Public Class CancelCls
    Private Cancelled As Boolean

    Public Function Check() As Boolean
        ' Pumps pending messages so that a click on the button can run Cancel before the flag is
        ' read.
        Application.DoEvents()
        Check = Cancelled
    End Function

    Public Sub Start()
        Cancelled = False
        If Pdg.Visible = False Then
            MainFrm.btCancel.Visible = True
            MainFrm.btCancel.Enabled = True
        End If
    End Sub

    Public Sub Reset()
        Cancelled = False
    End Sub

    Public Property Show() As Boolean
        Get
            Show = MainFrm.btCancel.Visible
        End Get
        Set(ByVal value As Boolean)
            If value Then Start() Else Finish()
        End Set
    End Property

    Public Sub Finish()
        Cancelled = False
        MainFrm.btCancel.Visible = False
        MainFrm.sBar.Refresh()
    End Sub

    Public Sub Cancel()
        Cancelled = True
        MainFrm.btCancel.Enabled = False
    End Sub
End Class
