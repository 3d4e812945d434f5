''' <summary>
''' Stores a collapse flag through Ini and applies it to view menu items. SetViewMenuCount keeps the
''' count in Tag and shows either that count or the full tooltip text. ToggleViewMenu saves the flag
''' and re-collapses every tab form's ViewStrip while redraw is suspended.
''' </summary>
Module ViewStripMod
    Property CollapseState As Boolean
        Get
            Return Ini("MainForm", "CollapseView", False)
        End Get
        Set(ByVal Value As Boolean)
            Ini("MainForm", "CollapseView", False) = Value
        End Set
    End Property
    Private Sub SetCollapseState()
        MainFrm.SetRedraw(False)
        For Each aForm In MainFrm.TabForms()
            ' Forms without a ViewStrip are skipped, and only the first one found is updated.
            If aForm.Controls.OfType(Of ViewStrip).Count Then aForm.Controls.OfType(Of ViewStrip).First.SetCollapse()
        Next
        MainFrm.SetRedraw(True)
    End Sub
    Public Sub SetViewMenuCount(ByVal Menu As ToolStripItem, ByVal Count As Integer, Optional ByVal Orders As Integer = 0)
        Dim aText As String = Menu.ViewText
        ' An Orders value of zero leaves out the bracketed part, so Count 5 with Orders 2 gives
        ' "text: 5 (2)".
        If Orders Then
            Menu.ToolTipText = $"{aText}: {Count} ({Orders})"
        Else
            Menu.ToolTipText = $"{aText}: {Count}"
        End If
        Menu.Tag = Count
        If CollapseState Then
            Menu.Text = Menu.Tag
        Else
            Menu.Text = Menu.ToolTipText
        End If
    End Sub
    Public Sub ToggleViewMenu(ByVal sender As Object, ByVal e As EventArgs)
        CollapseState = (sender.Text = "Collapse")
        SetCollapseState()
    End Sub
End Module
