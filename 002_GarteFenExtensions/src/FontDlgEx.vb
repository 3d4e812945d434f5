Public Class FontDlgEx
    'Debug Objects
    Public Applied As Boolean
    'Events
    Public Event Apply()
    'Helper Objects
    Private WithEvents Dlg As FontSelect = New FontSelect
    'Toggle Visibility
    Public Property Size() As Integer
        Get
            ' 0 while no size step is set.
            Return Val(Dlg.cbSize2.Text)
        End Get
        Set(ByVal value As Integer)
            Dlg.cbSize.Visible = False
            Dlg.cbSize2.Text = value
        End Set
    End Property
    Public Property Font() As Font
        Get
            Return Dlg.lbSample.Font
        End Get
        Set(ByVal Value As Font)
            ' Any failing step, a Nothing value included, is skipped and the next line runs, so
            ' Loading is still reset.
            On Error Resume Next
            Dlg.Loading = True
            Dlg.chBold.Checked = Value.Bold
            Dlg.chItalic.Checked = Value.Italic
            Dlg.chUline.Checked = Value.Underline
            Dlg.cbSize.Text = Value.Size
            Dlg.Loading = False
            ' FindString takes the first item starting with the name; no match gives -1, which
            ' clears the selection.
            Dlg.lbFonts.SelectedIndex = Dlg.lbFonts.FindString(Value.Name)
            ' Before the dialog is shown both size boxes count as hidden, so ChangeFont cannot
            ' build the sample from the choices above: the font given is shown as it is.
            Dlg.lbSample.Font = Value
        End Set
    End Property
    Public Property Color() As Color
        Get
            Return Dlg.lbSample.ForeColor
        End Get
        Set(ByVal Value As Color)
            Dlg.lbSample.ForeColor = Value
        End Set
    End Property
    'Funktionale Methoden
    Public Function ShowDialog(ByVal Parent As Form) As DialogResult
        Applied = False
        Return Dlg.ShowDialog(Parent)
    End Function
    'Events des Base
    Private Sub Dlg_Apply() Handles Dlg.Apply
        ' Apply handlers run before Applied is set, so on a first apply they still see False.
        RaiseEvent Apply()
        Me.Applied = True
    End Sub
End Class
