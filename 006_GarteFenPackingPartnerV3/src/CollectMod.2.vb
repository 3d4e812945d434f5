Imports DOMView2

''' <summary>
''' In TickEnum, Tick is -1 and UnTick is 0, the values Visual Basic gives True and False as
''' integers.
''' </summary>
Public Module CollectMod

    ''' <summary>Collection begin status for Driver screen scraping</summary>
    Public Enum TickEnum
        ''' <summary>Returns true if condition is ticked, false if not ticked</summary>
        GetState = 1
        ''' <summary>Remove any tick from field</summary>
        UnTick = 0
        ''' <summary>Add a tick to field</summary>
        Tick = -1
    End Enum

    ''' <summary>Fields to be collected for Driver screen scraping into RecordStruct</summary>
    Public Structure SaleStruct
        Public Record As RecordStruct
        ''' <summary>
        ''' Main sale element found by Driver from URL: a DOMView2 element, or on the older screens a
        ''' CSBrowser or Gecko one.
        ''' </summary>
        Public Element As Object
        ''' <summary>Selector of the element that encloses the sale</summary>
        Public Selector As String
        ''' <summary>Delegate pointing to routine to extract data from sale</summary>
        Public Custom As Func(Of Object, CollectMod.TickEnum, Boolean)
        ''' <summary>Selector used to find the closest enclosing element</summary>
        Public ReadOnly Property Closest As String
            Get
                ' A Selector that is empty or Nothing is not greater than "", so the default
                ' "div,td,th" is used.
                Return If(Selector > "", Selector, "div,td,th")
            End Get
        End Property
    End Structure

End Module
