Partial Module PublicMod

  Partial Structure GlobalStruct

    ''' <summary>Enhancement of box quantity percenatge when packing a cart. Accepted rannge is from 10% - 30% using an over-ride call.</summary>
    Public EnhanceQuantity As Boolean

    ''' <summary>Percentage increase box quantity rounded up.</summary>
    Public EnhancePercent As Integer

    ''' <summary>Sets the display to auto-fit pictures and text.</summary>
    Public CompactDisplay As Boolean

    ''' <summary>Sets the position of the top invoice section to match the baseline text in the merged pdf file.</summary>
    Public InvoiceAlignBase As Boolean

    ''' <summary>Local folder path for archived work.</summary>
    Public LocalArchive As String

    ''' <summary>Local folder path for current express files.</summary>
    Public LocalExpress As String

    ''' <summary>Local folder for final output invoice files.</summary>
    Public LocalInvoice As String

    ''' <summary>Local folder path for previous removed work.</summary>
    Public LocalRemove As String

    ''' <summary>Local folder path for latest clients transfered from remote root.</summary>
    Public LocalTransfer As String

    ''' <summary>Local folder path for packages to be updated from remote root.</summary>
    Public LocalUpdate As String

    ''' <summary>Local folder path for current split files.</summary>
    Public LocalSplit As String

    ''' <summary>Local folder path for recources used to process input.</summary>
    Public LocalSystem As String

    ''' <summary>Remote folder path that holds update packages for local resources and all clients.</summary>
    Public RemoteRoot As String

    ''' <summary>Reduces the size of any image found in a report page by this many pixels.</summary>
    Public ReduceImage As Integer

    ''' <summary>Sets the amount that the custom view ratio is reduced to make more room for paginated tables.</summary>
    Public ReduceCustom As Integer

    ''' <summary>[Boolean] Automatically displays invoice images when selected.</summary>
    Public ShowImages As Boolean

    ''' <summary>Display any filter details at the end of the report listings.</summary>
    Public ShowFilter As Boolean

    ''' <summary>Customer default origin country.</summary>
    Public SenderCountry As String

    ''' <summary>Customer default primary currency.</summary>
    Public SenderCurrency As String

    ''' <summary>[Boolean] Adds the extended width, height and length box dimentions onto the same line as the box weight.</summary>
    Public BoxSize As Boolean

    ''' <summary>Remote user name used to transfer or share packages.</summary>
    Public SyncUser As String

    ''' <summary>Charges VAT on shipments destined for EU countries.</summary>
    Public VATActive As Boolean

    ''' <summary>[Boolean] Displays and checks billing charges feature.</summary>
    Public ShowBilling As Boolean

    ''' <summary>Number of days of recent files to show.</summary>
    Public KeepRecent As Integer

    ''' <summary>We accept up to Three (3) orders in a single bundle.</summary>
    Public Combine As Integer

    ''' <summary>Group orders into a single invoice document.</summary>
    Public Group As Boolean

    ''' <summary>Used in preference to all other smart boxes.</summary>
    Public Priority() As String

    ''' <summary>If second currency is not the same as the main currency, then we can also display the second currency as an alternate currency.</summary>
    Public CurrencyTwo As String

    ''' <summary>If third currency is not the same as the main currency, then we can also display the third currency as an alternate currency.</summary>
    Public CurrencyThree As String

    ''' <summary>Value that has zero decimals.</summary>
    Public IntegerFormat As String

    ''' <summary>Default value for US dollars.</summary>
    Public DefaultDollar As String

    ''' <summary>Default value when no order quantity is set.</summary>
    Public DefaultZero As String

    ''' <summary>[Boolean] Sets new orders to report zero quantities.</summary>
    Public CheckZero As Boolean

    ''' <summary>[Boolean] Sets new orders to check for recipient email addresses.</summary>
    Public CheckEmail As Boolean

    ''' <summary>[Boolean] Sets new orders to check for recipient phone numbers.</summary>
    Public CheckPhone As Boolean

    ''' <summary>New orders must meet at least this minimum length for their recipient address.</summary>
    Public AddressLength As Integer

    ''' <summary>[Boolean] New orders have an incomplete address set.</summary>
    Public CheckAddress As Boolean

    ''' <summary>[Boolean] New orders must match the sender&apos;s currency.</summary>
    Public CheckExchange As Boolean

    ''' <summary>If no shipping, then New orders must match the recipients currency.</summary>
    Public NoShipping As String

    ''' <summary>If no payment, then New orders must match the senders currency.</summary>
    Public NoPayment As String

    ''' <summary>If true then will ignore errors in order details.</summary>
    Public HideErrors As Boolean

    ''' <summary>Shortens all product names to our nominated maximum name length.</summary>
    Public TitleLength As Integer

    ''' <summary>[String] The text to be trimmed from product names.This has to be in the hard case. </summary>
    Public TitleTrim As String

    ''' <summary>The maximum memory usage before a restart. The parameter is the percentage of available memory.</summary>
    Public MemRestart As Decimal

    ''' <summary>Foreign language for the client translation.</summary>
    Public Language As String

    ''' <summary>How long can we edit input details.</summary>
    Public EditUntil As TrailMod.TrailStateEnum

    ''' <summary>Use the stored SKU, Price and Title when available.</summary>
    Public UseStored As Boolean

    ''' <summary>Includes the SKU in the primary Title search.</summary>
    Public MatchSKU As Boolean

    ''' <summary>
    ''' Like every field of this value type, set it through Gbl itself, because a copied
    ''' GlobalStruct changes separately. Unset Booleans are False, numbers 0, and strings and
    ''' Priority Nothing. Copies share one Priority array.
    ''' </summary>
    Public NoMetrics As Boolean

    ''' <summary>[Boolean] Displays Picking printout.</summary>
    Public Picking As Boolean

    ''' <summary>[Boolean] Packing and mailing are allowed.</summary>
    Public Packing As Boolean

    ''' <summary>[Boolean] Sends invoices immediately.</summary>
    Public SendDirect As Boolean

    ''' <summary>[Boolean] Picking auto email printed.</summary>
    Public OnPrinted As Boolean

    ''' <summary>[Boolean] Invoice auto email sent.</summary>
    Public OnPacked As Boolean

    ''' <summary>[Boolean] The Print Extras feature is enabled.</summary>
    Public ReadOnly Property PrintExtras As Boolean
      Get
        Return ValidFeature(Feature.PrintExtras)
      End Get
    End Property

  End Structure

End Module
