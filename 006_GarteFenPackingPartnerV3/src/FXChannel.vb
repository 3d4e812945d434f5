''' <summary>
''' Sets out what every implementing class must provide: a name, a credential check for a section,
''' and handlers that take collection, despatch, sales and custom-download objects. Several members
''' also receive an FXBrowser, so an implementation can act on the Gecko browser, its mouse events
''' and its context menu.
''' </summary>
Public Interface FXChannel

    ReadOnly Property Name As String

    Function GetChannel(Collect As CollectCls, Web As FXBrowser) As Boolean
    Function CheckCredentials(Section As String, Optional Check As Boolean = False) As Boolean
    Sub CollectStart(Collect As CollectCls)
    Sub CollectRecord(Sender As FXCollecterCls)
    Sub CollectEnd(Collect As CollectCls)
    Sub DownloadCustom(Cust As CustomMod.CustomStruct)
    Sub GetLastPage(Collect As CollectCls, Web As FXBrowser)
    Sub GetSales(Sales As SaleDataCls)
    Sub GetSellerID(Collect As CollectCls, Web As FXBrowser)
    Sub MouseButton(Collect As CollectCls, Web As FXBrowser, e As Gecko.DomMouseEventArgs)
    Sub MoveToNext(Collect As CollectCls, Web As FXBrowser)
    Sub TextMenuOpening(Web As FXBrowser, Menu As ContextMenuStrip)
    Sub UpdateStart(Despatch As DespatchCls)
    Sub UpdateRecord(Sender As FXDespatcherCls)
    Sub UpdateEnd(Despatch As DespatchCls)

End Interface
