''' <summary>
''' Holds Info, an array of MatchID and TrackID string pairs, with file, text and name strings, two
''' integers, and a Type taking one of MatchEnum's four values: Record, SaleId, AddLine or Postcode.
''' </summary>
Public Class InsertTrackingCls
    Public Enum MatchEnum
        Record = 0
        SaleId = 1
        AddLine = 2
        Postcode = 3
    End Enum

    Public Structure InfoStruct
        Dim MatchID As String
        Dim TrackID As String
    End Structure

    Public Info() As InfoStruct
    Public File As String
    Public Text As String
    Public Name As String
    Public Count As Integer
    Public Child As Integer
    Public Type As MatchEnum
End Class
