' Evaluates text rules against order records and builds the toolbar buttons and menu items that
' let users pick filter rules. A rule is a chain of equations of the form [Field] MATCH 'entry',
' joined by uppercase AND/OR. MatchRule splits the chain and MatchField parses each equation.
' MatchValue or a script event supplies the record value, and CompareOther or CompareParcel tests
' it against each lowercase and/or alternative in the entry. Rule sets come from .rules files, or
' are converted from older .txt files, and become buttons and menu items whose Tag holds the rule;
' GetFilterRules gathers them with their highlight words. MatchType and ItemIndex are shared
' module state read during matching, so they must hold the intended mode and item before MatchRule
' runs; Option Compare Text makes string operators and Select Case labels here case-insensitive.
Option Compare Text

Imports GarteFen.PackingPartnerV3.RecordMod
Imports System.Text

Module Matching

    ''' <summary>
    ''' Result of GetFilterRules: the display names of the active filters, their rule texts in the
    ''' same order, and the entry words to highlight.
    ''' </summary>
    Friend Structure FilterRuleStruct

        Public Names() As String
        ''' <summary>
        ''' Joins Names with ", " and passes the result through TrimList.
        ''' </summary>
        Public ReadOnly Property WordList As String
            Get
                Dim sOut As String = ""
                For Each sName As String In Names : sOut &= sName & ", " : Next
                Return sOut.TrimList
            End Get
        End Property

        ''' <summary>
        ''' Dim fields in a Structure are Public, which is why GetFilterRules can fill Rules and
        ''' Words from outside.
        ''' </summary>
        Dim Rules() As String
        Dim Words() As String

    End Structure

    Friend Enum ListEnum
        Comment
        Code
        Details
        Location
        Sku
        Title
        Variation
    End Enum

    Friend Enum MatchTypeEnum
        Shipping
        Replace
        Filter
    End Enum

    ''' <summary>
    ''' Each read builds a new button; its Text display style is how GetFilterRules tells rule
    ''' buttons from other strip items.
    ''' </summary>
    Public ReadOnly Property RuleButton As ToolStripButton
        Get
            Dim btnR As New ToolStripButton With {
                .Margin = New Padding(2, 4, 0, 2),
                .Padding = New Padding(2),
                .DisplayStyle = ToolStripItemDisplayStyle.Text,
                .BackColor = Color.Silver
            }
            Return btnR
        End Get
    End Property

    ''' <summary>
    ''' Chooses which script event MatchField calls for a [Script] equation.
    ''' </summary>
    Friend MatchType As MatchTypeEnum

    ''' <summary>
    ''' Match names offered to the user; RuleHtml uppercases them to find and colour them in rule
    ''' text.
    ''' </summary>
    Friend MatchItems() As String = {"contains", "equals", "does not contain", "does not equal", "is less than", "is more than", "is less or same as", "is more or same as", "matches"}

    ''' <summary>
    ''' Index of the invoice item that [ItemTitle], [ItemSKU] and the replace script read; -1 means
    ''' no item, so those fields yield "".
    ''' </summary>
    Friend ItemIndex As Integer = -1

    ''' <summary>
    ''' Fills the combo with each line of the field resource wrapped in brackets, e.g. Weight
    ''' becomes [Weight], and selects the first entry.
    ''' </summary>
    Sub AddMatchFields(Box As ComboBox)
        For Each sField As String In My.Resources.field_replacerules.SplitLines
            Box.Items.Add($"[{sField}]")
        Next
        Box.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Under Option Compare Text a Nothing rule compares as "", so both empty and Nothing return
    ''' "". {tday} and {yday} become today's and yesterday's dates in ToMediumDate form.
    ''' </summary>
    Function AddRuleFields(Rule As String) As String
        'apply custom fields to filter rule
        If Rule > "" Then Return Rule.Replace("{tday}", Today.ToMediumDate).Replace("{yday}", Today.AddDays(-1).ToMediumDate) Else Return ""
    End Function

    ''' <summary>
    ''' Record is passed ByRef so both steps can update the caller's record; shipping rules run
    ''' before tagging rules.
    ''' </summary>
    Sub ApplyShipAndTagRules(ByRef Record As RecordStruct)
        AddShipping(Record)
        AddTagging(Record)
    End Sub

    ''' <summary>
    ''' Select Case is case-insensitive here, so "contains" from MatchItems matches "CONTAINS".
    ''' Value is an Object, so =, &lt;, &gt; are late-bound: a numeric Value such as a weight of 2.5
    ''' against entry '2' gives 2.5 &gt; 2, True for IS MORE THAN. A non-numeric entry makes the
    ''' conversion throw, and the Catch returns False. A match name with no case falls through and
    ''' returns the default False.
    ''' </summary>
    Private Function CompareOther(Match As String, Value As Object, Entry As String) As Boolean
        'compare match with entry
        Try
            Select Case Match
                Case "CONTAINS" : Return Value.ToString.Contains(Entry, True)
                Case "DOES NOT CONTAIN" : Return Not Value.ToString.Contains(Entry, True)
                Case "EQUALS", "SAME AS" : Return Value = Entry
                Case "DOES NOT EQUAL" : Return Value <> Entry
                Case "IS MORE THAN" : Return Value > Entry
                Case "IS LESS THAN" : Return Value < Entry
                Case "IS MORE or SAME AS" : Return Value >= Entry
                Case "IS LESS or SAME AS" : Return Value <= Entry
                Case "MATCHES" : Return CompareMod.Like(Value.ToString, Entry)
            End Select
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only IS LESS THAN and IS MORE THAN are handled; any other match name falls through and
    ''' returns False. The entry text is parsed into a box with the same BoxStruct constructor for
    ''' each alternative.
    ''' </summary>
    Private Function CompareParcel(Match As String, Size As ParcelMetrics.BoxStruct, Entry As String) As Boolean
        'compare parcel match with entry
        Dim vSize As New ParcelMetrics.BoxStruct(Entry)
        Select Case Match
            Case "IS LESS THAN" : Return Size.LessThan(vSize)
            Case "IS MORE THAN" : Return Size.MoreThan(vSize)
        End Select
    End Function

    ''' <summary>
    ''' Converts old lines of the form Name=a&amp;b|c into "Name&lt;tab&gt;IF [Search] CONTAINS 'a
    ''' and b or c' TYPE=Menu TITLE=". A line of exactly -= becomes -, which ListFilterRules shows
    ''' as a separator. Lines matching neither pattern are dropped. With no .txt file the result is
    ''' "".
    ''' </summary>
    Private Function ConvertRules(Name As String) As String
        'convert existing rule file to new format
        Dim sFile As String = $"{ResourceFolder}{Name}.txt"
        If FileExists(sFile) Then
            Dim sOut As String = ""
            For Each sLine As String In ReadLines(sFile, False)
                If sLine = "-=" Then
                    'add separators
                    sOut &= sLine.Replace("=", "").Trim & vbCrLf
                ElseIf CompareMod.Like(sLine, "?*=*?") Then
                    'action lines
                    sOut &= sLine.Replace("=", $"{vbTab}IF [Search] CONTAINS '").Replace("&", " and ").Replace("|", " or ").Trim
                    sOut &= $"' TYPE=Menu TITLE={vbCrLf}"
                End If
            Next
            ' TrimEnd removes the line break added after the last line.
            Return sOut.TrimEnd
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' True only when the user closes the dialog with OK.
    ''' </summary>
    Function EditFilterRules() As Boolean
        Using dlg As New FilterRuleDlg() : Return dlg.ShowDialog = DialogResult.OK : End Using
    End Function

    ''' <summary>
    ''' The text box yields at most one rule, from either an F: custom filter or plain search text;
    ''' each checked rule button then adds one more. Names and Rules stay index-aligned because each
    ''' branch adds to both.
    ''' </summary>
    Function GetFilterRules(Txt As TSInputBox, Strip As ToolStrip) As FilterRuleStruct
        Dim stcRule As New FilterRuleStruct
        stcRule.Rules.Clear()
        stcRule.Names.Clear()
        'get rule names
        If Txt.Text.StartsWith("F:") Then
            'custom filter
            stcRule.Names.Add(Txt.Text.Substring(2))
            ' For an F: filter the visible text after the prefix is the name, and the rule itself
            ' is kept in the box's Tag.
            stcRule.Rules.Add(AddRuleFields(Txt.Tag))
        ElseIf Txt.Text > "" Then
            'text filter
            stcRule.Names.Add(Txt.Text)
            stcRule.Rules.Add(RuleFromFilter(Txt.Text))
        End If
        'preset filters
        For Each btn As ToolStripButton In Strip.Items.OfType(Of ToolStripButton)
            ' The Text display style limits this to buttons made from RuleButton, skipping the
            ' other strip items.
            If btn.Checked And btn.DisplayStyle = ToolStripItemDisplayStyle.Text Then
                stcRule.Names.Add(btn.Text)
                stcRule.Rules.Add(AddRuleFields(btn.Tag))
            End If
        Next

        'get words to highlight
        stcRule.Words.Clear()
        ' Rules containing NOSHOW contribute no highlight words.
        For Each sRule As String In stcRule.Rules
            If Not sRule.Contains("NOSHOW") Then
                Dim bMatch As Boolean = False
                ' Splitting on quotes puts entry text at the odd positions, and bMatch flips on
                ' each part to pick them. For [Search] CONTAINS 'red and blue' the parts are
                ' "[Search] CONTAINS ", "red and blue" and "", so the words added are red and
                ' blue.
                For Each sPart As String In sRule.Split("'")
                    If bMatch And sPart > "" Then
                        Dim sMatch() As String = sPart.Split({" and ", " or "}, StringSplitOptions.RemoveEmptyEntries)
                        For Each sItem As String In sMatch
                            stcRule.Words.Add(sItem)
                        Next
                    End If
                    bMatch = Not bMatch
                Next
            End If
        Next

        Return stcRule
    End Function

    ''' <summary>
    ''' Rebuilds the drop-down menu and the rule buttons from the named rule set. The last three
    ''' strip items are fixed; rule buttons are inserted before them. Any error is logged and
    ''' execution resumes at the next statement.
    ''' </summary>
    Sub ListFilterRules(Button As ToolStripDropDownButton, Strip As ToolStrip, Name As String)
        On Error GoTo L0
        'list a set of filter rules

        'reset
        Button.DropDownItems.Clear()
        Strip.SuspendLayout()
        'delete existing menu entries
        While Strip.Items.Count > 3 : Strip.Items.RemoveAt(0) : End While

        ' Each line is Name<tab>IF ... TYPE=x TITLE=tip or a lone -. NONE lines from ReadRules and
        ' other one-part lines add nothing.
        For Each sLine As String In ReadRules(Name).SplitLines
            Dim sPart() As String = sLine.Split(vbTab)
            'add rule name and data
            If sPart(0) = "-" Then
                Button.DropDownItems.Add(New ToolStripSeparator)
            ElseIf sPart.Length = 2 Then
                Dim sTip As String = sPart(1).Right("TITLE=")
                ' The text before " TYPE=" minus the leading "IF " leaves the bare rule, e.g.
                ' "[Search] CONTAINS 'red'", which is stored as the Tag.
                Dim sTag As String = sPart(1).Left(" TYPE=", False).Substring(3)
                If sPart(1).Contains("=Menu") Then
                    ' The & is doubled so that it shows as text and not as a mnemonic marker.
                    Dim mnuR As New ToolStripMenuItem With {.Tag = sTag, .Text = sPart(0).Replace("&", "&&"), .ToolTipText = sTip, .ShowShortcutKeys = False}
                    Button.DropDownItems.Add(mnuR)
                Else
                    Dim btnR As ToolStripButton = RuleButton()
                    btnR.Tag = sTag
                    btnR.Text = sPart(0).Replace("&", "&&")
                    btnR.ToolTipText = sTip
                    btnR.BackColor = sPart(1).Mid("COLOUR=", " ").FromHtml
                    ' Inserting at Count - 3 keeps the three fixed items at the end and the rule
                    ' buttons in file order.
                    Strip.Items.Insert(Strip.Items.Count - 3, btnR)
                End If
            End If
        Next

        If Button.HasDropDownItems Then Button.DropDownItems.Add("-") 'add separator
        Button.DropDownItems.Add("Edit Record Filters", My.Resources.filter_edit)

        ' i points to the first fixed item, which is enabled only when at least one rule button
        ' sits before it.
        Dim i As Integer = Strip.Items.Count - 3
        Strip.Items(i).Enabled = i > 0
        Strip.ResumeLayout()
        Exit Sub
L0:     WriteError("")
        Resume Next
    End Sub

    ''' <summary>
    ''' Takes the field from the start up to the first space, the match name between "] " and " '",
    ''' and the entry between the quotes. For a Filter [Script] equation the script's answer is the
    ''' result. A Nothing value from the other script events returns False.
    ''' </summary>
    Private Function MatchField(Equation As String, Record As RecordStruct) As Boolean
        Dim bOut As Boolean
        Dim sField As String = MidExc(Equation, "", " ")
        Dim sMatch As String = MidExc(Equation, "] ", " '")
        Dim sEntry As String = MidExc(Equation, " '", "'")
        Dim sValue As Object = Nothing

        'special rule
        If sField = "[Script]" Then
            Select Case MatchType
                Case MatchTypeEnum.Shipping : sValue = ScriptEvents.Records_ShipRule(Record)
                Case MatchTypeEnum.Replace : sValue = ScriptEvents.Print_ReplaceRule(Record, ItemIndex)
                Case MatchTypeEnum.Filter : Return ScriptEvents.Records_Filter(Record, sEntry)
            End Select
        Else
            sValue = MatchValue(Record, sField, sEntry)
        End If

        'do checks
        If sValue IsNot Nothing Then
            Dim bMatch As Boolean = False
            'check all matches
            For Each sAnd As String In SplitStr(sEntry, " and ", -1, CompareMethod.Binary)
                'check all ors
                For Each sOr As String In SplitStr(sAnd, " or ", -1, CompareMethod.Binary)
                    Select Case sField
                        Case "[Metrics]" : bMatch = CompareParcel(sMatch, sValue, sOr)
                        Case Else : bMatch = CompareOther(sMatch, sValue, sOr)
                    End Select
                    If bMatch Then Exit For
                Next
                'all or entries fail
                If Not bMatch Then Return False
            Next
            Return True
        End If
        Return bOut
    End Function

    Friend Function MatchList(Items As ItemStruct(), Field As ListEnum) As String
        Dim sOut As New StringBuilder
        For Each stcItem As RecordMod.ItemStruct In Items
            Select Case Field
                Case ListEnum.Code : sOut.AppendLine(stcItem.Code)
                Case ListEnum.Comment : sOut.AppendLine(stcItem.Comment)
                Case ListEnum.Details : sOut.AppendLine(stcItem.Details)
                Case ListEnum.Location : sOut.AppendLine(stcItem.Location)
                Case ListEnum.Sku : sOut.AppendLine(stcItem.SKU)
                Case ListEnum.Title : sOut.AppendLine(stcItem.Title)
                Case ListEnum.Variation : sOut.AppendLine(stcItem.Variation)
            End Select
        Next
        Return sOut.ToString.TrimCR
    End Function

    ''' <summary>
    ''' An AND group passes when any of its OR equations passes, and the rule fails at the first
    ''' group where none does. An empty rule still yields one group, which MatchField decides.
    ''' </summary>
    Function MatchRule(Rule As String, Record As RecordStruct) As Boolean
        Dim bMatch As Boolean = False
        'check all entries
        For Each sAnd As String In Split(Rule, " AND ")
            'check all or fields
            For Each sOr As String In Split(sAnd, " OR ")
                'if one is true then continue with AND fields
                bMatch = MatchField(sOr, Record)
                If bMatch Then Exit For
            Next
            'none of the OR fields were true so fail
            If Not bMatch Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' An unknown field, or an item field while ItemIndex is -1, returns "", so comparisons still
    ''' run against an empty string.
    ''' </summary>
    Private Function MatchValue(Record As RecordStruct, Name As String, Text As String) As Object
        Select Case Name
            ' The abbreviated weekday name of today, in the current culture's format.
            Case "[Today]" : Return Today.ToString("ddd")
            Case "[Search]" : Return Record.ToSearch
            Case "[BuyerID]" : Return Record.BuyerID
            Case "[Channel]" : Return Record.Channel
            Case "[Group]" : Return Record.Grouping
            Case "[SaleID]" : Return Record.SaleID
            Case "[SellerID]" : Return Record.SellerID
            Case "[SellerNotes1]" : Return Record.SellerNotes1
            Case "[SellerNotes2]" : Return Record.SellerNotes2
            Case "[ShipExtra]" : Return Record.ShipExtra
            Case "[ShipMethod]" : Return Record.ShipMethod
            Case "[ShipSort]" : Return Record.ShipSort
            Case "[Store]" : Return Record.Store
            Case "[Stream]" : Return Record.Stream
            Case "[Weight]", "[InvWeight]" : Return Record.Carrier.Weight
            Case "[Company]" : Return Record.Delivery.Company
            Case "[Country]" : Return Record.Delivery.Country
            Case "[DelAddress]" : Return Record.Delivery.Address
            Case "[PostCode]" : Return Record.Delivery.PostCode
            Case "[CarrierAccount]" : Return Record.Carrier.Account
            Case "[CarrierExport]" : Return Record.Carrier.Export
            Case "[CarrierName]" : Return Record.Carrier.Name
            Case "[CarrierMethod]" : Return Record.Carrier.Method
            Case "[CarrierService]" : Return Record.Carrier.Service
            Case "[CarrierFormat]" : Return Record.Carrier.FormatName
            Case "[CarrierClass]" : Return Record.Carrier.FormatClass
            Case "[CarrierCode]" : Return Record.Carrier.FormatCode
            Case "[Depth]" : Return Record.Carrier.Depth
            Case "[Height]" : Return Record.Carrier.Height
            Case "[Width]" : Return Record.Carrier.Width
            Case "[Volume]", "[InvVolume]" : Return Record.Carrier.Volume
            ' Dimensions and weight are combined so CompareParcel can compare the whole parcel
            ' with the entry.
            Case "[Metrics]" : Return New ParcelMetrics.BoxStruct(Record.Carrier.Height, Record.Carrier.Width, Record.Carrier.Depth, Record.Carrier.Weight)
            Case "[Tags]" : Return Record.Status.Tags
            Case "[Package]", "[InvPackage]" : Return Record.Invoice.Package
            Case "[Carriage]" : Return Record.Invoice.Carriage
            Case "[Currency]" : Return Record.Invoice.Currency
            Case "[SubTotal]" : Return Record.Invoice.SubTotal
            Case "[Total]", "[InvTotal]" : Return Record.Invoice.Total
            Case "[ItemTitle]" : If ItemIndex > -1 Then Return Record.Invoice.Items(ItemIndex).Title
            Case "[ItemSKU]" : If ItemIndex > -1 Then Return Record.Invoice.Items(ItemIndex).SKU
            Case "[ItemCount]" : Return ItemCount(Record.Invoice.Items)
            Case "[CodeList]" : Return MatchList(Record.Invoice.Items, ListEnum.Code)
            Case "[CmtList]" : Return MatchList(Record.Invoice.Items, ListEnum.Comment)
            Case "[DetList]" : Return MatchList(Record.Invoice.Items, ListEnum.Details)
            Case "[LocList]" : Return MatchList(Record.Invoice.Items, ListEnum.Location)
            Case "[SKUList]" : Return MatchList(Record.Invoice.Items, ListEnum.Sku)
            Case "[TitleList]" : Return MatchList(Record.Invoice.Items, ListEnum.Title)
            Case "[VarList]" : Return MatchList(Record.Invoice.Items, ListEnum.Variation)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Lowercases the OR in "OR SAME" to give the form used by MatchItems and CompareOther, e.g.
    ''' "IS MORE OR SAME AS" becomes "IS MORE or SAME AS".
    ''' </summary>
    Function NewRule(Rule As String) As String
        'substitute new rule
        Return Replace(Rule, " OR SAME", " or SAME")
    End Function

    ''' <summary>
    ''' A .rules line ending in a tab has no rule part and becomes NONE. With no .rules file the
    ''' older .txt set is converted.
    ''' </summary>
    Function ReadRules(Name As String) As String
        Dim sOut As String = ""
        Dim sFile As String = $"{ResourceFolder}{Name}.rules"
        If FileExists(sFile) Then
            For Each sRule As String In FileMod.ReadLines(sFile, False)
                If sRule.EndsWith(vbTab) Then sOut &= $"NONE{vbCrLf}" Else sOut &= $"{sRule}{vbCrLf}"
            Next
        Else
            sOut = ConvertRules(Name)
        End If
        Return sOut
    End Function

    ''' <summary>
    ''' &amp; and | in the search text become and/or alternatives, so red&amp;blue gives [Search]
    ''' CONTAINS 'red and blue'.
    ''' </summary>
    Function RuleFromFilter(Text As String) As String
        'create a filter search from search text
        Return AddRuleFields($"[Search] CONTAINS '{Text.Replace("&", " and ").Replace("|", " or ")}'")
    End Function

    ''' <summary>
    ''' Builds HTML for display. A tab splits the name, shown bold, from the rule; match names,
    ''' logical words, quoted entries and action keys are wrapped in coloured spans. Only uppercase
    ''' match names are coloured.
    ''' </summary>
    Function RuleHtml(Rule As String) As String
        'highlight rules
        If Rule.Contains(vbTab) Then Rule = $"<div style=font-weight:bold>{Rule.Replace(vbTab, "</div><div>")}"

        'fundamental matching categories
        For Each sItem As String In MatchItems
            sItem = sItem.ToUpper
            Rule = Rule.Replace($" {sItem} ", $" <span style=color:#154AEA>{sItem}</span> ")
        Next

        'logical conditions
        For Each sAction As String In {" IF", " AND", " OR", " NOSHOW"}
            Rule = Rule.Replace($"{sAction}", $" <span style=color:#154AEA>{sAction}</span> ")
        Next

        'entry value
        Rule = Rule.Replace(" '", " <span style=color:#AF1449>'").Replace("' ", "'</span> ")

        'actions
        Rule = Rule.ReplaceM(" SH=|<br> SH=| INSERT |<br> INSERT=| CSS |<br> CSS=| TYPE=|<br> TYPE=|TAG=|<br> TAG=")
        For Each sItem As String In {"SH", "XT", "Q", "EX", "CSS", "INSERT", "TYPE", "TITLE", "COLOUR"}
            Rule = Rule.Replace($"{sItem}=", $"<span style=color:#147814>{sItem}=</span>")
        Next

        Return $"{Rule}</div>"
    End Function

    Sub WriteRules(Name As String, Rules As String)
        'export rules
        FileMod.WriteText($"{ResourceFolder}{Name}.rules", Rules)
    End Sub

    ''' <summary>
    ''' Rewrites and/or in any letter case to lowercase, e.g. "Red AND Blue" becomes "Red and Blue",
    ''' the form that MatchField's case-sensitive split finds inside an entry.
    ''' </summary>
    Function RepAndOr(Text As String) As String
        'replace and, or keywords
        Return Replace(Replace(Text, " and ", " and ", 1, -1, vbTextCompare), " or ", " or ", 1, -1, vbTextCompare)
    End Function

End Module
