' Keeps a list of named, coloured holding sections and builds the hold menus and icons from it.
' The list is read from and written to a JSON file, and can be copied to and from a list box by an
' editing dialog. Icons are not stored in the file: each time the menus are rebuilt, every section
' gets an icon by tinting a mask bitmap with its colour. Each icon is also saved to the cache
' folder, where the HTML made by IndSection points. After loading or editing, the three hold menus
' on the record tab are filled again.
Imports System.Linq

Module HoldingSection
    Public Structure HoldStruct
        Dim EnumName As String
        Dim ViewName, NextName As String
    End Structure

    Public Structure MenuStruct
        Dim Menu As ToolStripMenuItem
        Dim Orders, Count As Integer
    End Structure

    Public Structure SectionStruct
        Dim Name, Description, Color As String
        ''' <summary>
        ''' Excluded from the JSON, so after loading Image stays empty until UpdateHoldingMenus
        ''' redraws it.
        ''' </summary>
        <Web.Script.Serialization.ScriptIgnore()> Dim Image As Image
    End Structure

    Private SectionFile As String = SyncFolder("") & "user.sections"
    Private SectionList() As SectionStruct = {}

    Sub CreateHoldingSections(List As ListBox)
        ' Only items of type SectionStruct are taken back from the list box; any other kind of
        ' item is skipped.
        SectionList.Clear()
        For Each i As SectionStruct In List.Items.OfType(Of SectionStruct)
            SectionList.Add(i)
        Next
    End Sub

    Sub CreateSectionItems(List As ListBox)
        For Each i As SectionStruct In SectionList
            List.Items.Add(i)
        Next
        ' Selects the first entry only when there is one, because setting index 0 on an empty list
        ' box would throw.
        If List.Items.Count Then
            List.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the dialog closes with OK, after the menus and icons are rebuilt and
    ''' then saved. Cancel falls through to the default False.
    ''' </summary>
    Function EditSectionNames() As Boolean
        Using form As New HoldEditDlg
            If form.ShowDialog = DialogResult.OK Then
                UpdateHoldingMenus()
                SaveSectionNames()
                Return True
            End If
        End Using
    End Function

    ''' <summary>
    ''' Keeps each pixel's alpha from the mask and replaces its RGB with the given colour, so the
    ''' mask's shape and soft edges are kept in any colour.
    ''' </summary>
    Public Function HoldIcon(ByVal Color As Color) As Bitmap
        Dim Bmp As Bitmap = My.Resources.holding_mask
        For X As Integer = 0 To Bmp.Width - 1
            For Y As Integer = 0 To Bmp.Height - 1
                Dim p As Color = Bmp.GetPixel(X, Y)
                Bmp.SetPixel(X, Y, Drawing.Color.FromArgb(p.A, Color))
            Next
        Next
        Return Bmp
    End Function

    ''' <summary>
    ''' Called once for each menu, because a ToolStripItem can belong to only one ToolStrip at a
    ''' time. Sections come first, then a separator only if there is at least one section, then the
    ''' edit entry.
    ''' </summary>
    Private Function HoldingMenuItems() As ToolStripItem()
        Dim r As New List(Of ToolStripItem)

        For Each j In SectionList
            Dim i As New ToolStripMenuItem(j.Name)
            i.ToolTipText = j.Description
            i.Image = j.Image
            r.Add(i)
        Next

        If r.Count Then
            r.Add(New ToolStripSeparator)
        End If

        Dim m As New ToolStripMenuItem("Edit Section Names")
        m.Image = My.Resources.edit_hold
        r.Add(m)

        Return r.ToArray
    End Function

    ''' <summary>
    ''' The first section whose name matches exactly gives an img tag; both the path and the
    ''' description tooltip are HTML-encoded. An unknown name gives an empty string.
    ''' </summary>
    Public Function IndSection(ByVal Name As String) As String
        For Each i In SectionList
            If i.Name = Name Then
                Return "<img style='margin-top:2px' src='" & Net.WebUtility.HtmlEncode(CacheFolder & "section_" & i.Name) & "' title='" & Net.WebUtility.HtmlEncode(i.Description) & "'>"
            End If
        Next
        Return ""
    End Function

    Public Sub LoadSectionNames()
        ' A missing file or a failed read both leave an empty section list. The menus are still
        ' rebuilt, so the edit entry is always there.
        If FileExists(SectionFile) Then
            If Not ReadJson(Of SectionStruct())(SectionFile, SectionList) Then
                SectionList.Clear()
            End If
        Else
            SectionList.Clear()
        End If
        UpdateHoldingMenus()
    End Sub

    Private Sub SaveSectionNames()
        WriteJSON(SectionFile, SectionList)
    End Sub

    Private Sub UpdateHoldingMenus()
        ' An index loop is used rather than For Each, because With on the array element changes
        ' the stored structure, while a For Each copy would drop the new Image.
        For i As Integer = 0 To SectionList.UBound
            With SectionList(i)
                .Image = HoldIcon(.Color.FromHtml)
                Try
                    .Image.Save(CacheFolder & "section_" & .Name.ToLower)
                Catch ex As Exception
                    ' A name that cannot be used as a file name leaves no cached icon.
                End Try
            End With

        Next

        ' All three menus are emptied before refilling, so repeated calls do not add duplicate
        ' entries.
        RecordTab.cmHolding.Items.Clear()
        RecordTab.mnHold.DropDownItems.Clear()
        RecordTab.cmHold.DropDownItems.Clear()

        RecordTab.cmHolding.Items.AddRange(HoldingMenuItems)
        RecordTab.cmHold.DropDownItems.AddRange(HoldingMenuItems)
        RecordTab.mnHold.DropDownItems.AddRange(HoldingMenuItems)
    End Sub
End Module
