''' <summary>
''' Runs a row-based grid on the tlGrid table layout, scrolled vertically by moving it against the
''' vsGrid scrollbar. Callers use AddRow to grow the row count and the position getters to read
''' cells back. Each control placed in the grid gets a click handler that highlights its whole row.
''' </summary>
Friend Class TableLayoutGrid

#Region "Properties"
    Private CurrentRow As Object = 0
#End Region

#Region "Methods"
    Public Sub Clear()
        ' CurrentRow becomes -1, meaning no current row until AddRow runs.
        tlGrid.RowCount = 0
        CurrentRow = -1
        tlGrid.Controls.Clear()
    End Sub

    Public Sub AddColumn(Ctl As Control)
    End Sub

    Public Sub AddRow()
        ' Add a row to the grids and sets the current row index.
        CurrentRow = tlGrid.RowCount
        tlGrid.RowCount += 1

    End Sub

    Public Function GetLabel(Col As Integer, Row As Integer) As System.Windows.Forms.Label
        Return tlGrid.GetControlFromPosition(Col, Row)

    End Function

    Public Function GetCheck(Col As Integer, Row As Integer) As CheckBox
        Return tlGrid.GetControlFromPosition(Col, Row)
    End Function

    Public Function RowCount()
        Return tlGrid.RowCount
    End Function

#End Region

#Region "Events"
    Private Sub tlGrid_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles tlGrid.ControlAdded
        ' The click handler applies to each cell control, whatever its type.
        AddHandler e.Control.Click, AddressOf Me.tlGrid_MouseClick
    End Sub

    Private Sub tlGrid_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)
        RemoveHandler e.Control.Click, AddressOf Me.tlGrid_MouseClick
    End Sub

    Private Sub tlGrid_MouseClick(sender As Object, e As EventArgs)
        ' Every control in the clicked row turns LightSteelBlue; all others reset to White.
        Dim Row = tlGrid.GetRow(sender)
        For Each Ctl In tlGrid.Controls
            If tlGrid.GetRow(Ctl) = Row Then
                Ctl.BackColor = Color.LightSteelBlue
            Else
                Ctl.BackColor = Color.White
            End If
        Next
    End Sub

    Private Sub vsExpress_ValueChanged(sender As Object, e As EventArgs) Handles vsGrid.ValueChanged
        ' As the scrollbar value grows, tlGrid moves up by that many pixels.
        tlGrid.Top = -vsGrid.Value
    End Sub

    Private Sub pnGrid_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel 'scroll data grid with mouse wheel
        If vsGrid.Enabled Then
            ' A wheel notch up (Delta 120) from Value 50 gives 50 - 20 = 30. MinMax then takes the
            ' bounds 0 and Maximum minus LargeChange.
            Dim V = -e.Delta \ 6 + vsGrid.Value
            vsGrid.Value = V.MinMax(0, vsGrid.Maximum - vsGrid.LargeChange)
        End If
    End Sub

#End Region

End Class
