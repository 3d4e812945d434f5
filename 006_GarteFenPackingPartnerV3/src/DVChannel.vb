' Declares the members a channel implementation provides: GetChannel and CheckCredentials return
' Booleans, matched Start/Navigate/Record/End callbacks serve collecting and despatch updates, and
' further hooks cover pages, sales, seller IDs, mouse and context menus.
#Region "DVChannel"
Public Interface DVChannel
  Function GetChannel(ByVal Collect As CollectCls, ByVal Web As DVBrowser) As Boolean
  Function CheckCredentials(ByVal Section As String, ByVal Check As Boolean) As Boolean
  ''' <summary>
  ''' The interface enforces no call order; Start and End take the job object, Navigate and Record
  ''' take the collecter.
  ''' </summary>
  Sub CollectStart(ByVal Collect As CollectCls)
  Sub CollectNavigate(ByVal Sender As CollecterCls)
  Sub CollectRecord(ByVal Sender As CollecterCls)
  Sub CollectEnd(ByVal Collect As CollectCls)
  Sub DownloadCustom(ByVal Cust As CustomMod.CustomStruct)
  Sub GetLastPage(ByVal Collect As CollectCls, ByVal Web As DVBrowser)
  Sub GetSales(ByVal Sales As SaleDataCls, ByVal Web As DVBrowser)
  Sub GetSellerID(ByVal Collect As CollectCls, ByVal Web As DVBrowser)
  Sub MouseButton(ByVal Collect As CollectCls, ByVal Web As DVBrowser, ByVal e As DOMView2.DVAfterEventArgs)
  Sub MoveToNext(ByVal Collect As CollectCls, ByVal Web As DVBrowser)
  Sub TextMenuOpening(ByVal Menu As System.Windows.Forms.ContextMenuStrip, ByVal Web As DVBrowser)
  Sub UpdateStart(ByVal Despatch As DespatchCls)
  Sub UpdateNavigate(ByVal Sender As DespatcherCls)
  Sub UpdateRecord(ByVal Sender As DespatcherCls)
  Sub UpdateEnd(ByVal Despatch As DespatchCls)
End Interface
#End Region
