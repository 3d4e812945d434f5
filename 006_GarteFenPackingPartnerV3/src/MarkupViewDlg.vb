' Shows text in a read-only Scintilla view, loaded either from a file or by polling the network
' log file, with search, wrap, copy, save and a block filter. ShowNetworkLog switches the view to
' the Verilog lexer, creates the signal file and starts LogTimer, whose ticks reload the log
' whenever its size changes. Closing that dialog stops the timer and deletes both files. Under the
' Verilog lexer, each text change rebuilds Lines as tab-continued blocks, and the filter box
' rewrites the view from those blocks while the Filtering flag keeps that rewrite from rebuilding
' them.
Imports System.Windows.Forms

Public Class MarkupViewDlg
    Private Filters As New List(Of RecViewMod.FilterStruct)
    ''' <summary>
    ''' Holds whole blocks built by GetFilterBlocks, not single editor lines.
    ''' </summary>
    Private Lines As New List(Of String)
    Private Filtering As Boolean
    Private Filename As String

    Public Property Folding As Boolean
        Get
            Return View.Margins.Capacity > 0
        End Get
        Set(value As Boolean)
            ' CShort(True) is -1, so True stores capacity 1 and False stores 0, which matches the
            ' getter's greater-than-zero test.
            View.Margins.Capacity = -CShort(value)
        End Set
    End Property

    Private Sub btAccept_Click(sender As Object, e As EventArgs) Handles btAccept.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        ' The timer is stopped so a tick cannot reload the log between clearing the view and
        ' deleting the file. ReadOnly is lifted around ClearAll, as the tick does around its
        ' reload.
        LogTimer.Stop()
        View.ReadOnly = False
        View.ClearAll()
        FileMod.DeleteFile(NetworkLogFile)
        View.ReadOnly = True
        LogTimer.Start
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Close
    End Sub

    Private Sub BtnCopy_Click(sender As Object, e As EventArgs) Handles BtnCopy.Click
        View.Copy
    End Sub

    Private Sub BtnPause_CheckedChanged(sender As Object, e As EventArgs) Handles BtnPause.CheckedChanged
        If BtnPause.Checked Then
            ' Pausing removes the signal file and stops polling. Resuming recreates the empty
            ' signal file before restarting the timer, the same order ShowNetworkLog uses.
            LogTimer.Stop
            FileMod.DeleteFile(NetworkSignal)
        Else
            FileMod.WriteText(NetworkSignal,"")
            LogTimer.Start
        End If
    End Sub

    Private Sub BtnReload_Click(sender As Object, e As EventArgs) Handles BtnReload.Click
        ' The scroll position is kept so a reload does not jump back to the top.
        Dim OldLine = View.FirstVisibleLine
        LoadFile
        View.FirstVisibleLine = OldLine
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Using sd As New SaveFileDialog()
            sd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            sd.Filter = "CSS|*.css|HTML|*.html|JSON|*.json|JS|*.js|Txt|*.txt|VB|*.vb|XML|*.xml"
            ' FilterIndex is 1-based into the Filter string, so each case must match the order
            ' there. The Cpp lexer is offered as JS, and any other lexer falls back to Txt at
            ' index 5.
            Select Case View.Lexer
                Case ScintillaNET.Lexer.Css
                    sd.FilterIndex = 1
                    sd.DefaultExt = "css"
                Case ScintillaNET.Lexer.Html
                    sd.FilterIndex = 2
                    sd.DefaultExt = "html"
                Case ScintillaNET.Lexer.Json
                    sd.FilterIndex = 3
                    sd.DefaultExt = "json"
                Case ScintillaNET.Lexer.Cpp
                    sd.FilterIndex = 4
                    sd.DefaultExt = "js"
                Case ScintillaNET.Lexer.Vb
                    sd.FilterIndex = 6
                    sd.DefaultExt = "vb"
                Case ScintillaNET.Lexer.Xml
                    sd.FilterIndex = 7
                    sd.DefaultExt = "xml"
                Case Else
                    sd.FilterIndex = 5
                    sd.DefaultExt = "txt"
            End Select
            If sd.ShowDialog() = DialogResult.OK Then
                ExportText( sd.FileName, View.Text(ScintillaNET.Lexer.Null), false )
            End If
        End Using
    End Sub

    Private Sub BtnWrap_CheckedChanged(sender As Object, e As EventArgs) Handles BtnWrap.CheckedChanged
        If BtnWrap.Checked Then
            View.WrapMode = ScintillaNET.WrapMode.Whitespace
        Else
            View.WrapMode = ScintillaNET.WrapMode.None
        End If

    End Sub

    Private Sub FilterBox_TypingStopped() Handles TxtFilter.TypingStopped
        ' Filters is refilled from the typed text and then tested against each stored block.
        RecViewMod.CreateFilters(TxtFilter.Text, Filters)
        Dim Text As String
        Dim Output As New List(Of String)

        For Each l In Lines
            If FilterText( l, Filters ) Then
                Output.Add( l )
            End If
        Next
        Text = ""
        ' If no block passes the filter, every block is shown rather than an empty view. Blocks
        ' are joined with no separator added.
        If Output.Count <> 0 Then
            For Each s In Output
                Text = Text & s
            Next
        Else
            For Each s In Lines
                Text = Text & s
            Next
        End If
            ' The filtered text is not read back into Lines, so the next filter still has every block.
            Filtering = True
            View.Text(ScintillaNET.Lexer.Null) = Text
            Filtering = False
    End Sub

    Private Sub FindBox_TypingStopped() Handles TxtSearch.TypingStopped
        View.FindNext( TxtSearch.Text, False )
    End Sub

    Private Sub GetFilterBlocks()
        Dim Block As String

        Lines.Clear()
        Block = ""
        ' A line starting with a tab continues the current block. Any other non-empty line closes
        ' that block and starts a new one, and empty lines are dropped. For the lines "A", tab
        ' "x", "" and "B", this gives two blocks: "A" plus the tab line, and "B". A tab line that
        ' comes before any header starts the first block itself.
        For Each l In View.Lines
            If l.Text > "" Then
                If l.Text(0) = vbTab Then
                    Block = Block & l.Text
                Else
                    If Block > "" Then
                        Lines.Add( Block )
                    End If
                    Block = l.Text
                End If
            End If
        Next
        If Block > "" Then
            Lines.Add( Block )
        End If
    End Sub

    Private Sub LoadFile()
        View.Text(ScintillaNET.Lexer.Null) = ReadText( Filename )
    End Sub

    Public Sub LoadFromFile( File As String )
        Filename = File
        ' Within this class, the Reload button is made visible only here, after Filename has been
        ' set.
        SepPause.Visible = True
        BtnReload.Visible = True
        LoadFile
    End Sub

    ''' <summary>
    ''' Holds the last log size seen, starting at 0, so an empty or missing log file never triggers
    ''' a load.
    ''' </summary>
    Private LogFileSize As Long
    Private Sub LogTimer_Tick(sender As Object, e As EventArgs) Handles LogTimer.Tick
        Dim Size As Long
        If System.IO.File.Exists( NetworkLogFile ) Then
            Size = My.Computer.FileSystem.GetFileInfo(NetworkLogFile).Length
            ' Only a size change triggers a reload. A log going from 120 to 180 bytes reloads once
            ' and stores 180, and later ticks at 180 do nothing. The scroll line and selection are
            ' saved and restored so following the log does not move the user's view.
            if Size <> LogFileSize Then
                LogFileSize = Size
                View.ReadOnly = false
                Dim FirstLine = View.FirstVisibleLine
                Dim SelStart = View.SelectionStart
                Dim SelEnd = View.SelectionEnd
                View.Text(ScintillaNET.Lexer.Null) = $"{ReadText(NetworkLogFile)}{vbLf}"
                View.FirstVisibleLine = FirstLine
                View.SelectionStart = SelStart
                View.SelectionEnd = SelEnd
                View.ReadOnly = true
            End If
        End If
    End Sub

    Private Sub MarkupViewDlg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        TxtFilter.Visible = False
        BtnFormat.Visible = False
        ' The filter box is offered only for the Verilog lexer, which ShowNetworkLog sets.
        ' BtnFormat stays hidden in every case.
        if View.Lexer = ScintillaNET.Lexer.Verilog then
            TxtFilter.Visible = True
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        View.ReadOnly = True
        View.Indented = true
    End Sub

    Public Sub ShowNetworkLog()
        Text = "View Network Traffic"
        SepPause.Visible = True
        BtnPause.Visible = True
        BtnClear.Visible = True
        ' Setting the Verilog lexer here is what makes the Shown handler show the filter box and
        ' makes View_TextChanged build blocks from each reload.
        View.Text(ScintillaNET.Lexer.Verilog) = ""

        FileMod.WriteText(NetworkSignal, "")
        LogTimer.Start()
        ' ShowDialog blocks until the dialog closes, so the cleanup below runs only after the user
        ' leaves the view.
        ShowDialog()
        LogTimer.Stop()
        FileMod.DeleteFile(NetworkSignal)
        FileMod.DeleteFile(NetworkLogFile)
    End Sub

    Private Sub View_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles View.PreviewKeyDown
        If e.Control Then
            Select Case e.KeyCode
                ' Ctrl+F moves focus to the search box. Each pause in typing there then calls
                ' FindNext.
                Case Keys.F
                    TxtSearch.Focus()
            End Select
        End If
    End Sub

    Private Sub View_TextChanged(sender As Object, e As EventArgs) Handles View.TextChanged
        ' This rebuilds the blocks on every log reload, but it skips the filter's own rewrite so
        ' Lines keeps the full text.
        if View.Lexer = ScintillaNET.Lexer.Verilog AndAlso Not Filtering then
            GetFilterBlocks
        End if
    End Sub
End Class
