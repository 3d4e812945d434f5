Imports GarteFen.Extensions
Imports GarteFen.Extensions.ExtMsgBox

''' <summary>
''' Keeps the list of selectable features, read from the Feature_Names resource, and marks each
''' enabled feature in the Features section of the settings file with an MD5 hash of its name joined
''' to the application serial. A feature counts as enabled only while its stored value equals that
''' hash, so a new serial leaves every stored entry invalid until ImportFeatures or RenewAllFeatures
''' rewrites them. CheckFeatures adds up the Count of enabled features, checks the total against the
''' subscription limit in Reg, and keeps reopening the features dialog until it fits or the user
''' cancels. LoadFeatures must run first, because every other routine walks FeatureList.
''' </summary>
Public Module Features

	' Every time you add a feature:
	' 1. Add a constant entry to Feature
	' 2. Add entry to Feature_Names resource

	Friend Structure FeatureStruct
		''' <summary>
		''' Heading taken from the last untabbed resource line before this feature.
		''' </summary>
		Dim Section As String
		Dim Name As String
		Dim Desc As String
		''' <summary>
		''' Weight this feature adds to the total that is checked against Reg.Count.
		''' </summary>
		Dim Count As Integer
		''' <summary>
		''' Set by LockSavedFeature and rendered as a disabled checkbox in FeatureTable.
		''' </summary>
		Dim Locked As Boolean
	End Structure
	''' <summary>
	''' Resource order is kept, and FeatureTable relies on each section's features being
	''' consecutive.
	''' </summary>
	Friend FeatureList As New List(Of FeatureStruct)

	' Features currently handled in this class are:
	Friend Structure Feature
		Const AmazonEnglish = "Amazon English"
		Const AmazonInvoice = "Amazon Invoice"
		Const BigCommerceEnglish = "BigCommerce English"
		Const BlueparkEnglish = "Bluepark English"
		Const ChannelAdvisorEnglish = "ChannelAdvisor English"
		Const CSCartEnglish = "CSCart English"
		Const CubeCartEnglish = "CubeCart English"
		Const eBayEnglish = "eBay English"
		Const EcommerceTemplates = "Ecommerce Templates"
		Const EKMPowershop = "EKM Powershop"
		Const eSellution = "eSellution"
		Const EtsyEnglish = "Etsy English"
		Const HermesLabel = "Hermes Label"
		Const Firepages = "Firepages"
		Const FruugoEnglish = "Fruugo English"
		Const MagentoEnglish = "Magento English"
		Const OpenCartEnglish = "OpenCart English"
		Const osCommerceEnglish = "osCommerce English"
		Const PayPalEnglish = "PayPal English"
		Const ShopifyEnglish = "Shopify English"
		Const TigerCommerce = "Tiger Commerce"
		Const WixEnglish = "Wix English"
		Const WooCommerceEnglish = "WooCommerce English"
		Const XCartEnglish = "X-Cart English"
		Const ZenCartEnglish = "Zen Cart English"

		Const Conversion = "Conversion"
		Const Mailsort = "Mailsort Codes"
		Const ShipExtras = "Shipping Extras"
		Const ItemImages = "Item Images"
		Const Queuing = "Queuing"

		Const Tradebox = "Tradebox Export"

		Const ClicknDrop = "Click & Drop"
		Const AmazonShipping = "Amazon Shipping"
		Const DHL = "DHL"
		Const DPD = "DPD"
		Const FedexUK = "Fedex UK"
		Const MyDPD = "MyDPD"
		Const MyHermes = "MyHermes"
		Const NetDespatch = "NetDespatch"
		Const ParcelDen = "ParcelDen"
		Const Parcelforce = "Parcelforce"
		Const ProShipping = "Pro Shipping"
		Const YodelPDF = "Yodel PDF"
		Const UKMail = "UKMail"

		Const Invoice = "Invoice"
		Const PrintLists = "Print Lists"
		Const Replaceable = "Replaceable Frame"

		Const PrintExtras = "Print Extras"

		Const Customs = "Customs"
		Const Archiving = "Archiving"
		Const Emailing = "Emailing"
		Const ImportExport = "Import Export"
		Const SalesInvoice = "Sales Invoice"
		Const SyncRecords = "Sync Records"
		Const TransferRecords = "Transfer Records"

		Const DashboardPro = "Dashboard Pro"
		Const ProductSales = "Product Sales"
		Const VATonSales = "VAT on Sales"
		Const SalesSummary = "Sales Summary"

		Const Scripting = "Scripting"
	End Structure

	''' <summary>
	''' Name "DHL" with serial S hashes the text "DHLS", so the same name gives a different value
	''' under each serial.
	''' </summary>
	Private ReadOnly Property FeatureHash(ByVal Name As String) As String
		Get
			Return MD5Uni($"{Name}{Ini.Str("Application", "Serial")}")
		End Get
	End Property

	Friend Function CheckFeature(ByVal Name As String) As Boolean

		If Not ValidFeature(Name) Then
			If Msg.Show($"The {Name} feature must be enabled to use this option. Would you like to enable it now?", , , MsgButtons.YesNo, MsgIcons.Information) = MsgResult.Yes _
			Then ShowFeatureDlg(Name)
		End If
		' Checked again because the dialog may have saved the feature.
		Return ValidFeature(Name)

	End Function

	''' <summary>
	''' Returns True at once when the enabled count is between 1 and Reg.Count; otherwise it prompts
	''' before checking again.
	''' </summary>
	Friend Function CheckFeatures() As Boolean

		Dim Count As Integer = FeatureCount()

		' Trial: enable ALL features
		If Count = 0 Then
			If Reg.Level = "Trial" Then
				' A trial with nothing selected is switched to all features before the dialog
				' opens.
				EnableAllFeatures()
				ShowFeatureDlg()
			Else
				Msg.Show("There are no features selected, please select some now")
				ShowFeatureDlg()
			End If
		ElseIf Count > Reg.Count Then
			Msg.Show($"Your current subscription is {Reg.Level}, please select up to {Reg.Count} features")
			' Rehashes every stored entry with the current serial, so entries written under
			' another serial count before the user trims them.
			RenewAllFeatures()
			ShowFeatureDlg()
		Else Return True

		End If

		Do
			Count = FeatureCount()
			If Count <= Reg.Count Then Return True

			' Any answer but OK ends the loop, and the method returns False.
			If Msg.Show($"Please reduce your feature count to {Reg.Count}", , "OK|Cancel") <> MsgResult.OK Then Exit Do
			ShowFeatureDlg()
		Loop

		Return False

	End Function

	Friend Sub CopyFeatures()
		Clipboard.SetText(ToJson(FeatureList))
	End Sub

	Friend Sub EnableAllFeatures()
		For Each Feature As FeatureStruct In FeatureList
			' The exclusion is a substring test on one string, so any name found inside it is
			' skipped, not only whole names. These entries validate only when Reg.SerialNo matches
			' the serial that FeatureHash reads.
			If Not "Conversion Mailsort Codes Pro Shipping".Contains(Feature.Name) Then Ini.Write("Features", Feature.Name, MD5Uni(Feature.Name & Reg.SerialNo))
		Next
		Ini.SaveSettings()
	End Sub

	Friend Function FeatureCount() As Integer
		For Each Feat As FeatureStruct In FeatureList
			' VB True is -1, so negating ValidFeature gives 1 or 0: an enabled feature of Count 2
			' adds 2 and a disabled one adds 0. An empty list returns 0.
			FeatureCount += Feat.Count * -ValidFeature(Feat.Name)
		Next
	End Function

	Friend Function FeatureTable() As String

		Dim Html As New System.Text.StringBuilder
		Dim Section As String = ""

		Html.Append("<style>hr{margin-top:1em;border:1px solid steelblue;border-bottom:0}span{height:1.5em;margin-top:-1.2em;font-weight:bold;color:steelblue}td:nth-child(3),td:nth-child(4){text-align:center}td.tdl{padding-left:2em}</style>")
		Html.Append("<table style='width:100%;table-layout:fixed'><thead id=header><th width=30%><th width=65%><th width=8%><th width=48></thead><tbody id=rows>")

		For Each Feature As FeatureStruct In FeatureList
			' One header row is emitted for each run of features sharing a section.
			If Feature.Section <> Section Then
				Section = Feature.Section
				Html.AppendFormat("<tr id='{0}' unselectable=true><td colspan=4><hr><span>{0}&nbsp;</span></td></tr>", Section)
			End If

			Html.AppendFormat("<tr name=selrow id='{0}'><td class=tdl>{0}</td><td>{1}</td><td>{2}</td>", Feature.Name, Feature.Desc, Feature.Count) ' show feature count
			' The hidden span carries the section name inside the row.
			Html.AppendFormat("<td><input id=check name=check type=checkbox {0} {1}><span style='display:none'>{2}</span></td></tr>", If(ValidFeature(Feature.Name), "checked", ""), If(Feature.Locked, "disabled", ""), Feature.Section)
		Next

		Html.Append("</tbody></table>")
		Return Html.ToString

	End Function

	Friend Sub ImportFeatures(ByVal OldSerial As String)
		SplashState = "Importing features and settings..."
		For Each Item As IniCls.ValueStruct In Ini.SectionValues("Features")
			' Only entries that were valid under the old serial are rehashed; any others keep
			' their stale values.
			If Ini.Str("Features", Item.Name) = MD5Uni($"{Item.Name}{OldSerial}") Then Ini.Str("Features", Item.Name) = FeatureHash(Item.Name)
		Next
		Ini.SaveSettings()
	End Sub

	Friend Sub LoadFeatures()
		FeatureList.Clear()
		Dim Section As String = ""

		' Untabbed lines name a section; tabbed lines read Name=Desc=Count. A feature line with
		' fewer than three parts throws, and one before any heading gets an empty section.
		For Each Line As String In SplitLines(My.Resources.Feature_Names)
			If Line.StartsWith(vbTab) Then
				Dim Parts = Line.TrimStart(vbTab).Split("="c)

				Dim Feature As New FeatureStruct
				Feature.Section = Section
				Feature.Name = Parts(0)
				Feature.Desc = Parts(1)
				' Converted implicitly, so a non-numeric count throws.
				Feature.Count = Parts(2)

				FeatureList.Add(Feature)
			Else
				Section = Line
			End If
		Next
	End Sub

	Private Sub LockSavedFeature(ByVal Name As String)
		' Already enabled features stay unlocked; only a newly enabled one is locked.
		If ValidFeature(Name) Then Return
		Dim Index As Integer = 0

		For Each Feature As FeatureStruct In FeatureList
			If Feature.Name = Name Then
				' Feature is a copy of the structure, so the change is written back by index.
				Feature.Locked = True
				FeatureList(Index) = Feature
				Exit For
			End If
			Index += 1
		Next
	End Sub

	Public Sub RegisterFeature(ByVal Name As String)
		Ini.Write("Features", Name, FeatureHash(Name))
	End Sub

	Friend Sub RenewAllFeatures()
		For Each Item As IniCls.ValueStruct In Ini.SectionValues("Features")
			Ini.Write("Features", Item.Name, FeatureHash(Item.Name))
		Next
	End Sub

	Friend Sub SaveFeature(ByVal Name As String, ByVal Enabled As Boolean)
		If Enabled Then
			' Runs before the write, because afterwards ValidFeature would return True and the
			' lock would be skipped.
			LockSavedFeature(Name)
			Ini.Write("Features", Name, FeatureHash(Name))
		Else Ini.DeleteValue("Features", Name)
		End If
	End Sub

	Friend Sub ShowFeatureDlg(Optional ByVal Feature As String = "", Optional ByVal ButtonVisible As Boolean = True)
		FolderSync.DisableFolderSync(False)
		Using dlg As New FeaturesDlg
			dlg.ShowFeature(Feature)
		End Using
	End Sub

	Friend Function ValidFeature(ByVal Name As String) As Boolean
		Return Ini.Str("Features", Name) = FeatureHash(Name)
	End Function

End Module
