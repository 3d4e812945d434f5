Partial Module RecordMod

  Partial Structure PackageStruct

    ''' <summary>
    ''' List of packages to pack.
    ''' </summary>
    Friend Shared Boxes As New Dictionary(Of String, PackageStruct)

    ''' <summary>
    ''' Initial setup for this record type.
    ''' </summary>
    Friend Sub Setup()

      ' Configure view to hide Length and Quantity
      ListView.Layout = "100,548"
      ListView.LoadList(ListLayout)

    End Sub

    ''' <summary>
    ''' List the required fields to be displayed when selected. Also specifies the order that the
    ''' columns are displayed in the table and which is primary.
    ''' </summary>
    ''' <returns>A fields string for the Primary and one or more Secondary column names with comma-separated.</returns>
    Friend Function Fields() As String
      ' Package comes first as the primary column; Length and Quantity are not listed.
      Return "Package,Width,Height,Depth"
    End Function

  End Structure

End Module
