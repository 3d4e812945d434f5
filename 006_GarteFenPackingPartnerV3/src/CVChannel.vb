''' <summary>
''' Defines what a channel implementation must provide: a name, channel setup from a browser, and a
''' credential check. It also declares handlers for two staged runs. Collection runs use start,
''' navigate, record and end hooks taking CollectCls or CollecterCls, and update runs mirror them
''' with DespatchCls and DespatcherCls.
''' </summary>
Public Interface CVChannel

    ReadOnly Property Name As String

    Function GetChannel(Collect As CollectCls, Web As CVBrowser) As Boolean
    Function CheckCredentials(Section As String, Optional Check As Boolean = False) As Boolean

    Sub CollectStart(Collect As CollectCls)
    Sub CollectNavigate(Sender As CollecterCls)
    Sub CollectRecord(Sender As CollecterCls)
    Sub CollectEnd(Collect As CollectCls)

    Sub DownloadCustom(Cust As CustomMod.CustomStruct)
    Sub GetLastPage(Collect As CollectCls, Web As CVBrowser)
    Sub GetSales(Sales As SaleDataCls, Web As CVBrowser)
    Sub GetSellerID(Collect As CollectCls, Web As CVBrowser)

    Sub MouseButton(Collect As CollectCls, Web As CVBrowser, e As CSBrowser.Structures.CSMouseEventArgs)
    Sub MoveToNext(Collect As CollectCls, Web As CVBrowser)
    Sub TextMenuOpening(Menu As System.Windows.Forms.ContextMenuStrip, Web As CVBrowser)

    Sub UpdateStart(Despatch As DespatchCls)
    Sub UpdateNavigate(Sender As DespatcherCls)
    Sub UpdateRecord(Sender As DespatcherCls)
    Sub UpdateEnd(Despatch As DespatchCls)

End Interface
