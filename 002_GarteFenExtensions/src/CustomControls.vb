' Draws a progress bar as one steel blue bar, hosts it in a tool strip, and shows the InpBoxEx
' dialog. TSProgress passes Value and Maximum through to its SHProgress. ShowInput sets up the
' dialog, then copies its text into Result.
#Region "Custom Progress Bar"
Public Class SHProgress : Inherits ProgressBar

    Private Brush As System.Drawing.Brush
    Public Sub New()
        Brush = New SolidBrush(Color.SteelBlue)
        ' UserPaint makes the control call OnPaint instead of drawing the system progress bar.
        Me.SetStyle(ControlStyles.UserPaint, True)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.Clear(Color.WhiteSmoke)
        Dim m As Rectangle = Me.ClientRectangle
        ' Fill width scales Value against Maximum, leaving one pixel top and bottom; width 200,
        ' Value 30, Maximum 100 fills 60 pixels.
        e.Graphics.FillRectangle(Brush,
                                 0.0F,
                                 1.0F,
                                 CSng((m.Width * Value) / Maximum),
                                 CSng(m.Height - 2))
    End Sub
End Class

Public Class TSProgress : Inherits ToolStripControlHost
    Public Sub New()
        MyBase.New(New SHProgress)
    End Sub

    Public Property Value As Integer
        Get
            Return CType(Me.Control, SHProgress).Value
        End Get
        Set(ByVal value As Integer)
            ' ProgressBar throws on values outside its range; swallowing it keeps the previous
            ' value.
            Try
                CType(Me.Control, SHProgress).Value = value
            Catch
            End Try
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return CType(Me.Control, SHProgress).Maximum
        End Get
        Set(ByVal value As Integer)
            CType(Me.Control, SHProgress).Maximum = value
        End Set
    End Property
End Class
#End Region

#Region "ExtInpbox"
Public Class ExtInpBox
    Public AppTitle As String
    Public Result As String
    Public Function ShowInput(Title As String, Optional Value As String = "", Optional NoCancel As Boolean = False, Optional Multiline As Boolean = False) As Boolean
        On Error Resume Next
        Using frm As New InpBoxEx
            ' "password" masks input with bullets and leaves the box empty.
            If Value = "password" Then
                frm.txInput.PasswordChar = ChrW(&H2022)
            Else
                frm.txInput.Text = Value
            End If
            If Multiline Then
                frm.txInput.Multiline = True
                ' Without AcceptButton, Enter adds a new line instead of confirming.
                frm.AcceptButton = Nothing
                frm.Height = 240
                frm.Width = 480
            End If
            frm.Text = AppTitle
            frm.lbTitle.Text = Title
            If frm.ShowDialog() = DialogResult.OK Then
                Result = frm.txInput.Text
                Return True
            End If
            ' On cancel, Result still gets the typed text but False is returned.
            Result = frm.txInput.Text
            Return False
        End Using
    End Function
End Class

#End Region
