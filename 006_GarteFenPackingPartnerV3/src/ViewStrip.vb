' Side toolbar whose left-aligned buttons act as mutually exclusive view selectors. A click or the
' CheckedItem setter goes through SelectItem, which checks one button, unchecks the rest and
' raises ViewChanged. SetCollapse switches every button between a narrow and a wide layout. Height
' changes drive SetImageSize, so icon size and padding follow the strip's height.
Partial Friend Class ViewStrip
    Inherits ToolStripEx
  Friend Event ViewChanged(Item As ToolStripButton)

    Public Sub New()
        InitializeComponent()
        AddHandler mnCollapse.Click, AddressOf ToggleViewMenu
  End Sub

  Public Property CheckedItem() As ToolStripItem
    Get
            ' Returns the first checked button in item order, or Nothing when none is checked;
            ' items that are not buttons are never considered.
            For Each itm In Items.OfType(Of ToolStripButton)
                If itm.Checked Then Return itm
            Next
            Return Nothing
    End Get

    Set(value As ToolStripItem)
      ' Nothing is ignored and the current check stays; any item that is not a button makes CType
      ' throw an InvalidCastException.
      If value IsNot Nothing Then
            SelectItem(CType(value, ToolStripButton))
        End If
    End Set
  End Property

  Private Sub SelectItem(Value As ToolStripButton)
        SuspendLayout()
        For Each itm In Items.OfType(Of ToolStripButton)
            ' Identity comparison leaves exactly the passed button checked, and ViewChanged is
            ' raised even when it was already checked.
            itm.Checked = itm Is Value
        Next

        RaiseEvent ViewChanged(Value)
        ResumeLayout()
    End Sub

    Friend Sub SetCollapse()
        ' Collapsed buttons are 55 wide in a 60-wide strip, expanded ones 155 wide in a 160-wide
        ' strip.
        If CollapseState Then
            For Each itm In Items.OfType(Of ToolStripButton)
                If itm Is mnCollapse Then
                    itm.Text = "Expand"
                    itm.Image = My.Resources.expand
                Else
                    ' Collapsed labels come from Tag, which ItemAdded sets to an empty string, so
                    ' the label stays empty unless Tag is assigned later; expanded labels come
                    ' from ToolTipText.
                    itm.Text = CStr(itm.Tag)
                End If
                itm.Width = 55
            Next
            Width = 60
        Else
            For Each itm In Items.OfType(Of ToolStripButton)
                If itm Is mnCollapse Then
                    itm.Text = "Collapse"
                    itm.Image = My.Resources.collapse
                Else
                    itm.Text = itm.ToolTipText
                End If
                itm.Width = 155
            Next
            Width = 160
        End If

        ' Separators are sized after the strip width is set so they span the new width.
        For Each sep In Items.OfType(Of ToolStripSeparator)
            sep.Width = Width
        Next
    End Sub

    Public Sub SetImageSize()
        SuspendLayout()
        ' Example: a height of 600 fails the first test and passes the second, giving 20x20 icons
        ' and, below, a padding of 1 on every item.
        If Height < 480 Then
            ImageScalingSize = New Size(16, 16)
        ElseIf Height < 720 Then
            ImageScalingSize = New Size(20, 20)
        Else
            ImageScalingSize = New Size(24, 24)
        End If

        For Each itm In Items.OfType(Of ToolStripItem)

            Select Case ImageScalingSize.Height
                Case 16
                    itm.Padding = New Padding(0)
                Case 20
                    itm.Padding = New Padding(1)
                Case 24
                    itm.Padding = New Padding(2)
            End Select

            ' The zero bottom margin stacks items with no gap below each.
            itm.Margin = New Padding(1, 1, 1, 0)
        Next
        ResumeLayout()
    End Sub

    Private Sub ViewStrip_ItemAdded(sender As Object, e As ToolStripItemEventArgs) Handles Me.ItemAdded
        e.Item.Tag = ""
    End Sub

    Private Sub ViewStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles Me.ItemClicked
        If TypeOf e.ClickedItem Is ToolStripButton Then
            ' Right-aligned buttons are ignored here and never change the checked view.
            If e.ClickedItem.Alignment = ToolStripItemAlignment.Left Then
                SelectItem(CType(e.ClickedItem, ToolStripButton))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Starts at 0, so the first nonzero height always triggers SetImageSize.
    ''' </summary>
    Private LastHeight As Integer

    Private Sub ViewStrip_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        ' LastHeight holds the last height handled. Width-only changes, such as collapsing, skip the
        ' icon resize.
        If Height <> LastHeight Then
            SetImageSize()
            LastHeight = Height
        End If
    End Sub
End Class
