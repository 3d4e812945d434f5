''' <summary>
''' Holds the shared product list in memory, loads it from a serialized file and saves it back on a
''' background thread. LoadProducts replaces ProductData and renumbers each Index to its array
''' position. BGSaveProducts starts SaveProducts, which writes or deletes the file under a lock.
''' ConfirmProductImport lets the user approve products appended past a given length before they are
''' kept and their images queued.
''' </summary>
Public Module ProductMod

    <Serializable()>
    Public Structure ProductStruct
        Implements IComparable(Of ProductMod.ProductStruct)
        Dim Index As Integer
        Dim Checked As Boolean
        Dim ProductId As Long 'Map channel reference to SKU
        Dim Name As String
        Dim SKU As String
        Dim Code As String
        Dim Location As String
        Dim Title As String
        Dim Image As String 'Map to channel image
        Dim Barcode1 As String 'Map channel barcode
        Dim Barcode2 As String 'Map channel barcode
        Dim CostValue As Decimal
        Dim SaleValue As Decimal
        Dim TaxRate As Decimal
        Dim Weight As Decimal
        Dim Package As Decimal 'Map to package weight
        Dim Width As Decimal
        Dim Height As Decimal
        Dim Depth As Decimal
        Dim HSCode As String
        Dim HSName As String
        Dim Origin As String
        Dim CustomStr As String
        Dim CustomDec As Decimal
        Dim CustomInt As Integer
        Dim CustomObj As Object


        ''' <summary>
        ''' Sorts by the lower-cased concatenation of Title and SKU, so products with equal titles
        ''' are ordered by SKU, with case ignored.
        ''' </summary>
        Public Function CompareTo(Other As ProductStruct) As Integer Implements System.IComparable(Of ProductMod.ProductStruct).CompareTo
            Return (Title & SKU).ToLower.CompareTo((Other.Title & Other.SKU).ToLower)
        End Function

        ''' <summary>
        ''' Joins the searchable fields with tildes into one string for text matching.
        ''' </summary>
        Public ReadOnly Property ToSearch As String
            Get
                Return $"{Title}~{SKU}~{Code}~{Location}~{SaleValue}~" &
                    $"{TaxRate}~{Weight}~{Package}~{Width}~{Height}~{Depth}~{Image}"
            End Get
        End Property

    End Structure

    Friend ProductData As ProductStruct() = New ProductStruct() {}
    Private ReadOnly SaveLock As New Object
    Friend ProductFile As String = ProductFolder & "current.products"

    ''' <summary>
    ''' The static local creates one dialog on first access and returns that same instance on every
    ''' later access.
    ''' </summary>
    Friend ReadOnly Property ItemDlg As ItemEntryDlg
        Get
            Static Dlg As New ItemEntryDlg
            Return Dlg
        End Get
    End Property

    Friend Sub BGSaveProducts()

        Dim Thread As New Threading.Thread(AddressOf SaveProducts)
        Thread.Start()

    End Sub

    ''' <summary>
    ''' Entries from index Length onward are treated as new, so with 12 products and Length 10 the
    ''' title counts 2. Returns True only when the user accepts, and False when the user cancels or
    ''' there are no new entries.
    ''' </summary>
    Public Function ConfirmProductImport(ByRef Products As ProductStruct(), Length As Integer) As Boolean

        If Products.Count > Length Then
            Using Dlg As New ProductDlg
                Dlg.Text = "Comfirm Import of " & Products.Length - Length & " Products"
                Dlg.Height = 640
                Dlg.Products.CopyFrom(Products, Length)

                If Dlg.ShowImport = DialogResult.OK Then
                    ImagesMod.QueueImages(Dlg.Products)
                    Products.AddFrom(Dlg.Products, Length)
                    Return True
                Else
                    Products.Resize(Length - 1)
                End If
            End Using

        Else
            Msg.Show("No new products found to import")
        End If

    End Function

    Friend Sub LoadProducts()

        If FileExists(ProductFile) Then
            ProductData = DirectCast(ReadSerial(ProductFile), ProductStruct())
        End If

        ' A null result from deserialization becomes an empty array, so callers can rely on
        ' ProductData having a Length.
        If ProductData Is Nothing Then
            ReDim ProductData(-1)
        Else
            For i As Integer = 0 To UBound(ProductData)
                ProductData(i).Index = i
            Next
        End If

    End Sub

    Private Sub SaveProducts()

        SyncLock SaveLock
            ' Takes the array reference once so the length test and the write use the same array
            ' even if ProductData is replaced meanwhile, while the lock keeps overlapping
            ' background saves from writing the file at the same time.
            Dim Data As ProductStruct() = ProductData
            ' An empty list deletes the file instead of writing it, so the next load starts with
            ' the initial empty array.
            If Data.Length Then
                WriteSerial(ProductFile, Data)
            Else
                DeleteFile(ProductFile)
            End If
        End SyncLock

    End Sub

End Module
