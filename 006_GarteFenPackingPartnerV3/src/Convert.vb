' Adds an exchange rate and translated item titles to invoices. Rates come from a daily feed and
' are cached in a file reused for the rest of that day. Translations come from a remote service
' and are cached in a serialized list that is checked before any service call. StartConversions
' must run first: it enables the feature only when a client key is configured, loads rates, then
' connects and loads the translation cache. AddConversion then fills each invoice, and
' FinishConversions saves the cache. The module also forwards several System.Convert members,
' because its name hides them.
Imports GarteFen.PackingPartnerV3.RecordMod

Module Convert

    ''' <summary>
    ''' Only EnableConversions sets this flag. While it is false, AddConversion leaves invoices
    ''' untouched.
    ''' </summary>
    Friend ConvertEnabled As Boolean = False

    ' This module's name hides System.Convert, so the System.Convert members the program calls
    ' as Convert.X are passed on from here.
    Friend Function FromBase64String(Text As String) As Byte()
        Return System.Convert.FromBase64String(Text)
    End Function
    Friend Function ToBase64String(Bytes As Byte()) As String
        Return System.Convert.ToBase64String(Bytes)
    End Function
    Friend Function ToChar(Value As Object) As Char
        Return System.Convert.ToChar(Value)
    End Function
    Friend Function ToDouble(Value As Object) As Double
        Return System.Convert.ToDouble(Value)
    End Function
    Friend Function ToInt32(Value As Object) As Integer
        Return System.Convert.ToInt32(Value)
    End Function
    Friend Function ToString(Value As Object) As String
        Return System.Convert.ToString(Value)
    End Function
    ''' <summary>
    ''' ConnectTXClient sets the client and the app id together and clears them together on failure.
    ''' </summary>
    Private TxClient As MSTranslate.LanguageServiceClient
    Private ClientKey As String
    Private TxAppID As String = Nothing
    ''' <summary>
    ''' Titles and variations share this cache, keyed by Native text. LoadTxCache keeps each entry's
    ''' Index equal to its position.
    ''' </summary>
    Private TxCache As TranslateStruct() = {}
    ''' <summary>
    ''' These are the languages offered when a translation is redone.
    ''' </summary>
    Private TxLangs As String() = {"de", "fr", "ja", "en", "es", "it", "nl"}
    Private ExRates As ExchangeStruct() = {}
    Private ExFile As String = DataFolder & "exchange.rates"
    Private TxFile As String = DataFolder & "language.trans"

    Friend Sub AddConversion(ByRef Invoice As InvoiceStruct)

        If Not ConvertEnabled Then Exit Sub
        GetExchangeRate(Invoice)
        TranslateItems(Invoice.Items)

    End Sub

    ''' <summary>
    ''' An empty reply, or one containing "error", counts as failure. Otherwise the token is stored
    ''' with a "Bearer " prefix and passed as the app id on every call.
    ''' </summary>
    Private Function ConnectTXClient() As Boolean

        Dim Token As String

        Token = HTTPReq.PostData("https://api.cognitive.microsoft.com/sts/v1.0/issueToken?Subscription-Key=" & ClientKey, "")
        If Token = "" Or Token.Contains("error") Then
            Msg.Show("Could not connect to the translation service, please check your Translator Key", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            TxAppID = Nothing
            TxClient = Nothing
            Return False
        Else
            TxClient = New MSTranslate.LanguageServiceClient()
            TxAppID = "Bearer " & Token
            Return True
        End If

    End Function

    ''' <summary>
    ''' On any exception this reconnects once and retries. A second failure is not caught here.
    ''' </summary>
    Private Function DetectLanguage(ByVal Text As String) As String

        Try
            Return TxClient.Detect(TxAppID, Text)
        Catch ex As Exception
            ConnectTXClient()
            Return TxClient.Detect(TxAppID, Text)
        End Try

    End Function

    Friend Sub EditTranslation(ByVal Native As String)

        For Each Trans In TxCache
            If Trans.Native = Native Then
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' This runs only after a successful connection and when RecordTab allows an action. On OK the
    ''' edited copy replaces the cache, is saved, and records are asked to reapply it. FinishAction
    ''' runs after both OK and cancel.
    ''' </summary>
    Friend Sub EditTranslations()

        If LoadTranslations() Then
            If RecordTab.StartAction Then
                Using Translate As New TranslateDlg
                    Translate.Translates = TxCache
                    If Translate.ShowDialog(MainFrm) = System.Windows.Forms.DialogResult.OK Then
                        TxCache = CType(Translate.Translates.Clone, TranslateStruct())
                        WriteSerialAsync(TxFile, TxCache)
                        RecordTab.QueryApplyTranslation()
                    End If
                End Using
                RecordTab.FinishAction()
            End If
        End If

    End Sub

    Private Function EnableConversions() As Boolean

        If Ini.Str("Convert", "ClientKey", "") > "" Then
            ConvertEnabled = True
        Else
            ConvertEnabled = False
        End If
        Return ConvertEnabled

    End Function

    Friend Sub FinishConversions()

        WriteSerial(TxFile, TxCache)

    End Sub

    Private Sub GetExchangeRate(ByRef Inv As InvoiceStruct)

        ' A rate is skipped when the invoice already has a nonzero one, or when it is in the
        ' sender currency. An unlisted currency leaves Exchange unchanged.
        If Inv.Exchange Or Inv.Currency = Gbl.SenderCurrency Then Exit Sub
        For Each Rate As ExchangeStruct In ExRates
            If Rate.Name = Inv.Currency Then
                Inv.Exchange = Rate.Rate
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Feed rates are per euro. The variable GBP holds sender-currency units per euro, and each
    ''' other currency becomes GBP divided by its feed rate. For example, with 0.85 per euro for the
    ''' sender currency and 1.10 for another currency, that currency's entry is 0.772727. The sender
    ''' currency's own line becomes the EUR entry with 0.85.
    ''' </summary>
    Private Function GetExchangeRates() As Boolean
        Const LNK As String = "http://www.ecb.europa.eu/stats/eurofxref/eurofxref-daily.xml"
        Dim Index As Integer = -1
        Dim Rate, GBP As Decimal
        Dim Curr As String = QuoteS(Gbl.SenderCurrency)
        Dim Data As String = HTTPReq.GetData(LNK)
        Dim Lines As String()

        ' The presence of this currency entry is the only check that the feed text is usable.
        If Data.Contains("currency='GBP'") Then
            If Gbl.SenderCurrency = "EUR" Then
                GBP = 1
            Else
                GBP = CDec(MidExc(Data, Curr & " rate='", "'"))
            End If
            Lines = Split(Data, vbLf)
            ' The line count is an upper bound on entries, and the array is trimmed to the last
            ' filled index afterwards.
            Resize(ExRates, Lines.Length, True)
            For Each Line In Lines
                If Line.Contains(Curr) Then
                    Index += 1
                    ExRates(Index).Name = "EUR"
                    ExRates(Index).Rate = Math.Round(GBP, 6)
                ElseIf Line.Contains("currency") Then
                    Index += 1
                    Rate = CDec(MidExc(Line, "rate='", "'"))
                    ExRates(Index).Name = MidExc(Line, "currency='", "'")
                    ExRates(Index).Rate = Math.Round(1 / Rate * GBP, 6)
                End If
            Next
            Resize(ExRates, Index, False)
            Return True
        Else
            Return False
        End If

    End Function

    Private Function LoadExchangeRates() As Boolean

        Cursor.Current = Cursors.WaitCursor
        ' A rates file written today is reused. Otherwise the feed is fetched and saved.
        If FileExists(ExFile) AndAlso FileDateTime(ExFile).Date = Today Then
            ExRates = CType(ReadSerial(ExFile), ExchangeStruct())
            Return True
        ElseIf GetExchangeRates() Then
            WriteSerial(ExFile, ExRates)
            Return True
        Else
            Msg.Show("Unable to retrieve today's exchange rates, please try again", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the default False when the connection fails, and leaves the cache unloaded in that
    ''' case.
    ''' </summary>
    Private Function LoadTranslations() As Boolean

        Cursor.Current = Cursors.WaitCursor
        ClientKey = Ini.Enc("Convert", "ClientKey", "")
        If ConnectTXClient() Then
            LoadTxCache(TxFile)
            LoadTranslations = True
        End If

        Cursor.Current = Cursors.Default

    End Function

    Private Sub LoadTxCache(ByVal File As String)

        ' The cache is only read when empty, so in-memory entries are not replaced. A missing
        ' result gives an empty cache, and loaded entries are renumbered to their positions.
        If TxCache.Length = 0 Then
            TxCache = CType(ReadSerial(TxFile), TranslateStruct())
            If TxCache Is Nothing Then
                TxCache = {}
            Else
                For Index = 0 To UBound(TxCache)
                    TxCache(Index).Index = Index
                Next
            End If
        End If

    End Sub

    Friend Sub RedoTranslation(ByRef Trans As TranslateStruct)

        Using Redo As New TranslateRedoDlg
            Redo.cbLang.Items.AddRange(TxLangs)
            Redo.cbLang.Text = Trans.Lang
            Redo.lbNative.Text = Trans.Native
            If Redo.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor
                Trans.Lang = Redo.cbLang.Text
                Trans.Local = Translate(Trans.Native, Trans.Lang)
                ' A result identical to the source is stored as empty, the same as titles already
                ' in the program's language.
                If Trans.Local = Trans.Native Then Trans.Local = ""
                Cursor.Current = Cursors.Default
            End If
        End Using

    End Sub

    Friend Function StartConversions() As Boolean

        ' Returns True when conversions are disabled, so callers carry on. Returns the default
        ' False when rates cannot be loaded. Otherwise it returns the translation load result.
        If EnableConversions() Then
            If LoadExchangeRates() Then
                Return LoadTranslations()
            Else
                Exit Function
            End If
        Else
            Return True
        End If

    End Function

    Friend Sub TestTranslation()

        Cursor.Current = Cursors.WaitCursor
        ClientKey = Ini.Enc("Convert", "ClientKey", "")
        If ConnectTXClient() Then
            ' The test passes only if the fixed French phrase comes back exactly as the expected
            ' English word.
            If TxClient.Translate(TxAppID, "Bonjour", "fr", "en", "text/plain", "general", "") <> "Hello" Then
                Msg.Show("Translation Test failed", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Else
                Msg.Show("Translation test successful", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            End If
        End If
        If TxClient IsNot Nothing Then TxClient.Close()
        Cursor.Current = Cursors.Default

    End Sub

    Private Function Translate(ByVal Text As String, ByVal Language As String) As String

        Try
            ' The target language is always Gbl.Language. The reconnect-and-retry works the same
            ' way as in DetectLanguage.
            Return TxClient.Translate(TxAppID, Text, Language, Gbl.Language, "text/plain", "general", "")
        Catch ex As Exception
            ConnectTXClient()
            Return TxClient.Translate(TxAppID, Text, Language, Gbl.Language, "text/plain", "general", "")
        End Try

    End Function

    Private Sub TranslateItems(ByVal Items As ItemStruct())

        If Items Is Nothing Then Exit Sub
        For Each Item In Items
            If Item.Title > "" Then
                ' The Items array is shared with the caller, so writing through Item.Index updates
                ' the caller's elements. Variations are translated only after the title, because
                ' TranslateVar reuses the language that TranslateTitle sets.
                TranslateTitle(Items(Item.Index))
                If Item.Variation > "" Then TranslateVar(Items(Item.Index))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Service calls happen only on a cache miss, and each answered miss appends a new entry.
    ''' </summary>
    Private Sub TranslateTitle(ByRef Item As ItemStruct)
        ' After an error the remaining steps still run, and the entry is then dropped, so a title
        ' whose detection or translation failed is tried again.
        On Error Resume Next
        Dim Lang As String
        Dim Index As Integer

        For Each Trans In TxCache
            If Item.Title = Trans.Native Then
                Item.Trans = Trans.Local
                Item.Lang = Trans.Lang
                Exit Sub
            End If
        Next

        Lang = DetectLanguage(Item.Title)
        ' A miss appends one entry at the end, at the old length.
        Index = TxCache.Length
        Resize(TxCache, Index, False)
        With TxCache(Index)
            ' Text already in the program's language is still cached, with an empty Local, so it
            ' is not detected again.
            If Lang <> Gbl.Language Then
                .Local = Translate(Item.Title, Lang)
            Else
                .Local = ""
            End If
            .Lang = Lang
            .Native = Item.Title
            .Index = Index
            Item.Trans = .Local
            Item.Lang = .Lang
        End With
        If Err.Number <> 0 Then Resize(TxCache, Index - 1)

    End Sub

    ''' <summary>
    ''' Uses the language detected for the title instead of detecting again. There is no error
    ''' handling here, so a service failure reaches the caller. A variation whose text equals a
    ''' cached title reuses that title's translation.
    ''' </summary>
    Private Sub TranslateVar(ByRef Item As ItemStruct)
        Dim Index As Integer

        For Each Trans In TxCache
            If Item.Variation = Trans.Native Then
                Item.TransVar = Trans.Local
                Exit Sub
            End If
        Next

        Index = TxCache.Length
        Resize(TxCache, Index, False)
        With TxCache(Index)
            If Item.Lang <> Gbl.Language Then
                .Local = Translate(Item.Variation, Item.Lang)
            Else
                .Local = ""
            End If
            .Index = Index
            .Lang = Item.Lang
            .Native = Item.Variation
            Item.TransVar = .Local
        End With

    End Sub

    ''' <summary>
    ''' Rate is sender-currency units per one unit of Name. Serializable lets the array go through
    ''' WriteSerial and ReadSerial.
    ''' </summary>
    <Serializable()>
    Structure ExchangeStruct
        Dim Name As String
        Dim Rate As Decimal
    End Structure

    <Serializable()>
    Structure TranslateStruct
        Dim Index As Integer
        Dim Lang As String
        Dim Native As String
        Dim Local As String
        Dim Checked As Boolean
        Public ReadOnly Property ToSearch() As String
            Get
                Return String.Format("{0}–{1}–{2}", Native, Lang, Local)
            End Get
        End Property
    End Structure

End Module
