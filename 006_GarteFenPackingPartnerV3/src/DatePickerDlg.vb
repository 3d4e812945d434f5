''' <summary>
''' A modal dialog around a DateTimePicker: the caller sets DateFormat and Value, shows it, and
''' reads Value back when the result is OK. Setting DialogResult in either button handler closes the
''' shown dialog.
''' </summary>
Public Class DatePickerDlg
    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Public WriteOnly Property DateFormat(Optional ByVal Custom As String = "dd/MM/yyyy HH:mm") As Windows.Forms.DateTimePickerFormat
        Set(ByVal value As System.Windows.Forms.DateTimePickerFormat)
            Me.DatePicker.Format = value
            ' The custom pattern is always stored, but the picker uses it only when the chosen
            ' format is Custom.
            Me.DatePicker.CustomFormat = Custom
        End Set
    End Property

    Private Sub DatePickerDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sStrip.Renderer = Render
    End Sub

    Public Property Value As Date
        Get
            Return Me.DatePicker.Value
        End Get
        Set(ByVal value As Date)
            Me.DatePicker.Value = value
        End Set
    End Property
End Class
