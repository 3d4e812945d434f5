' Keeps a list of items in memory and shows them as table rows in an embedded web browser, one row
' per item at the same index. The active row is a TR element, and its rowIndex maps it back into
' Items. Rendering is either a full rebuild of the table (RefreshList) or a direct edit of single
' rows (insert, remove, swap, update), and both keep Items and rows in step. BeginUpdate and
' EndUpdate stop rendering during bulk loads, and EndUpdate stores a hash of the body text so
' Changed reports later edits. Body is hooked once the document completes, and its clicks and keys
' drive the selection events.
Option Explicit On

Imports MSHTML

Friend Class HTMLList

  ''' <summary>
  ''' A value type, so changing an entry in Items means copy, modify and store back, as CheckRow
  ''' does.
  ''' </summary>
  Public Structure ItemStruct
    Dim Name As String
    Dim Html As String
    Dim Text As String
    Dim Data As Object
    Dim [Checked] As Boolean
  End Structure

  Public Event SelectedItemChanged(ByVal Item As ItemStruct)
  Public Event ElementClicked(ByVal Item As ItemStruct, ByVal Element As HtmlElement)
  ''' <summary>
  ''' Index i here must match table row i, because RowIndex from the DOM is used to index this list.
  ''' </summary>
  Friend Items As New List(Of ItemStruct)

  Public Property Styles As String
    Get
      Return _Styles
    End Get
    Set(value As String)
      _Styles = value
      ' Writes into the empty style element with id "styles" from the constructor's template; any
      ' exception, such as having no document, is ignored and the value stays in _Styles.
      Try
        MSWeb.Document.GetElementById("styles").InnerText = _Styles
      Catch

      End Try
    End Set
  End Property

  Public Property CheckBoxes As Boolean = False
  Public Property Highlight As Boolean = True
  Private _Styles As String
  ''' <summary>
  ''' Row index last reported through SelectedItemChanged; setting it to -1 makes the next
  ''' ShowActive raise the event even if the index is unchanged.
  ''' </summary>
  Private LastRow As Integer = -1
  ''' <summary>
  ''' While True, RefreshList renders nothing.
  ''' </summary>
  Private Updating As Boolean = False
  Private ActiveRow As HtmlElement
  ''' <summary>
  ''' Hash of the body text taken by ClearChanged, compared by Changed.
  ''' </summary>
  Private CheckSum As String

  ''' <summary>
  ''' Assigned in DocumentCompleted, so the click, key and mouse handlers work only after the
  ''' document has loaded.
  ''' </summary>
  Private WithEvents Body As HtmlElement

#Region "Properties"

  Public Overrides ReadOnly Property Focused As Boolean
    Get
      ' No document under Mono, whose WebBrowser has no engine.
      Return MSWeb.Document IsNot Nothing AndAlso MSWeb.Document.Focused
    End Get
  End Property

  Public ReadOnly Property ItemCount As Integer
    Get
      Return RowCount
    End Get
  End Property

  Public ReadOnly Property SelectedItem As ItemStruct
    Get
      ' With no active row RowIndex is -1 and the default structure is returned.
      If RowIndex >= 0 And RowIndex < Items.Count Then
        Return Items(RowIndex)
      Else
        Return Nothing
      End If
    End Get
  End Property

#End Region 'Properties

#Region " Methods "

  ''' <summary>
  ''' Each call rebuilds the whole table unless BeginUpdate is in effect.
  ''' </summary>
  Public Sub AddItem(ByVal Html As String, Optional ByVal Text As String = "", Optional ByVal Name As String = "", Optional Data As Object = Nothing)
    Dim Item As New ItemStruct
    Item.Html = Html
    Item.Text = Text
    Item.Name = Name
    Item.Data = Data
    Items.Add(Item)
    RefreshList()
    LastRow = -1
  End Sub

  ''' <summary>
  ''' Clears Items at once; the table is only redrawn by EndUpdate.
  ''' </summary>
  Public Sub BeginUpdate()
    Updating = True
    Items.Clear()
    LastRow = -1
  End Sub

  Private Sub Body_Click(sender As Object, e As HtmlElementEventArgs) Handles Body.Click
    Dim El As HtmlElement
    El = MSWeb.Document.GetElementFromPoint(e.MousePosition)
    ' Walks up from the clicked element to its enclosing TR, e.g. span to td to tr, so a click
    ' anywhere in a row selects it.
    If El.TagName <> "BODY" Then
      ClearActive()
      ActiveRow = El
      Do Until ActiveRow.TagName = "TR"
        ActiveRow = ActiveRow.Parent
      Loop
      ShowActive()
      If El.TagName = "INPUT" Then
        ' Copies the checkbox's state after the click into Items; CheckRow treats any non-zero
        ' value as checked.
        CheckRow(RowIndex, MSInput(MSElement(El)).checked)
      End If
      RaiseEvent ElementClicked(Items(RowIndex), El)
    End If
  End Sub

  Private Sub Body_KeyDown(sender As Object, e As HtmlElementEventArgs) Handles Body.KeyDown
    ' Up and Down set ReturnValue to False so the browser does not also scroll; Home and End do
    ' not cancel the key.
    Select Case e.KeyPressedCode
      Case Keys.Up
        If RowIndex > 0 Then
          SetActiveRow(RowIndex - 1)
          e.ReturnValue = False
        End If
      Case Keys.Down
        If RowIndex < RowCount - 1 Then
          SetActiveRow(RowIndex + 1)
          e.ReturnValue = False
        End If
      Case Keys.Home
        SetActiveRow(0)
      Case Keys.End
        SetActiveRow(RowCount - 1)
    End Select
  End Sub

  Private Sub Body_MouseEnter(sender As Object, e As HtmlElementEventArgs) Handles Body.MouseEnter
    OnMouseEnter(New System.EventArgs)
  End Sub

  Private Sub Body_MouseLeave(sender As Object, e As HtmlElementEventArgs) Handles Body.MouseLeave
    OnMouseLeave(New System.EventArgs)
  End Sub

  Public ReadOnly Property Changed As Boolean
    Get
      ' True when the body text hash differs from the one stored by ClearChanged.
      Return CheckSum <> MD5Uni(Body?.InnerText)
    End Get
  End Property

  Public Sub CheckAllItems(ByVal Value As Boolean)
    For i As Integer = 0 To Items.Count - 1
      ' CInt(True) is -1, which CheckRow turns back into True; the rebuild then renders each
      ' checkbox with its checked attribute.
      CheckRow(i, CInt(Value))
    Next
    RefreshList()
  End Sub

  Public ReadOnly Property [CheckedItems] As ItemStruct()
    Get
      Dim Return_ As New List(Of ItemStruct)
      For Each Item As ItemStruct In Items
        If Item.Checked Then Return_.Add(Item)
      Next
      Return Return_.ToArray
    End Get
  End Property

  Private Sub CheckRow(ByVal Index As Integer, ByVal Value As Integer)
    Dim Item As ItemStruct = Items(Index)
    Item.Checked = Value
    Items(Index) = Item
  End Sub

  Private Sub ClearActive()
    If ActiveRow IsNot Nothing Then
      RuntimeStyle(MSElement(ActiveRow)).background = ""
    End If
  End Sub

  Public Sub ClearChanged()
    CheckSum = MD5Uni(Body?.InnerText)
  End Sub

  Public Sub ClearItems()
    Items.Clear()
    LastRow = -1
    RefreshList()
  End Sub

  ''' <summary>
  ''' Copies only Html and Text, so Name, Data and Checked start empty; the copy goes below the
  ''' current row and becomes selected.
  ''' </summary>
  Public Sub DuplicateSelected()
    Dim Item = Items(RowIndex)
    InsertAfter(Item.Html, Item.Text)
    Item = Nothing
  End Sub

  Public Sub EndUpdate()
    Updating = False
    RefreshList()
    ' Hashing after the rebuild makes Changed start out False.
    ClearChanged()
  End Sub

  Private Sub EnsureActiveVisible()
    ' Above the viewport, the row is aligned to the top; if its bottom passes control height plus
    ' scroll, to the bottom. E.g. ScrollTop 100, top 300, height 20, control height 250: 320 is
    ' not above 350, so no scroll.
    Dim Top As Integer = ActiveRow.OffsetRectangle.Top
    If Top < Body.ScrollTop Then
      ActiveRow.ScrollIntoView(True)
      Exit Sub
    End If
    Top = Top + ActiveRow.OffsetRectangle.Height
    If Top > (MSWeb.Height + Body.ScrollTop) Then
      ActiveRow.ScrollIntoView(False)
    End If
  End Sub

  Public Sub FilterItems(ByVal Text As String)
    ' The body is hidden while rows are toggled and then shown again. Matching is a
    ' case-insensitive substring test on row text, so an empty string shows every row; Items and
    ' row indices are unchanged.
    RuntimeStyle(MSElement(Body)).display = "none"
    Text = Text.ToLower
    For Each Row As HtmlElement In Rows
      If Row.InnerText.ToLower.Contains(Text) Then
        RuntimeStyle(MSElement(Row)).display = ""
      Else
        RuntimeStyle(MSElement(Row)).display = "none"
      End If
    Next
    RuntimeStyle(MSElement(Body)).display = ""
    ShowActive()
  End Sub

  ''' <summary>
  ''' Returns the first item with that Name, or the default structure.
  ''' </summary>
  Public Function GetItem(ByVal Name As String) As ItemStruct
    For Each Item As ItemStruct In Items
      If Item.Name = Name Then
        Return Item
      End If
    Next
    Return Nothing
  End Function

#End Region 'Methods

  Private Sub HTMLList_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
    SetWebFont(MSWeb)
  End Sub

  Public Sub InsertAfter(ByVal Html As String, Optional ByVal Text As String = "", Optional ByVal Name As String = "")
    ' ItemCount is an Integer, so any non-zero count takes this branch. The row is inserted into
    ' the DOM without a rebuild.
    If ItemCount Then
      Dim Item As New ItemStruct
      Item.Name = Name
      Item.Html = Html
      Item.Text = Text
      Item.Data = Nothing
      Items.Insert(RowIndex + 1, Item)
      ' RowIndex still names the old row here, since ActiveRow changes only in the next
      ' SetActiveRow.
      Rows(RowIndex).InsertAdjacentElement(HtmlElementInsertionOrientation.AfterEnd, NewRow(Html))
      LastRow = -1
      SetActiveRow(RowIndex + 1)
    Else
      AddItem(Html, Text, Name, Nothing)
      SetActiveRow(0)
    End If
  End Sub

  Public Sub InsertBefore(ByVal Html As String, Optional ByVal Text As String = "", Optional ByVal Name As String = "")
    If ItemCount Then
      Dim Index As Integer = RowIndex
      Dim Item As New ItemStruct
      Item.Name = Name
      Item.Html = Html
      Item.Text = Text
      Item.Data = Nothing
      Items.Insert(Index, Item)
      ' The new row takes the current index and pushes the current row down one, then is selected.
      Rows(Index).InsertAdjacentElement(HtmlElementInsertionOrientation.BeforeBegin, NewRow(Html))
      LastRow = -1
      SetActiveRow(Index)
    Else
      AddItem(Html, Text, Name, Nothing)
      SetActiveRow(0)
    End If
  End Sub

  Public Sub MoveSelectedDown()
    Dim R = RowIndex
    ' The selection follows the moved item, because SwapItems selects its second index.
    If R < RowCount - 1 Then SwapItems(R, R + 1)
  End Sub

  Public Sub MoveSelectedUp()
    Dim R = RowIndex
    If R > 0 Then SwapItems(R, R - 1)
  End Sub

  Private Sub MSWeb_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles MSWeb.DocumentCompleted
    Body = MSWeb.Document.Body
  End Sub

  Public Sub New()
    InitializeComponent()
    LoadBrowser(MSWeb, "<html><head><style>*{font:[font]}table{{border-collapse:collapse}}td{{Padding:2pt;border-bottom:1px solid gainsboro}}</style><style id=styles></style></head><body unselectable=on style=padding:0;margin:0;backcolor:gainsboro></body></html>")
  End Sub

  ''' <summary>
  ''' Same markup as RefreshList, with the checkbox unchecked to match a new item's Checked of
  ''' False.
  ''' </summary>
  Private Function NewRow(ByVal Html As String) As HtmlElement
    Dim Return_ As HtmlElement = MSWeb.Document.CreateElement("tr")
    If CheckBoxes Then
      Return_.InnerHtml = String.Format("<td><input type=checkbox></td><td>{0}</td>", Html)
    Else
      Return_.InnerHtml = String.Format("<td>{0}</td>", Html)
    End If
    Return Return_
  End Function

  Protected Overrides Sub OnGotFocus(e As EventArgs)
    MSWeb.Focus()
  End Sub

  Public Sub Refresh()
    RefreshList()
  End Sub

  Private Sub RefreshList()
    If Not Updating Then
      ' Rows reads body.All(1), the tbody the browser puts in this table, so the markup must stay
      ' a single table.
      Dim html As String = "<table style=width:100%>"
      For Each Item As ItemStruct In Items
        html &= "<tr>"
        If CheckBoxes Then html &= String.Format("<td><input type=checkbox {0}></td>", If(Item.Checked, "checked", ""))
        html &= String.Format("<td>{0}</td></tr>", Item.Html)
      Next
      ' The list has no document where the browser has no engine (Mono).
      If MSWeb.Document Is Nothing Then Exit Sub
      MSWeb.Document.Body.InnerHtml = html & "</table>"
    End If
  End Sub

  Public Sub RemoveItemByName(ByVal Name As String)
    For Each Item As ItemStruct In Items
      If Item.Name = Name Then
        ' Exit For is needed because the list was changed during For Each; only the first match is
        ' removed.
        Items.Remove(Item)
        Refresh()
        Exit For
      End If
    Next
  End Sub

  Public Sub RemoveSelected()
    Dim R = RowIndex
    If R >= 0 And R < RowCount Then
      Items.RemoveAt(R)
      Rows(R).OuterHtml = ""
      ' If a row now sits at R it is the next item, and LastRow is reset so the event fires for
      ' it. Otherwise the last row was removed and R steps back, e.g. three rows, remove 2, select
      ' 1; an empty list gives -1.
      If R < RowCount Then
        LastRow = -1
      Else
        R = R - 1
      End If
      SetActiveRow(R)
    End If
  End Sub

  Private ReadOnly Property RowCount As Integer
    Get
      If Rows IsNot Nothing Then
        Return Rows.Count
      Else
        Return 0
      End If
    End Get
  End Property

  Private ReadOnly Property RowIndex As Integer
    Get
      If ActiveRow IsNot Nothing Then
        ' The TR's DOM rowIndex property, the row's position in its table.
        Return CInt(ActiveRow.GetAttribute("rowIndex"))
      Else
        Return -1
      End If
    End Get
  End Property

  Private ReadOnly Property Rows As HtmlElementCollection
    Get
      Try
        Return MSWeb.Document.Body.All(1).Children
      Catch
        Return Nothing
      End Try
    End Get
  End Property

  Public Property SelectedIndex As Integer
    Get
      Return RowIndex
    End Get
    Set(value As Integer)
      SetActiveRow(value)
    End Set
  End Property

  Private Sub SetActiveRow(ByVal Index As Integer)
    ClearActive()
    ' An out-of-range index clears the selection and raises SelectedItemChanged with Nothing.
    If Index > -1 AndAlso Index < RowCount Then
      ActiveRow = Rows(Index)
    Else
      ActiveRow = Nothing
    End If
    ShowActive()
  End Sub

  Private Sub ShowActive()
    If ActiveRow Is Nothing Then
      RaiseEvent SelectedItemChanged(Nothing)
    Else
      ' Choosing the same row again raises no event; having no row always raises one.
      If LastRow <> RowIndex Then RaiseEvent SelectedItemChanged(Items(RowIndex))
      If Highlight Then RuntimeStyle(MSElement(ActiveRow)).background = Visual.HighColor
      EnsureActiveVisible()
    End If
    If ActiveRow IsNot Nothing Then
      LastRow = RowIndex
    Else
      LastRow = -1
    End If
  End Sub

  Private Sub SwapItems(ByVal One As Integer, ByVal Two As Integer)
    Dim Temp As ItemStruct = Items(Two)
    Items(Two) = Items(One)
    Items(One) = Temp
    ' Only cell contents swap. The TR elements stay in place, so selecting Two moves the highlight
    ' with the item.
    Dim S As String = Rows(Two).InnerHtml
    Rows(Two).InnerHtml = Rows(One).InnerHtml
    Rows(One).InnerHtml = S
    SetActiveRow(Two)
  End Sub

  ''' <summary>
  ''' Matches by Name, replaces in place or appends; only Items changes, and the table shows it
  ''' after Refresh.
  ''' </summary>
  Public Sub UpdateItem(ByVal NewItem As ItemStruct)
    Dim index = 0
    For Each Item As ItemStruct In Items
      If Item.Name = NewItem.Name Then
        Exit For
      End If
      index += 1
    Next
    If index = Items.Count Then
      Items.Add(NewItem)
    Else
      Items(index) = NewItem
    End If
  End Sub

  Public Sub UpdateSelected(ByVal Html As String, Optional ByVal Text As String = "", Optional ByVal Name As String = "", Optional ByVal Data As Object = Nothing)
    If RowIndex >= 0 Then
      Dim Index As Integer = RowIndex
      Dim Item As New ItemStruct
      Item.Name = Name
      Item.Html = Html
      Item.Text = Text
      Item.Data = Data
      Items(Index) = Item
      ' The last cell is the content cell, with or without a checkbox cell before it. The new
      ' structure's Checked is False.
      Rows(Index).Children(Rows(Index).Children.Count - 1).InnerHtml = Html
    End If
  End Sub

End Class
