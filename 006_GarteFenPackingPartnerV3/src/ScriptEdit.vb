' Wraps an inner code editor (Edit) with a jump combo box and a context menu, and re-raises the
' editor's requests for completion lists, hover text, method info and compiling so the host
' answers them. After each edit, a deferred call rebuilds the jump list by scanning every line for
' section headers, members, structures, enums and marked comments. It then selects the entry whose
' line range holds the caret. A hash of the text, stored when the source is set or reset, lets
' Changed report unsaved edits.
Imports System.ComponentModel
Imports System.Reflection
Imports GarteFen.Extensions

Friend Class ScriptEdit

#Region "API"

    Public Event KeyDown(sender As Object, e As KeyEventArgs)

    Public Event MouseDown(sender As Object, e As MouseEventArgs)

    Public Event TextChanged()

    Public Event UndoChanged()

    Public Event CompileNeeded()

    Public Event GotoDefinition(Word As String)

    Public Event EventListNeeded(Name As String, Word As String, Method As String, ByRef List As List(Of String))

    Public Event TypeListNeeded(Name As String, Word As String, Method As String, EndDot As Boolean, ByRef List As List(Of String))

    Public Event HoverNeeded(Name As String, Method As String, Calc As Boolean, ByRef Html As String)

    Public Event MethodNeeded(Name As String, Method As String, ByRef Info As List(Of MemberInfo))

    Public Event PositionChanged(Line As Integer, Column As Integer)

    Public Event InspectCode(Text As String, View As Boolean)

    Public Event AddWatch(Text As String)

#End Region

    ''' <summary>
    ''' Lowercase prefixes matched against trimmed, lowercased lines, so a line only matches when it
    ''' begins with the keyword; "public sub foo()" is not listed. The trailing space keeps "sub "
    ''' from matching "subtotal".
    ''' </summary>
    Private JumpItems() As String = {"sub ", "function ", "property ", "structure ", "enum ", "'rem ", "'todo"}
    ''' <summary>
    ''' Hash of the text at the last set or reset; while empty, Changed stays False.
    ''' </summary>
    Private MD5 As String
    ''' <summary>
    ''' Last name the editor asked hover text for; context menu commands fall back to it when
    ''' nothing is selected.
    ''' </summary>
    Private HoverName As String
    ''' <summary>
    ''' Target of watch, inspect and evaluate, captured each time the context menu opens.
    ''' </summary>
    Private DebugName As String

    ''' <summary>
    ''' One combo entry; Start and Finish are zero-based line indexes, and ToString supplies the
    ''' displayed text.
    ''' </summary>
    Private Structure JumpList
        Public Name As String
        Public Start As Integer
        Public Finish As Integer
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Structure

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Pending entries are sorted by name, then cleared, so each flush only sorts entries gathered
    ''' since the previous flush. The non-breaking space that GetJumpList puts before member names
    ''' becomes an ordinary space for display.
    ''' </summary>
    Private Sub AddToJumpList(Ret As List(Of JumpList))
        For Each Jump In Ret.OrderBy(Function(x) x.Name)
            Jump.Name = Jump.Name.Replace(ChrW(&HA0), " ")
            cbJump.Items.Add(Jump)
        Next
        Ret.Clear()

    End Sub

    Private Sub cbJump_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbJump.SelectedIndexChanged
        ' The Focused check makes only user picks move the caret; UpdateJumpList's own selection
        ' leaves it alone.
        On Error Resume Next
        If cbJump.Focused Then
            Dim Line As JumpList = cbJump.SelectedItem
            ' Start is zero-based, while UpdateJumpList subtracts one from Edit.Line, so one is
            ' added back here.
            Edit.GotoLine(Line.Start + 1, "")
            Edit.Focus()
        End If

    End Sub

    Public ReadOnly Property Changed As Boolean
        Get
            ' Example: before SourceCode is assigned, MD5 is empty and this returns False whatever
            ' the text.
            Return MD5 > "" AndAlso MD5 <> MD5Object(Edit.rText.Text)
        End Get
    End Property

    Private Sub cmEvaluate_Click(sender As Object, e As EventArgs) Handles cmEvaluate.Click
        RaiseEvent InspectCode(DebugName, True)
    End Sub

    Private Sub cmInspect_Click(sender As Object, e As EventArgs) Handles cmInspect.Click
        RaiseEvent InspectCode(DebugName, False)
    End Sub

    Private Sub cmSearch_Click(sender As Object, e As EventArgs) Handles cmSearch.Click
        Edit.ShowSearch()
    End Sub

    Private Sub cmWatch_Click(sender As Object, e As EventArgs) Handles cmWatch.Click
        RaiseEvent AddWatch(DebugName)
    End Sub

    Private Sub dMenu_Opening(sender As Object, e As CancelEventArgs) Handles dMenu.Opening
        ' A nonzero selection length counts as True, so selected text wins over the hovered name.
        If Edit.rText.SelectionLength Then
            DebugName = Edit.rText.SelectedText.Trim
        Else
            DebugName = HoverName
        End If
        Dim hasText As Boolean = DebugName > ""
        cmWatch.Enabled = hasText
        ' Inspect and Evaluate appear only while the editor is disabled; Watch only needs a name.
        cmInspect.Visible = hasText And Edit.Enabled = False
        cmEvaluate.Visible = hasText And Edit.Enabled = False

    End Sub

    Private Sub Edit_AfterChange() Handles Edit.AfterChange
        ' Deferring the rebuild lets the editor finish its current change before all lines are
        ' rescanned.
        BeginInvoke(Sub()
                        UpdateJumpList()
                    End Sub)

    End Sub

    Private Sub Edit_CompileNeeded() Handles Edit.CompileNeeded
        RaiseEvent CompileNeeded()
    End Sub

    Private Sub Edit_EventListNeeded(Name As String, Word As String, Method As String, ByRef List As List(Of String)) Handles Edit.EventListNeeded
        RaiseEvent EventListNeeded(Name, Word, Method, List)
    End Sub

    Private Sub Edit_HoverNeeded(Name As String, Method As String, Calc As Boolean, ByRef Html As String) Handles Edit.HoverNeeded
        RaiseEvent HoverNeeded(Name, Method, Calc, Html)
        ' Recorded after the host has answered, so the context menu can act on the word last
        ' hovered.
        HoverName = Name
    End Sub

    Private Sub Edit_MethodNeeded(Name As String, Method As String, ByRef Info As List(Of MemberInfo)) Handles Edit.MethodNeeded
        RaiseEvent MethodNeeded(Name, Method, Info)
    End Sub

    Private Sub Edit_PositionChanged(Line As Integer, Column As Integer) Handles Edit.PositionChanged
        RaiseEvent PositionChanged(Line, Column)
    End Sub

    Private Sub Edit_TextChanged() Handles Edit.TextChanged
        RaiseEvent TextChanged()
    End Sub

    Private Sub Edit_TypeListNeeded(Name As String, Word As String, Method As String, EndDot As Boolean, ByRef List As List(Of String)) Handles Edit.TypeListNeeded
        RaiseEvent TypeListNeeded(Name, Word, Method, EndDot, List)
    End Sub

    Private Sub Edit_UndoChanged() Handles Edit.UndoChanged
        RaiseEvent UndoChanged()
    End Sub

    ''' <summary>
    ''' Line tracks the current member and Block the current structure or enum; each is added once
    ''' its matching end line appears.
    ''' </summary>
    Private Sub GetJumpList()
        On Error Resume Next
        cbJump.BeginUpdate()
        cbJump.Items.Clear()
        Dim Line As New JumpList, Block As New JumpList
        Dim Ret As New List(Of JumpList)
        Dim sLine As String = ""

        Dim lnNumber As Integer = 0
        For Each Value As String In Edit.rText.Lines
            Value = Value.Trim
            sLine = Value.ToLower

            ' A header goes into the pending entries, and everything pending is sorted and flushed
            ' at once.
            If sLine.StartsWith("module ") Or
                sLine.StartsWith("class ") Or
                sLine.StartsWith("#region ") Then
                Line.Name = Value
                Line.Start = lnNumber
                Ret.Add(Line)
                AddToJumpList(Ret)


            ElseIf sLine <> "#end region" Then
                For Each Value2 As String In JumpItems
                    If sLine.StartsWith(Value2) Then
                        ' Comment markers become one-line entries whose Start and Finish are the
                        ' same index.
                        If Value2.StartsWith("'") Then
                            Dim Temp As New JumpList With {
                                .Name = String.Concat(" ", Value),
                                .Start = lnNumber,
                                .Finish = lnNumber
                            }
                            Ret.Add(Temp)
                        ElseIf Value2 = "structure " Or Value2 = "enum " Then
                            Block.Start = lnNumber
                            ' Example: "Structure Point" becomes " Point [structure]".
                            Block.Name = String.Concat(" ", Value.Substring(Value2.Length), " [", Value2.Trim, "]")
                        Else
                            Line.Start = lnNumber
                            Line.Name = String.Concat(ChrW(&HA0), Value.Substring(Value2.Length))
                        End If
                    ElseIf sLine.StartsWith(String.Format("end {0}", Value2.TrimEnd)) AndAlso (Value2 = "structure " Or Value2 = "enum ") Then
                        Block.Finish = lnNumber
                        Ret.Add(Block)
                    ElseIf sLine.StartsWith(String.Format("end {0}", Value2.TrimEnd)) Then
                        Line.Finish = lnNumber
                        Ret.Add(Line)
                    End If
                Next

            End If
            lnNumber += 1
        Next

        ' Flushes entries found after the last header.
        AddToJumpList(Ret)
        cbJump.EndUpdate()


    End Sub

    Private Sub KeyDownHandler(Sender As Object, e As KeyEventArgs)
        ' Ctrl+D asks the host for the lowercased word at the caret and is marked handled so the
        ' editor ignores it; other keys pass through to the host.
        If e.Control And e.KeyCode = Keys.D Then
            RaiseEvent GotoDefinition(Edit.WordAtCaret(False).ToLower)
            e.Handled = True
        Else
            RaiseEvent KeyDown(Sender, e)
        End If
    End Sub

    Private Sub mnCopy_Click(sender As Object, e As EventArgs) Handles mnCopy.Click
        Edit.Copy()
    End Sub

    Private Sub mnCut_Click(sender As Object, e As EventArgs) Handles mnCut.Click
        Edit.Cut()
    End Sub

    Private Sub mnFwd_Click(sender As Object, e As EventArgs) Handles mnFwd.Click
        Edit.HistoryForward()
    End Sub

    Private Sub mnGoto_Click(sender As Object, e As EventArgs) Handles mnGoto.Click
        RaiseEvent GotoDefinition(Edit.WordAtCaret(False).ToLower)
    End Sub

    Private Sub mnPaste_Click(sender As Object, e As EventArgs) Handles mnPaste.Click
        Edit.Paste()
    End Sub

    Private Sub MouseDownHandler(Sender As Object, e As MouseEventArgs)
        RaiseEvent MouseDown(Sender, e)
    End Sub

    Private Sub ScriptEdit_FontChanged(sender As Object, e As EventArgs) Handles MyBase.FontChanged
        Edit.rText.Font = Font
        cbJump.Font = Font
    End Sub

    Private Sub ScriptEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Handlers go on the inner text box, so the host sees its key and mouse events through
        ' this control's own events.
        AddHandler Edit.rText.KeyDown, AddressOf KeyDownHandler
        AddHandler Edit.rText.MouseDown, AddressOf MouseDownHandler
        Edit.rText.ContextMenuStrip = dMenu
    End Sub

    ''' <summary>
    ''' Reading with Reset set to True re-stores the hash, so Changed turns False until the next
    ''' edit.
    ''' </summary>
    Public Property SourceCode(Optional Reset As Boolean = False) As String
        Get
            If Reset Then
                MD5 = MD5Object(Edit.rText.Text)
            End If
            Return Edit.Code(True)
        End Get
        Set(value As String)
            Edit.Code(True) = value
            ' Hashing the editor's text after assignment, not value itself, keeps any reformatting
            ' done by Code from counting as a change.
            MD5 = MD5Object(Edit.rText.Text)
        End Set
    End Property

    Private Sub UpdateJumpList()
        ' Converts the editor's line to the zero-based indexes used by Start and Finish.
        Dim Jump As New JumpList, lnNumber As Integer = Edit.Line - 1
        GetJumpList() 'get entries
        For Each j As Object In cbJump.Items
            Jump = CType(j, JumpList)
            If lnNumber >= Jump.Start And lnNumber <= Jump.Finish Then
                cbJump.SelectedItem = j
                Return
            End If
        Next
        ' No entry holds the caret, so the combo shows nothing selected.
        cbJump.SelectedIndex = -1

    End Sub
End Class
