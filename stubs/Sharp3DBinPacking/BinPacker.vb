' Stand-in for Sharp3DBinPacking (namespace Sharp3DBinPacking): packs boxes into as few bins of the
' size given as it can, largest box first. Each box goes into the first bin with a free space it
' fits in (turned if need be), at the free space nearest the bin's corner; the space left beside,
' above and in front of it stays free. The result lists, for each bin, the boxes placed with their
' position and their sides as placed.

Public Enum BinPackerVerifyOption
    NoVerify
End Enum

''' <summary>
''' A box: its sides and, once packed, its position in the bin.
''' </summary>
Public Class Cuboid

    Public Sub New()
    End Sub

    Public Sub New(Width As Decimal, Height As Decimal, Depth As Decimal)
        Me.Width = Width
        Me.Height = Height
        Me.Depth = Depth
    End Sub

    Public Property Width As Decimal
    Public Property Height As Decimal
    Public Property Depth As Decimal
    Public Property X As Decimal
    Public Property Y As Decimal
    Public Property Z As Decimal

End Class

Public Class BinPackParameter

    Public Sub New(BinWidth As Decimal, BinHeight As Decimal, BinDepth As Decimal, Cuboids As IEnumerable(Of Cuboid))
        Me.BinWidth = BinWidth
        Me.BinHeight = BinHeight
        Me.BinDepth = BinDepth
        Me.Cuboids = Cuboids.ToList
    End Sub

    Public ReadOnly Property BinWidth As Decimal
    Public ReadOnly Property BinHeight As Decimal
    Public ReadOnly Property BinDepth As Decimal
    Public ReadOnly Property Cuboids As IList(Of Cuboid)

End Class

Public Class BinPackResult

    Friend Sub New(Bins As IList(Of IList(Of Cuboid)))
        BestResult = Bins
    End Sub

    ''' <summary>The boxes of each bin.</summary>
    Public ReadOnly Property BestResult As IList(Of IList(Of Cuboid))

End Class

Public Class BinPacker

    Private Structure Space
        Dim X, Y, Z, Width, Height, Depth As Decimal
    End Structure

    Private Class Bin
        Friend ReadOnly Boxes As New List(Of Cuboid)
        Friend ReadOnly Free As New List(Of Space)
    End Class

    Private Sub New()
    End Sub

    Public Shared Function GetDefault(VerifyOption As BinPackerVerifyOption) As BinPacker
        Return New BinPacker
    End Function

    Public Function Pack(Parameter As BinPackParameter) As BinPackResult
        Dim Bins As New List(Of Bin)
        Dim Ordered = Parameter.Cuboids.OrderByDescending(Function(C) C.Width * C.Height * C.Depth).ToList
        For Each Box In Ordered
            Dim Placed As Boolean = False
            For Each Open In Bins
                If Place(Open, Box) Then
                    Placed = True
                    Exit For
                End If
            Next
            If Not Placed Then
                Dim Fresh As New Bin
                Fresh.Free.Add(New Space With {.Width = Parameter.BinWidth, .Height = Parameter.BinHeight, .Depth = Parameter.BinDepth})
                If Not Place(Fresh, Box) Then
                    Throw New ArgumentException($"A box of {Box.Width} x {Box.Height} x {Box.Depth} does not fit in the bin.")
                End If
                Bins.Add(Fresh)
            End If
        Next
        Return New BinPackResult(Bins.Select(Function(B) DirectCast(B.Boxes, IList(Of Cuboid))).ToList)
    End Function

    ''' <summary>The turns of a box, as given first.</summary>
    Private Shared Iterator Function Turns(Box As Cuboid) As IEnumerable(Of Decimal())
        Dim W = Box.Width, H = Box.Height, D = Box.Depth
        Yield {W, H, D}
        Yield {D, H, W}
        Yield {W, D, H}
        Yield {H, W, D}
        Yield {H, D, W}
        Yield {D, W, H}
    End Function

    Private Shared Function Place(Target As Bin, Box As Cuboid) As Boolean
        For Each Free In Target.Free.OrderBy(Function(S) S.Z).ThenBy(Function(S) S.Y).ThenBy(Function(S) S.X).ToList
            For Each Turn In Turns(Box)
                If Turn(0) <= Free.Width AndAlso Turn(1) <= Free.Height AndAlso Turn(2) <= Free.Depth Then
                    Target.Boxes.Add(New Cuboid(Turn(0), Turn(1), Turn(2)) With {.X = Free.X, .Y = Free.Y, .Z = Free.Z})
                    Target.Free.Remove(Free)
                    AddSpace(Target, Free.X + Turn(0), Free.Y, Free.Z, Free.Width - Turn(0), Free.Height, Free.Depth)
                    AddSpace(Target, Free.X, Free.Y + Turn(1), Free.Z, Turn(0), Free.Height - Turn(1), Free.Depth)
                    AddSpace(Target, Free.X, Free.Y, Free.Z + Turn(2), Turn(0), Turn(1), Free.Depth - Turn(2))
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    Private Shared Sub AddSpace(Target As Bin, X As Decimal, Y As Decimal, Z As Decimal, Width As Decimal, Height As Decimal, Depth As Decimal)
        If Width > 0 AndAlso Height > 0 AndAlso Depth > 0 Then
            Target.Free.Add(New Space With {.X = X, .Y = Y, .Z = Z, .Width = Width, .Height = Height, .Depth = Depth})
        End If
    End Sub

End Class
