' Records user clicks to a UI log. As a message filter, it sees left mouse button messages before
' they are dispatched and finds the managed control under them. For buttons and tool strip items
' it writes a path of control or item names, prefixed with the current form or tab name. Logging
' runs on the main window's thread through Invoke, and LogShortcut lets tool strip items triggered
' from the keyboard use the same path format. RecView strips also get their record counts
' appended.
Option Strict On
Imports System.Windows.Forms

Friend Class UILogCls
    Implements IMessageFilter

    Private LogWriter As LogWriter

    Private ReadOnly Property FormTitle As String
        Get
            ' Without an active form, for example when the application is not focused, the main
            ' window name is used; in main mode the active tab stands in for the form.
            Dim ActiveForm = Form.ActiveForm

            If ActiveForm IsNot Nothing Then
                If ProgramMode = ProgramEnum.Main Then
                    Return PublicMod.MainFrm.ActiveTab.Name
                Else
                    Return ActiveForm.Name
                End If
            Else
                Return MainWindow.Name
            End If
        End Get
    End Property
    Private Function GetControl(ByVal Hwnd As IntPtr) As Control
        ' Control.FromHandle returns Nothing for windows that have no managed control, so nothing
        ' is returned for them.
        Static LastControl As Control
        Dim Ctl = Control.FromHandle(Hwnd)

        If Ctl IsNot Nothing Then
            LastControl = Ctl
        Else
            LastControl = Nothing
        End If

        Return Ctl
    End Function
    Private Function GetItem(ByVal Item As ToolStrip, ByVal LParam As IntPtr) As ToolStripItem
        ' The message packs the client x coordinate in the low 16 bits and y in the high 16 bits,
        ' so 0x00140032 gives x 50 and y 20.
        Return Item.GetItemAt(LParam.ToInt32 And 65535, LParam.ToInt32 >> 16)
    End Function

    Private Sub LogControl(ByVal Ctl As Control)
        Dim Path = ""

        ' Walks up the parent chain, preferring Text over Name, and stops before adding the form
        ' itself. Example: a Save button in an unlabelled panel pnlTop gives pnlTop>Save.
        Do
            If Ctl.Text > "" Then
                Path = $">{Ctl.Text}{Path}"
            Else
                Path = $">{Ctl.Name}{Path}"
            End If
            If Ctl.Parent IsNot Nothing Then
                Ctl = Ctl.Parent
            Else
                Exit Do
            End If
        Loop Until TypeOf Ctl Is Form

        LogEntry(Path.Trim(CChar(">")))
    End Sub
    Private Sub LogEntry(ByVal Entry As String)
        LogWriter.AddLogItem($"{FormTitle} - {Entry}")
    End Sub
    Private Sub LogMouseAction(ByVal m As Message)
        ' Only button-down (0x201) counts; button-up messages reach this method but log nothing.
        Dim IsClick = (m.Msg = &H201)
        Dim Ctl = GetControl(m.HWnd)

        If Ctl IsNot Nothing Then
            If IsClick Then
                If TypeOf Ctl Is ToolStrip Then
                    LogToolstrip(Ctl, m.LParam)
                ElseIf TypeOf Ctl Is Button Then
                    LogControl(Ctl)
                End If
            End If
        End If
    End Sub

    Public Sub LogShortcut(ByVal Item As ToolStripItem)
        ' Queued to the main form's thread so the shortcut itself is not delayed.
        MainFrm.BeginInvoke(New MethodInvoker(Sub() LogToolstripItem(Item)))
    End Sub
    Public Sub LogRecordCounts(ByVal Ctl As ToolStrip)
        Dim Entry = "Record counts"

        Entry &= RecordCounts(CType(Ctl, ViewStrip))
        LogWriter.AddLogItem($"{Ctl.FindForm.Name} - {Entry}")
    End Sub

    Private Sub LogToolstrip(ByVal Ctl As Object, ByVal lParam As Object)
        Dim Toolstrip = CType(Ctl, ToolStrip)
        Dim Pointer As IntPtr = CType(lParam, IntPtr)
        Dim Item As ToolStripItem = GetItem(Toolstrip, Pointer)

        If Item IsNot Nothing Then
            LogToolstripItem(Item)
        End If
    End Sub

    Private Sub LogToolstripItem(ByVal Item As ToolStripItem)
        If Item.Owner IsNot Nothing Then
            Dim Toolstrip = Item.Owner
            Dim Entry = ">"

            ' A strip's Text acts as its role tag. RecView items are labelled by the part of the
            ' tooltip that Left returns for ":"; other items use Text, then the tooltip, then
            ' Name.
            If Toolstrip.Text = "RecView" Then
                Entry &= Left(Item.ToolTipText, ":", False)
            ElseIf Item.Text > "" Then
                Entry &= Item.Text
            ElseIf Item.ToolTipText > "" Then
                Entry &= Item.ToolTipText
            Else
                Entry &= Item.Name
            End If

            ' Prefixes the name of each owning menu item and then the strip name, giving for
            ' example MainMenu>mnuFile>Open.
            Item = Item.OwnerItem
            Do Until Item Is Nothing
                Entry = $">{Item.Name}{Entry}"
                Item = Item.OwnerItem
            Loop

            Entry = $">{Toolstrip.Name}{Entry}"
            Select Case Toolstrip.Text
                Case "RecView"
                    Entry &= RecordCounts(CType(Toolstrip, ViewStrip))
                Case "Confirm"
                    Entry &= $"{vbLf}{Toolstrip.Items.Find("LblCaption", False).First.Text}"
                Case "Message"
                    Entry &= $"{vbLf}{Toolstrip.FindForm.Controls.Find("LblCaption", False).First.Text}"
            End Select
            LogEntry(Entry.TrimStart(CChar(">")))
        End If
    End Sub

    Private Function RecordCounts(ByVal Ctl As ViewStrip) As String
        Dim Entry = vbLf

        ' Only buttons whose tooltip contains a colon are treated as count buttons; the leading
        ' line feed puts the counts on a new log line.
        For Each Item As ToolStripButton In Ctl.Items.OfType(Of ToolStripButton)
            If Item.ToolTipText.Contains(":") Then
                Entry &= $"{Item.ToolTipText}, "
            End If
        Next

        Return Entry.TrimList
    End Function

    Public Sub New()
        LogWriter = New LogWriter With {.FileBase = "UI Log"}
    End Sub

    ''' <summary>
    ''' No value is returned, so the Boolean result stays False and every message is still
    ''' dispatched normally.
    ''' </summary>
    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Select Case m.Msg
            Case &H201, &H202
                ' The copy is passed to Invoke, which runs the logging on the main form's thread
                ' before the message is dispatched. The main form is the mode's window: MainFrm is
                ' never shown in client mode.
                Dim Copy As New Message With {.Msg = m.Msg, .HWnd = m.HWnd, .WParam = m.WParam, .LParam = m.LParam}
                MainWindow.Invoke(Sub() LogMouseAction(Copy))
        End Select
    End Function
End Class
