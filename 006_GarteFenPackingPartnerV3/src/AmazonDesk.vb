''' <summary>
''' Registers an Amazon desktop control with the base, passing the seller id.
''' </summary>
Class AmazonDesk
	Inherits DesktopCtl
	Private MarketplaceId As String
	Private Token As String
	Public Sub New(SellerId As String)
		MyBase.New("Amazon", SellerId, 10)
	End Sub
	Private Sub Amazon_Collect() Handles MyBase.Collect

	End Sub
End Class
