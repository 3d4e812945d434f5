''' <summary>
''' Dialog for editing either the customer or the delivery contact of a record, chosen by
''' AmendCustomer. Assigning Record loads that contact into the controls, and reading Record writes
''' the controls back into it, builds its address text, and passes the record through
''' RationalisePhone. AmendCustomer must be set before Record is assigned and before the form loads,
''' because it decides which contact is loaded and the window title. The reformat checkbox is stored
''' in the ini settings between uses.
''' </summary>
Friend Class ContactDlg : Inherits HelpForm

    Friend AmendCustomer As Boolean
    Private _Record As RecordMod.RecordStruct

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub AddressDlg_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stored on close so the next Load restores it; the first Load defaults it to True.
        Ini("Records", "Reformat", False) = ChkFormat.Checked
    End Sub

    Private Sub AddressDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The country list is a resource string with one entry per CRLF-separated line.
        cbCountry.Items.AddRange(Split(My.Resources.Countries_EN, vbCrLf))
        ChkFormat.Checked = Ini("Records", "Reformat", True)

        If AmendCustomer Then
            Text = "Amend customer address"
        Else
            Text = "Amend delivery address"
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub EditDeliveryDlg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        SetHeight(sStrip)
    End Sub

    Private Sub GetContact(Contact As ContactStruct)
        txName.Text = Contact.Name
        txCompany.Text = Contact.Company
        txAddress.Text = Contact.AddText
        txPostcode.Text = Contact.PostCode
        cbCountry.Text = Contact.Country
        txEmail.Text = Contact.Email
        txPhone.Text = Contact.Phone
        txMobile.Text = Contact.Mobile
    End Sub

    ''' <summary>
    ''' Each read rebuilds the chosen contact from the current control values into the held copy
    ''' before returning it.
    ''' </summary>
    Friend Property Record As RecordStruct
        Get
            If AmendCustomer Then
                SetContact(_Record.Customer)
            Else
                SetContact(_Record.Delivery)
            End If

            RationalisePhone(_Record)
            Return _Record
        End Get

        Set(value As RecordStruct)
            _Record = value

            If AmendCustomer Then
                GetContact(_Record.Customer)
            Else
                GetContact(_Record.Delivery)
            End If
        End Set
    End Property

    Private Sub SetContact(ByRef Contact As ContactStruct)
        Dim Text As String

        ' For Japan the lines run from postcode to name, the reverse of the order used elsewhere.
        If cbCountry.Text = "JAPAN" Then
            Text = txPostcode.Text & vbCrLf &
                   txCompany.Text & vbCrLf &
                   txAddress.Text & vbCrLf &
                   txName.Text & vbCrLf &
                   cbCountry.Text

        Else
            Text = txName.Text & vbCrLf &
                   txCompany.Text & vbCrLf &
                   txAddress.Text & vbCrLf &
                   txPostcode.Text & vbCrLf &
                   cbCountry.Text
        End If

        If ChkFormat.Checked Then
            Contact.Address = Fmt.FormatAddress(Text)
        Else
            ' Without reformatting, the text is still split into lines and joined again.
            Contact.Address = (SplitLines(Text)).JoinLines
        End If

        Contact.Name = txName.Text
        Contact.Company = txCompany.Text
        Contact.Email = txEmail.Text
        Contact.Phone = txPhone.Text
        Contact.Mobile = txMobile.Text
    End Sub

    Private Sub txDeliveryAddress_KeyDown(sender As Object, e As KeyEventArgs) Handles txAddress.KeyDown
        ' Handles Ctrl+A as select-all, and SuppressKeyPress keeps the keystroke from reaching the
        ' text box.
        If e.Control And e.KeyCode = Keys.A Then
            txAddress.SelectAll()
            e.SuppressKeyPress = True
        End If
    End Sub

End Class
