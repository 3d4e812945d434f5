''' <summary>
''' Edits the delivery and billing contacts of a record in a modal dialog. The Record setter fills
''' the form from the record's name, company, address text, postcode, country, email and phone
''' fields. Save or Cancel sets DialogResult, which closes the dialog. Reading Record afterwards
''' rebuilds each address block from the boxes, either reformatting it or only re-splitting its
''' lines, then passes the record to RationalisePhone. The Reformat choice is read from Ini on Load
''' and written back on closing.
''' </summary>
Friend Class EditContactDlg

    Private Sub AddressDlg_FormClosing(sender As Object, e As Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close, Cancel included, so the checkbox state is kept whichever
        ' button was used.
        Ini.Write("Records", "Reformat", chReformat.Checked)
    End Sub

    Private Sub AddressDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sStrip.Renderer = Render
        ' The country resource holds one country per CRLF-separated line, and both combo boxes get
        ' the same list.
        cbBillingCountry.Items.AddRange(Split(My.Resources.Countries_EN, vbCrLf))
        cbDeliveryCountry.Items.AddRange(Split(My.Resources.Countries_EN, vbCrLf))
        ' With no saved setting, reformatting defaults to on.
        chReformat.Checked = Ini("Records", "Reformat", True)
    End Sub

    Private Sub btCopy_Click(sender As Object, e As EventArgs) Handles btCopy.Click
        ' If any assignment fails, it is skipped and the remaining fields are still copied.
        On Error Resume Next
        ' The copy goes one way only, from the delivery fields into the billing fields.
        txBillingAddress.Text = txDeliveryAddress.Text
        txBillingCompany.Text = txDeliveryCompany.Text
        txBillingEmail.Text = txDeliveryEmail.Text
        txBillingMobile.Text = txDeliveryMobile.Text
        txBillingName.Text = txDeliveryName.Text
        txBillingPhone.Text = txDeliveryPhone.Text
        txBillingPostcode.Text = txDeliveryPostcode.Text
        cbBillingCountry.Text = cbDeliveryCountry.Text
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Setting DialogResult on a modal form closes it and returns this value to the caller.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Holds the record given to the setter, so the getter returns it with only the form's fields
    ''' overwritten.
    ''' </summary>
    Private _Record As RecordStruct
    Friend Property Record As RecordStruct
        Get
            Dim s As String
            ' -------------------------------------------------------------------------------
            If cbDeliveryCountry.Text = "JAPAN" Then
                ' The case-sensitive "JAPAN" match puts the postcode first and the name last. Any
                ' other country gives name, company, address, postcode, country, e.g. "Ann Lee",
                ' "", "1 High St", "AB1 2CD" and "UK" joined by CRLF.
                s = txDeliveryPostcode.Text & vbCrLf & txDeliveryCompany.Text & vbCrLf & txDeliveryAddress.Text & vbCrLf & txDeliveryName.Text & vbCrLf & cbDeliveryCountry.Text
            Else
                s = txDeliveryName.Text & vbCrLf & txDeliveryCompany.Text & vbCrLf & txDeliveryAddress.Text & vbCrLf & txDeliveryPostcode.Text & vbCrLf & cbDeliveryCountry.Text
            End If
            If chReformat.Checked Then
                ' The Reformat box chooses between FormatAddress and a plain split and rejoin of
                ' the lines.
                _Record.Delivery.Address = Fmt.FormatAddress(s)
            Else
                _Record.Delivery.Address = JoinLines(SplitLines(s))
            End If
            ' The name and company stay stored as separate fields, even though they are also lines
            ' in the address block.
            _Record.Delivery.Name = txDeliveryName.Text
            _Record.Delivery.Company = txDeliveryCompany.Text
            _Record.Delivery.Email = txDeliveryEmail.Text
            _Record.Delivery.Phone = txDeliveryPhone.Text
            _Record.Delivery.Mobile = txDeliveryMobile.Text
            ' -------------------------------------------------------------------------------
            If cbBillingCountry.Text = "JAPAN" Then
                ' Billing uses the same Japan ordering rule, checked against the billing country
                ' alone.
                s = txBillingPostcode.Text & vbCrLf & txBillingCompany.Text & vbCrLf & txBillingAddress.Text & vbCrLf & txBillingName.Text & vbCrLf & cbBillingCountry.Text
            Else
                s = txBillingName.Text & vbCrLf & txBillingCompany.Text & vbCrLf & txBillingAddress.Text & vbCrLf & txBillingPostcode.Text & vbCrLf & cbBillingCountry.Text
            End If
            If chReformat.Checked Then
                _Record.Customer.Address = Fmt.FormatAddress(s)
            Else
                _Record.Customer.Address = JoinLines(SplitLines(s))
            End If
            _Record.Customer.Name = txBillingName.Text
            _Record.Customer.Company = txBillingCompany.Text
            _Record.Customer.Email = txBillingEmail.Text
            _Record.Customer.Phone = txBillingPhone.Text
            _Record.Customer.Mobile = txBillingMobile.Text
            ' -------------------------------------------------------------------------------
            RationalisePhone(_Record)
            Return _Record
        End Get
        Set(Value As RecordStruct)
            ' The setter reads AddText, PostCode and Country separately, while the getter writes
            ' one combined Address.
            _Record = Value
            txBillingName.Text = _Record.Customer.Name
            txBillingCompany.Text = _Record.Customer.Company
            txBillingAddress.Text = _Record.Customer.AddText
            txBillingPostcode.Text = _Record.Customer.PostCode
            cbBillingCountry.Text = _Record.Customer.Country
            txBillingEmail.Text = _Record.Customer.Email
            txBillingPhone.Text = _Record.Customer.Phone
            txBillingMobile.Text = _Record.Customer.Mobile
            txDeliveryName.Text = _Record.Delivery.Name
            txDeliveryCompany.Text = _Record.Delivery.Company
            txDeliveryAddress.Text = _Record.Delivery.AddText
            txDeliveryPostcode.Text = _Record.Delivery.PostCode
            cbDeliveryCountry.Text = _Record.Delivery.Country
            txDeliveryEmail.Text = _Record.Delivery.Email
            txDeliveryPhone.Text = _Record.Delivery.Phone
            txDeliveryMobile.Text = _Record.Delivery.Mobile
        End Set
    End Property

    Private Sub txBillingAddress_KeyDown(sender As Object, e As KeyEventArgs) Handles txBillingAddress.KeyDown
        ' Ctrl+A selects the whole address, and SuppressKeyPress keeps the keystroke from reaching
        ' the text box.
        If e.Control And (e.KeyCode = Keys.A) Then
            txBillingAddress.SelectAll()
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' This is the same Ctrl+A handling as on the billing address box.
    ''' </summary>
    Private Sub txDeliveryAddress_KeyDown(sender As Object, e As KeyEventArgs) Handles txDeliveryAddress.KeyDown
        If e.Control And (e.KeyCode = Keys.A) Then
            txDeliveryAddress.SelectAll()
            e.SuppressKeyPress = True
        End If
    End Sub
End Class
