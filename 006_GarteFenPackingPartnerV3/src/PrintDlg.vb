Imports System.Drawing.Printing

''' <summary>
''' The print dialog shared by layout, list and report printing. Its owner (PrintLayoutCls,
''' PrintListCls, PrintReportCls) builds the pages: BeginPrint loads the document, PrintPage fills
''' one page at a time until it leaves the page empty, and EndPrint follows a finished print or a
''' preview. The pages are written to PrintFolder as 1.html, 2.html … and printed or previewed
''' through PrintMod.PrintOrPreview.
''' </summary>
Public Class PrintDlg

    Public Event BeginPrint(ByVal Preview As Boolean)
    Public Event PrintPage(ByRef PageHtml As String)
    Public Event EndPrint(ByVal Preview As Boolean)

    ''' <summary>The records handed in to print.</summary>
    Public Records() As RecordMod.RecordStruct = {}

    ''' <summary>The records of the running print: Records, only the selected ones and reversed
    ''' where those options are enabled and ticked.</summary>
    Public PrintRecs() As RecordMod.RecordStruct = {}

    Public Settings As New PrinterSettings

    ''' <summary>The document of a list already on screen, for lists built from it (late bound).</summary>
    Public PrintDoc As Object

    ''' <summary>Set while the page being filled is a customs invoice, which is printed once for
    ''' every invoice copy asked for.</summary>
    Public CopyInvoice As Boolean

    ''' <summary>True while pages are built with the main progress bar showing.</summary>
    Public Progress As Boolean

    ''' <summary>A packing-station print: the printing dialog stays invisible.</summary>
    Public Client As Boolean

    ''' <summary>The name of the layout printed (its file name in LayoutFolder without .pl3).</summary>
    Public LayoutName As String = ""

    ''' <summary>The markup of the layout printed, or Nothing when the owner supplies its own.</summary>
    Public LayoutDocument As String

    ' Pages are laid out in a browser that is never shown.
    Private wbPrint As New WebBrowser With {.ScriptErrorsSuppressed = True}
    Private _ListHtml As String = ""

#Region " Properties "

    ''' <summary>The page document being filled.</summary>
    Public ReadOnly Property Document As mshtml.HTMLDocument
        Get
            Return CType(wbPrint.Document.DomDocument, mshtml.HTMLDocument)
        End Get
    End Property

    ''' <summary>A layout for the page document: set, it is loaded without the designer's grid;
    ''' read, it gives the page as it stands.</summary>
    Public Property LayoutHtml As String
        Get
            Return Document.documentElement.outerHTML
        End Get
        Set(value As String)
            LoadPrintLayout(wbPrint, value)
        End Set
    End Property

    ''' <summary>A list for the page document: set, it is loaded; read, it gives the markup as set,
    ''' with its row markers.</summary>
    Public Property ListHtml As String
        Get
            Return _ListHtml
        End Get
        Set(value As String)
            _ListHtml = value
            LoadBrowser(wbPrint, value)
        End Set
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>Builds the pages and prints or previews them, after the dialog when Dialog is set.
    ''' True once they are printed.</summary>
    Public Function Print(ByVal Preview As Boolean, Optional ByVal Dialog As Boolean = False) As Boolean
        If Settings Is Nothing Then Settings = New PrinterSettings
        If Dialog AndAlso ShowDialog() <> DialogResult.OK Then Return False
        Return PrintPages(Preview)
    End Function

    ''' <summary>Prints a layout file: the dialog offers the other layouts unless NoDialog is set.
    ''' The printer settings are read from and kept in SettingsFile.</summary>
    Public Function PrintLayout(ByVal LayoutFile As String, ByVal SettingsFile As String, ByVal Preview As Boolean, ByVal NoDialog As Boolean) As Boolean
        lbLayout.Visible = True
        cbLayout.Visible = True
        Return PrintFile(LayoutFile, SettingsFile, Preview, Not NoDialog)
    End Function

    ''' <summary>Prints one given layout file after the dialog, which then offers no other layout.</summary>
    Public Function PrintDirect(ByVal LayoutFile As String, ByVal SettingsFile As String, ByVal Preview As Boolean) As Boolean
        lbLayout.Visible = False
        cbLayout.Visible = False
        Return PrintFile(LayoutFile, SettingsFile, Preview, True)
    End Function

    ''' <summary>Prints a layout on the packing station's printer, with no dialog.</summary>
    Public Function PrintClient(ByVal LayoutFile As String, ByVal SettingsFile As String) As Boolean
        Client = True
        Settings = ReadLayout(LayoutFile)
        If SettingsFile > "" Then Settings = If(ReadSettings(SettingsFile), Settings)
        Settings.PrinterName = ClientPrinterName
        Return LayoutDocument IsNot Nothing AndAlso PrintPages(False)
    End Function

    ''' <summary>Prints a layout to a PDF file through the system's PDF printer.</summary>
    Public Function PrintToPDF(ByVal LayoutFile As String, ByVal OutFile As String, ByVal Copies As Integer) As Boolean
        Client = True
        Settings = ReadLayout(LayoutFile)
        With Settings
            .PrinterName = "Microsoft Print to PDF"
            .PrintToFile = True
            .PrintFileName = OutFile
            .Copies = CShort(Copies)
        End With
        Return LayoutDocument IsNot Nothing AndAlso PrintPages(False)
    End Function

    ''' <summary>Shows or hides the number of customs invoice copies.</summary>
    Public Sub ShowInvoiceCount(ByVal Show As Boolean)
        lbInvoices.Visible = Show
        nuInvoices.Visible = Show
    End Sub

    ''' <summary>The dialog as a printer set-up: the printer and copies chosen are kept in Settings
    ''' and nothing is printed.</summary>
    Public Sub ShowOptions()
        If Settings Is Nothing Then Settings = New PrinterSettings
        chSelected.Visible = False
        chReverse.Visible = False
        btPrint.Text = "OK"
        ShowDialog()
    End Sub

#End Region

#Region " Private Methods "

    Private Sub btOptions_Click(sender As Object, e As EventArgs) Handles btOptions.Click
        Settings.PrinterName = cbPrinter.Text
        ShowPrinterProperties(Handle, Settings)
    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        ' A printer chosen here brings its own default paper and options.
        If cbPrinter.Text <> Settings.PrinterName Then
            Settings.PrinterName = cbPrinter.Text
            GetPrinterDefaults(Settings)
        End If
        Settings.Copies = CShort(nuCopies.Value)
        If cbLayout.Visible AndAlso cbLayout.Text > "" Then LayoutName = cbLayout.Text
        DialogResult = DialogResult.OK
    End Sub

    Private Sub PrintDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbPrinter.Items.Clear()
        cbPrinter.Items.AddRange(PrinterNames)
        cbPrinter.Text = Settings.PrinterName
        nuCopies.Value = Math.Max(nuCopies.Minimum, Math.Min(nuCopies.Maximum, Settings.Copies))
        If cbLayout.Visible Then
            cbLayout.Items.Clear()
            If IO.Directory.Exists(LayoutFolder) Then
                For Each File In IO.Directory.GetFiles(LayoutFolder, "*.pl3")
                    cbLayout.Items.Add(IO.Path.GetFileNameWithoutExtension(File))
                Next
            End If
            cbLayout.SelectedItem = LayoutName
        End If
    End Sub

    ''' <summary>The records of this print, in print order.</summary>
    Private Function ChosenRecords() As RecordMod.RecordStruct()
        Dim Recs As IEnumerable(Of RecordMod.RecordStruct) = If(Records, {})
        If chSelected.Enabled AndAlso chSelected.Checked Then Recs = Recs.Where(Function(Rec) Rec.Selected)
        If chReverse.Enabled AndAlso chReverse.Checked Then Recs = Recs.Reverse()
        Return Recs.ToArray()
    End Function

    ''' <summary>A layout name stands for LayoutFolder\name.pl3; a path is taken as it is.</summary>
    Private Function LayoutPath(ByVal Layout As String) As String
        If Layout.Contains("\") OrElse Layout.Contains("/") Then Return Layout
        Return $"{LayoutFolder()}{Layout}.pl3"
    End Function

    Private Function PrintFile(ByVal LayoutFile As String, ByVal SettingsFile As String, ByVal Preview As Boolean, ByVal Dialog As Boolean) As Boolean
        ' Settings kept in the settings file win over the layout's own.
        Settings = ReadLayout(LayoutFile)
        If SettingsFile > "" Then Settings = If(ReadSettings(SettingsFile), Settings)
        If Dialog Then
            Dim Chosen As String = LayoutName
            If ShowDialog() <> DialogResult.OK Then Return False
            If LayoutName <> Chosen Then ReadLayout(LayoutName)
        End If
        If LayoutDocument Is Nothing Then Return False
        Dim Printed As Boolean = PrintPages(Preview)
        If SettingsFile > "" Then WriteSettings(SettingsFile, Settings)
        Return Printed
    End Function

    ''' <summary>Builds every page through the owner's events, then prints or previews them.</summary>
    Private Function PrintPages(ByVal Preview As Boolean) As Boolean
        Dim Pages As New List(Of String)

        PrintRecs = ChosenRecords()
        DeletePrintFiles()
        Progress = Not Client
        If Progress Then Prg.Start("Preparing pages...")
        Try
            RaiseEvent BeginPrint(Preview)
            Do Until Cancel.Check
                Dim PageHtml As String = ""
                CopyInvoice = False
                RaiseEvent PrintPage(PageHtml)
                If PageHtml = "" Then Exit Do
                For Copy = 1 To If(CopyInvoice, CInt(nuInvoices.Value), 1)
                    Pages.Add(PageHtml)
                Next
            Loop
        Finally
            If Progress Then Prg.Finish()
            Progress = False
        End Try
        If Pages.Count = 0 OrElse Cancel.Check Then Return False

        ' List footers read "page {page} of {pages}".
        For Index = 1 To Pages.Count
            WriteText($"{PrintFolder()}{Index}.html", Pages(Index - 1).Replace("{page}", CStr(Index)).Replace("{pages}", CStr(Pages.Count)))
        Next

        ' PrintOrPreview takes the page count from ToPage.
        Settings.FromPage = 1
        Settings.ToPage = Pages.Count
        Dim Data As New ExternalPrintStruct With {
            .Bounds = If(MainWindow IsNot Nothing, MainWindow.Bounds, Screen.PrimaryScreen.WorkingArea),
            .Preview = Preview, .Client = Client, .Settings = Settings}
        Dim Result As DialogResult = PrintOrPreview(Data)
        If Data.Preview AndAlso Result = DialogResult.OK Then
            ' Print was chosen in the preview.
            Data.Preview = False
            Result = PrintOrPreview(Data)
        End If
        If Data.Preview OrElse Result = DialogResult.OK Then RaiseEvent EndPrint(Data.Preview)
        Return Result = DialogResult.OK AndAlso Not Data.Preview
    End Function

    ''' <summary>Reads a layout file for printing: LayoutName and LayoutDocument (Nothing when the
    ''' file is missing). Returns the layout's printer settings.</summary>
    Private Function ReadLayout(ByVal LayoutFile As String) As PrinterSettings
        LayoutName = IO.Path.GetFileNameWithoutExtension(If(LayoutFile, ""))
        LayoutDocument = Nothing
        Dim File As String = LayoutPath(If(LayoutFile, ""))
        If Not FileExists(File) Then Return New PrinterSettings
        Dim Layout As LayoutMod.LayoutStruct = GetLayout(File)
        LayoutDocument = Layout.Document
        Return Layout.Settings
    End Function

#End Region

End Class
