''' <summary> A markup edit dialog. </summary>
Public Class MarkupEditDlg

    ''' <summary> Event queue for all listeners interested in Apply events. </summary>
    Public Event Apply()

    ''' <summary> Gets or sets a value indicating whether the folding is enabled. </summary>
    ''' <value> True if folding, false if not. </value>
    Public Property Folding As Boolean
        Get
            ' Folding is on whenever any margin capacity is reserved, not only when it is exactly
            ' 1.
            Return SciEdit.Margins.Capacity>0
        End Get
        Set( value As Boolean)
            ' Negating a Boolean gives a Capacity of 1 for True (-(-1)) and 0 for False. The
            ' designer sets Capacity to 3, so Folding reads True until this setter runs.
            SciEdit.Margins.Capacity=(-value)
        End Set
    End Property

    ''' <summary> Event handler. Called by btCopy for click events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub btCopy_Click( sender As Object,  e As EventArgs) Handles btCopy.Click
        SciEdit.Copy()
    End Sub

    ''' <summary> Event handler. Called by btCut for click events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub btCut_Click( sender As Object,  e As EventArgs) Handles btCut.Click
        SciEdit.Cut()
    End Sub

    ''' <summary> Event handler. Called by btFormat for click events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub btFormat_Click( sender As Object,  e As EventArgs) Handles btFormat.Click
        SciEdit.FormatDocument()
    End Sub

    ''' <summary> Event handler. Called by BtnApply for click events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub BtnApply_Click( sender As Object,  e As EventArgs) Handles BtnApply.Click
        RaiseEvent Apply()
    End Sub

    ''' <summary> Event handler. Called by BtnCancel for click events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub BtnCancel_Click( sender As Object,  e As EventArgs) Handles BtnCancel.Click
        ' Setting DialogResult on a modal form closes it and makes ShowDialog return this value.
        ' Apply raises its event and leaves the dialog open.
        DialogResult=DialogResult.Cancel
    End Sub

    ''' <summary> Event handler. Called by BtnSave for click events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub BtnSave_Click( sender As Object,  e As EventArgs) Handles BtnSave.Click
        DialogResult=DialogResult.OK
    End Sub

    ''' <summary> Event handler. Called by btPaste for click events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub btPaste_Click( sender As Object,  e As EventArgs) Handles btPaste.Click
        SciEdit.Paste()
    End Sub

    ''' <summary> Event handler. Called by btSyntax for drop down item clicked events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Tool strip item click event information. </param>
    Private Sub btSyntax_DropDownItemClicked( sender As Object,  e As ToolStripItemClickedEventArgs) Handles btSyntax.DropDownItemClicked
        ' The match is on the menu caption text, so renaming a caption leaves that item doing
        ' nothing. No other case changes the lexer.
        Dim item As String = e.ClickedItem.Text
        Select Case item
            Case "Text"
                SciEdit.Lexer=ScintillaNET.Lexer.Null
            Case "CSS"
                SciEdit.Lexer=ScintillaNET.Lexer.Css
            Case "HTML"
                SciEdit.Lexer=ScintillaNET.Lexer.Html
            Case "JS"
                SciEdit.Lexer=ScintillaNET.Lexer.Cpp
            Case "JSON"
                SciEdit.Lexer=ScintillaNET.Lexer.Json
            Case "VB"
                SciEdit.Lexer=ScintillaNET.Lexer.Vb
            Case "XML"
                SciEdit.Lexer=ScintillaNET.Lexer.Xml
        End Select
    End Sub

    ''' <summary> Event handler. Called by btWrap for check changed events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub btWrap_CheckedChanged( sender As Object,  e As EventArgs) Handles btWrap.CheckedChanged
        SciEdit.WordWrap=btWrap.Checked
    End Sub

    ''' <summary>
    ''' Event handler. Called by MarkupEditDlg for shown events.
    ''' </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub MarkupEditDlg_Shown( sender As Object,  e As EventArgs) Handles Me.Shown
        ' Format visibility is decided once, when the dialog is first shown. The lexer must
        ' already be set by then, and a later change of syntax does not update it.
        btFormat.Visible=False
        Select Case SciEdit.Lexer
            Case ScintillaNET.Lexer.Html
                ' enable HTML formatting
                btFormat.Visible=True
            ' Batch text also loses the wrap button and its separator. Format is already hidden by
            ' the line above.
            Case ScintillaNET.Lexer.Batch
                SepFormat.Visible=False
                btWrap.Visible=False
        End Select
    End Sub

    ''' <summary> Event handler. Called by MarkupViewDlg for load events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Event information. </param>
    Private Sub MarkupViewDlg_Load( sender As Object,  e As EventArgs) Handles MyBase.Load
        tStrip.Renderer=Render
        sStrip.Renderer=Render
        TxtSearch.Width=120
    End Sub

    ''' <summary> Default constructor. </summary>
    Public Sub New()
        InitializeComponent()
        SciEdit.Indented=True
        ' Scintilla properties are passed as strings, so the value sent is "1".
        SciEdit.SetProperty("highlight.current.word", CStr(1))
    End Sub

    ''' <summary> Event handler. Called by SciEdit for preview key down events. </summary>
    '''
    ''' <param name="sender"> Source of the event. </param>
    ''' <param name="e">      Preview key down event information. </param>
    Private Sub SciEdit_PreviewKeyDown( sender As Object,  e As PreviewKeyDownEventArgs) Handles SciEdit.PreviewKeyDown
        ' Only Ctrl+F is taken here, to move focus to the search box. Every other key reaches the
        ' editor unchanged.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.F
                    TxtSearch.Focus()
                Case Else
            End Select
        End If
    End Sub

    ''' <summary> Gets or sets a value indicating whether the show syntax is enabled. </summary>
    ''' <value> True if show syntax, false if not. </value>
    Public Property ShowSyntax As Boolean
        Get
            Return btSyntax.Visible
        End Get
        Set( value As Boolean)
            ' The separator is kept in step with the button, but the getter reads only the button.
            spSyntax.Visible=value
            btSyntax.Visible=value
        End Set
    End Property

    ''' <summary> Event handler. Called by TxtSearch for typing stopped events. </summary>
    Private Sub TxtSearch_TypingStopped() Handles TxtSearch.TypingStopped
        ' This runs after typing pauses for the box's Delay of 700 ms, not on every key.
        SciEdit.FindNext(TxtSearch.Text, False)
    End Sub
End Class
