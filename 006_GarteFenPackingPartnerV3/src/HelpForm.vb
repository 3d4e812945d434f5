''' <summary>
''' A form that applies the shared renderer and fonts when it loads, sends help requests to a help
''' viewer, and brings itself forward when it receives an activation message. On Load it collects
''' every ToolStrip into Strips and sets renderers on status strips and context menus. SetFormStyle
''' then restyles the strips, and SetFormFont walks the controls and components to set fonts.
''' ShowHelp finds a help path and topic by climbing through parent, owner and other open HelpForms,
''' then passes their concatenation to HelpMod.ShowHelpView.
''' </summary>
Public Class HelpForm

    ''' <summary>
    ''' Recursively sets fonts on a late-bound collection of controls, tool strip items or
    ''' components: text ending in a space gets BoldFont, anything else AppFont. Forms, timers,
    ''' tooltips, Scintilla editors and image lists are skipped, including the font step. A failure
    ''' on one element, such as a component without Text or Font, is logged and the loop moves on.
    ''' </summary>
    Private Sub ChangeFont(Controls As Object)
        For Each El As Object In Controls
            Try
                If TypeOf El Is Form Then
                    Continue For
                ElseIf TypeOf El Is Timer Then
                    Continue For
                ElseIf TypeOf El Is ToolTip Then
                    Continue For
                ElseIf TypeOf El Is ScintillaEdit Then
                    Continue For
                ElseIf TypeOf El Is ImageList Then
                    Continue For
                ElseIf TypeOf El Is ToolStrip Then
                    ChangeFont(El.Items)
                ElseIf TypeOf El Is ToolStripDropDownButton Then
                    ChangeFont(El.DropDownItems)
                ElseIf TypeOf El Is ToolStripMenuItem Then
                    ChangeFont(El.DropDownItems)
                ElseIf TypeOf El Is WebBrowser Then
                    ' Web browsers outside this list also get SetWebFont, and every web browser
                    ' still reaches the font assignment below.
                    If Not "wbEdit|wbPrint|wbHint".Contains(El.Name) Then
                        Call SetWebFont(El)
                    End If
                ElseIf TypeOf El Is Control Then
                    ChangeFont(El.Controls)
                End If
                If El.Text.Endswith(" ") Then
                    El.Font = BoldFont
                Else
                    El.Font = AppFont
                End If
            Catch ex As Exception
                Console.WriteLine(ex)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads the designer's private "components" container by reflection, because context menus are
    ''' not in Controls. Returns an empty collection while that field is Nothing.
    ''' </summary>
    Private ReadOnly Property FormComponents As System.ComponentModel.ComponentCollection
        Get
            Dim Components As System.ComponentModel.IContainer =
                CType(Me.GetType().GetField("components",
                    Reflection.BindingFlags.NonPublic Or
                    Reflection.BindingFlags.Instance).GetValue(Me),
                        System.ComponentModel.IContainer)
            Return If(Components Is Nothing,
                New System.ComponentModel.ComponentCollection(New _
                    System.ComponentModel.IComponent() {}),
                        Components.Components)
        End Get
    End Property

    ''' <summary>
    ''' OpenForms is reversed so the newest form comes first; returns the first HelpForm with both a
    ''' non-empty path and a non-empty topic, or Nothing.
    ''' </summary>
    Private Function GetOpenForm() As HelpForm
        For Each Form As HelpForm In Application.OpenForms.OfType(Of HelpForm).Reverse
            If Form.HelpPath > "" And Form.HelpTopic > "" Then
                Return Form
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Load calls this once, before SetFormStyle reads Strips; a second call would add the same
    ''' strips again.
    ''' </summary>
    Sub GetToolStrips(Controls As Object)
        For Each Ctrl As Control In Controls
            If TypeOf Ctrl Is ToolStrip Then
                Strips.Add(Ctrl)
            End If
            GetToolStrips(Ctrl.Controls)
        Next
    End Sub

    Sub New()
        InitializeComponent()
    End Sub

    Private Sub HelpForm_Enter(sender As Object, e As EventArgs) Handles Me.Enter

        _IsActive = True

    End Sub

    Private Sub HelpForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Call WriteState($"Form Closed - {Name}", "")

    End Sub

    Private Sub HelpForm_HelpRequested(Sender As HelpForm, HlpEvent As HelpEventArgs) Handles Me.HelpRequested

        Call ShowHelp(Sender)

        HlpEvent.Handled = True

    End Sub

    Private Sub HelpForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave

        _IsActive = False

    End Sub

    Private Sub HelpForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Cursor.Current = Cursors.WaitCursor

        Call WriteState($"Form Load - {Name}", "")

        Call GetToolStrips(Controls)

        ' Layout stays suspended so the renderer and font changes cause a single relayout.
        SuspendLayout()

        ' Initialise Form Styles
        For Each Bar As StatusStrip In Controls.OfType(Of StatusStrip)
            Bar.Renderer = Render
        Next
        For Each Menu As ContextMenuStrip In FormComponents.OfType(Of ContextMenuStrip)
            Menu.Renderer = Render
        Next
        Call SetFormStyle()
        Call SetFormFont()

        ResumeLayout()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub HelpForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If WindowState <> FormWindowState.Minimized Then

            ' Only non-minimized states are kept, so WndProc can restore to normal or maximized.
            _WindowState = WindowState

        End If

    End Sub

    Private Sub HelpForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        _IsShown = True

    End Sub

    Private Sub HelpForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

    End Sub

    Public Property HelpPath As String
    Public Property HelpTopic As String

    Friend Event AppChanged(Type As NotifyChangeEnum)

    Friend ReadOnly Property IsActive As Boolean
    Friend ReadOnly Property IsShown As Boolean

    Friend Sub RaiseAppChanged(Type As NotifyChangeEnum)

        RaiseEvent AppChanged(Type)

    End Sub

    Friend Sub RequestHelp()

        Call ShowHelp(Me)

    End Sub

    Friend Sub SetFormFont()

        ChangeFont(Controls)
        ChangeFont(FormComponents)

    End Sub

    Private Strips As New List(Of ToolStrip)

    Friend Sub SetFormStyle()

        ' Initialise Form Styles
        For Each Bar In Strips
            Bar.Renderer = Render
            If Bar.Stretch Then
                SetItemSize(Bar)
                SetItemText(Bar)
            End If
        Next

    End Sub

    Friend Sub SetHeight(Control As Control)

        ' Height minus client height is the border and caption size, so the client area ends 4
        ' pixels below the control. For example, Height 500, client height 461 and Control.Bottom
        ' 300 give 39 + 300 + 4 = 343.
        Height = Height - ClientRectangle.Height + Control.Bottom + 4

    End Sub

    Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)

        ' Under Mono an auto-sized form takes the size Windows gives it (HForm.AutoBounds).
        Dim Size As Size = HelpViewer.HForm.AutoBounds(Me, New Size(width, height), specified)
        MyBase.SetBoundsCore(x, y, Size.Width, Size.Height, specified)

    End Sub

    Private Sub SetItemSize(Toolbar As ToolStrip)

        Toolbar.ImageScalingSize = New Size(AppButtonSize, AppButtonSize)
        ' Turning AutoSize off and on again makes the strip resize for the new image size.
        Toolbar.AutoSize = False
        Toolbar.AutoSize = True

    End Sub

    Private Sub SetItemText(Toolbar As ToolStrip)

        For Each Button As ToolStripItem In Toolbar.Items
            If Button.TextImageRelation = TextImageRelation.ImageAboveText Then
                Button.DisplayStyle = AppButtonStyle
            End If
        Next

    End Sub

    Private _WindowState As FormWindowState

    Public Sub ShowHelp()

        Call ShowHelp(Me)

    End Sub

    ''' <summary>
    ''' Fills in a missing path or topic from ParentForm, then Owner, then the newest fully set
    ''' HelpForm. Values already found are kept, so an empty path with topic "pack.htm" and an owner
    ''' path "help/" give "help/pack.htm". Shows nothing if no form is found.
    ''' </summary>
    Private Sub ShowHelp(Sender As HelpForm)

        Dim Relay = Sender
        Dim Topic = Relay.HelpTopic
        Dim Path = Relay.HelpPath

        Do While Path = "" Or Topic = ""
            If Relay.ParentForm IsNot Nothing Then
                Relay = Relay.ParentForm
            ElseIf Relay.Owner IsNot Nothing Then
                Relay = Relay.Owner
            Else
                Relay = GetOpenForm()
            End If
            If Relay Is Nothing Then Exit Sub
            If Topic = "" Then Topic = Relay.HelpTopic
            If Path = "" Then Path = Relay.HelpPath
        Loop

        Call HelpMod.ShowHelpView(Path & Topic)

    End Sub

    ''' <summary>
    ''' Uses the newest HelpForm that has a path and appends the given topic; does nothing if no
    ''' open form has a path.
    ''' </summary>
    Friend Sub ShowHelpTopic(Topic As String)

        For Each HelpForm As HelpForm In Application.OpenForms.OfType(Of HelpForm).Reverse
            If HelpForm.HelpPath > "" Then
                Call HelpMod.ShowHelpView(HelpForm.HelpPath & Topic)
                Exit Sub
            End If
        Next

    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)

        ' The matching message restores a minimized window to its last recorded state and brings
        ' it forward, without passing the message to the base handler.
        If m.Msg = PP_ACTIVATE And m.WParam = ProgramMode Then

            If WindowState = FormWindowState.Minimized Then

                WindowState = _WindowState

            End If

            BringToFront()

            Activate()

        Else
            MyBase.WndProc(m)
        End If

    End Sub

End Class
