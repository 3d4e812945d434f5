''' <summary>
''' Manages user-defined record tags, which are stored on each record as a pipe-separated string in
''' Status.Tags. Tag definitions (name, description, HTML colour) live in the shared dv array,
''' loaded from and saved to a JSON file in the sync folder. UpdateTagMenus rebuilds the record
''' tab's two tag menus from that array. LoadTagginRules reads the tagging rules and AddTagging
''' applies them to a record. SetTag, ClearTag and IsTagged edit and test the pipe-separated list,
''' and TagDiv renders it as coloured HTML labels.
''' </summary>
Module RecordTags

    Private TagsFile As String = $"{SyncFolder("")}user.tags"
    Private dv As TagStruct() = {}
    Private TaggingRules As TagRuleStruct() = {}

    Public Structure TagStruct
        Dim Name As String
        Dim Desc As String
        Dim Colour As String
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Structure

    ''' <summary>
    ''' The user's tag definitions, in menu order.
    ''' </summary>
    Public ReadOnly Property UserTags As TagStruct()
        Get
            Return dv
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new button, so every caller gets its own instance to configure.
    ''' </summary>
    Public ReadOnly Property TagButton As ToolStripButton
        Get
            Return New ToolStripButton With {.Margin = New Padding(2, 4, 0, 2), .Padding = New Padding(3),
                .DisplayStyle = ToolStripItemDisplayStyle.Text, .BackColor = Color.Gray,
                .Text = "New Tag", .Checked = True}
        End Get
    End Property

    ''' <summary>
    ''' Every rule whose condition matches the record adds its tag; SetTag skips tags already
    ''' present, so repeated runs add no duplicates.
    ''' </summary>
    Public Sub AddTagging(ByRef Record As RecordStruct)
        For Each TagRule In TaggingRules
            If MatchRule(TagRule.Rule, Record) Then SetTag(Record.Status, TagRule.Name)
        Next
    End Sub
    Public Sub ClearTag(ByRef Status As StatusStruct, Name As String)
        ' In VB, Status.Tags > "" is False for both Nothing and an empty string, so those values
        ' are left unchanged.
        If Status.Tags > "" Then
            Dim NewList As String = ""
            For Each RecTag In Status.Tags.Split("|")
                ' Every piece equal to Name is dropped; e.g. removing "A" from "A|B|A" builds
                ' "B|", which is trimmed to "B".
                If RecTag <> Name Then NewList &= $"{RecTag}|"
            Next
            Status.Tags = NewList.TrimEnd("|")
        End If
    End Sub
    Public Sub CreateRecordTags(Strip As ToolStrip)
        dv.Clear
        ' The loop casts each item, so every strip item must be a ToolStripButton; dv takes the
        ' strip's order.
        For Each Butt As ToolStripButton In Strip.Items
            Dim Item As New TagStruct With {.Name = Butt.Text, .Desc = Butt.ToolTipText, .Colour = Butt.BackColor.ToHtml}
            dv.Add(Item)
        Next
    End Sub

    ''' <summary>
    ''' Existing strip items stay in place, so calling this twice lists each tag twice.
    ''' </summary>
    Public Sub CreateTagButtons(Strip As ToolStrip)
        For Each RecTag In dv
            Dim Butt = TagButton
            Butt.Text = RecTag.Name
            Butt.ToolTipText = RecTag.Desc
            Butt.BackColor = FromHtml(RecTag.Colour)
            Butt.Checked = True
            Strip.Items.Add(Butt)
        Next
    End Sub

    Public Function EditRecordTags() As Boolean
        Using FrmTags As New TagEditDlg
            ' Only OK refreshes the menus and saves; any other result returns the default False.
            If FrmTags.ShowDialog = Windows.Forms.DialogResult.OK Then
                UpdateTagMenus()
                SaveRecordTags()
                Return True
            End If
        End Using
    End Function

    Public Function EditTaggingRules() As Boolean
        Using FrmRules As New TagRulesDlg
            ' On OK the rules are read again, so AddTagging uses the edited set.
            If FrmRules.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadTagginRules()
                Return True
            End If
        End Using
    End Function
    Public Function IsTagged(ByRef Status As StatusStruct, Name As String) As Boolean
        If Status.Tags > "" Then
            For Each RecTag In Status.Tags.Split("|")
                ' Matches whole pieces only, so "Red" is not found in "Redo|Blue".
                If RecTag = Name Then Return True
            Next
        End If
    End Function

    Public Sub LoadRecordTags()
        If FileExists(TagsFile) Then
            ' A failed read or a missing file leaves no definitions, and the menus are rebuilt in
            ' both cases.
            If Not TagsFile.ReadJson(Of TagStruct())(dv) Then dv.Clear
        Else
            dv.Clear
        End If
        UpdateTagMenus()
    End Sub


    Public Structure TagRuleStruct
        Dim Name As String
        Dim Rule As String
    End Structure
    Public Sub LoadTagginRules()
        TaggingRules.Clear
        ' Each line is tab-separated: the first field is the tag name, and the rule text is taken
        ' from the last field by Mid between "IF " and " TAG="; a line with one field uses that
        ' field for both.
        For Each Fields In ReadRules("tagging").SplitLines
            Dim Item = Fields.Split(vbTab)
            Dim TagRule As New TagRuleStruct With {.Name = Item.First, .Rule = Item.Last.Mid("IF ", " TAG=")}
            TaggingRules.Add(TagRule)
        Next
    End Sub
    Public Sub SaveRecordTags()
        TagsFile.WriteJSON(dv)
    End Sub
    Public Sub SetTag(ByRef Status As StatusStruct, Name As String)
        ' Nothing also equals "" here. e.g. adding "B" to tags "A" gives "A|B", and adding "A"
        ' again changes nothing.
        If Status.Tags = "" Then
            Status.Tags = Name
        Else
            If Not IsTagged(Status, Name) Then Status.Tags &= $"|{Name}"
        End If
    End Sub

    Public Function TagDiv(Status As StatusStruct) As String
        ' Only Nothing yields an empty string; an empty tag list still gives the empty wrapper
        ' div. Labels follow dv's order, and tags not defined in dv are not shown.
        If Status.Tags Is Nothing Then
            TagDiv = ""
        Else
            TagDiv = "<div style='padding:4px 0 2px 0'>"
            For Each RecTag In dv
                If IsTagged(Status, RecTag.Name) Then TagDiv &= $"<span title='{RecTag.Desc}' style='margin-right:5px;padding:3px 7px;border:1px solid gainsboro;border-radius:4px;background:{RecTag.Colour}'>{RecTag.Name}</span>"
            Next
            TagDiv &= "</div>"
        End If
    End Function

    Public Sub UpdateTagMenus()
        ' cmTags and mnTags are rebuilt in step, so both menus list the same items.
        RecordTab.cmTags.DropDownItems.Clear
        RecordTab.mnTags.DropDownItems.Clear
        For Each RecTag In dv
            Dim Col = FromHtml(RecTag.Colour)

            Dim Tag = TagButton
            Tag.Text = RecTag.Name
            Tag.ToolTipText = RecTag.Desc
            Tag.BackColor = Col

            ' A 20x20 bitmap filled with the tag's colour serves as the swatch, and both menu
            ' entries share it.
            Dim FillImage As New Bitmap(20, 20)
            Using G = Graphics.FromImage(FillImage)
                G.Clear(Col)
            End Using
            RecordTab.cmTags.DropDownItems.Add(RecTag.Name, FillImage).ToolTipText = RecTag.Desc
            RecordTab.mnTags.DropDownItems.Add(RecTag.Name, FillImage).ToolTipText = RecTag.Desc
        Next
        ' Here the count equals the number of tags, so the clear item and the separator appear
        ' only when a tag exists; the two edit items always come last.
        If RecordTab.cmTags.DropDownItems.Count Then
            RecordTab.cmTags.DropDownItems.Add("Clear all tags").Image = My.Resources.tag_clear
            RecordTab.mnTags.DropDownItems.Add("Clear all tags").Image = My.Resources.tag_clear
            RecordTab.cmTags.DropDownItems.Add(New ToolStripSeparator)
            RecordTab.mnTags.DropDownItems.Add(New ToolStripSeparator)
        End If
        RecordTab.cmTags.DropDownItems.Add("Edit Record Tags").Image = My.Resources.tag_edit
        RecordTab.mnTags.DropDownItems.Add("Edit Record Tags").Image = My.Resources.tag_edit
        RecordTab.cmTags.DropDownItems.Add("Edit Tagging Rules").Image = My.Resources.tag_rule
        RecordTab.mnTags.DropDownItems.Add("Edit Tagging Rules").Image = My.Resources.tag_rule
    End Sub

End Module
