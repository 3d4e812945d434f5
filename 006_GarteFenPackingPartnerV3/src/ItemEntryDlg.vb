' A dialog for entering or editing one item record. On Shown it fills the SKU, location, code and
' title combo boxes and the tax-rate list from ProductMod.ProductData, then copies Item into the
' controls. When the user picks or leaves an SKU, location or title, the first product that
' matches fills the form and its image. Save gathers the controls back into Item and closes with
' OK only when the quantity, cost and title are set.
Imports GarteFen.CollectMod
Imports GarteFen.MSHTMLMod
Imports GarteFen.Visual
Class ItemEntryDlg
    Inherits HelpForm

    ''' <summary>
    ''' The record being edited. PopulateProduct reads it on Shown, and CollectItem overwrites it on
    ''' each Save click, even when the checks then keep the dialog open.
    ''' </summary>
    Friend Item As RecordMod.ItemStruct
    ''' <summary>
    ''' Once True, LoadProductLists does nothing, so the lists are built at most once for each
    ''' dialog. Setting it True before showing skips building them.
    ''' </summary>
    Friend Loaded As Boolean
    ''' <summary>
    ''' Holds the last product found by a lookup. If nothing matched, it is an empty struct, and
    ''' CollectItem still copies its package and sizes into Item.
    ''' </summary>
    Private Product As ProductMod.ProductStruct
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim CP As CreateParams = MyBase.CreateParams
            With CP
                .ClassStyle += CS_DROPSHADOW
            End With
            Return CP
        End Get
    End Property

    Private Sub AddVAT()
        ' Treats the cost as excluding VAT and replaces it with the VAT-inclusive amount at the
        ' chosen rate. Rewriting txCost fires TextChanged, which recalculates the total.
        txCost.Text = VAT.Inc(CDec(txCost.Text), CDec(cbTaxRate.Text)).fCur2
    End Sub

    Private Sub btExVAT_Click(sender As Object, e As EventArgs) Handles btExVAT.Click
        AddVAT()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        CollectItem()
        ' The checks run in order and report only the first missing field. DialogResult stays
        ' unset, so the dialog remains open.
        If Item.Quantity = 0 Then
            Msg.Show("Please enter the item quantity", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        ElseIf Item.Cost = 0 Then
            Msg.Show("Please enter the item cost", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        ElseIf Item.Title = "" Then
            Msg.Show("Please enter the item title", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub cbCode_LostFocus(sender As Object, e As EventArgs) Handles cbCode.LostFocus
        FindCode()
    End Sub

    Private Sub cbCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCode.SelectedIndexChanged
        ' The Focused test keeps changes made in code, such as those from ShowProduct or
        ' PopulateProduct, from starting another lookup. Only the user's own pick does.
        If cbCode.Focused Then FindCode()
    End Sub

    Private Sub cbLocation_LostFocus(sender As Object, e As EventArgs) Handles cbLocation.LostFocus
        FindLocation()
    End Sub

    Private Sub cbLocation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLocation.SelectedIndexChanged
        If cbLocation.Focused Then FindLocation()
    End Sub

    Private Sub cbSKU_LostFocus(sender As Object, e As EventArgs) Handles cbSKU.LostFocus
        FindSKU()
    End Sub

    Private Sub cbSKU_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSKU.SelectedIndexChanged
        If cbSKU.Focused Then FindSKU()
    End Sub

    Private Sub cbTitle_LostFocus(sender As Object, e As EventArgs) Handles cbTitle.LostFocus
        FindTitle()
    End Sub

    Private Sub cbTitle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTitle.SelectedIndexChanged
        If cbTitle.Focused Then FindTitle()
    End Sub

    Private Sub CollectItem()
        ' Empty or non-numeric quantity, cost, tax rate or total is taken as 0, so the save checks
        ' ask for the quantity or cost.
        Item.Quantity = If(IsNumeric(txQty.Text), CDec(txQty.Text), 0)
        Item.SKU = cbSKU.Text
        Item.Location = cbLocation.Text
        Item.Code = cbCode.Text
        Item.Title = cbTitle.Text
        Item.Cost = If(IsNumeric(txCost.Text), CDec(txCost.Text), 0)
        Item.TaxRate = If(IsNumeric(cbTaxRate.Text), CDec(cbTaxRate.Text), 0)
        Item.Total = If(IsNumeric(txTotal.Text), CDec(txTotal.Text), 0)
        ' The image path is read back from the picture element's src (Mono's WebBrowser has no
        ' engine: with no document the item keeps the image it had).
        If wbImage.Document IsNot Nothing Then
            With wbImage.Document.GetElementById("img")
                Item.Image = .MSElement.MSImage.src.ToPath
            End With
        End If
        ' Package and dimensions come from the matched product rather than from any control on the
        ' form.
        Item.Package = Product.Package
        Item.Height = Product.Height
        Item.Width = Product.Width
        Item.Depth = Product.Depth
    End Sub

    Private Sub EnterTotal()
        ' If the cost or quantity is blank or not a number, the multiplication fails and the total
        ' keeps its previous text. For example, a cost of 2.5 and a quantity of 4 give 10 before
        ' fCur2 formats it.
        On Error Resume Next

        txTotal.Text = CDec(CDbl(txCost.Text) * CDbl(txQty.Text)).fCur2
    End Sub

    Private Sub FindCode()
        ' Unlike the other lookups, a code match only records the product and does not refresh the
        ' form. If no product matches, the previous Product is kept.
        For Each Entry As ProductMod.ProductStruct In ProductMod.ProductData
            If Entry.Code = cbCode.Text Then
                Product = Entry
                Exit For
            End If
        Next
    End Sub

    Private Sub FindLocation()
        ' The first product stored at that location wins, so locations shared by several products
        ' always pick the earliest one.
        For Each Entry As ProductMod.ProductStruct In ProductMod.ProductData
            If Entry.Location = cbLocation.Text Then
                ShowProduct(Entry)
                Exit For
            End If
        Next
    End Sub

    Private Sub FindSKU()
        For Each Entry As ProductMod.ProductStruct In ProductMod.ProductData
            If Entry.SKU = cbSKU.Text Then
                ShowProduct(Entry)
                Exit For
            End If
        Next
    End Sub

    Private Sub FindTitle()
        For Each Entry As ProductMod.ProductStruct In ProductMod.ProductData
            If Entry.Title = cbTitle.Text Then
                ShowProduct(Entry)
                Exit For
            End If
        Next
    End Sub

    Private Sub ItemEntryDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetHeight(sStrip)
        ' Clips the window to a rounded shape and moves it up 45 pixels.
        Region = RoundRgn(0, 0, Width, Height)
        Top -= 45
    End Sub

    Private Sub ItemEntryDlg_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        ' Draws the outline along the form's shape.
        e.Graphics.DrawPath(Pens.LightGray, FormPath(Size))
    End Sub

    Private Sub ItemEntryDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Runs on Shown, so the lists are filled before the item's values are copied in.
        LoadProductLists()
        PopulateProduct()
    End Sub

    Private Sub LoadProductLists()
        If Not Loaded Then
            Cursor.Current = Cursors.WaitCursor
            Loaded = True
            Dim SKUList As New List(Of String)
            Dim LocList As New List(Of String)
            Dim CodeList As New List(Of String)
            Dim TitleList As New List(Of String)
            cbSKU.Items.Clear()
            cbLocation.Items.Clear()
            cbCode.Items.Clear()
            cbTitle.Items.Clear()
            For Each Entry As ProductMod.ProductStruct In ProductMod.ProductData
                ' The "> """ test skips empty entries. Duplicates are kept.
                If Entry.SKU > "" Then SKUList.Add(Entry.SKU)
                If Entry.Code > "" Then CodeList.Add(Entry.Code)
                If Entry.Location > "" Then LocList.Add(Entry.Location)
                If Entry.Title > "" Then TitleList.Add(Entry.Title)
            Next
            cbSKU.Items.AddRange(SKUList.ToArray)
            cbCode.Items.AddRange(CodeList.ToArray)
            cbLocation.Items.AddRange(LocList.ToArray)
            cbTitle.Items.AddRange(TitleList.ToArray)
            cbTaxRate.Items.Clear()
            AddTaxRates(cbTaxRate)
            Cursor.Current = Cursors.Default
        End If
    End Sub


    Sub New()
        InitializeComponent()
        ' A page holding one 60×60 picture with the id "img". PopulateProduct, ShowProduct and
        ' CollectItem all reach it by that id.
        LoadBrowser(wbImage, "<html><body style='padding:0;margin:0'><img id=img width=60 height=60></body></html>")
    End Sub

    Private Sub PopulateProduct()
        ' Clearing the text first makes TextChanged fire even when the value is unchanged, so the
        ' total is recalculated. The combo boxes are not focused here, so setting their text
        ' starts no lookup.
        txQty.Text = ""
        txQty.Text = CStr(Item.Quantity)
        cbSKU.Text = ""
        cbSKU.Text = Item.SKU
        cbLocation.Text = ""
        cbLocation.Text = Item.Location
        cbCode.Text = ""
        cbCode.Text = Item.Code
        cbTitle.Text = ""
        cbTitle.Text = Item.Title
        txCost.Text = ""
        txCost.Text = CStr(Item.Cost)
        ' The tax rate is not cleared first because nothing depends on its change event.
        cbTaxRate.Text = CStr(Item.TaxRate)
        If wbImage.Document IsNot Nothing Then
            With wbImage.Document.GetElementById("img")
                .SetAttribute("src", ImageUri(Item.Image))
            End With
        End If
    End Sub

    Private Sub ShowProduct(Entry As ProductMod.ProductStruct)
        Product = Entry
        cbSKU.Text = Product.SKU
        cbLocation.Text = Product.Location
        cbCode.Text = Product.Code
        cbTitle.Text = Product.Title
        ' The cost is filled from the product's sale value. Changing the cost recalculates the
        ' total.
        txCost.Text = CStr(Product.SaleValue)
        cbTaxRate.Text = CStr(Product.TaxRate)
        ' Mono's WebBrowser has no engine: with no document no picture is shown.
        If wbImage.Document IsNot Nothing Then
            With wbImage.Document.GetElementById("img")
                .SetAttribute("src", ImageUri(Product.Image))
                ' The path is also stored in a custom "img" attribute, but CollectItem reads the
                ' image back from src.
                .SetAttribute("img", Product.Image)
            End With
        End If
    End Sub

    Private Sub txCost_TextChanged(sender As Object, e As EventArgs) Handles txCost.TextChanged
        EnterTotal()
    End Sub

    Private Sub txQty_TextChanged(sender As Object, e As EventArgs) Handles txQty.TextChanged
        EnterTotal()
    End Sub

    Private Sub txTotal_GotFocus(sender As Object, e As EventArgs) Handles txTotal.GotFocus
        ' The total can't be focused. Focus is passed straight to the quantity box.
        txQty.Focus()
    End Sub

    Private Sub txTotal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txTotal.KeyPress
        ' Swallowing every key makes the total read-only in practice. It changes only through
        ' EnterTotal.
        e.Handled = True
    End Sub

End Class
