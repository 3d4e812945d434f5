Imports GarteFen.Extensions
Imports Xunit

Public Class ControlTests

    ' A NumberBox in a ClientDlg opens the shared key pad under it when it gets the focus; the
    ' pad's keys type into the box, which keeps the focus, and Enter closes the pad.
    <Fact>
    Public Sub NumberBoxOpensKeyPad()
        UI.Run(Sub()
                   Using Dlg As New ClientDlg
                       Dim Box As New NumberBox
                       Dlg.AddInput(Box, "", "Quantity")
                       Dlg.Show()
                       UI.Pump(100)
                       Box.Focus()
                       UI.Pump(300)
                       Dim Pad As NumPad = Application.OpenForms.OfType(Of NumPad).Single
                       Assert.True(Pad.Visible)
                       Assert.Same(Box, Pad.Active)
                       Assert.True(Pad.Top >= Box.PointToScreen(Point.Empty).Y + Box.Height)
                       For Each Key As String In {"1", "2", "←", "5", "."}
                           UI.Click(Pad.Controls(0).Controls.Cast(Of Control).First(Function(K) K.Text = Key))
                       Next
                       Assert.Equal("15.", Box.Text)
                       Assert.True(Box.Focused)
                       UI.Click(Pad.Controls(0).Controls.Cast(Of Control).First(Function(K) K.Text = "↵"))
                       Assert.False(Pad.Visible)
                       Pad.Dispose()
                   End Using
               End Sub)
    End Sub

    ' The metric box shows its weight in kilograms or in grams (typed grams read as kilograms,
    ' empty or non-numeric text as 0); the drop box finds the first item starting with the typed
    ' text and wraps round with the arrow keys, and Down in an empty one selects nothing.
    <Fact>
    Public Sub MetricAndDropBoxes()
        UI.Run(Sub()
                   Dim Metric As New MetricBox With {.Weight = 1.25D, .Height = 10}
                   Dim Drop As New DropBox With {.UseSearch = True}
                   Drop.Items.AddRange({"Apple", "Banana", "Cherry"})
                   Dim Frm = UI.Host(New Panel)
                   Frm.Controls.AddRange({Metric, Drop})
                   UI.Pump(100)
                   Assert.Equal("1.250", Metric.Controls.OfType(Of WeightBox).Single.Text)
                   Metric.ShowGrams = True
                   Metric.Weight = 0.5D
                   Assert.Equal("0500", Metric.Controls.OfType(Of WeightBox).Single.Text)
                   Assert.Equal(0.5D, Metric.Weight)
                   For Each Typed In {"", "heavy", "1250"}
                       Metric.Controls.OfType(Of WeightBox).Single.Text = Typed
                       Assert.Equal(If(Typed = "1250", 1.25D, 0D), Metric.Weight)
                   Next
                   Drop.Focus()
                   UI.Type(Drop, "b")
                   Assert.Equal("Banana", Drop.DropDownText)
                   UI.Pump(50)
                   Dim Empty As New DropBox
                   Frm.Controls.Add(Empty)
                   GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Empty, {New KeyEventArgs(Keys.Down)})
                   Assert.Null(Empty.DropDownText)
               End Sub)
    End Sub

    ' A FlowTable styles what is added to it by type; TableEx fills its cells with type
    ' margins and its painting leaves its combo boxes shown or hidden as they are; TTListView
    ' folds a burst of selection changes into one event.
    <Fact>
    Public Sub LayoutAndListControls()
        UI.Run(Sub()
                   Dim Flow As New FlowTable With {.TextColor = Color.Navy}
                   Dim Check As New CheckBox, Text As New TextBox
                   Flow.Controls.AddRange({Check, Text})
                   Assert.Equal({"Button", "None", "Navy", "Top", "8"}, {Check.Appearance.ToString, Text.BorderStyle.ToString, Text.ForeColor.Name, Text.Dock.ToString, CStr(Text.Margin.All)})
                   Dim Table As New TableEx
                   Dim Cell As New TextBox With {.Margin = Padding.Empty}, Inner As New TableEx With {.Margin = Padding.Empty}, Other As New Label With {.Margin = Padding.Empty}
                   Table.Controls.AddRange({Cell, Inner, Other})
                   Assert.Equal({7, 0, 5}, {Cell.Margin.All, Inner.Margin.All, Other.Margin.All})
                   Assert.Equal(DockStyle.Fill, Cell.Dock)
                   Dim Shown As New ComboBox With {.Enabled = False}, Hidden As New ComboBox With {.Visible = False}
                   Table.Controls.AddRange({Shown, Hidden})
                   UI.Host(Table)
                   Table.Refresh()
                   Assert.Equal({True, False}, {Shown.Visible, Hidden.Visible})

                   Dim List As New TTListView
                   Dim Raised As Integer
                   AddHandler List.FocusedItemChanged, Sub() Raised += 1
                   List.Items.AddRange({New ListViewItem("a"), New ListViewItem("b")})
                   UI.Host(List)
                   List.Items(0).Selected = True
                   List.Items(1).Selected = True
                   List.Items(0).Selected = False
                   UI.Pump(200)
                   Assert.Equal(1, Raised)
               End Sub)
    End Sub

    ' The tool-strip items: the progress item keeps its value when given one out of range, the
    ' check box toggles when clicked, the drop menu selects an item by its text, the text box reads
    ' empty while it shows its prompt.
    <Fact>
    Public Sub ToolStripItems()
        UI.Run(Sub()
                   Dim Progress As New TSProgress With {.Maximum = 10, .Value = 4}
                   Dim Check As New TSCheckbox
                   Dim Menu As New TSDropMenu
                   Dim Prompt As New TSTextBox With {.Prompt = "Search"}
                   Dim Combo As New TSComboBox
                   Dim Strip As New ToolStrip
                   Strip.Items.AddRange({Progress, Check, Menu, Prompt, Combo, New TSIconBox, New TSIconTextBox, New TSColourPicker})
                   UI.Host(Strip)
                   Progress.Value = 11
                   Assert.Equal(4, Progress.Value)
                   Dim Changes As Integer
                   AddHandler Check.CheckedChanged, Sub() Changes += 1
                   Check.PerformClick()
                   Assert.True(Check.Checked)
                   Assert.Equal(1, Changes)
                   Menu.DropDownItems.Add("Small")
                   Menu.DropDownItems.Add("Large")
                   Menu.SelectItemExact("Large")
                   Assert.Equal("Large", Menu.Text)
                   Assert.Equal("", Prompt.Text)
                   Assert.Equal("Search", Prompt.TextBox.Text)
                   Combo.Items.AddRange({"One", "Two"})
                   Assert.Equal(1, Combo.FindStringExact("Two"))
                   Assert.Equal(8, Strip.Items.Count)
               End Sub)
    End Sub

    ' The completion list moves with the arrow keys and raises AutoItemSelected for Tab; the
    ' tip windows show without taking the focus from the box being typed in, blank where the
    ' browser has no document (Mono).
    <Fact>
    Public Sub PopupsKeepTheFocus()
        UI.Run(Sub()
                   Dim Box As New TextBox
                   Dim Frm = UI.Host(Box)
                   Box.Focus()
                   Dim Auto As New SHAuto With {.Owner = Frm}
                   Auto.AddAuto({"Length", "ToLower", "ToUpper"}, "to")
                   Auto.ShowAuto(Frm.PointToScreen(New Point(20, 20)), 16)
                   Dim Tip As New CtlWinTool With {.Owner = Frm}
                   Tip.SetTipText("Length")
                   Tip.ShowNA(Frm.PointToScreen(New Point(20, 60)))
                   Dim HoverTip As New SHToolTip With {.Owner = Frm}
                   HoverTip.SetTipText("<b>Length</b>", SHToolTip.TipTypeEnum.Hover)
                   HoverTip.ShowTip(Frm.PointToScreen(New Point(20, 100)))
                   UI.Pump(100)
                   Assert.True(Auto.Visible And Tip.Visible And HoverTip.Visible And Box.Focused)
                   Dim Chosen As String = Nothing
                   AddHandler Auto.AutoItemSelected, Sub() Chosen = Auto.lbAuto.Text
                   Dim Down As New KeyEventArgs(Keys.Down)
                   Auto.Keydown(Down)
                   Assert.True(Down.Handled)
                   Auto.Keydown(New KeyEventArgs(Keys.Tab))
                   Assert.Equal("ToUpper", Chosen)
                   Assert.False(Auto.Visible)
               End Sub)
    End Sub

End Class
