' Lets the user build a left-to-right row of column panels, each with a drop-down of FieldNames,
' that maps file columns to fields. ColumnMap seeds the panels on load, or after a file is read,
' when it is filled from the first parsed row. Up to five parsed rows are shown in a web view as a
' preview table whose headers use the same captions as the panels, and scrolling the panels
' scrolls the preview with them. ActiveColumn holds the selection that Insert and Delete act on,
' and captions are renumbered after each insert or delete.
#Region "Imports"

Imports GarteFen.Extensions
Imports System.Text

#End Region

Friend Class ImportCSVDlg
    Inherits HForm

#Region "Form Code"

    ''' <summary>
    ''' Copied into each combo's item list when its column is created, so later changes do not reach
    ''' existing columns.
    ''' </summary>
    Friend FieldNames() As String = {}
    ''' <summary>
    ''' One entry per column; each value becomes the Text of that column's combo when
    ''' PopulateColumns rebuilds the panels.
    ''' </summary>
    Friend ColumnMap() As String = {}

    ''' <summary>
    ''' Nothing means no column is selected, which EnableButtons turns into disabled Insert and
    ''' Delete buttons.
    ''' </summary>
    Private ActiveColumn As PanelEx

#End Region

#Region "Form Events"

    Private Sub btAddColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' Passing the current count as the index appends the new column at the end.
        NewColumn(fColumns.Controls.Count)
    End Sub

    Private Sub btDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelete.Click
        DeleteColumn()
    End Sub

    Private Sub btInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInsert.Click
        ' Inserts at the active column's position, pushing it and all later columns right, so
        ' every caption must be renumbered afterwards.
        NewColumn(ColumnIndex)
        SetColumnCaption()
        fColumns.Refresh()
    End Sub

    Private ReadOnly Property Caption(ByVal Col As Integer) As String
        Get
            ' Example: Col 27 gives sCol "B" and sRow 1, so the letter prefix is "A" and the
            ' result is "28 AB"; Col 0 gives "1 A".
            Dim sCol As String = Chr((Col Mod 26) + 65)
            Dim sRow As Integer = Col \ 26
            If sRow = 0 Then
                Return $"{Col + 1} {sCol}"
            Else
                Dim sRowLtr As String = Chr(sRow + 64)
                Return $"{Col + 1} {sRowLtr}{sCol}"
            End If
        End Get
    End Property

    Private Sub ColumnClick(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' Deselect current column  
        If ActiveColumn IsNot Nothing Then
            ActiveColumn.BackColor = Visual.BackColor
        End If
        ' Select new column
        ActiveColumn = Sender
        ActiveColumn.BackColor = Visual.HoverColor
        EnableButtons()
    End Sub

    Private Sub ColumnFocus(ByVal Sender As Object, ByVal e As System.EventArgs)
        ' Focus lands on a child inside the panel, so its parent panel is passed on to be
        ' selected.
        ColumnClick(Sender.Parent, New EventArgs)
    End Sub

    Private ReadOnly Property ColumnIndex() As Integer
        Get
            Return fColumns.Controls.GetChildIndex(ActiveColumn)
        End Get
    End Property

    Private Sub DeleteColumn()

        Dim Col As Integer = ColumnIndex

        ' Cleared before the panel is removed and disposed, so the selection never points at a
        ' disposed control.
        ActiveColumn = Nothing
        Dim Removed As Control = fColumns.Controls(Col)
        fColumns.Controls.RemoveAt(Col)
        Removed.Dispose()

        ' Example: deleting the last of three columns (Col 2) leaves two, so focus moves to the
        ' new last one at index 1.
        If Col = fColumns.Controls.Count Then
            Col -= 1
        End If

        If Col >= 0 Then
            ' Give focus to replacement control (any others later in the list are displaced up)
            ' Will trigger ColumnClick/Focus, causing buttons enabled state to be set
            fColumns.Controls(Col).Controls(3).Focus()
        Else
            ' Only change button state if no items remain (ColumnClick/Focus doesn't get triggered elsewise and they should be disabled anyway)
            EnableButtons()
        End If

        ' Set captions
        SetColumnCaption()

    End Sub

    Public Sub EnableButtons()
        Dim Enable As Boolean = ActiveColumn IsNot Nothing
        btInsert.Enabled = Enable
        btDelete.Enabled = Enable
    End Sub

    Private Sub fColumns_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles fColumns.ControlAdded
        AddHandler e.Control.Click, AddressOf ColumnClick
        ' Focusing the panel's fourth child selects the panel; DeleteColumn relies on this to move
        ' the selection.
        AddHandler e.Control.Controls(3).GotFocus, AddressOf ColumnFocus
    End Sub

    Private Sub fColumns_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles fColumns.ControlRemoved
        ' Mirrors ControlAdded so removed panels keep no handlers into this form.
        RemoveHandler e.Control.Click, AddressOf ColumnClick
        RemoveHandler e.Control.Controls(3).GotFocus, AddressOf ColumnFocus
    End Sub

    Private Sub ImportCSVDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Cursor.Current = Cursors.WaitCursor

        tStrip.Renderer = Render

        ' The panels are only rebuilt when a caller has supplied a map.
        If ColumnMap.Count <> 0 Then
            PopulateColumns()
        End If

        ' Loads the base page whose body ShowSampleColumns later replaces.
        LoadBrowser(wbView, My.Resources.base_html)

    End Sub

    Private Sub ImportCSVDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Cursor.Current = Cursors.WaitCursor

    End Sub

    Private Sub NewColumn(ByVal Index As Integer, Optional ByVal Value As String = "")

        Dim pColumn As New PanelEx
        With pColumn
            .AutoSize = True
            .MinimumSize = New Size(100, 0)
            .Padding = New Padding(4)
            .Margin = New Padding(0)
        End With

        Dim cField As New ComboBox
        With cField
            .Dock = DockStyle.Top
            .FlatStyle = FlatStyle.Flat
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.AddRange(FieldNames)
            .Text = Value
        End With

        pColumn.Controls.Add(cField)

        fColumns.Controls.Add(pColumn)
        ' Add appends the panel, then SetChildIndex moves it to the requested position; only this
        ' panel's caption is set here.
        fColumns.Controls.SetChildIndex(pColumn, Index)
        pColumn.Caption = Caption(Index)

    End Sub

    Private Sub PopulateColumns()

        ActiveColumn = Nothing
        ' Clear only detaches the controls, so they are copied out first and then disposed.
        Dim Old(fColumns.Controls.Count - 1) As Control
        fColumns.Controls.CopyTo(Old, 0)
        fColumns.Controls.Clear()
        For Each c As Control In Old
            c.Dispose()
        Next

        ' Layout is held until every column has been added.
        fColumns.SuspendLayout()

        For Each Value In ColumnMap
            NewColumn(fColumns.Controls.Count, Value)
        Next

        fColumns.ResumeLayout()
        fColumns.Invalidate()

    End Sub

    Private Sub SetColumnCaption()
        ' Tidy up all columns after insert/delete
        For Each c As PanelEx In fColumns.Controls
            ' The caption follows the panel's current position, so it stays correct after inserts
            ' and deletes.
            c.Caption = Caption(fColumns.Controls.GetChildIndex(c))
        Next
    End Sub

    Private Sub btRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCreate.Click

        Dim sFile As String = ""
        If GetCSVFilename("Select file to read", sFile) = False Then
            Exit Sub
        End If
        ' The first parsed row supplies both the new column values and the number of preview
        ' columns.
        Dim Input() As InputStruct = ParseFile(sFile, "Type")

        ColumnMap = Input(0).Cols
        ShowSampleColumns(Input)

        PopulateColumns()

    End Sub

    Private Sub ShowSampleColumns(ByVal Input() As InputStruct)

        Dim sHTML As New StringBuilder
        ' Fixed-size cells with hidden overflow clip long values instead of widening the table.
        sHTML.Append("<style>body{overflow:hidden}div{width:98px;max-height:48px;overflow:hidden}</style>")
        sHTML.Append("<table><thead>")

        Dim iCols As Integer = Input(0).Cols.Length
        For iCol As Integer = 1 To iCols
            sHTML.AppendFormat("<th>{0}</th>", Caption(iCol - 1))
        Next

        sHTML.Append("</thead><tbody>")

        For Each Line In Input
            sHTML.Append("<tr>")
            For Each C In Line.Cols
                ' Cell text is HTML-encoded so file content shows as text rather than markup.
                sHTML.AppendFormat("<td><div>{0}</div></td>", System.Net.WebUtility.HtmlEncode(C))
            Next
            sHTML.Append("</tr>")
            ' The preview stops after the row whose Index is 4.
            If Line.Index = 4 Then
                Exit For
            End If
        Next

        sHTML.Append("</tbody></table>")

        wbView.Document.Body.InnerHtml = sHTML.ToString

        ' Starts the preview at its left edge.
        wbView.Document.Body.ScrollLeft = 0

    End Sub

    Private Function GetCSVFilename(ByVal Title As String, ByRef File As String) As Boolean

        Using od As New OpenFileDialog
            od.Title = Title
            od.Filter = "Import Files|*.csv;*.txt;*.tab;*.xml;*.xls;*.xlsx|All files|*.*"
            od.FilterIndex = 0
            ' The last folder used is kept under Import/FileFolder, defaulting to My Documents,
            ' and updated only when a file is chosen.
            od.InitialDirectory = Ini.Str("Import", "FileFolder", SpecialDirectories.MyDocuments)
            If NonModal.ShowCentre(od) = Windows.Forms.DialogResult.OK Then
                Ini.Str("Import", "FileFolder", "") = IO.Path.GetDirectoryName(od.FileName)
                File = od.FileName
                Return True
            End If
        End Using

        Return False

    End Function

    Private Sub fColumns_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles fColumns.Scroll
        ' Keeps the preview scrolled in step with the column panels.
        wbView.Document.Body.ScrollLeft = e.NewValue
    End Sub

    Friend WriteOnly Property ShowImport() As Boolean
        Set(ByVal Bool As Boolean)
            ' Import mode hides the column editing and export buttons; export mode hides the read
            ' and import buttons.
            If Bool = True Then
                btAdd.Visible = False
                btInsert.Visible = False
                btDelete.Visible = False
                btExport.Visible = False
                lblMode.Text = "Import"
            Else
                btCreate.Visible = False
                btImport.Visible = False
                lblMode.Text = "Export"
            End If
        End Set
    End Property

#End Region

End Class
