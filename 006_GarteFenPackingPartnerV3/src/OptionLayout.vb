''' <summary>
''' A TableLayoutPanel that restyles each child as it is added and then paints its own frames around
''' the children. ControlAdded removes borders, sets flat styles and picks a margin by the child's
''' exact type name. Paint draws fills and outlines into those margins, with offsets that match the
''' margins chosen there. Any type name that is not listed gets the generic outline.
''' </summary>
Class OptionLayout : Inherits TableLayoutPanel

    Sub New()
        If Me.DesignMode Then Exit Sub
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Private Sub DrawBorder(Graphics As Drawing.Graphics, Ctl As Control)
        ' The outline sits just outside the control: a control at (10,20) sized 100x21 is outlined
        ' from x 9 to 110 and from y 18 to 41. That puts a 2-pixel gap above it and 1 pixel on the
        ' other sides.
        Dim Rect As New Rectangle(Ctl.Left - 1, Ctl.Top - 2, Ctl.Width + 1, Ctl.Height + 2)
        Graphics.DrawRectangle(ShadowLine, Rect)
    End Sub

    Private Sub DrawCombo(Graphics As Drawing.Graphics, Ctl As Control)
        Dim Rect As New Rectangle(Ctl.Left - 1, Ctl.Top - 1, Ctl.Width + 1, Ctl.Height + 1)
        Graphics.DrawRectangle(ShadowLine, Rect)
    End Sub

    Private Sub DrawControl(Ctl As Control, Graphics As Drawing.Graphics)
        Select Case Ctl.GetType.Name
            Case "ComboBox" : DrawCombo(Graphics, Ctl)
            ' DrawText takes a TextBox, so a control named InputBox must derive from TextBox for
            ' this call to work.
            Case "TextBox", "InputBox" : DrawText(Graphics, Ctl)
            Case "NumericUpDown" : DrawUpDown(Graphics, Ctl)
            ' Labels get a 1-pixel divider, and only when they are docked to the bottom.
            Case "Label" : DrawDivider(Graphics, Ctl)
            ' These types are drawn without any frame.
            Case "Button", "CheckBox", "OptionCheckBox", "OptionLayout", "TableLayout", "Panel", "ColourPicker"
            Case Else : DrawBorder(Graphics, Ctl)
        End Select
    End Sub

    ''' <summary>
    ''' These are kept for the panel's lifetime. The ButtonFace fill marks disabled input boxes.
    ''' </summary>
    Dim DisableColor As Color = Color.FromKnownColor(KnownColor.ButtonFace)
    Dim ShadowLine As New Pen(Color.Gainsboro)
    Dim DisableFill As Brush = New SolidBrush(DisableColor)

    Private Sub DrawDivider(Graphics As Drawing.Graphics, Ctl As Control)
        If Ctl.Dock = DockStyle.Bottom Then
            Dim Rect As New Rectangle(Ctl.Left, Ctl.Top, Ctl.Width, 1)
            Graphics.FillRectangle(System.Drawing.Brushes.Gainsboro, Rect)
        End If

    End Sub

    Public Property AutoMargins As Boolean = True

    Private Sub DrawText(Graphics As Drawing.Graphics, Ctl As TextBox)
        If Ctl.Multiline Then DrawTextMulti(Graphics, Ctl) Else DrawTextSingle(Graphics, Ctl)
    End Sub

    Private Sub DrawTextMulti(Graphics As Drawing.Graphics, Ctl As TextBox)
        Dim Rect As New Rectangle(Ctl.Left - 1, Ctl.Top - 1, Ctl.Width + 2, Ctl.Height + 2)
        If Ctl.Enabled Then Graphics.FillRectangle(System.Drawing.Brushes.White, Rect) Else Graphics.FillRectangle(DisableFill, Rect)
        Graphics.DrawRectangle(ShadowLine, Rect)
    End Sub

    Private Sub DrawTextSingle(Graphics As Drawing.Graphics, Ctl As TextBox)
        ' This fills into the (5,8,4,5) margin set in ControlAdded. With Top 20 and Height 20, the
        ' box runs from y 16 to 45, that is 4 pixels above the control and 5 below.
        Dim Rect As New Rectangle(Ctl.Left - 2, Ctl.Top - 4, Ctl.Width + 3, Ctl.Height + 9)
        If Ctl.Enabled Then Graphics.FillRectangle(System.Drawing.Brushes.White, Rect) Else Graphics.FillRectangle(DisableFill, Rect)
        Graphics.DrawRectangle(ShadowLine, Rect)
    End Sub

    Sub DrawUpDown(Graphics As Drawing.Graphics, Ctl As Control)
        ' Unlike a single-line text box, this extends only 1 pixel below the control.
        Dim Rect As New Rectangle(Ctl.Left - 2, Ctl.Top - 4, Ctl.Width + 3, Ctl.Height + 5)
        If Ctl.Enabled Then Graphics.FillRectangle(System.Drawing.Brushes.White, Rect) Else Graphics.FillRectangle(DisableFill, Rect)
        Graphics.DrawRectangle(ShadowLine, Rect)
    End Sub

    Private Sub OptionLayout_ControlAdded(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Ctl is late-bound as Object so that MultiLine, BorderStyle, FlatStyle and FlatAppearance
        ' resolve for whatever type is added.
        Dim Ctl As Object = e.Control
        Dim Padding As New Padding(3)

        Select Case e.Control.GetType.Name
            Case "TextBox"
                If Ctl.MultiLine Then Padding = New Padding(4) Else Padding = New Padding(5, 8, 4, 5)
                Ctl.BorderStyle = BorderStyle.None
            Case "NumericUpDown"
                Ctl.BorderStyle = BorderStyle.None
                Padding = New Padding(5, 8, 5, 5)
            Case "ListBox", "TreeView", "ListView"
                Ctl.BorderStyle = BorderStyle.None
            Case "OptionCheckBox", "CheckBox"
                Padding = New Padding(3, 2, 4, 2)
            Case "ComboBox"
                Ctl.FlatStyle = FlatStyle.Flat
                Padding = New Padding(4, 4, 3, 3)
            Case "RadioButton"
                ' This sets the radio button's inner Padding. Its margin gets the default 3 below.
                Ctl.Padding = New Padding(3, 0, 3, 0)
            Case "Button"
                Padding = New Padding(3, 3, 3, 2)
                Ctl.FlatStyle = FlatStyle.Flat

                Ctl.FlatAppearance.BorderColor = Color.Gainsboro
                Ctl.FlatAppearance.CheckedBackColor = Color.WhiteSmoke
                Ctl.FlatAppearance.MouseOverBackColor = Color.Gainsboro
                Ctl.FlatAppearance.MouseDownBackColor = Color.WhiteSmoke

        End Select

        ' With AutoMargins off, margins stay as they are, but Paint still draws at the fixed
        ' offsets.
        If AutoMargins Then Ctl.margin = Padding
        Ctl = Nothing
    End Sub
    Private Sub OptionLayout_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        SuspendLayout()
        For Each Ctl As Control In Controls
            ' Hidden children get no frame, so their space stays blank.
            If Ctl.Visible Then DrawControl(Ctl, e.Graphics)
        Next
        ResumeLayout()
    End Sub
End Class
