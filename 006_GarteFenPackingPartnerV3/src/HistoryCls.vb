''' <summary>
''' Keeps distinct non-empty entries in order and walks them with wrap-around, so with three entries
''' Up at index 0 shows entry 2.
''' </summary>
Friend Class HistoryCls

	Private Items As New List(Of String)
	Private Index As Integer

	Friend Sub AddText(ByVal Text As String)

		If Text > "" And Items.Contains(Text) = False Then Items.Add(Text)

	End Sub
	Friend Sub SetNext(ByVal Box As TextBox)

		If Items.Count <> 0 Then
			Index = If(Index < Items.Count - 1, Index + 1, 0)
			Box.Text = Items(Index)
		End If

	End Sub
	Friend Sub SetPrev(ByVal Box As TextBox)

		If Items.Count <> 0 Then
			Index = If(Index > 0, Index - 1, Items.Count - 1)
			Box.Text = Items(Index)
		End If

	End Sub

End Class
