' Shows email recipients as rows of an HTML table inside a browser control, and lets the user
' filter them, tick which ones to send and choose an .eml template. The page comes from an
' embedded resource loaded in the constructor. When that page finishes loading, the highlighter is
' bound to it and the caption counts the ticked rows. After the dialog closes with OK, the caller
' uses GetConfirmed to reduce its record array to the ticked rows.
Imports System.ComponentModel
Imports System.IO
Imports mshtml

Friend Class SendEmailDlg : Inherits HelpForm

    Private WithEvents High As New HighlightCls
    Private ReadOnly Property HTDoc As System.Windows.Forms.HtmlDocument
        Get
            Return wbView.Document
        End Get
    End Property

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnInvert_Click(sender As Object, e As EventArgs) Handles BtnInvert.Click
        ' Re-applies the current filter text with the new invert state and refreshes the count.
        FilterList()
    End Sub

    Private Sub BtnOptions_Click(sender As Object, e As EventArgs) Handles BtnOptions.Click
        NonModal.ShowSettings("tpEmail", "")
        ' Reloads so the template list and the test-mode label reflect any changed settings.
        LoadTemplates()
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub FilterList()
        FilterRows(MSRows, TxtFilter.Text, BtnInvert.Checked)
        ShowCaption()
    End Sub

    ''' <summary>
    ''' Walks the table rows in order, using each row's id as an index into the caller's array. Each
    ''' ticked row's record is written to the next front slot, so the array ends up holding only
    ''' ticked records in row order. Example: ticked rows with ids 4 and 1 become Records(0) and
    ''' Records(1).
    ''' </summary>
    Public Function GetConfirmed(ByRef Records() As RecordStruct) As Boolean
        On Error GoTo L0

        Dim i As Integer = -1
        Dim id As Integer
        Dim Bad As Boolean

        For Each row As HTMLTableRow In MSRows.rows
            Bad = False
            id = row.id

            If MSHTMLMod.Selected(row) Then
                i += 1
                Dim rec As RecordStruct = Records(id)
                rec.Index = i

                ' Column 3 holds an editable address field; an edited address goes into
                ' Status.Email, while Customer.Email stays unchanged.
                Dim Address As Object = row.cells(3).firstChild.value
                If Address <> rec.Customer.Email Then
                    rec.Status.Email = Address
                End If
                ' Only the error handler sets Bad, and its Resume Next continues from the failing
                ' statement, so a row that errors is dropped and its slot is reused.
                If Bad Then
                    i -= 1
                Else
                    Records(i) = rec
                End If
            End If
        Next

        ExtensionMod.Resize(Records, i, False)
        ' True only when at least one row was kept.
        Return (i >= 0)
L0:
        WriteError("")
        Bad = True
        Resume Next
    End Function

    Public Property InnerHtml() As String
        Get
            Return HTDoc.Body.InnerHtml
        End Get
        Set(ByVal value As String)
            HTDoc.Body.InnerHtml = value
        End Set
    End Property

    Public Sub LoadTemplates()
        If Ini("Email", "Test", True) Then
            LblSend.Text = "Email to send (Test mode)"
        Else
            LblSend.Text = "Email to send"
        End If

        BoxTemplate.Items.Clear()

        For Each file As String In GetFileNames(MailFolder, "*.eml", "")
            BoxTemplate.Items.Add(FileRoot(file))
        Next
        ' Reselects the template used last, which is saved on closing.
        BoxTemplate.Text = Ini.Str("Email", "Last", "")
    End Sub

    Private ReadOnly Property MSRows As IHTMLTableSection
        Get
            Try
                ' Gives Nothing when the page has no DOM yet or lacks the element.
                Return HTDoc.DomDocument.GetElementById("rows")
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        LoadBrowser(wbView, My.Resources.base_html)
    End Sub

    Private Sub SendEmailDlg_FormClosing(sender As Object,
          e As FormClosingEventArgs) Handles Me.FormClosing
        Ini.Str("Email", "Last", "") = BoxTemplate.Text
    End Sub

    'Load combobox
    Private Sub SendEmailDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadTemplates()
        BoxTemplate.Text = Ini.Str("Email", "Last", "")
    End Sub

    Private Sub SendEmailDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SetHeader(tlHeader, HTDoc)
        ShowCaption()
    End Sub

    Public Sub ShowCaption()
        Dim Total As Integer = High.GetChecked(False)

        LblCaption.Text = $"Send {Total} selected emails"
    End Sub

    Private Sub TxtFilter_TypingStopped() Handles TxtFilter.TypingStopped
        FilterList()
    End Sub

    Private Sub wbView_DocumentCompleted(sender As Object,
          e As WebBrowserDocumentCompletedEventArgs) Handles wbView.DocumentCompleted
        ' Binds row highlighting and the select-all checkbox to each newly loaded page.
        High.AttachView(HTDoc, cbAll)
    End Sub

End Class
