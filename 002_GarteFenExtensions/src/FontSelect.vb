''' <summary>
''' Lets the user pick an installed font family, a size and bold, italic or underline, and shows the
''' result live on a sample label whose text colour follows the cPicker colour picker. Every control
''' change funnels into ChangeFont, which rebuilds the sample font unless the shared Loading flag is
''' set. The size comes from the cbSize text when that box is visible, otherwise from a preset
''' chosen by cbSize2. Apply raises the Apply event and leaves the dialog open, while OK and Cancel
''' set DialogResult and close it.
''' </summary>
Friend NotInheritable Class FontSelect
    Inherits HelpViewer.HForm

    Friend Loading As Boolean

    Event Apply()

    Friend Sub New()

        ' This call is required by the designer.
        On Error Resume Next

            InitializeComponent()

        ' Only the family names are copied into the list, as strings, so the collection can be
        ' disposed as soon as the loop ends.
        Dim IFC As New System.Drawing.Text.InstalledFontCollection

        For Each fnt As System.Drawing.FontFamily In IFC.Families
            lbFonts.Items.Add(fnt.Name)
        Next
        IFC.Dispose()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cbSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSize.SelectedIndexChanged
        ChangeFont()
    End Sub

    Private Sub cbSize_TextChanged(sender As Object, e As EventArgs) Handles cbSize.TextChanged
        ChangeFont()
    End Sub

    Private Sub lbFonts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbFonts.SelectedIndexChanged
        ChangeFont()
    End Sub

    Private Sub ChangeFont()

        ' While Loading is True no font is built, so filling several controls in a row does not
        ' rebuild the sample each time.
        If Not Loading Then
            On Error Resume Next
            Dim CSty As FontStyle
            ' The values add up as FontStyle flags (Bold 1, Italic 2, Underline 4), so bold plus
            ' underline gives 5.
            If chBold.Checked Then CSty += 1
            If chItalic.Checked Then CSty += 2
            If chUline.Checked Then CSty += 4

            If cbSize.Visible Then
                lbSample.Font = New System.Drawing.Font(lbFonts.Text, CSng(cbSize.Text), CSty)
            Else
                ' cbSize2 text is a 1-based index into the seven preset sizes, so "3" gives 12
                ' points; a Font constructor that fails here leaves the sample font unchanged,
                ' under On Error Resume Next.
                lbSample.Font = New System.Drawing.Font(lbFonts.Text, CSng(Choose(cbSize2.Text, 6, 8, 12, 16, 20, 24, 28)), CSty)
            End If
        End If

    End Sub

    Private Sub DlgFont_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        General.DrawBorder(e.Graphics, cbSize)
        General.DrawBorder(e.Graphics, lbFonts)
    End Sub

    Private Sub cPicker_ColourChange() Handles cPicker.ColourChange
        lbSample.ForeColor = cPicker.Colour
    End Sub

    Private Sub chBold_CheckedChanged(sender As Object, e As EventArgs) Handles chBold.CheckedChanged
        ChangeFont()
    End Sub

    Private Sub btApply_Click(sender As Object, e As EventArgs) Handles btApply.Click
        RaiseEvent Apply()
    End Sub

    Private Sub chItalic_CheckedChanged(sender As Object, e As EventArgs) Handles chItalic.CheckedChanged
        ChangeFont()
    End Sub

    Private Sub chUline_CheckedChanged(sender As Object, e As EventArgs) Handles chUline.CheckedChanged
        ChangeFont()
    End Sub

    Private Sub DlgFont_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cbSize2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSize2.SelectedIndexChanged
        ChangeFont()
    End Sub
End Class
