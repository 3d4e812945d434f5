''' <summary>
''' A font-picking dialog that rebuilds a sample label's font from the chosen face, size text and
''' style boxes whenever any of them changes, and hands back that label's font and colour as its
''' result. The Font setter loads a font into the controls while Loading is raised, so the change
''' handlers skip rebuilding. On load, the face list is filled from FontCache, restricted to
''' fixed-pitch faces when FixedPitch is set. Apply raises an event so a caller can preview without
''' closing, while Save closes with OK. Setting Size hides the size box and makes ChangeFont read
''' its text as a 1-based index into a fixed size table.
''' </summary>
Friend Class FontSelectDlg
    Inherits HelpForm

    Friend Event Apply()
    Friend FixedPitch As Boolean
    Friend Applied As Boolean
    Friend Loading As Boolean

    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        RaiseEvent Apply()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cbSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSize.SelectedIndexChanged
        ChangeFont()
    End Sub

    Private Sub cbSize_TextChanged(sender As Object, e As EventArgs) Handles cbSize.TextChanged
        ChangeFont()
    End Sub

    Private Sub ChangeFont()
        If Loading = False Then
            Dim Style As FontStyle
            ' A blank or non-numeric size, or a font that can't be built, throws here; the error
            ' is swallowed and the sample keeps its previous font.
            On Error Resume Next
            ' Style starts at Regular (zero), and the flags are separate bits, so adding them
            ' equals combining them: Bold plus Italic gives 3.
            If chBold.Checked Then Style += FontStyle.Bold
            If chItalic.Checked Then Style += FontStyle.Italic
            If chUline.Checked Then Style += FontStyle.Underline
            If cbSize.Visible Then
                lbSample.Font = New Font(lbFonts.Text, CSng(cbSize.Text), Style)
            Else
                ' In index mode, a text of "3" picks the third entry, 12 points. An index outside
                ' 1 to 7 yields no size, so the Font constructor fails and the sample stays as it
                ' was.
                lbSample.Font = New Font(lbFonts.Text, CSng(Choose(CDbl(cbSize.Text), 6, 8, 12, 16, 20, 24, 28)), Style)
            End If
        End If
    End Sub

    Private Sub chBold_CheckedChanged(sender As Object, e As EventArgs) Handles chBold.CheckedChanged
        ChangeFont()
    End Sub

    Private Sub chItalic_CheckedChanged(sender As Object, e As EventArgs) Handles chItalic.CheckedChanged
        ChangeFont()
    End Sub

    Private Sub chUline_CheckedChanged(sender As Object, e As EventArgs) Handles chUline.CheckedChanged
        ChangeFont()
    End Sub

    Public Property Color As Color
        Get
            Return lbSample.ForeColor
        End Get
        Set(value As Color)
            lbSample.ForeColor = value
        End Set
    End Property

    Private Sub cPicker_ColourChange() Handles ColPicker.ColourChange
        lbSample.ForeColor = ColPicker.Colour
    End Sub

    Sub HideColors()
        LblColors.Visible = False
        ColPicker.Visible = False
        OptFont.ColumnCount = 2
        Me.Width = 410
    End Sub

    Private Sub DlgFont_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each S As FontCache.FontStruct In FontCache.FontList
            If FixedPitch Then
                If S.Fixed Then lbFonts.Items.Add(S.Name)
            Else
                lbFonts.Items.Add(S.Name)
            End If
        Next
        ' FindString matches by prefix and returns -1 when nothing matches, which leaves no face
        ' selected.
        lbFonts.SelectedIndex = lbFonts.FindString(lbSample.Font.Name)
    End Sub

    Public Property Font() As Font
        Get
            Return lbSample.Font
        End Get
        Set(ByVal newFont As Font)
            ' This suppresses ChangeFont while each checkbox and the size text fire their change
            ' events. The exact font is then assigned at the end.
            Loading = True
            chBold.Checked = newFont.Bold
            chItalic.Checked = newFont.Italic
            chUline.Checked = newFont.Underline
            cbSize.Text = CStr(newFont.Size)
            lbSample.Font = newFont
            Loading = False
        End Set
    End Property

    Private Sub FontDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SetHeight(sStrip)
        Applied = False
    End Sub


    Private Sub lbFonts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbFonts.SelectedIndexChanged
        ChangeFont()
    End Sub

    Public Property Size As Integer
        Get
            Return CInt(cbSize.Text)
        End Get
        Set(value As Integer)
            ' The box is hidden before the text is set, so the TextChanged rebuild already treats
            ' the value as an index.
            cbSize.Visible = False
            cbSize.Text = value
        End Set
    End Property

End Class
