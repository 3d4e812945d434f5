' Shows a grid of colour swatches in TblSwatch and lets the user pick one, which is kept in
' _Colour and announced through ColourChange. The PastelColours setter builds the swatches from
' HSLColor, or SetColours supplies them directly. TblSwatch_ControlAdded wires every added panel
' to the click and hover handlers. Changing Greyscale rebuilds the grid by re-running the
' PastelColours setter, and HighlightSwatch outlines whichever panel matches the current colour.
Imports System.Windows.Forms

Friend Class ColourPicker

    Public Event ColourChange()

    Private _Colour As Color
    Private _PastelColours As Boolean
    Private _Greyscale As Boolean = True

    ''' <summary>
    ''' Only adds the panel; its handlers are attached when TblSwatch raises ControlAdded.
    ''' </summary>
    Public Sub AddSwatch(ByVal Colour As Color)

        Dim Panel As New Panel
        Panel.Size = New Size(18, 18)
        Panel.BackColor = Colour
        Panel.BorderStyle = BorderStyle.None
        Panel.Margin = New Padding(1)
        TblSwatch.Controls.Add(Panel)

    End Sub

    ''' <summary>
    ''' Setting the colour outlines a matching swatch but does not raise ColourChange. Color
    ''' equality also compares names, so a named colour will not match a swatch built from ARGB
    ''' values.
    ''' </summary>
    Public Property Colour As Color
        Get
            Return _Colour
        End Get
        Set(value As Color)
            _Colour = value
            HighlightSwatch()
        End Set
    End Property

    Private Sub ColourCtl_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged

        TblSwatch.BackColor = BackColor

    End Sub

    Public Property Greyscale As Boolean
        Get
            Return _Greyscale
        End Get
        Set(value As Boolean)
            _Greyscale = value
            ' Reassigning PastelColours with its own value rebuilds the grid, so the grey row
            ' appears or disappears at once.
            PastelColours = _PastelColours
        End Set
    End Property

    Private Sub HighlightSwatch()

        TblSwatch.SuspendLayout()

        For Each Swatch As Panel In TblSwatch.Controls.OfType(Of Panel)
            If Swatch.BackColor = _Colour Then
                Swatch.BorderStyle = BorderStyle.FixedSingle
            Else
                Swatch.BorderStyle = BorderStyle.None
            End If
        Next

        TblSwatch.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Converts hue, saturation and lightness, each from 0 to 1, to an opaque colour. Example: hue
    ''' 0, sat 1, lum 0.85 gives Var2 = 1 and Var1 = 0.7, so red is 255 and green and blue are about
    ''' 178, a light red.
    ''' </summary>
    Private Function HSLColor(ByVal Hue As Single, ByVal Sat As Single, ByVal Lum As Single) As Color

        On Error Resume Next

        Dim Red, Green, Blue As Integer

        If Sat = 0 Then ' achromatic
            ' With no saturation all channels equal the lightness, so lum 0.5 gives grey 128.
            Red = 255 * Lum
            Green = 255 * Lum
            Blue = 255 * Lum
        Else
            Dim Var2, Var1 As Single
            If Lum < 0.5 Then
                Var2 = Lum * (1 + Sat)
            Else
                Var2 = (Lum + Sat) - (Sat * Lum)
            End If
            Var1 = 2 * Lum - Var2

            ' Red and blue hues are offset by a third either way; Hue_2_RGB wraps them back into
            ' range.
            Red = 255 * Hue_2_RGB(Var1, Var2, Hue + (1 / 3))
            Green = 255 * Hue_2_RGB(Var1, Var2, Hue)
            Blue = 255 * Hue_2_RGB(Var1, Var2, Hue - (1 / 3))
        End If

        Return Color.FromArgb(255, Red, Green, Blue)

    End Function

    ''' <summary>
    ''' Wraps vH into 0..1, then ramps from v1 to v2 over the first sixth, holds v2 until one half,
    ''' ramps back to v1 by two thirds and holds v1 after that.
    ''' </summary>
    Private Function Hue_2_RGB(ByVal v1, ByVal v2, ByVal vH) As Single

        If (vH < 0) Then vH += 1

        If (vH > 1) Then vH -= 1

        If ((6 * vH) < 1) Then Return v1 + (v2 - v1) * 6 * vH

        If ((2 * vH) < 1) Then Return v2

        If ((3 * vH) < 2) Then Return v1 + (v2 - v1) * ((2 / 3) - vH) * 6

        Return v1

    End Function

    Public Property PastelColours As Boolean
        Get
            Return _PastelColours
        End Get
        Set(value As Boolean)
            TblSwatch.SuspendLayout()
            ' Clearing raises ControlRemoved for each swatch, which unhooks its handlers.
            TblSwatch.Controls.Clear()
            If value = True Then

                For i As Integer = 0 To 39

                    ' Forty hues, 1/40 apart, at full saturation and lightness 0.85.
                    AddSwatch(HSLColor(i / 40, 1, 0.85))

                Next

                If Greyscale = True Then
                    For i As Integer = 1 To 10
                        ' Ten light greys, at lightness 0.725 up to 0.95.
                        AddSwatch(HSLColor(0, 0, 70 / 100 + (i / 40)))
                    Next
                End If

            Else

                ' Five bands of ten hues, each less saturated and darker: sat 0.9 to 0.7, lum 0.8
                ' to 0.4.
                Dim Sat As Double = 0.9, Lum As Double = 0.8

                For i As Integer = 0 To 4

                    For j As Integer = 0 To 9
                        AddSwatch(HSLColor(j / 10, Sat, Lum))
                    Next

                    Sat -= 0.05
                    Lum -= 0.1

                Next

                If _Greyscale = True Then

                    For i As Integer = 1 To 10
                        ' Greys at lightness 0.1 up to 1.0, ending in white.
                        AddSwatch(HSLColor(0, 0, i / 10))
                    Next

                End If

            End If
            TblSwatch.ResumeLayout()
            _PastelColours = value
        End Set
    End Property

    Public Function Rainbow(ByVal Count As Integer, ByVal Saturation As Single, ByVal Luminence As Single) As String()

        Dim Colours(Count - 1) As String

        For i As Integer = 0 To Count - 1

            ' Name of a colour made by FromArgb is its ARGB hex, so dropping two characters
            ' removes the alpha. Count 4 uses hues 0, 0.25, 0.5 and 0.75.
            Colours(i) = String.Format("#{0}", HSLColor(i / Count, Saturation, Luminence).Name.Substring(2))

        Next

        Return Colours

    End Function

    Public Sub SetColours(ByVal Colours() As Color)

        TblSwatch.SuspendLayout()
        TblSwatch.Controls.Clear()

        For i As Integer = 0 To Colours.Count - 1
            AddSwatch(Colours(i))
        Next

        TblSwatch.ResumeLayout()

    End Sub

    Private Sub Swatch_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The clicked panel's colour becomes the selection before borders are redrawn and
        ' listeners told.
        _Colour = sender.BackColor
        HighlightSwatch()
        RaiseEvent ColourChange()
    End Sub

    Public Sub Swatch_Enter(ByVal Sender As Object, ByVal e As EventArgs)
        Sender.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Public Sub Swatch_Leave(ByVal Sender As Object, ByVal e As EventArgs)
        ' Keeps the border on the selected swatch after the pointer leaves.
        If CType(Sender, Control).BackColor <> _Colour Then Sender.BorderStyle = BorderStyle.None
    End Sub

    Private Sub TblSwatch_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles TblSwatch.ControlAdded

        AddHandler e.Control.Click, AddressOf Swatch_Click
        AddHandler e.Control.MouseEnter, AddressOf Swatch_Enter
        AddHandler e.Control.MouseLeave, AddressOf Swatch_Leave

    End Sub

    Private Sub TblSwatch_ControlRemoved(ByVal sender As Object, ByVal e As ControlEventArgs) Handles TblSwatch.ControlRemoved

        RemoveHandler e.Control.Click, AddressOf Swatch_Click
        RemoveHandler e.Control.MouseEnter, AddressOf Swatch_Enter
        RemoveHandler e.Control.MouseLeave, AddressOf Swatch_Leave

    End Sub

End Class
