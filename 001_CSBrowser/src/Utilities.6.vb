' Narrows a general CSElement to a specific element wrapper, and works with select lists: choosing
' an option by its text or value, or reading the first selected option. The select helpers work
' through each element's options collection, or through a script reference built from JSRef.
Partial Public Module Utilities

    ''' <summary>
    ''' Each cast helper uses DirectCast, so an element of another runtime type raises
    ''' InvalidCastException, while Nothing is returned as Nothing.
    ''' </summary>
    Public Function CSAnchor(Element As CSElement) As CSAnchor
        Return DirectCast(Element, CSAnchor)
    End Function

    Public Function CSButton(Element As CSElement) As CSButton
        Return DirectCast(Element, CSButton)
    End Function

    Public Function CSCanvas(Element As CSElement) As CSCanvas
        Return DirectCast(Element, CSCanvas)
    End Function

    Public Function CSForm(Element As CSElement) As CSForm
        Return DirectCast(Element, CSForm)
    End Function

    Public Function CSHTMLElement(Element As CSElement) As CSHTMLElement
        Return DirectCast(Element, CSHTMLElement)
    End Function

    Public Function CSIframe(Element As CSElement) As CSIFrame
        Return DirectCast(Element, CSIFrame)
    End Function

    Public Function CSImg(Element As CSElement) As CSImg
        Return DirectCast(Element, CSImg)
    End Function

    Public Function CSInput(Element As CSElement) As CSInput
        Return DirectCast(Element, CSInput)
    End Function

    Public Function CSOption(Element As CSElement) As CSOption
        Return DirectCast(Element, CSOption)
    End Function

    Public Function CSSelect(Element As CSElement) As CSSelect
        Return DirectCast(Element, CSSelect)
    End Function

    Public Function CSTable(Element As CSElement) As CSTable
        Return DirectCast(Element, CSTable)
    End Function

    Public Function CSTableCell(Element As CSElement) As CSTableCell
        Return DirectCast(Element, CSTableCell)
    End Function

    Public Function CSTableRow(Element As CSElement) As CSTableRow
        Return DirectCast(Element, CSTableRow)
    End Function

    Public Function CSTableSection(Element As CSElement) As CSTableSection
        Return DirectCast(Element, CSTableSection)
    End Function

    ''' <summary>
    ''' Select the first option whose text matches
    ''' </summary>
    Public Function SelectByText(Element As CSSelect, Text As String) As CSOption
        ' Stops at the first match, so a later option with the same text is left unchanged.
        ' Returns Nothing, selecting nothing, when no option matches.
        For Each Item As CSOption In Element.options
            If Item.text = Text Then
                Item.selected = True
                Return Item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Select the first option whose value matches
    ''' </summary>
    Public Function SelectByValue(Element As CSSelect, Value As String) As CSOption
        ' As with SelectByText, only the first option whose value matches is selected and
        ' returned.
        For Each Item As CSOption In Element.options
            If Item.value = Value Then
                Item.selected = True
                Return Item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Return the first selected option
    ''' </summary>
    Public Function SelectedItem(Element As CSSelect) As CSOption
        ' Builds a script reference to the first entry of the select's selectedOptions array from
        ' its JSRef, asks the owning DOMBase for an element at that reference, and casts the
        ' result to CSOption.
        Return DirectCast(Element.DOMHost.NewElement($"={Element.JSRef}.selectedOptions[0]"), CSOption)
    End Function

End Module
