''' <summary>
''' Keeps an in-memory stock list and takes sold quantities off it, matching each sale to a stock
''' item through its channel listings. A sale is passed down into bundled component items,
''' multiplied at each level. Sales that match no listing create a new stock item, and known SKUs
''' seen from a new seller or listing gain a listing entry. For Each hands out copies of these
''' structures, so every change is written through StockData at the item's stored Product.Index.
''' That index has to match the array position, which SetStockIndex restores.
''' </summary>
Public Module StockMod
  Friend StockData() As StockStruct = {}
  Friend StockFile As String = StockFolder & "current.stock"
  Friend Sub AddListing(ByRef Stock As StockStruct, Channel As String, SellerId As String, ListSKU As String, ListId As String)
    Dim Map As New ItemMapStruct
    With Map
      .Channel = Channel
      .SellerId = SellerId
      .ListSKU = ListSKU
      .ListId = ListId
      .Deduct = 1
    End With
    Stock.Listings.Add(Map)
  End Sub
  Private Sub AddNewStockItem(Channel As String, SellerId As String, Item As ItemStruct)
    ' Extend's result is used as the slot of the appended item.
    Dim Index As Integer = StockData.Extend(1)
    With StockData(Index)
      ' The sale is taken off straight away, as it is for a matched listing.
      .Quantity -= Item.Quantity
      .Product = Item.GetProduct
      ' Stores the item's own position so that later deductions can write back to it.
      .Product.Index = Index
      AddListing(StockData(Index), Channel, SellerId, Item.ListSKU, Item.ListId)
    End With

  End Sub
  Public Sub DeductBundleItems(Bundles() As BundleMapStruct, Optional Multiplier As Decimal = 1)
    If Bundles Is Nothing Then Exit Sub
    ' Quantities go from parent to component, multiplied at each level. For example, a bundle
    ' needing 2 of SKU A, sold 3 times, takes 6 off A. A's own bundles are then reduced with a
    ' multiplier of 6.
    For Each Stock As StockStruct In StockData
      For Each Bundle As BundleMapStruct In Bundles
        If Bundle.SKU = Stock.Product.SKU Then
          'Check if any bundles in this bundle'
          With StockData(Stock.Product.Index)
            ' Bundle.Deduct is text, so CDec must be able to read it as a number.
            .Quantity -= Multiplier * CDec(Bundle.Deduct)
            DeductBundleItems(.Bundles, Multiplier * CDec(Bundle.Deduct))
          End With
        End If
      Next
    Next
  End Sub
  Friend Sub DeductListItem(Channel As String, SellerId As String, Item As ItemStruct)
    For Each Stock As StockStruct In StockData
      ' The SKU alone picks the stock item. The full channel, seller, SKU and id key then picks
      ' the listing and its deduct factor.
      Dim Matched As Boolean = False
      If Stock.Listings IsNot Nothing Then
        For Each Listing As ItemMapStruct In Stock.Listings
          If Item.ListSKU = Listing.ListSKU Then
            Matched = True
            Exit For
          End If
        Next
        If Matched Then
          ' Uses the same layout as ItemMapStruct.ToMatch, so the two strings compare equal for
          ' the same listing.
          Dim ListFull As String = String.Format("{0}|{1}|{2}|{3}", Channel, SellerId, Item.ListSKU, Item.ListId)
          With StockData(Stock.Product.Index)
            For Each Deduct As ItemMapStruct In Stock.Listings
              If ListFull = Deduct.ToMatch Then
                'Evaluate bundles in this bundle and deduct'
                DeductBundleItems(.Bundles, Item.Quantity * Deduct.Deduct)
                ' For example, 2 sold on a listing with Deduct 3 takes 6 off the stock quantity.
                DeductStockQuantity(StockData(Stock.Product.Index), Item.Quantity * Deduct.Deduct)
                Exit Sub
              End If
            Next
            ' A known SKU arriving through a new channel, seller or listing id is saved with
            ' Deduct 1. The sale is then taken off once per unit.
            AddListing(StockData(Stock.Product.Index), Channel, SellerId, Item.ListSKU, Item.ListId)
            DeductBundleItems(.Bundles, Item.Quantity)
            .Quantity -= Item.Quantity
          End With
          Exit Sub
        End If
      End If
    Next
    ' Reached only when no listing anywhere carries the SKU.
    AddNewStockItem(Channel, SellerId, Item)
  End Sub
  ''' <summary>
  ''' ByRef lets the change land on the array element itself rather than on a copy.
  ''' </summary>
  Private Sub DeductStockQuantity(ByRef Stock As StockStruct, Value As Decimal)
    Stock.Quantity -= Value
  End Sub
  Friend Function QueueStockQuantity(Name As String, ByRef Response As String) As Boolean
    ' The request is closed with two braces after the name pair. The reply text comes back through
    ' Response.
    Return GetResponse(APIJson("GetLabelCounts", True) & JsonPair("sub_name", Name, False) & "}}", Response)
  End Function
  Friend Sub SetStockIndex()
    ' Must run after StockData is loaded or reordered, since every deduction writes through
    ' Product.Index.
    For I As Integer = 0 To StockData.Count - 1
      StockData(I).Product.Index = I
    Next
  End Sub
  <Serializable> Public Structure BundleMapStruct
    Dim SKU As String
    Dim Deduct As String
    Public Overrides Function ToString() As String
      Return String.Format("{0} x {1}", SKU, Deduct)
    End Function
  End Structure
  <Serializable> Public Structure ItemMapStruct
    Dim Channel As String
    Dim Domain As String
    Dim SellerId As String
    Dim ListSKU As String
    Dim ListId As String
    ''' <summary>
    ''' The number of stock units used up by each unit sold through this listing.
    ''' </summary>
    Dim Deduct As Decimal
    Public Function ToMatch() As String
      Return String.Format("{0}|{1}|{2}|{3}", Channel, SellerId, ListSKU, ListId)
    End Function
    Public Overrides Function ToString() As String
      Return String.Format("{0}: {1} x {2}", SellerId, ListSKU, Deduct)
    End Function
  End Structure
  <Serializable> Public Structure StockStruct
    Dim Quantity As Decimal
    Dim LowStock As Decimal
    Dim Product As ProductStruct
    Dim Bundles() As BundleMapStruct
    Dim Listings() As ItemMapStruct
    Dim Suppliers() As SupplierMapStruct
    Public ReadOnly Property ToSearch As String
      Get
        Return Product.ToSearch
      End Get
    End Property
  End Structure
  <Serializable> Public Structure SupplierMapStruct
    Dim OrderId As String
    Dim Supplier As String
    Public Overrides Function ToString() As String
      Return OrderId & vbTab & Supplier
    End Function
  End Structure
End Module
