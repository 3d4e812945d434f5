''' <summary>
''' Adds spell-check suggestions to a context menu for text fields in an FXBrowser. Init stores the
''' browser and menu and creates the spell checker. When the DOM context menu opens, earlier
''' suggestion entries are removed and the word under the caret in the focused textarea or text
''' input is located. If CheckCurrentWord returns true for that word, up to five suggestions and
''' Ignore/Add entries are inserted at the top. The word's position is kept in CaretWord between
''' opening and clicking, so a click can replace the word, ignore it or add it to the en-GB personal
''' dictionary.
''' </summary>
Friend Class TextEditCls
  Private WithEvents TextWeb As FXBrowser
  Private WithEvents EditMenu As ContextMenuStrip
  Private CaretWord As CaretWordStruct
  ''' <summary>
  ''' Start and Length locate the word inside the field value for replacement; Caret is the caret
  ''' index to restore afterwards.
  ''' </summary>
  Private Structure CaretWordStruct
    Dim Word As String
    Dim Caret As Integer
    Dim Start As Integer
    Dim Length As Integer
  End Structure

  Private ReadOnly Property Active As Gecko.GeckoHtmlElement
    Get
      Return CType(TextWeb.Document, Gecko.GeckoDomDocument).ActiveElement
    End Get
  End Property
  Private Sub AddIgnoreWord(ByVal Add As Boolean)
    If (Add) Then
      GeckoMod.GeckoPersonal.AddWord(CaretWord.Word, "en-GB")
    Else
      GeckoMod.GeckoPersonal.IgnoreWord(CaretWord.Word)
    End If
    If (Active.TagName = "INPUT") Then
      With CType(Active, Gecko.DOM.GeckoInputElement)
        .Blur()
        .Focus()
      End With
    ElseIf (Active.TagName = "TEXTAREA") Then
      With CType(Active, Gecko.DOM.GeckoTextAreaElement)
        .Blur()
        .Focus()
      End With
    End If
  End Sub
  Private Sub AddSuggestions(ByVal Str As Gecko.nsAString)
    Dim Count As Integer
    Dim Item As System.Windows.Forms.ToolStripMenuItem
    Do
      GeckoMod.GeckoSuggest.GetSuggestedWord(Str)
      ' Count is tested before each insert, so at most five suggestions are added: after the
      ' fifth, Count is 5 and the next pass exits without adding the word just fetched.
      If (Str.ToString = "" Or Count > 4) Then
        Exit Do
      Else
        Item = New System.Windows.Forms.ToolStripMenuItem(Str.ToString)
        Item.Name = "suggest"
        ' Inserting at Count keeps suggestions in the checker's order above the menu's existing
        ' items.
        EditMenu.Items.Insert(Count, Item)
        Count += 1
      End If
    Loop While True
    ' The separator is added only when at least one suggestion was inserted.
    If (Count <> 0) Then
      EditMenu.Items.Insert(Count, New System.Windows.Forms.ToolStripSeparator) : Count += 1
    End If
    EditMenu.Items.Insert(Count, New System.Windows.Forms.ToolStripMenuItem("Ignore Word", My.Resources.ignore)) : Count += 1
    EditMenu.Items.Insert(Count, New System.Windows.Forms.ToolStripMenuItem("Add to Dictionary", My.Resources.addword)) : Count += 1
    EditMenu.Items.Insert(Count, New System.Windows.Forms.ToolStripSeparator)
  End Sub
  Private Sub ClearSuggestions()
    ' The menu must contain an item whose text is "Cut", because every inserted entry sits above
    ' it and removal stops there.
    Do While (EditMenu.Items(0).Text <> "Cut")
      EditMenu.Items.RemoveAt(0)
    Loop
  End Sub
  Private Sub EditMenu_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles EditMenu.ItemClicked
    If (e.ClickedItem.Text = "Add to Dictionary") Then
      AddIgnoreWord(True)
    ElseIf (e.ClickedItem.Text = "Ignore Word") Then
      AddIgnoreWord(False)
    ElseIf (e.ClickedItem.Name = "suggest") Then
      ReplaceWord(e.ClickedItem.Text)
    End If
  End Sub
  Private Sub GetCaretWord(Value As String, CaretPos As Integer)
    CaretWord = New CaretWordStruct
    If (Value > "") Then
      ' Searches back for a space from just before the caret and forward from the caret: in "the
      ' cat sat" with caret 5, the space at 3 gives start 4 and the space at 7 gives end 7, so the
      ' word is "cat" with Start 4 and Length 3.
      Dim WordStart As Integer = If(CaretPos > 0, Value.LastIndexOfAny(" ", CaretPos - 1), -1)
      Dim WordEnd As Integer = Value.IndexOfAny(" ", CaretPos)
      If (WordStart = -1) Then
        WordStart = 0
      Else
        WordStart += 1
      End If
      If (WordEnd = -1) Then
        WordEnd = Value.Length
      End If
      ' When no word is under the caret, or the value is empty, CaretWord stays empty.
      If (WordEnd - WordStart > 0) Then
        CaretWord.Caret = CaretPos
        CaretWord.Start = WordStart
        CaretWord.Length = WordEnd - WordStart
        CaretWord.Word = Value.Substring(WordStart, WordEnd - WordStart)
      End If
    End If
  End Sub
  Friend Sub GetInputWord(Elem As Gecko.DOM.GeckoInputElement)
    GetCaretWord(Elem.Value, Elem.SelectionStart)
  End Sub
  Friend Sub GetTextWord(Elem As Gecko.DOM.GeckoTextAreaElement)
    GetCaretWord(Elem.Value, Elem.SelectionStart)
  End Sub
  Friend Sub Init(ByVal NewBrowser As FXBrowser, ByVal ContextMenu As ContextMenuStrip)
    TextWeb = NewBrowser
    EditMenu = ContextMenu
    ' The spell checker is created here, so Init must run before any context menu opens.
    GeckoMod.GeckoCreateSpellCheck()
  End Sub
  Private Sub ListSuggestions()
    If (CaretWord.Word > "") Then
      Dim str As Gecko.nsAString = GeckoMod.ToNS(CaretWord.Word)
      If (GeckoMod.GeckoSuggest.CheckCurrentWord(str)) Then
        AddSuggestions(str)
      End If
    End If
  End Sub
  Private Sub ReplaceWord(ByVal Word As String)
    If (Active.TagName = "INPUT") Then
      With CType(Active, Gecko.DOM.GeckoInputElement)
        ' The word is removed and the replacement inserted at the same Start; the caret returns to
        ' its old index and is not shifted by any change in word length.
        .Value = .Value.Remove(CaretWord.Start, CaretWord.Length)
        .Value = .Value.Insert(CaretWord.Start, Word)
        .SelectionStart = CaretWord.Caret
        .SelectionEnd = CaretWord.Caret
      End With
    ElseIf (Active.TagName = "TEXTAREA") Then
      With CType(Active, Gecko.DOM.GeckoTextAreaElement)
        .Value = .Value.Remove(CaretWord.Start, CaretWord.Length)
        .Value = .Value.Insert(CaretWord.Start, Word)
        .SelectionStart = CaretWord.Caret
        .SelectionEnd = CaretWord.Caret
      End With
    End If
  End Sub
  Private Sub TextWeb_DomContextMenu(sender As Object, e As Gecko.DomMouseEventArgs) Handles TextWeb.DomContextMenu
    ClearSuggestions()
    If (Active.TagName = "TEXTAREA") Then
      GetTextWord(CType(Active, Gecko.DOM.GeckoTextAreaElement))
      ListSuggestions()
    ElseIf (Active.TagName = "INPUT" And Active.GetAttribute("type") = "text") Then
      GetInputWord(CType(Active, Gecko.DOM.GeckoInputElement))
      ListSuggestions()
    End If
  End Sub

End Class
