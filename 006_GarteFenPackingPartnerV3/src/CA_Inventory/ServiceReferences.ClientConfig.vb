' Defines XML-serializable data classes that XmlSerializer maps to and from the elements of a web
' service's messages: a credentials object, two result envelopes, a per-item update response, and
' an inventory quantity-and-price item that nests a PriceInfo.
' APIResultOfArrayOfUpdateInventoryItemResponse carries an array of UpdateInventoryItemResponse,
' and InventoryItemQuantityAndPrice carries its prices in a PriceInfo, so the types nest into
' larger payloads. Each class keeps values in private backing fields behind properties whose Order
' attributes fix the element sequence on the wire. Every setter stores the value and then raises
' PropertyChanged through the class's own RaisePropertyChanged helper, so bound views see each
' assignment, including those the deserializer makes while reading a reply. No setter validates
' anything, so null, negative, empty or repeated values pass straight through.
Namespace CA_Inventory


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class APICredentials
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing until assigned; the XmlElement attribute has no IsNullable, so a Nothing
        ''' key makes the serializer leave the element out entirely rather than send an empty one.
        ''' </summary>
        Private developerKeyField As String

        ''' <summary>
        ''' Written as the second child element (Order 1), right after DeveloperKey; swapping the
        ''' Order values would change the element sequence in every request.
        ''' </summary>
        Private passwordField As String

        ''' <summary>
        ''' Collects any XML attributes on the credentials element that match no declared member;
        ''' XmlAnyAttribute makes the deserializer gather them here and the serializer write them
        ''' back, so unknown attributes survive a round trip.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property DeveloperKey() As String
            Get
                Return Me.developerKeyField
            End Get
            Set
                Me.developerKeyField = value
                ' The field is written before the event fires, so a handler reading DeveloperKey
                ' sees the new value; there is no equality check, so assigning the same key again
                ' still raises the event.
                Me.RaisePropertyChanged("DeveloperKey")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
                ' The property name is passed as a literal string; renaming Password without
                ' changing this text leaves bindings waiting for a name that is never raised.
                Me.RaisePropertyChanged("Password")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()> _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                ' Returns the stored array itself, so a caller that edits its elements changes
                ' this object's state without any PropertyChanged event.
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
                ' Only replacing the whole array reaches this setter and notifies listeners;
                ' in-place edits to the old array go unannounced.
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property

        ''' <summary>
        ''' Declaring the event makes VB create a hidden PropertyChangedEvent delegate field, which
        ''' RaisePropertyChanged reads directly instead of using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local before testing it means a handler removed on another
            ' thread between the check and the call cannot leave a null delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the method returns at once, so
            ' setters cost little when nothing is bound.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously inside the setter; an exception thrown by one
                ' propagates out of the property assignment after the field has already changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class APIResultOfString
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Status is the first element (Order 0); the Order values 0 to 4 in this class must stay
        ''' unique and match the element sequence of the message, or elements of a reply can be read
        ''' out of place.
        ''' </summary>
        Private statusField As ResultStatus

        ''' <summary>
        ''' A non-nullable Integer, so when the element is absent the value stays 0, which cannot be
        ''' told apart from a code of 0 that was actually sent.
        ''' </summary>
        Private messageCodeField As Integer

        Private messageField As String

        ''' <summary>
        ''' Data and ResultData are both plain strings in this envelope, so any structured payload
        ''' arrives as text and parsing it is left to the caller.
        ''' </summary>
        Private dataField As String

        Private resultDataField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                ' Every envelope property raises its own name, so a view bound to Status refreshes
                ' when a reply is deserialized into this instance.
                Me.RaisePropertyChanged("Status")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property ResultData() As String
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property

        ''' <summary>
        ''' The event and helper are repeated in each of the six classes rather than inherited, so a
        ''' change to notification behaviour must be made in every class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Passes Me as the sender so a handler watching several envelopes can tell which
                ' one changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class UpdateInventoryItemResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Each instance describes one item's outcome, keyed by this SKU string, which is stored
        ''' exactly as received.
        ''' </summary>
        Private skuField As String

        ''' <summary>
        ''' A Boolean, so a missing Result element reads as False; ErrorMessage is the companion
        ''' text for that outcome and may be Nothing when no message was sent.
        ''' </summary>
        Private resultField As Boolean

        Private errorMessageField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
                Me.RaisePropertyChanged("Sku")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property Result() As Boolean
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
                Me.RaisePropertyChanged("Result")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
                ' Raised even when the message is set to Nothing, so a view can clear a previously
                ' shown error.
                Me.RaisePropertyChanged("ErrorMessage")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class APIResultOfArrayOfUpdateInventoryItemResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Uses the same first four members and Order values as APIResultOfString; only ResultData
        ''' differs, so code can read Status, MessageCode, Message and Data alike from both
        ''' envelopes.
        ''' </summary>
        Private statusField As ResultStatus

        Private messageCodeField As Integer

        Private messageField As String

        Private dataField As String

        ''' <summary>
        ''' Typed array instead of a string; an empty wrapper element gives an empty array while an
        ''' absent one leaves Nothing, so check for Nothing before looping.
        ''' </summary>
        Private resultDataField() As UpdateInventoryItemResponse

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property Status() As ResultStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                Me.RaisePropertyChanged("Status")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property MessageCode() As Integer
            Get
                Return Me.messageCodeField
            End Get
            Set
                Me.messageCodeField = value
                Me.RaisePropertyChanged("MessageCode")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property Data() As String
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=4)> _
        Public Property ResultData() As UpdateInventoryItemResponse()
            Get
                Return Me.resultDataField
            End Get
            Set
                Me.resultDataField = value
                Me.RaisePropertyChanged("ResultData")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class InventoryItemQuantityAndPrice
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The SKU is sent as given, with no trimming or empty check; Nothing omits the element.
        ''' </summary>
        Private skuField As String

        Private distributionCenterCodeField As String

        ''' <summary>
        ''' Nullable Integer with IsNullable True: Nothing is written as an element marked xsi:nil
        ''' rather than dropped, while 0 is written as the value 0, so the two cases stay distinct
        ''' in the message.
        ''' </summary>
        Private quantityField As System.Nullable(Of Integer)

        ''' <summary>
        ''' Free text with no check here; whatever string is set is sent unchanged.
        ''' </summary>
        Private updateTypeField As String

        ''' <summary>
        ''' Serialized as a nested child element of the PriceInfo type; leaving it Nothing omits the
        ''' whole price block.
        ''' </summary>
        Private priceInfoField As PriceInfo

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property Sku() As String
            Get
                Return Me.skuField
            End Get
            Set
                Me.skuField = value
                Me.RaisePropertyChanged("Sku")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
        Public Property DistributionCenterCode() As String
            Get
                Return Me.distributionCenterCodeField
            End Get
            Set
                Me.distributionCenterCodeField = value
                Me.RaisePropertyChanged("DistributionCenterCode")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
        Public Property Quantity() As System.Nullable(Of Integer)
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
                ' Also raised when the quantity is set to Nothing, so a bound view can show it as
                ' cleared rather than as zero.
                Me.RaisePropertyChanged("Quantity")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
        Public Property UpdateType() As String
            Get
                Return Me.updateTypeField
            End Get
            Set
                Me.updateTypeField = value
                Me.RaisePropertyChanged("UpdateType")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
        Public Property PriceInfo() As PriceInfo
            Get
                Return Me.priceInfoField
            End Get
            Set
                Me.priceInfoField = value
                ' Replacing the PriceInfo raises this event, but price changes inside the nested
                ' object raise events only on that PriceInfo, so listeners on this item must also
                ' subscribe to the nested instance.
                Me.RaisePropertyChanged("PriceInfo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.channeladvisor.com/webservices/")> _
    Public Class PriceInfo
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' All seven prices are Nullable(Of Decimal) with IsNullable True; Decimal keeps values
        ''' such as 19.99 exact, with no binary rounding.
        ''' </summary>
        Private costField As System.Nullable(Of Decimal)

        Private retailPriceField As System.Nullable(Of Decimal)

        Private startingPriceField As System.Nullable(Of Decimal)

        Private reservePriceField As System.Nullable(Of Decimal)

        Private takeItPriceField As System.Nullable(Of Decimal)

        Private secondChanceOfferPriceField As System.Nullable(Of Decimal)

        Private storePriceField As System.Nullable(Of Decimal)

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=0)> _
        Public Property Cost() As System.Nullable(Of Decimal)
            Get
                ' Setting only Cost and leaving the other six prices Nothing still writes seven
                ' elements in Order 0 to 6: Cost with its value and six elements marked xsi:nil.
                Return Me.costField
            End Get
            Set
                Me.costField = value
                Me.RaisePropertyChanged("Cost")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=1)> _
        Public Property RetailPrice() As System.Nullable(Of Decimal)
            Get
                Return Me.retailPriceField
            End Get
            Set
                Me.retailPriceField = value
                Me.RaisePropertyChanged("RetailPrice")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=2)> _
        Public Property StartingPrice() As System.Nullable(Of Decimal)
            Get
                Return Me.startingPriceField
            End Get
            Set
                ' Like every price here, a negative or zero value is stored and sent as is; no
                ' ordering between prices is checked.
                Me.startingPriceField = value
                Me.RaisePropertyChanged("StartingPrice")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=3)> _
        Public Property ReservePrice() As System.Nullable(Of Decimal)
            Get
                Return Me.reservePriceField
            End Get
            Set
                Me.reservePriceField = value
                Me.RaisePropertyChanged("ReservePrice")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=4)> _
        Public Property TakeItPrice() As System.Nullable(Of Decimal)
            Get
                Return Me.takeItPriceField
            End Get
            Set
                Me.takeItPriceField = value
                Me.RaisePropertyChanged("TakeItPrice")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)> _
        Public Property SecondChanceOfferPrice() As System.Nullable(Of Decimal)
            Get
                Return Me.secondChanceOfferPriceField
            End Get
            Set
                Me.secondChanceOfferPriceField = value
                Me.RaisePropertyChanged("SecondChanceOfferPrice")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=6)> _
        Public Property StorePrice() As System.Nullable(Of Decimal)
            Get
                Return Me.storePriceField
            End Get
            Set
                Me.storePriceField = value
                ' StorePrice is the last element (Order 6), so a new price property needs Order 7
                ' or later to keep the existing sequence intact.
                Me.RaisePropertyChanged("StorePrice")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The event carries only the property name, not the old or new value; a handler
                ' must read the property again to see what changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class


End Namespace
