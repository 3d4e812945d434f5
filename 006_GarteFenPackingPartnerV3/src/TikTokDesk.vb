''' <summary>
''' Channel control for a TikTok seller, passing the seller id to DesktopCtl.
''' </summary>
Class TikTokDesk
    Inherits DesktopCtl

    Private Key, Secret As String

    Public Sub New(ByVal SellerId As String)
        MyBase.New("TikTok", SellerId, 1)
    End Sub

End Class
