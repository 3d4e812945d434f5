' Runs a dialog that adds, renews, verifies, removes, imports and exports account credentials
' shown in the Creds grid and held in the Ini store. The add menus are built from
' Credentials.CredentialLines, and each item carries a template of setting lines. Picking an item
' either adds that template straight away or opens an AccountDlg browser that walks through the
' service's authorization. When that flow ends, the NavigationCompleted handler reads tokens from
' the result page into the section named by OrdName. A non-empty KeyList means a new section is
' being created, while an empty one means the selected section is being renewed. Closing only
' hides the form, and showing it again reloads the grid from Ini.
Imports DOMView2

Friend Class CredentialsDlg
    ''' <summary>
    ''' Names of sections that may exist only once; CanShowMenu disables their menu item as soon as
    ''' one such section is present.
    ''' </summary>
    Private SingleAccounts() As String = "APCAPI AsendiaAPI CaribouAPI DHLExpressAPI DPDAPI DPDLocalAPI FedexAPI GLSAPI LandmarkAPI MyHermesAPI OneWorld PostPackagesAPI ParcelhubAPI ProCarrierAPI SpringAPI TransGlobalAPI UKMailAPI UPSAPI WorldOptionsAPI YodelAPI".Split
    ''' <summary>
    ''' OrdName is the section the current flow writes into. KeyList is the template text to add for
    ''' a new section, or "" when renewing, and every Get*Credentials method branches on it.
    ''' </summary>
    Private OrdName, KeyList As String
    ''' <summary>
    ''' Filled from browser pages during one flow and read later when the result page arrives, so
    ''' they must survive across navigations.
    ''' </summary>
    Private AmazonAccount, EtsyAccount, TikTokAccount, WooStoreUrl As String

    ''' <summary>
    ''' WithEvents lets the Dlg_ handlers attach to each new AccountDlg; every Create method
    ''' replaces and disposes it.
    ''' </summary>
    Private WithEvents Dlg As AccountDlg

    Private Sub Add_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenChannelsA.DropDownItemClicked, MenChannelsN.DropDownItemClicked, MenCarriersA.DropDownItemClicked, MenCarriersN.DropDownItemClicked
        Dim ddi As ToolStripItem = e.ClickedItem

        ' KeyList becomes a header line "OrdName=menu text" followed by the tab-prefixed template
        ' lines that FillCreateMenu collected into Tag, which is the shape Creds.AddSettings takes
        ' once split into lines.
        OrdName = Credentials.OrdinalName(ddi.Name)
        KeyList = OrdName & "=" & ddi.Text & vbCrLf & ddi.Tag.ToString()
        ' Holding Shift+Ctrl skips any sign-in flow and adds the bare template, even for services
        ' that normally open a browser.
        If DebugView.ShiftCtrl Then
            Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
        Else
            Select Case ddi.Text
                Case "Amazon API" : CreateAmazonCredentials()
                Case "Amazon Shipping" : CreateAmazonShipCredentials()
                Case "eBay API" : CreateEbayCredentials()
                Case "Etsy API" : CreateEtsyCredentials()
                Case "Magento 1 API" : CreateMagento1Credentials()
                Case "MyHermes API" : CreateMyHermesCredentials()
                Case "TikTok Shop API" : CreateTikTokCredentials()
                Case "WooCommerce API" : CreateWooCommerceCredentials()
                Case Else : Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
            End Select
        End If
        txFilter.Text = ""
        ddi = Nothing
    End Sub
    Private Sub btAdd_DropDownOpening(sender As Object, e As EventArgs) Handles btAdd.DropDownOpening
        FillCreateMenu()
    End Sub
    Private Sub btInvert_CheckedChanged(sender As Object, e As EventArgs) Handles btInvert.CheckedChanged
        FilterCredentials()
    End Sub
    Private Sub btIssues_Click(sender As Object, e As EventArgs) Handles btIssues.Click
        ' A click has already toggled Checked, so True here means the user just switched issue
        ' view on.
        If btIssues.Checked Then
            If Not Creds.CheckIssues() Then
                Msg.Show("No issues were found with the credentials", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
                ' No issues means there is nothing to show, so the button is reset instead of
                ' staying pressed over an unchanged list.
                btIssues.Checked = False
            End If
        Else
            ' Switching the issue view off reapplies the plain text filter.
            FilterCredentials()
        End If
    End Sub
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
    Private Sub BtnExport_Click(sender As Object, e As EventArgs) Handles BtnExport.Click
        ' Pending grid edits are pushed into Ini first so the export includes them.
        Creds.StoreSettings()
        Credentials.ExportCredentials()
    End Sub
    Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
        Credentials.ImportCredentials()
        LoadCredentials(False)
    End Sub
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        ' Button1 is the Yes button of the YesNo box.
        If Msg.Show("Remove credentials for " & Creds.ActiveTitle & "?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            ' The section is deleted from Ini directly, then the grid is rebuilt from Ini so the
            ' row disappears. The rebuild passes False, unlike the reload done when the form is
            ' shown.
            Ini.DeleteSection(Creds.ActiveName)
            LoadCredentials(False)
        End If
    End Sub
    Private Sub btRenew_Click(sender As Object, e As EventArgs) Handles BtRenew.Click
        ' ActiveID holds the section name before the first dot. Clearing KeyList makes the
        ' Get*Credentials methods overwrite that section instead of adding a new one.
        OrdName = Creds.ActiveID.Split("."c).First
        KeyList = ""

        ' StartsWith lets numbered sections of the same service take the same renewal flow. Titles
        ' accepted by CanRenew that have no branch here do nothing.
        If OrdName.StartsWith("AmazonMWS") Then
            CreateAmazonCredentials()
        ElseIf OrdName.StartsWith("AmazonShipping") Then
            CreateAmazonShipCredentials()
        ElseIf OrdName.StartsWith("eBayAPI") Then
            CreateEbayCredentials()
        ElseIf OrdName.StartsWith("EtsyAPI") Then
            CreateEtsyCredentials()
        ElseIf OrdName.StartsWith("TikTokAPI") Then
            CreateTikTokCredentials()
        ElseIf OrdName.StartsWith("WooCommerceAPI") Then
            CreateWooCommerceCredentials()
        End If
    End Sub
    Private Sub btShipper_Click(sender As Object, e As EventArgs) Handles btShipper.Click
        ShowSettingsModal("tpShipper", "")
    End Sub
    Private Sub btUpdate_Click(sender As Object, e As EventArgs) Handles btUpdate.Click
        If Msg.Show("Update express server with selected credentials?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
            UpdateExpressCredential()
        End If
    End Sub
    Private Sub btVerify_Click(sender As Object, e As EventArgs) Handles btVerify.Click
        Dim OrdName, Res As String

        ' Disabling the form also disables the grid through CredentialsDlg_EnabledChanged, so the
        ' row cannot change during the check. Both are restored at the end.
        Enabled = False
        Cursor.Current = Cursors.WaitCursor
        ' The check reads from Ini, so unsaved grid edits are stored first.
        Creds.StoreSettings()
        OrdName = Creds.ActiveID.Split("."c).First
        Res = Ini.Str(OrdName, "Account", "")
        ' An empty Account is taken to mean no credential row is selected.
        If Res > "" Then
            ' Only the part before "_" is matched, so "ShopifyAPI_2" uses the Shopify check.
            Select Case OrdName.Split("_"c).First
                Case "AmazonMWS" : GetChannel(Of Amazon).CheckCredentials(OrdName, False)
                Case "BigCommerceAPI" : GetChannel(Of BigCommerce).CheckCredentials(OrdName, False)
                Case "EKMAPI" : GetChannel(Of EKMAPI).CheckCredentials(OrdName, False)
                Case "EtsyAPI" : GetChannel(Of EtsyAPI).CheckCredentials(OrdName, False)
                Case "FruugoAPI" : GetChannel(Of Fruugo).CheckCredentials(OrdName, False)
                Case "Magento2API" : GetChannel(Of Magento2).CheckCredentials(OrdName, False)
                Case "OnBuyAPI" : GetChannel(Of OnBuy).CheckCredentials(OrdName, False)
                Case "OpenCartAPI" : GetChannel(Of OpenCart3).CheckCredentials(OrdName, False)
                Case "ShopifyAPI" : GetChannel(Of Shopify).CheckCredentials(OrdName, False)
                Case "ShopWiredAPI" : GetChannel(Of ShopWired).CheckCredentials(OrdName, False)
                Case "SureCartAPI" : GetChannel(Of SureCart).CheckCredentials(OrdName, False)
                Case "TemuAPI" : GetChannel(Of TemuAPI).CheckCredentials(OrdName, False)
                Case "TikTokAPI" : GetChannel(Of TikTok).CheckCredentials(OrdName, False)
                Case "WalmartAPI" : GetChannel(Of Walmart).CheckCredentials(OrdName, False)
                Case "WixAPI" : GetChannel(Of Wix).CheckCredentials(OrdName, False)
                Case Else : Msg.Show("Credentials cannot be tested for " & Res, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            End Select
        Else
            Msg.Show("Please select a row of the credentials you want to test", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
        Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Function CanRenew(Title As String) As Boolean
        ' Title.Split() breaks on whitespace, and Contains is a substring test on the joined text.
        ' For example, "Amazon Shipping" gives "Amazon", which is found in the list.
        Return ("Amazon|eBay|Etsy|TikTok|Shopify|ShopWired|WooCommerce").Contains(Title.Split.First)
    End Function
    Private Function CanShowMenu(Name As String) As Boolean
        If SingleAccounts.Contains(Name) Then
            ' Only allowed while no section with that name exists yet. Every other name is always
            ' allowed.
            Return Credentials.SectionNames(Name).Count = 0
        End If
        Return True
    End Function
    Private Function CanVerify(Title As String) As Boolean
        ' Same first-word substring test as CanRenew, against a wider list. EnableToolbar consults
        ' it only when CanRenew fails.
        Return "Amazon|B&Q|Create.Net|BigCommerce|Debenhams|eBay|EKM|Etsy|Fruugo|Magento2|OnBuy|OpenCart|Superdrug|Temu|Tesco|TikTok|SureCart|Walmart|Wix".Contains(Title.Split.First)
    End Function
    Private Sub CheckWooCommerceUrl()
        ' Reads the address the user typed into the store page shown by
        ' CreateWooCommerceCredentials.
        Dim Ext As String = Globals.DVInput(Dlg.WebDoc.getElementById("store_url")).value

        Using DV As New DOMView()
            ' A separate hidden DOMView loads the shop. Its final Url, after any redirects,
            ' becomes WooStoreUrl.
            DV.Navigate(Ext, -1)
            Try
                WooStoreUrl = DV.Url.ToString
                ' Any failure here, such as no page or no title element, lands in the Catch block,
                ' so the confirm button stays disabled.
                Dim StoreTitle As String = DV.document.getElementsByTagName("title").item(0).textContent
                Globals.DVInput(Dlg.WebDoc.getElementById("store_url")).value = WooStoreUrl
                Globals.DVInput(Dlg.WebDoc.getElementById("store_title")).value = StoreTitle
                ' Confirming becomes possible only after a page title was read, and the rewritten
                ' store_url shows the address that will be used.
                Globals.DVInput(Dlg.WebDoc.getElementById("wooconfirm")).disabled = False
            Catch ex As Exception
                Globals.DVInput(Dlg.WebDoc.getElementById("store_title")).value = $"No shop found at {WooStoreUrl}"
            End Try
        End Using
    End Sub
    Private Sub CreateAmazonCredentials()
        Cursor.Current = Cursors.WaitCursor
        ' The local amazon.html page offers the amazonEU and amazonNA choices, which are handled
        ' in Dlg_DocumentClick.
        Dlg = New AccountDlg With {.Size = New Size(860, 600), .Text = "Navigating to Amazon..."}
        ' Account is read by Dlg_NavigationCompleted, which does nothing while it is Nothing.
        Dlg.Account = Creds.Setting(OrdName & ".Account")
        Dlg.Navigate("amazon.html")
        Dlg.ShowDialog(Me)
        Dlg.Dispose()
    End Sub
    Private Sub CreateAmazonShipCredentials()
        Dim Url As String

        Cursor.Current = Cursors.WaitCursor
        Dlg = New AccountDlg With {.Size = New Size(1080, 760), .Text = "Navigating to Amazon..."}
        Dlg.Account = Creds.Setting(OrdName & ".Account")
        ' The state parameter receives the current time as a file-time number, so each request
        ' carries a different value.
        Url = String.Format("https://ship.amazon.co.uk/settings/details/integrations/authorize/" &
                                     "amzn1.sellerapps.app.YOUR_APP_ID?" &
                                     "state={0}&redirect_uri=https://account.shipdesk.example/amazon_sp_callback?region=SH",
                                     Now.ToFileTime)
        Dlg.Navigate(Url)
        Dlg.ShowDialog(Me)
        Dlg.Dispose()
    End Sub
    Private Sub CreateEbayCredentials()
        Cursor.Current = Cursors.WaitCursor
        ' The auth URL comes from the account API. When it returns "", no browser is opened and
        ' nothing changes.
        Dim Url As String = AccountAPI.GetAuthUrl("get_ebay_auth_url")
        ' The cursor is reset before the modal dialog, because the dialog stays open for user
        ' interaction.
        Cursor.Current = Cursors.Default

        If Url > "" Then
            Dlg = New AccountDlg With {.Size = New Size(520, 630), .Text = "Navigating to eBay..."}
            Dlg.Account = Creds.Setting(OrdName & ".Account")
            Dlg.Navigate(Url)
            Dlg.ShowDialog(Me)
            Dlg.Dispose()
        End If
    End Sub
    Private Sub CreateEtsyCredentials()
        Dim Url As String

        Cursor.Current = Cursors.WaitCursor
        Url = AccountAPI.GetAuthUrl("get_etsy_auth_url")
        Cursor.Current = Cursors.Default

        If Url > "" Then
            Dlg = New AccountDlg With {.Size = New Size(640, 680), .Text = "Navigating to Etsy..."}
            Dlg.Account = Creds.Setting(OrdName & ".Account")
            Dlg.Navigate(Url)
            Dlg.ShowDialog(Me)
            Dlg.Dispose()
        End If
    End Sub
    Private Sub CreateMagento1Credentials()
        ' Sixteen bytes give a 32-character key.
        Dim KeyBytes(15) As Byte

        ' Magento 1 has no browser flow: the template is added and a random key is generated
        ' locally.
        Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
        Using Rng As New System.Security.Cryptography.RNGCryptoServiceProvider
            Rng.GetBytes(KeyBytes)
        End Using
        ' BitConverter produces text like "0A-FF"; removing dashes and lowering case gives "0aff",
        ' two hex digits per byte.
        Creds.Setting(OrdName & ".!SoapKey") = BitConverter.ToString(KeyBytes).Replace("-", "").ToLower
    End Sub
    Private Sub CreateMyHermesCredentials()
        Cursor.Current = Cursors.WaitCursor
        Dlg = New AccountDlg With {.Size = New Size(640, 680)}
        Dlg.Account = Creds.Setting(OrdName & ".Account")
        Dlg.Navigate("myhermes.html")
        Dlg.ShowDialog(Me)
        Dlg.Dispose()
    End Sub
    Private Sub CreateTikTokCredentials()
        Cursor.Current = Cursors.WaitCursor
        Dlg = New AccountDlg With {.Size = New Size(1080, 760), .Text = "Navigating to TikTok..."}
        Dlg.Account = Creds.Setting(OrdName & ".Account")
        ' Unlike the other flows, the start URL is fetched here, and on failure the dialog opens
        ' on credfail.html instead of staying closed.
        GetTikTokAuthUrl()
        Dlg.ShowDialog(Me)
        Dlg.Dispose()
    End Sub
    Private Sub CreateWooCommerceCredentials()
        Cursor.Current = Cursors.WaitCursor
        Dlg = New AccountDlg With {.Size = New Size(600, 800), .Text = "Navigating to WooCommerce..."}
        Dlg.Account = Creds.Setting(OrdName & ".Account")
        ' For a new section, the user first enters and checks a store address on woostore.html.
        ' For a renewal, the stored Account is reused as the store URL and authorization starts at
        ' once.
        If KeyList > "" Then
            Dlg.Navigate("woostore.html")
        Else
            WooStoreUrl = Creds.Setting(OrdName & ".Account")
            GetWooCommerceAuthUrl()
        End If
        Dlg.ShowDialog(Me)
        Dlg.Dispose()
    End Sub
    Private Sub CredentialsDlg_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        Creds.Enabled = Enabled
    End Sub
    Private Sub CredentialsDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close is intercepted. Other close reasons let the form close without these
        ' save steps.
        If e.CloseReason = CloseReason.UserClosing Then
            If DialogResult = DialogResult.OK Then
                SaveCredentials()
            Else
                QuerySaveCredentials()
            End If
            ' The close is cancelled and the form hidden, so the same instance and its grid are
            ' reused next time.
            e.Cancel = True
            Hide()
            txFilter.Text = ""
            btIssues.Checked = False
        End If
    End Sub
    Private Sub CredentialsDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Grid display options are set once per form instance, since later showings only reload
        ' data.
        Creds.Trimmed = True
        Creds.ShowAccount = True
    End Sub
    Private Sub CredentialsDlg_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            ' Ini.StoreSettings runs before the grid is rebuilt from it, and True resets the
            ' grid's change tracking, so a fresh showing starts unchanged.
            Ini.StoreSettings()
            LoadCredentials(True)
            btIssues.Checked = False
        End If
    End Sub
    Private Sub Creds_RowChanged(Row As HtmlElement) Handles Creds.RowChanged
        EnableToolbar(Row)
    End Sub
    Private Sub Dlg_DocumentClick(Sender As DVWindow, e As DVAfterEventArgs) Handles Dlg.DocumentClick
        Dim target As DVHTMLElement = e.target

        If target IsNot Nothing Then
            ' These ids belong to elements on the local pages the dialog navigates to.
            Select Case target.id
                Case "close" : Dlg.Close()
                Case "amazonEU" : NavigateAmazonEU()
                Case "amazonNA" : NavigateAmazonNA()
                Case "woocheck" : CheckWooCommerceUrl()
                Case "wooconfirm" : GetWooCommerceAuthUrl()
                Case Else
                    If target.tagName = "TIKTOK-COOKIE-BANNER" Then
                        ' The banner keeps its buttons in a shadow root, so the last button there
                        ' is found and clicked.
                        CType(target.shadowRoot.querySelector("button:last-child"), DVElement).click()
                    End If
            End Select
        End If
    End Sub
    Private Sub Dlg_NavigationCompleted(Sender As DOMView) Handles Dlg.NavigationCompleted
        Dim Res As String

        If Dlg.Account IsNot Nothing Then
            ' The page title decides the step. Service pages capture the account name, and each
            ' "Access Successful" page carries the tokens to store.
            Select Case Dlg.WebView.DocumentTitle
                Case "Amazon"
                    ' Returns JSON whose "label" value becomes AmazonAccount, used later to find
                    ' or title the section.
                    Res = Dlg.WebView.FetchText("https://sellercentral-europe.amazon.com/account-switcher/global-and-regional-account/merchantMarketplace?",
                                                "GET", Nothing, "", 5000)
                    AmazonAccount = JsonValue(Res, "label")
                Case "Amazon Shipping"
                    ' On the Amazon Shipping page, the account name is read from the page text.
                    AmazonAccount = Dlg.WebDoc.getElementById("swa-account-toggle-container").innerText
                Case "Amazon Access Successful" : GetAmazonSellerCredentials()
                Case "Amazon Shipping Successful" : GetAmazonShippingCredentials()
                Case "eBay Access Successful" : GeteBayCredentials()
                Case "Etsy Access Successful" : GetEtsyCredentials()
                Case "WooCommerce Access Successful" : GetWooCommerceCredentials()
                Case "TikTok Access Successful" : GetTikTokCredentials()
                Case Else
                    ' On other pages, a userid field is prefilled with the account name.
                    If Dlg.WebDoc.getElementById("userid") IsNot Nothing Then
                        Globals.DVInput(Dlg.WebDoc.getElementById("userid")).value = Dlg.Account
                    ElseIf Dlg.WebView.Url.ToString.EndsWith("enter.html") Then
                        ' enter.html gets a token cookie and shows the account part, switching the
                        ' visible block from the account div to the carrier div.
                        Dlg.WebDoc.cookie = $"token={Ext.Token()}"
                        Dlg.WebDoc.getElementById("ac").textContent = $" for {Dlg.Account}"
                        Globals.DVInput(Dlg.WebDoc.getElementById("ac_name")).value = Dlg.Account
                        Dlg.WebDoc.getElementById("div_acc").style.display = "none"
                        Dlg.WebDoc.getElementById("div_car").style.display = ""
                    End If
            End Select
        End If
    End Sub
    Private Sub Dlg_NavigationStarting(Sender As DOMView, Url As String) Handles Dlg.NavigationStarting
        ' A registration page is swapped for the login page, so the flow stays on sign-in.
        If Url.StartsWith("https://seller-uk-accounts.tiktok.com/account/register") Then
            Dlg.Navigate("https://seller-uk-accounts.tiktok.com/account/login")
        End If
    End Sub
    Private Sub Dlg_NewWindowRequested(Sender As DOMView, Url As String, ByRef NewDOMView As DOMView) Handles Dlg.NewWindowRequested
        ' Handing back the same view makes pop-ups open inside the dialog, where these handlers
        ' still see them.
        NewDOMView = Sender
    End Sub
    Private Sub EnableToolbar(Row As HtmlElement)
        Dim Title As String

        ' Everything starts disabled, so a row that matches neither list leaves Verify and Renew
        ' off.
        btVerify.ToolTipText = ""
        btVerify.Enabled = False
        BtRenew.Enabled = False
        If Row Is Nothing Then
            btRemove.Enabled = False
            btUpdate.Enabled = False
        Else
            btRemove.Enabled = True
            ' Sending to the express server needs an active account status.
            btUpdate.Enabled = ExpressTab.Status.State = MngAccount.StatusEnum.Active
            Title = Row.GetAttribute("title")
            ' A renewable service is also verifiable, so both buttons are enabled.
            If CanRenew(Title) Then
                BtRenew.Enabled = True
                btVerify.Enabled = True
                btVerify.ToolTipText = $"Verify access to {Title}"
            ElseIf CanVerify(Title) Then
                btVerify.Enabled = True
                btVerify.ToolTipText = $"Verify access to {Title}"
            End If
        End If
    End Sub
    Private Sub FillCreateMenu()
        Dim ddi As ToolStripDropDownItem = Nothing

        MenChannelsA.DropDownItems.Clear()
        MenChannelsN.DropDownItems.Clear()
        MenCarriersA.DropDownItems.Clear()
        MenCarriersN.DropDownItems.Clear()
        ' Lines without a leading tab start a new item as "Name=Title". Tab-prefixed lines that
        ' follow are template settings for the latest item.
        For Each Line As String In Credentials.CredentialLines
            If Not Line.StartsWith(vbTab) Then
                Dim Names As String() = Line.Split("="c)

                ' Titles ending in "API" go to the channel menus, and all others go to the carrier
                ' menus. Each group is split by the first letter: "Shopify API" starts with "s",
                ' which is above "l", so it goes to MenChannelsN.
                If Names.Last.EndsWith("API") Then
                    If Names.Last.ToLower.First <= "l" Then
                        ' "&" is doubled so the menu shows it literally instead of treating it as
                        ' a mnemonic marker.
                        ddi = MenChannelsA.DropDownItems.Add(Names.Last.Replace("&", "&&"))
                    Else
                        ddi = MenChannelsN.DropDownItems.Add(Names.Last.Replace("&", "&&"))
                    End If
                Else
                    If Names.Last.ToLower.First <= "l" Then
                        ddi = MenCarriersA.DropDownItems.Add(Names.Last.Replace("&", "&&"))
                    Else
                        ddi = MenCarriersN.DropDownItems.Add(Names.Last.Replace("&", "&&"))
                    End If
                End If
                ddi.Name = Names.First
                ddi.Enabled = CanShowMenu(Names.First)
                ' The image is looked up by the section name in the resources.
                ddi.Image = My.Resources.ResourceManager.GetObject(Names.First)
            ElseIf ddi IsNot Nothing Then
                With ddi
                    ' Tag builds up the template text that Add_DropDownItemClicked appends after
                    ' the header line.
                    .Tag &= Line & vbCrLf
                End With
            End If
        Next Line
    End Sub
    Private Sub FilterCredentials()
        Creds.FilterSettings(txFilter.Text, btInvert.Checked)
        ' Filtering ends any issue view.
        btIssues.Checked = False
    End Sub
    Private Sub GetAmazonSellerCredentials()
        Dim Doc As DVDocument = Dlg.WebDoc

        ' For a new section, an existing section for the same account is reused if FindAccount
        ' returns one. Otherwise the template is added. When renewing, the section OrdName already
        ' points at is written.
        If KeyList > "" Then
            If Creds.FindAccount("Amazon", AmazonAccount) > "" Then
                OrdName = Creds.FindAccount("Amazon", AmazonAccount)
            Else
                Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
            End If
        End If
        Creds.Title(OrdName) = AmazonAccount
        Creds.Setting(OrdName & ".Account") = AmazonAccount
        ' The ids refer to fields on the success page that hold the values returned by
        ' authorization.
        Creds.Setting(OrdName & ".SellerID") = Globals.DVInput(Doc.getElementById("merchant_id")).value
        Creds.Setting(OrdName & ".MarketID") = Globals.DVInput(Doc.getElementById("marketplace_id")).value
        Creds.Setting(OrdName & ".!RefToken") = Globals.DVInput(Doc.getElementById("refresh_token")).value
        UpdateExpressCredential()
        Doc = Nothing
    End Sub
    Private Sub GetAmazonShippingCredentials()
        Dim Doc As DVDocument = Dlg.WebDoc

        If KeyList > "" Then
            If Creds.FindAccount("Amazon", AmazonAccount) > "" Then
                OrdName = Creds.FindAccount("Amazon", AmazonAccount)
            Else
                Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
            End If
        End If
        Creds.Title(OrdName) = AmazonAccount
        Creds.Setting(OrdName & ".Account") = AmazonAccount
        Creds.Setting(OrdName & ".!RefToken") = Globals.DVInput(Doc.getElementById("refresh_token")).value
        Doc = Nothing
    End Sub
    Private Sub GeteBayCredentials()
        Dim Doc As DVDocument = Dlg.WebDoc
        Dim SellerID As String = Globals.DVInput(Doc.getElementById("seller_id")).value

        If KeyList > "" Then
            If Creds.FindAccount("eBay", SellerID) > "" Then
                OrdName = Creds.FindAccount("eBay", SellerID)
            Else
                Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
            End If
        End If
        Creds.Title(OrdName) = SellerID
        Creds.Setting(OrdName & ".Account") = SellerID
        Creds.Setting(OrdName & ".Token") = Globals.DVInput(Doc.getElementById("token")).value
        Creds.Setting(OrdName & ".SiteID") = Globals.DVInput(Doc.getElementById("ebay_site_id")).value
        ' The expiry field is parsed with DateValue before storing.
        Creds.Setting(OrdName & ".Expiry") = DateValue(Globals.DVInput(Doc.getElementById("token_expiry")).value)
        UpdateExpressCredential()
        Doc = Nothing
    End Sub
    Private Sub GetEtsyCredentials()
        Dim Doc As DVDocument = Dlg.WebDoc

        If KeyList > "" Then
            ' This branch adds the template without the FindAccount reuse the other services do.
            Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
        End If
        Creds.Title(OrdName) = EtsyAccount
        Creds.Setting(OrdName & ".Account") = Globals.DVInput(Doc.getElementById("shop_name")).value
        Creds.Setting(OrdName & ".ShopID") = Globals.DVInput(Doc.getElementById("shop_id")).value
        Creds.Setting(OrdName & ".!RefreshToken") = Globals.DVInput(Doc.getElementById("refresh_token")).value
        UpdateExpressCredential()
        Doc = Nothing
    End Sub
    Private Sub GetMyHermesToken(ClientID As String)
        Dim Url As String

        Using HTTP As New HTTPReqCls
            Url = $"https://www.myhermes.co.uk/customer/authorize?response_type=code&client_id={ClientID}"
        End Using
    End Sub
    Private Sub GetTikTokAuthUrl()
        Dim Res As String, Result As String = ""

        ' On success, Result is JSON holding "auth_url". Otherwise the dialog shows credfail.html.
        Res = AccountAPI.APIJson("GetTikTokAuthUrl", False)
        If AccountAPI.GetResponse(Res, Result) Then
            Dlg.Navigate(CStr(FromJson(Result)("auth_url")))
        Else
            Dlg.Navigate("credfail.html")
        End If
    End Sub
    Public Sub GetTikTokCredentials()
        Dim Doc As DVDocument = Dlg.WebDoc

        TikTokAccount = Globals.DVInput(Doc.getElementById("seller_id")).value
        If KeyList > "" Then
            If Creds.FindAccount("TikTok", TikTokAccount) > "" Then
                OrdName = Creds.FindAccount("TikTok", TikTokAccount)
            Else
                Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)
            End If
        End If
        Creds.Title(OrdName) = TikTokAccount
        Creds.Setting(OrdName & ".Account") = TikTokAccount
        Creds.Setting(OrdName & ".ShopCipher") = Globals.DVInput(Doc.getElementById("cipher")).value
        Creds.Setting(OrdName & ".!Token") = Globals.DVInput(Doc.getElementById("refresh_token")).value
        UpdateExpressCredential()
        Doc = Nothing
    End Sub
    Private Sub GetWooCommerceAuthUrl()
        Dim Res As String, Result As String = ""

        ' True goes with appending the store_url pair and the closing "}}" by hand before sending.
        Res = AccountAPI.APIJson("GetWooCommerceAuthUrl", True)
        Res &= JsonPair("store_url", WooStoreUrl, False)
        Res &= "}}"
        If AccountAPI.GetResponse(Res, Result) Then
            Dlg.Navigate(CStr(FromJson(Result)("auth_url")))
        Else
            Dlg.Navigate("credfail.html")
        End If
    End Sub
    Public Sub GetWooCommerceCredentials()
        ' The credentials may not be ready as soon as the success page appears, so the request is
        ' retried.
        Dim Wait As New WaitingCls With {.TimeOut = 10}

        Do
            Dim Res As String, Result As String = ""

            Res = AccountAPI.APIJson("GetWooCommerceCredentials", True)
            Res &= JsonPair("store_url", WooStoreUrl, False) & "}}"
            ' On the first successful response, the section is filled and the success text is
            ' shown. Exit Sub skips the failure page below.
            If AccountAPI.GetResponse(Res, Result) Then
                If KeyList > "" Then Creds.AddSettings(KeyList.TrimCR.SplitLines.ToList)

                Creds.Title(OrdName) = WooStoreUrl
                Creds.Setting(OrdName & ".Account") = WooStoreUrl
                Creds.Setting(OrdName & ".UserId") = JsonValue(Result, "user_id")
                Creds.Setting(OrdName & ".!Key") = JsonValue(Result, "consumer_key")
                Creds.Setting(OrdName & ".!Secret") = JsonValue(Result, "consumer_secret")
                Dlg.WebDoc.getElementById("sub").innerHTML = "Successfully created WooCommerce credentials.<br>You can now close this window."
                Exit Sub
            End If
        Loop While Wait.Pause(2)
        Dlg.Navigate("credfail.html")
    End Sub
    Private Sub LoadCredentials(ResetChanges As Boolean)
        Dim Settings As String = ""
        Dim Count As Integer = 0

        Cursor.Current = Cursors.WaitCursor
        ' Each credential type is listed once for every stored section of that type. For example,
        ' two Shopify sections produce two header blocks and add 2 to Count.
        For Each Section In Credentials.CredentialList
            For Each Name As String In Credentials.SectionNames(Section.Name)
                Settings &= Name & "=" & Section.Title & vbCrLf & Section.Items
                Count += 1
            Next Name
        Next Section
        Creds.LoadSettings(Settings.SplitLines, ResetChanges)
        ' An active issue view is reapplied to the reloaded rows.
        If btIssues.Checked Then
            Creds.CheckIssues()
        End If
        ' No row is selected after a reload, so row-based buttons are turned off.
        EnableToolbar(Nothing)
        lbCaption.Text = $"{Count} credentials"
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub MenChannelsA_Click(sender As Object, e As EventArgs) Handles MenChannelsA.Click

    End Sub
    Private Sub NavigateAmazonEU()
        Dim Url As String

        Url = "https://sellercentral-europe.amazon.com/apps/authorize/consent?" &
            "application_id=amzn1.sellerapps.app.YOUR_APP_ID" &
            "&state=amazonEU&redirect_uri=https://account.shipdesk.example/amazon_sp_callback?region=EU"
        ' After consent, the flow ends on a result page handled in Dlg_NavigationCompleted.
        Dlg.Navigate(Url)
    End Sub
    Private Sub NavigateAmazonNA()
        Dim Url As String

        Url = "https://sellercentral.amazon.com/apps/authorize/consent?" &
            "application_id=amzn1.sellerapps.app.YOUR_APP_ID" &
            "&state=amazonEU&redirect_uri=https://account.shipdesk.example/amazon_sp_callback?region=NA"
        Dlg.Navigate(Url)
    End Sub
    Private Sub QuerySaveCredentials()
        ' Only asks when the grid reports changes. "No" reverts Ini so unsaved edits made through
        ' StoreSettings are discarded.
        If Creds.Changed Then
            If Msg.Show("Credentials have changed, do you want to save them?", "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                SaveCredentials()
            Else
                Ini.RevertSettings()
            End If
        End If
    End Sub
    Private Sub SaveCredentials()
        ' The grid writes into Ini, Ini writes to storage, and then CredentialsChanged is called,
        ' in that order.
        Creds.SaveSettings()
        Ini.SaveSettings()
        CredentialsChanged()
    End Sub
    Private Sub txFilter_TypingStopped() Handles txFilter.TypingStopped
        FilterCredentials()
    End Sub
    Private Sub UpdateExpressCredential()
        ' The grid values are stored first so the label below reflects the current row.
        Creds.StoreSettings()
        ' The label is the Channel value up to its first "#", then " - " and the Account. For
        ' example, Channel "X#2" with Account "shop1" gives "X - shop1".
        ExpressTab.UpdateCredential($"{Creds("Channel").Split("#"c).First} - {Creds("Account")}")
    End Sub
End Class
