''' <summary>
''' Dialog that fills two field pickers from a line-separated resource list, wrapping each name in
''' square brackets, selects the first mode, and returns OK or Cancel through DialogResult.
''' </summary>
Public Class RecordRulesDlg
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Setting DialogResult closes a modal dialog and hands this value back to the ShowDialog
        ' caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ItemRulesDlg_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lvReplace.Columns(0).Width = Me.lvReplace.Width - SystemInformation.VerticalScrollBarWidth

        ' An empty line, including one after a trailing CRLF, becomes the entry "[]".
        Dim names() As String = Split(My.Resources.field_recordrules, vbCrLf)
        For Each n As String In names
            cbField1.Items.Add("[" & n & "]")
            cbField2.Items.Add("[" & n & "]")
        Next

        ' This throws if cbMode has no items yet.
        cbMode.SelectedIndex = 0

    End Sub

End Class
