''' <summary>
''' Turns a click on any of the controls cl0 to cl47 into a selected colour and a notification to
''' the code that hosts the panel. Each Click handler copies the clicked sender's background colour
''' into the shared field iCol and then raises ColourChange. Listeners then read the Colour
''' property, which returns iCol. The event carries no arguments, so reading Colour after it fires
''' is the only way a listener learns which colour was chosen. Assigning Colour from outside updates
''' iCol without raising the event.
''' </summary>
Public Class ColourPanel
    ''' <summary>
    ''' Raised only by the click handlers, each time after iCol has been assigned; the Colour setter
    ''' never raises it, so code that presets the selection does not trigger its own listeners.
    ''' </summary>
    Public Event ColourChange()
    ''' <summary>
    ''' The one current selection, shared by every click handler and the Colour property; as a Color
    ''' structure it starts as Color.Empty until a click or the setter assigns it.
    ''' </summary>
    Private iCol As Color

    Private Sub cl0_Click(sender As Object, e As EventArgs) Handles cl0.Click
        ' sender is typed Object, so backcolor is resolved by late binding at run time and the
        ' name's casing does not matter; it reads the BackColor of whichever control was clicked,
        ' and a sender without that member fails at run time rather than at compile time.
        iCol = sender.backcolor
        ' The order matters: a listener that reads Colour inside its handler sees the colour just
        ' clicked, whereas raising the event before the assignment would hand it the previous
        ' selection.
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl1_Click(sender As Object, e As EventArgs) Handles cl1.Click
        ' Like every handler here, this one reads the colour from sender rather than from its own
        ' control by name, so the copies are interchangeable and a handler's name has no effect on
        ' the colour it stores.
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl10_Click(sender As Object, e As EventArgs) Handles cl10.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl11_Click(sender As Object, e As EventArgs) Handles cl11.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl12_Click(sender As Object, e As EventArgs) Handles cl12.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl13_Click(sender As Object, e As EventArgs) Handles cl13.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl14_Click(sender As Object, e As EventArgs) Handles cl14.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl15_Click(sender As Object, e As EventArgs) Handles cl15.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl16_Click(sender As Object, e As EventArgs) Handles cl16.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl17_Click(sender As Object, e As EventArgs) Handles cl17.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl18_Click(sender As Object, e As EventArgs) Handles cl18.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl19_Click(sender As Object, e As EventArgs) Handles cl19.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl2_Click(sender As Object, e As EventArgs) Handles cl2.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl20_Click(sender As Object, e As EventArgs) Handles cl20.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl21_Click(sender As Object, e As EventArgs) Handles cl21.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl22_Click(sender As Object, e As EventArgs) Handles cl22.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl23_Click(sender As Object, e As EventArgs) Handles cl23.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl24_Click(sender As Object, e As EventArgs) Handles cl24.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl25_Click(sender As Object, e As EventArgs) Handles cl25.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl26_Click(sender As Object, e As EventArgs) Handles cl26.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl27_Click(sender As Object, e As EventArgs) Handles cl27.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl28_Click(sender As Object, e As EventArgs) Handles cl28.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl29_Click(sender As Object, e As EventArgs) Handles cl29.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl3_Click(sender As Object, e As EventArgs) Handles cl3.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl30_Click(sender As Object, e As EventArgs) Handles cl30.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl31_Click(sender As Object, e As EventArgs) Handles cl31.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl32_Click(sender As Object, e As EventArgs) Handles cl32.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl33_Click(sender As Object, e As EventArgs) Handles cl33.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl34_Click(sender As Object, e As EventArgs) Handles cl34.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl35_Click(sender As Object, e As EventArgs) Handles cl35.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl36_Click(sender As Object, e As EventArgs) Handles cl36.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl37_Click(sender As Object, e As EventArgs) Handles cl37.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl38_Click(sender As Object, e As EventArgs) Handles cl38.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl39_Click(sender As Object, e As EventArgs) Handles cl39.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl4_Click(sender As Object, e As EventArgs) Handles cl4.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl40_Click(sender As Object, e As EventArgs) Handles cl40.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl41_Click(sender As Object, e As EventArgs) Handles cl41.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl42_Click(sender As Object, e As EventArgs) Handles cl42.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl43_Click(sender As Object, e As EventArgs) Handles cl43.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl44_Click(sender As Object, e As EventArgs) Handles cl44.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl45_Click(sender As Object, e As EventArgs) Handles cl45.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl46_Click(sender As Object, e As EventArgs) Handles cl46.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl47_Click(sender As Object, e As EventArgs) Handles cl47.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl5_Click(sender As Object, e As EventArgs) Handles cl5.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl6_Click(sender As Object, e As EventArgs) Handles cl6.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl7_Click(sender As Object, e As EventArgs) Handles cl7.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl8_Click(sender As Object, e As EventArgs) Handles cl8.Click
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    Private Sub cl9_Click(sender As Object, e As EventArgs) Handles cl9.Click
        ' Clicking the same control twice raises ColourChange again even though iCol keeps the
        ' same value, so listeners receive repeated notifications for an unchanged selection.
        iCol = sender.backcolor
        RaiseEvent ColourChange()
    End Sub

    ''' <summary>
    ''' Public view of iCol. A listener reads it after ColourChange fires, and a host can write it
    ''' to set the initial selection.
    ''' </summary>
    Public Property Colour As Color
        Get
            ' Returns the last value stored by a click or by the setter, or Color.Empty if neither
            ' has happened yet.
            Return iCol
        End Get
        Set(value As Color)
            ' The value is not checked against the controls' colours, so a host can store a colour
            ' that none of cl0 to cl47 shows; the next click simply overwrites it, and no
            ' ColourChange is raised for this assignment.
            iCol = value
        End Set
    End Property
End Class
