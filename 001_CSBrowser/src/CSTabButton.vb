' Implements a browser tab as a tool strip item that hosts a flat button, with a close label
' docked inside it, tied to one DOMView page. Page events come in through the Web handlers and
' update the caption, the icon and the active state. Clicks, drags and close requests go out to
' the owning CSTabStrip. Colours, pens and the corner radius are pulled from the owner whenever it
' is set or raises TabColorChanged, and the clip paths are rebuilt on each resize, so painting
' relies on both having happened.
Imports System.Drawing.Drawing2D

Public Class CSTabButton : Inherits ToolStripControlHost


    ''' <summary>
    ''' Colours copied from the owning strip by TabColorChanged. SetBackColor and the label hover
    ''' handlers choose among them.
    ''' </summary>
    Private Property ActiveColor As Color
    Private Property HoverColor As Color
    Private Property PressColor As Color
    ''' <summary>
    ''' Inside this class BackColor means this private copy, not the host's inherited colour.
    ''' </summary>
    Private Property BackColor As Color
    Private Property BorderColor As Color
    Private Property BorderRadius As Integer = 5

    ''' <summary>
    ''' Rebuilt on every resize of Btn. SmoothPath also becomes the button's clip region.
    ''' </summary>
    Private BorderPath As GraphicsPath
    Private SmoothPath As GraphicsPath
    ''' <summary>
    ''' Recreated in TabColorChanged, and each old pen is disposed before it is replaced.
    ''' </summary>
    Private BorderPen As Pen
    Private SmoothPen As Pen

    ''' <summary>
    ''' Pointer X at the last mouse down. A left-button move more than 5 pixels away from it starts
    ''' a drag, and mouse up resets it to 0.
    ''' </summary>
    Private DragX As Integer

    ''' <summary>
    ''' Strip whose TabColorChanged event is currently subscribed, kept so the handler can be
    ''' removed when the owner changes.
    ''' </summary>
    Private ColorOwner As CSTabStrip

    Friend WithEvents Web As DOMView

    Private WithEvents Btn As ButtonEx
    Private WithEvents Lbl As Label

    ''' <summary>
    ''' Activates tab. 
    ''' </summary>
    Public Sub Activate()
        Active = True
    End Sub

    Private _Text As String

    ''' <summary>
    ''' Setting true tells the owner which tab is active and closes the auto dialog, so an Owner
    ''' must be set first. Either value recolours the button.
    ''' </summary>
    Friend Property Active As Boolean
        Get
            Return _Active
        End Get

        Set(value As Boolean)
            _Active = value
            If value Then
                Owner.SetActive(Me)
                Locals.InstanceAuto.CloseAutoDlg()
            End If
            SetBackColor()
        End Set
    End Property

    Private _Active As Boolean

    ''' <summary>
    ''' Unhooks the previous strip before hooking the new one, so colour changes from an old strip
    ''' no longer reach this tab. It then pulls the new strip's colours at once.
    ''' </summary>
    Private Sub AddButton_OwnerChanged(sender As Object, e As EventArgs) Handles Me.OwnerChanged
        If ColorOwner IsNot Nothing Then
            RemoveHandler ColorOwner.TabColorChanged, AddressOf TabColorChanged
        End If
        ColorOwner = Owner
        If Owner IsNot Nothing Then
            AddHandler Owner.TabColorChanged, AddressOf TabColorChanged
            TabColorChanged()
        End If
    End Sub

    Public ReadOnly Property Browser As DOMView
        Get
            Return Web
        End Get
    End Property

    Private Sub Btn_MouseDown(sender As Object, e As MouseEventArgs) Handles Btn.MouseDown
        ' Only a change to active goes through the setter, so clicking the active tab does not
        ' notify the owner again.
        If Not _Active Then
            Active = True
        End If
        DragX = e.X
    End Sub


    Private Sub Btn_MouseMove(sender As Object, e As MouseEventArgs) Handles Btn.MouseMove
        ' With DragX = 50, a move to X = 56 starts a drag but a move to X = 54 does not.
        If e.Button = Windows.Forms.MouseButtons.Left And (DragX - 5 > e.X Or DragX + 5 < e.X) Then

            Drag.Offset = e.X
            Drag.Owner = Btn.FindForm
            Drag.TabStrip = Owner
            Drag.Size = Btn.Size

            ' The snapshot bitmap is replaced on every drag, so the previous one is disposed.
            Dim oldImage As Image = Drag.BackgroundImage
            Drag.BackgroundImage = New Bitmap(Btn.Width, Btn.Height)
            If oldImage IsNot Nothing Then oldImage.Dispose()
            Btn.DrawToBitmap(Drag.BackgroundImage, Btn.ClientRectangle)
            Drag.Location = Btn.PointToScreen(New Point(0, 0))
            Drag.Show()

            ' The data object carries this tab instance, so a drop target can take the tab itself.
            Dim dlgData As New DataObject
            dlgData.SetData(Me)
            Btn.DoDragDrop(dlgData, DragDropEffects.Move)
        End If
    End Sub

    Private Sub Btn_MouseUp(sender As Object, e As MouseEventArgs) Handles Btn.MouseUp
        DragX = 0
    End Sub

    Private Sub Btn_Paint(sender As Object, e As PaintEventArgs) Handles Btn.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Draws the outline twice, first in the strip's background colour and then in the border
        ' colour, with anti-aliasing on.
        e.Graphics.DrawPath(SmoothPen, SmoothPath)
        e.Graphics.DrawPath(BorderPen, BorderPath)
    End Sub

    Private Sub Btn_Resize(sender As Object, e As EventArgs) Handles Btn.Resize
        TruncateText()
        If BorderPath IsNot Nothing Then BorderPath.Dispose()
        If SmoothPath IsNot Nothing Then SmoothPath.Dispose()
        ' SmoothPath is one pixel larger with a tighter radius. Clipping to it trims the button's
        ' square corners.
        BorderPath = TabPath(Size, BorderRadius + 1)
        SmoothPath = TabPath(New Size(Size.Width + 1, Size.Height + 1), BorderRadius - 2)
        Dim OldRegion As Region = Btn.Region
        Btn.Region = New Region(SmoothPath)
        ' The old region is disposed only after the new one is assigned, so the button never holds
        ' a disposed region.
        If OldRegion IsNot Nothing Then OldRegion.Dispose()
    End Sub

    Private Sub Lbl_Click(sender As Object, e As EventArgs) Handles Lbl.Click
        Owner.CloseTab(Me)
    End Sub

    Private Sub Lbl_MouseEnter(sender As Object, e As EventArgs) Handles Lbl.MouseEnter
        ' While the pointer is over the close label, the button keeps its hover or active colour.
        Lbl.Image = My.Resources.cross_b
        If Active Then
            Btn.BackColor = ActiveColor
        Else
            Btn.BackColor = HoverColor
        End If
    End Sub

    Private Sub Lbl_MouseLeave(sender As Object, e As EventArgs) Handles Lbl.MouseLeave
        Lbl.Image = My.Resources.cross_g
        If Active Then
            Btn.BackColor = ActiveColor
        Else
            Btn.BackColor = BackColor
        End If
    End Sub

    Friend Sub New()
        MyBase.New(New ButtonEx())
        Btn = Control
        Lbl = New Label()
        Padding = New Padding(0)
        ' The negative right margin makes neighbouring tabs overlap slightly.
        Margin = New Padding(2, 0, -3, 0)
        Size = New Size(240, 20)

        Btn.FlatStyle = FlatStyle.Flat
        Btn.FlatAppearance.BorderSize = 0
        ' The right padding keeps the text clear of the close label docked on the right.
        Btn.Padding = New Padding(2, 0, 16, 0)
        Btn.Image = My.Resources.Internet
        Btn.ImageAlign = ContentAlignment.MiddleLeft
        Btn.TextAlign = ContentAlignment.MiddleLeft
        Btn.TextImageRelation = TextImageRelation.ImageBeforeText
        Btn.AllowDrop = True
        Btn.UseMnemonic = False

        ' Goes through the Text setter, which runs TruncateText.
        Text = ""

        'Lbl
        Lbl.Width = 20
        Lbl.Padding = New Padding(0, 2, 0, 2)
        Lbl.FlatStyle = FlatStyle.Flat
        Lbl.Image = My.Resources.cross_g
        Lbl.ImageAlign = ContentAlignment.MiddleRight
        Lbl.BackColor = Color.Transparent
        Lbl.Dock = DockStyle.Right
        Lbl.UseMnemonic = False

        Btn.Controls.Add(Lbl)
    End Sub

    ''' <summary>
    ''' Gives the base owner as a CSTabStrip, so the strip's own members can be called.
    ''' </summary>
    Friend Shadows ReadOnly Property Owner As CSTabStrip
        Get
            Return MyBase.Owner
        End Get
    End Property

    Private Sub SetBackColor()
        If _Active Then
            Btn.ForeColor = Owner.ForeColor
            Btn.BackColor = ActiveColor
            Btn.FlatAppearance.MouseOverBackColor = ActiveColor
            Btn.FlatAppearance.MouseDownBackColor = PressColor
        Else
            Btn.ForeColor = Color.Gray
            Btn.BackColor = BackColor
            Btn.FlatAppearance.MouseOverBackColor = HoverColor
            Btn.FlatAppearance.MouseDownBackColor = PressColor
        End If
    End Sub

    ''' <summary>
    ''' Detaches the page from its container before disposing it, so the container keeps no
    ''' reference to a disposed control.
    ''' </summary>
    Private Sub TabButton_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If Web.Parent IsNot Nothing Then
            Web.Parent.Controls.Remove(Web)
        End If
        Web.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on owner change and on each TabColorChanged event. It refreshes the colours, the radius
    ''' and both pens, then reapplies the colours for the current state.
    ''' </summary>
    Private Sub TabColorChanged()
        BackColor = Owner.TabBackColor
        HoverColor = Owner.TabHoverColor
        PressColor = Owner.TabPressColor
        ActiveColor = Owner.TabActiveColor
        BorderRadius = Owner.TabCornerRadius
        If BorderPen IsNot Nothing Then BorderPen.Dispose()
        If SmoothPen IsNot Nothing Then SmoothPen.Dispose()
        BorderPen = New Pen(Owner.TabBorderColor, 1)
        SmoothPen = New Pen(Owner.BackColor, 1)
        SetBackColor()
    End Sub

    Public Overrides Property Text As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
            TruncateText()
        End Set
    End Property

    ''' <summary>
    ''' Adds characters one by one after a leading space until the measured string is wider than the
    ''' button minus 60 pixels. A 240-pixel button gives a 180-pixel budget. The width is measured
    ''' before each character is appended, so the last character added can push the caption past
    ''' that budget.
    ''' </summary>
    Private Sub TruncateText()
        If Not Btn.IsDisposed And _Text > "" Then
            Dim tempWidth As Integer = Btn.Width - 60
            Dim tempString As String = " "
            Using g As Graphics = Btn.CreateGraphics()
                For Each ch As Char In _Text
                    If g.MeasureString(tempString, Btn.Font).Width > tempWidth Then
                        Exit For
                    Else
                        tempString += ch
                    End If
                Next
                Btn.Text = tempString
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The page reports activation through the Active setter, so the strip and the colours update
    ''' as they do for a click.
    ''' </summary>
    Private Sub Web_Activated() Handles Web.Activated
        Active = True
    End Sub

    Private Sub Web_AddressChanged(sender As DOMView, Address As String) Handles Web.AddressChanged
        Text = Address
    End Sub

    ''' <summary>
    ''' A page disposed on its own closes its tab through the owner.
    ''' </summary>
    Private Sub Web_Disposed(sender As Object, e As EventArgs) Handles Web.Disposed
        If IsAvailable(Owner) Then
            Owner.CloseTab(Me)
        End If
    End Sub

    Private Sub Web_DocumentLoading(sender As DOMBase, e As Structures.WindowLoadingArgs) Handles Web.DocumentLoading
        ' Shows the loader icon until FaviconChanged sets the page icon, and shows the loading URL
        ' as the caption.
        Btn.Image = My.Resources.Loader
        Text = e.Url
    End Sub

    Private Sub Web_DOMActivated(Browser As DOMView) Handles Web.DOMActivated
        If IsAvailable(Owner) Then
            Owner.DOMActivated(Browser)
        End If
    End Sub

    Private Sub Web_FaviconChanged() Handles Web.FaviconChanged
        Btn.Image = Web.FavImage
    End Sub

    ''' <summary>
    ''' The request is passed to the strip by reference, so the strip can fill in its arguments.
    ''' </summary>
    Private Sub Web_NewWindowRequested(Browser As DOMView, ByRef e As Structures.NewWindowRequestedArgs) Handles Web.NewWindowRequested
        If IsAvailable(Owner) Then
            Owner.GetBrowser(Browser, e)
        End If
    End Sub

    Private Sub Web_TitleChanged(Browser As DOMView, Title As String) Handles Web.TitleChanged
        Text = Title
    End Sub
End Class

''' <summary>
''' Button that draws no focus rectangle and passes False to NotifyDefault whatever value it is
''' given, so it never takes the default-button look.
''' </summary>
Friend Class ButtonEx : Inherits Button
    Protected Overrides ReadOnly Property ShowFocusCues As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Sub NotifyDefault(value As Boolean)
        MyBase.NotifyDefault(False)
    End Sub

End Class
