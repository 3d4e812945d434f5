' Holds named values for an evaluation. AddItems pairs comma-separated names with an object array
' by position, Names renders them as a list of "Name As Object" declarations, and Objects returns
' the values in the same order, so the declarations and the values stay aligned.
Partial Friend Class IScriptFrm
    Inherits HForm

    Private Structure EvalItem
        Public Item As Object
        Public Name As String

        Public Sub New(NewName As String, NewItem As Object)
            Name = NewName
            Item = NewItem
        End Sub
    End Structure

    Private Structure EvalData
        Public ReadOnly Property Names As String
            Get
                Dim Data = ""

                If Items Is Nothing Then Return Data
                For Each Item In Items
                    Data &= $"{Item.Name} As Object,"
                Next

                Return Data.TrimList
            End Get
        End Property


        Public ReadOnly Property Objects As Object()
            Get
                If Items Is Nothing Then Return Nothing

                Dim Data As New List(Of Object)

                For Each Item In Items
                    Data.Add(Item.Item)
                Next
                Return Data.ToArray
            End Get
        End Property

        ''' <summary>
        ''' Names are split on commas without trimming and paired with Objects by index, so Objects
        ''' needs at least as many entries as there are names. An empty Names clears Items, making
        ''' Names "" and Objects Nothing.
        ''' </summary>
        Public Sub AddItems(Names As String, Objects As Object())
            If Names = "" Then
                Items = Nothing
            Else
                Items = New List(Of EvalItem)

                Dim No = 0
                For Each Name As String In Names.Split(","c)
                    Items.Add(New EvalItem(Name, Objects(No)))
                    No += 1
                Next
            End If
        End Sub

        Friend Items As List(Of EvalItem)
    End Structure
End Class
