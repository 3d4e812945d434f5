''' <summary>
''' A composite control that wraps an inner text box (txText), three buttons, a context menu and a
''' tooltip, and presents them as one text box. Text, Prompt, tooltip and autocomplete settings pass
''' straight through to txText. txText's own events are raised again as this control's shadowed
''' events, so handlers receive txText as sender. Focus is kept on txText: the buttons and the
''' control itself hand focus to it, and on focus all text is selected. When the focus comes from a
''' mouse click, the selection is made again on the following MouseUp. Spring sizes the control to
''' fill the space left in a parent ToolStrip.
''' </summary>
Public Class IconTextBox
#Region "EVENTS"
    ''' <summary>
    ''' Raised only when txText raises its own TypingStopped event, and the Boolean is passed on
    ''' unchanged.
    ''' </summary>
    Public Event TypingStopped(Enter As Boolean)   'Flags as Enter YES NO
    Public Event ButtonClick(sender As Button, e As EventArgs)
    Public Shadows Event KeyDown(sender As Object, e As KeyEventArgs)
    Public Shadows Event KeyPress(sender As Object, e As KeyPressEventArgs)
    Public Shadows Event TextChanged(sender As Object, e As EventArgs)
    Public Shadows Event LostFocus(sender As Object, e As EventArgs)
    Public Shadows Event GotFocus(sender As Object, e As EventArgs)

#End Region

#Region "AUTOCOMPLETE"
    Public Property AutoCompleteCustomSource As AutoCompleteStringCollection
        Get
            Return txText.AutoCompleteCustomSource
        End Get
        Set(value As AutoCompleteStringCollection)
            txText.AutoCompleteCustomSource = value
        End Set
    End Property
    Public Property AutoCompleteSource As AutoCompleteSource
        Get
            Return txText.AutoCompleteSource
        End Get
        Set(value As AutoCompleteSource)
            txText.AutoCompleteSource = value
        End Set
    End Property
#End Region

#Region "BUTTONS"


    ''' <summary>
    ''' Each button hands focus back to txText at once, so clicking a button never leaves keyboard
    ''' focus on it. The Click event still fires.
    ''' </summary>
    Private Sub bt1_GotFocus(sender As Object, e As EventArgs) Handles bt1.GotFocus
        txText.Focus()
    End Sub

    Private Sub bt2_GotFocus(sender As Object, e As EventArgs) Handles bt2.GotFocus
        txText.Focus()
    End Sub

    Private Sub bt3_GotFocus(sender As Object, e As EventArgs) Handles bt3.GotFocus
        txText.Focus()
    End Sub
    ''' <summary>
    ''' All three buttons raise the one ButtonClick event. Handlers tell the buttons apart by the
    ''' sender.
    ''' </summary>
    Private Sub btAction_Click(sender As Object, e As EventArgs) Handles bt1.Click
        RaiseEvent ButtonClick(sender, e)
    End Sub

    Private Sub btOne_Click(sender As Object, e As EventArgs) Handles bt2.Click
        RaiseEvent ButtonClick(sender, e)
    End Sub

    Private Sub btTwo_Click(sender As Object, e As EventArgs) Handles bt3.Click
        RaiseEvent ButtonClick(sender, e)
    End Sub
#End Region

#Region "CONTEXT MENU"
    Private Sub cmClear_Click(sender As Object, e As EventArgs) Handles cmClear.Click
        ' Detaches the autocomplete suggestion list. The typed text is left as it is.
        txText.AutoCompleteCustomSource = Nothing
    End Sub

    Private Sub cmCopy_Click(sender As Object, e As EventArgs) Handles cmCopy.Click
        txText.Copy()
    End Sub

    Private Sub cmCut_Click(sender As Object, e As EventArgs) Handles cmCut.Click
        txText.Cut()
    End Sub

    Private Sub cMenu_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cMenu.Opening
        ' If any step fails, for example reading the clipboard, the remaining lines still run.
        On Error Resume Next
        ' Cut and Copy are enabled only while text is selected, and Paste only while the clipboard
        ' holds text.
        cmCut.Enabled = txText.SelectionLength <> 0
        cmCopy.Enabled = txText.SelectionLength <> 0
        cmPaste.Enabled = Clipboard.ContainsText
        cMenu.BringToFront()
    End Sub

    Private Sub cmPaste_Click(sender As Object, e As EventArgs) Handles cmPaste.Click
        txText.Paste()
    End Sub

#End Region

#Region "PROPERTIES"
    Private Sub IconTextBox_BackColorChanged(sender As Object, e As EventArgs) Handles MyBase.BackColorChanged
        txText.BackColor = BackColor
    End Sub

    Private Sub IconTextBox_FontChanged(sender As Object, e As EventArgs) Handles MyBase.FontChanged
        ' AutoSize is turned off so the height can be set by hand. For a font height of 16, the
        ' height becomes 24.
        txText.AutoSize = False
        txText.Font = Font
        txText.Height = Font.Height * 1.5
    End Sub

    Private Sub IconTextBox_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        txText.Focus()
    End Sub

    Public Property Prompt As String
        Get
            Return txText.Prompt
        End Get
        Set(ByVal value As String)
            txText.Prompt = value
        End Set
    End Property

#Region "SPRING"
    Public Sub Spring()
        If TypeOf Parent Is ToolStrip Then
            Dim Width As Integer
            ' Setting Width to 0 first keeps this control's current width from adding to the sum
            ' if its host item is among the Items. Example: a 500-pixel strip whose items take up
            ' 300 gives 500 - 300 - 8 = 192.
            Me.Width = 0
            For Each TSItem As ToolStripItem In CType(Parent, ToolStrip).Items
                Width += TSItem.Width + TSItem.Margin.Left + TSItem.Margin.Right
            Next
            Me.Width = Parent.Width - Width - 8
        End If
    End Sub

    ''' <summary>
    ''' Reads and writes go to txText, not to this control's own Text.
    ''' </summary>
    Public Property Text() As String
        Get
            Return txText.Text
        End Get
        Set(ByVal value As String)
            txText.Text = Value
        End Set
    End Property
    Public Property ToolTipText As String
        Get
            Return tTip.GetToolTip(txText)
        End Get
        Set(ByVal value As String)
            tTip.SetToolTip(txText, Value)
        End Set
    End Property

    Private Sub txText_GotFocus(sender As Object, e As EventArgs) Handles txText.GotFocus
        txText.SelectAll()
        ' "focus" marks focus that arrived while a mouse button was down. Focus from the keyboard
        ' leaves Tag empty.
        txText.Tag = If(Control.MouseButtons <> System.Windows.Forms.MouseButtons.None, "focus", "")
        RaiseEvent GotFocus(sender, e)
    End Sub

    Private Sub txText_KeyDown(sender As Object, e As KeyEventArgs) Handles txText.KeyDown
        RaiseEvent KeyDown(sender, e)
    End Sub

    Private Sub txText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txText.KeyPress
        ' Enter is marked handled before the event is relayed, so txText does not act on it.
        ' Subscribers still see the Enter key, with Handled already True.
        e.Handled = e.KeyChar = vbCr
        RaiseEvent KeyPress(sender, e)
    End Sub

    Private Sub txText_LostFocus(sender As Object, e As EventArgs) Handles txText.LostFocus
        RaiseEvent LostFocus(sender, e)
    End Sub

    Private Sub txText_MouseUp(sender As Object, e As MouseEventArgs) Handles txText.MouseUp
        ' The click that gave focus would otherwise collapse the selection on MouseUp. Clearing
        ' Tag lets later clicks place the caret normally.
        If txText.Tag = "focus" Then
            txText.SelectAll()
            txText.Tag = ""
        End If
    End Sub

    Private Sub txText_TextChanged(sender As Object, e As EventArgs) Handles txText.TextChanged
        RaiseEvent TextChanged(sender, e)
    End Sub

    Private Sub txText_TypingStopped(Enter As Boolean) Handles txText.TypingStopped
        RaiseEvent TypingStopped(Enter)
    End Sub
#End Region
#End Region
End Class
