''' <summary>
''' Shared ChannelAdvisor SOAP clients and credentials, created and filled by ChannelAdvisor's
''' CollectStart and UpdateStart.
''' </summary>
Module ChannelAdvisorMod
    Friend CA_ShipService As CA_Shipping.ShippingServiceSoapClient
    Friend CA_ShipCreds As New CA_Shipping.APICredentials
    Friend CA_OrderService As CA_Orders.OrderServiceSoapClient
    Friend CA_OrderCreds As New CA_Orders.APICredentials
    Friend CA_ItemService As CA_Inventory.InventoryServiceSoapClient
    Friend CA_ItemCreds As New CA_Inventory.APICredentials
End Module
