' Builds text-box based input controls for WinForms forms. DropBox, FileBox and FolderBox each
' dock a flat button at their right edge and, on every resize, size it to 1.2 times the box height
' and send the edit control's right-margin message so typed text stops before the button. DropBox
' keeps its list in a hidden ComboBox whose dropdown it opens and steers from the text box, while
' FileBox and FolderBox fill their text from a file or folder dialog. MetricBox puts a weight box
' and three dimension boxes in one six-column row and re-raises their text changes as one event,
' and NumberBox passes itself to NumberPad whenever it gets focus.
Imports GarteFen.Extensions.General
Imports Microsoft.WindowsAPICodePack.Dialogs
Public Class DropBox
    Inherits TextBox
    ''' <summary>
    ''' When true, typing in the box jumps the list to the first item whose text starts with what
    ''' was typed.
    ''' </summary>
    Public Property UseSearch As Boolean = False
    Private WithEvents BtnDrop As Button = New Button
    ''' <summary>
    ''' Never shown itself; it only supplies the item list and the dropdown that opens below the
    ''' text box.
    ''' </summary>
    Private WithEvents ComboBox As ComboBox = New ComboBox
    Private Sub BtnDrop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDrop.Click
        ' Each click flips the dropdown, so a second click closes a list the first one opened.
        ComboBox.DroppedDown = Not ComboBox.DroppedDown
    End Sub
    Private Sub ComboBox_DropDownStyleChanged(sender As Object, e As EventArgs) Handles ComboBox.DropDownStyleChanged
        Me.ReadOnly = (ComboBox.DropDownStyle <> ComboBoxStyle.DropDownList)
    End Sub
    Private Sub ComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox.SelectedValueChanged
        ' Skipped while a search is selecting an item, so the prefix being typed is not replaced
        ' by the full item text in the middle of typing.
        If Not Searched Then Me.Text = ComboBox.Text
    End Sub
    Private Sub DropBox_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        ComboBox.Font = Me.Font
    End Sub
    Private Sub DropBox_ForeColorChanged(sender As Object, e As EventArgs) Handles Me.ForeColorChanged
        ComboBox.ForeColor = Me.ForeColor
    End Sub
    Private Sub DropBox_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                ComboBox.DroppedDown = True
                ' Up wraps from the first item, or from no selection (-1), to the last item; on an
                ' empty list Count - 1 is -1, which leaves nothing selected.
                If ComboBox.SelectedIndex > 0 Then
                    ComboBox.SelectedIndex -= 1
                Else
                    ComboBox.SelectedIndex = ComboBox.Items.Count - 1
                End If
                ' Keeps the arrow key from going on to the text box, so it acts only as list
                ' navigation.
                e.SuppressKeyPress = True
            Case Keys.Down
                ComboBox.DroppedDown = True
                ' Down wraps from the last item to the first, and goes to index 0 when nothing is
                ' selected; an empty list keeps no selection.
                If ComboBox.SelectedIndex < ComboBox.Items.Count - 1 Then
                    ComboBox.SelectedIndex += 1
                ElseIf ComboBox.Items.Count > 0 Then
                    ComboBox.SelectedIndex = 0
                End If
                e.SuppressKeyPress = True
        End Select
    End Sub
    Private Sub DropBox_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        ' Leaving the box with the list open takes the highlighted item's text as the value and
        ' closes the list; with the list closed, the typed text stays as it is.
        If ComboBox.DroppedDown Then
            Text = ComboBox.Text
            ComboBox.DroppedDown = False
        End If
    End Sub
    Private Sub DropBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        ' Runs only while the user is typing with search on; text set in code while the box lacks
        ' focus does not start a search.
        If Me.Focused And UseSearch Then
            For Each __Item As Object In ComboBox.Items
                ' Case-insensitive prefix match, e.g. typing "ap" over items "Banana", "Apple"
                ' selects "Apple" and opens the list, leaving the text "ap".
                If __Item.ToString.StartsWith(Text, StringComparison.OrdinalIgnoreCase) Then
                    Searched = True
                    ComboBox.SelectedItem = __Item
                    ComboBox.DroppedDown = True
                    Searched = False
                    Exit Sub
                End If
            Next
            ' No item starts with the text, so the list is closed, not left showing an older
            ' match.
            ComboBox.DroppedDown = False
        End If
    End Sub
    ''' <summary>
    ''' Set only around the selection made by a search; read by the SelectedValueChanged handler.
    ''' </summary>
    Private Searched As Boolean
    Public Property DropDownStyle As ComboBoxStyle
        Get
            Return ComboBox.DropDownStyle
        End Get
        Set(value As ComboBoxStyle)
            ComboBox.DropDownStyle = value
            Me.ReadOnly = (value = ComboBoxStyle.DropDownList)
        End Set
    End Property
    Public ReadOnly Property DropDownText As String
        Get
            ' Returns the selected item itself, or Nothing when no item is selected, not the text
            ' in the box.
            Return ComboBox.SelectedItem
        End Get
    End Property
    Public Property DropDownWidth As Integer
        Get
            Return ComboBox.DropDownWidth
        End Get
        Set(value As Integer)
            ComboBox.DropDownWidth = value
        End Set
    End Property
    Private Sub FolderBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The button width follows the box height; e.g. a height of 23 gives 27.6, stored as 28
        ' pixels.
        BtnDrop.Width = Me.Height * 1.2
        ' Puts the button width in the high word of lParam (28 << 16 for the example above) as the
        ' right margin, so the caret and text stop at the button's left edge.
        SendMessage(Me.Handle, MESSAGES.EM_SETMARGINS, 2, BtnDrop.Width << 16)
        ' Keeps the hidden ComboBox as wide as the box, so its dropdown lines up with the box's
        ' edges.
        ComboBox.Width = Me.Width
    End Sub
    Public ReadOnly Property Items As ComboBox.ObjectCollection
        Get
            Return ComboBox.Items
        End Get
    End Property
    Public Property MaxDropDownItems As Integer
        Get
            Return ComboBox.MaxDropDownItems
        End Get
        Set(value As Integer)
            ComboBox.MaxDropDownItems = value
        End Set
    End Property
    Public Sub New()
        AcceptsTab = True

        With BtnDrop
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 0
            ' Docking to the right keeps the button at the edge as the box resizes; its width
            ' comes from the Resize handler.
            .Dock = DockStyle.Right
            .Image = My.Resources.drop
            .Cursor = Cursors.Default
            ' Clicks on the button leave keyboard focus in the text box, which the arrow-key and
            ' LostFocus handlers rely on.
            .TabStop = False
        End With

        ComboBox.Visible = False
        ' Placed in the box's top-left corner so the dropdown opens just below the text area.
        ComboBox.Location = New Point(0, -4)
        ComboBox.FlatStyle = FlatStyle.Flat
        ComboBox.IntegralHeight = False

        Controls.Add(BtnDrop)
        Controls.Add(ComboBox)

    End Sub
    Public Property SelectedIndex As Boolean
        Get
            Return ComboBox.SelectedIndex <> 0
        End Get
        Set(value As Boolean)
            ComboBox.SelectedIndex = CInt(value)
        End Set
    End Property
    Public Property Sorted As Boolean
        Get
            Return ComboBox.Sorted
        End Get
        Set(value As Boolean)
            ComboBox.Sorted = value
        End Set
    End Property
End Class
Public Class FileBox
    Inherits TextBox
    Public Filter As String
    Public InitialDirectory As String
    Private WithEvents BtnFolder As Button
    Private Sub BtnFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFolder.Click
        Using fld As New OpenFileDialog
            ' Filter and InitialDirectory are read each time the button is clicked, so changes
            ' made after construction take effect.
            fld.Filter = Filter
            fld.InitialDirectory = InitialDirectory
            fld.CheckFileExists = True
            If fld.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Text = fld.FileName
                ' Gives focus back to the box once a file is chosen; when the dialog is cancelled
                ' the text stays the same.
                Focus()
            End If
        End Using
    End Sub
    Private Sub FolderBox_FontChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.FontChanged
        BtnFolder.Font = Font
    End Sub
    Private Sub FolderBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        BtnFolder.Width = Me.Height * 1.2
        SendMessage(Me.Handle, MESSAGES.EM_SETMARGINS, 2, BtnFolder.Width << 16)
    End Sub
    Public Sub New()
        BtnFolder = New Button()
        BtnFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        BtnFolder.FlatAppearance.BorderSize = 0
        BtnFolder.Dock = DockStyle.Right
        BtnFolder.Image = My.Resources.ellipsis
        BtnFolder.Cursor = Cursors.Default
        Controls.Add(BtnFolder)

    End Sub
End Class
Public Class FolderBox
    Inherits TextBox
    Private WithEvents BtnFolder As Button
    Private Sub BtnFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFolder.Click
        Using fld As New CommonOpenFileDialog
            fld.IsFolderPicker = True
            fld.EnsurePathExists = True
            ' The folder picker starts at the path already typed in the box.
            fld.InitialDirectory = Text
            If fld.ShowDialog = CommonFileDialogResult.Ok Then
                Text = fld.FileName
                Focus()
            End If
        End Using
    End Sub
    Private Sub FolderBox_FontChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.FontChanged
        BtnFolder.Font = Font
    End Sub
    Private Sub FolderBox_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        BtnFolder.Width = Me.Height * 1.2
        SendMessage(Me.Handle, MESSAGES.EM_SETMARGINS, 2, BtnFolder.Width << 16)
    End Sub
    Public Sub New()
        BtnFolder = New Button()
        BtnFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        BtnFolder.FlatAppearance.BorderSize = 0
        BtnFolder.Dock = DockStyle.Right
        BtnFolder.Image = My.Resources.ellipsis
        BtnFolder.Cursor = Cursors.Default
        Controls.Add(BtnFolder)

    End Sub
End Class
Public Class MetricBox
    Inherits FlowTable

    ''' <summary>
    ''' Raised for a change in any of the four inner boxes, with that inner box as sender.
    ''' </summary>
    Public Event TextChanged(sender As Object, e As EventArgs)

    Private WLbl As Label = New Label
    Private SLbl As Label = New Label
    Private WithEvents WeightBox As WeightBox = New WeightBox
    Private WithEvents HeightBox As TextBox = New TextBox
    Private WithEvents WidthBox As TextBox = New TextBox
    Private WithEvents DepthBox As TextBox = New TextBox

    Public Property Weight As Decimal
        Get
            ' With ShowGrams the box holds grams, so e.g. "1250" reads as 1.25 kg; Val takes only
            ' the leading number, so text that is not a number reads as 0.
            If ShowGrams Then
                Return Val(WeightBox.Text) / 1000
            Else
                Return Val(WeightBox.Text)
            End If
        End Get
        Set(value As Decimal)
            If ShowGrams Then
                ' Writes whole grams, zero-padded to four digits, e.g. 0.5 becomes "0500";
                ' otherwise kilos with three decimals, "0.500".
                WeightBox.Text = (value * 1000).ToString("0000")
            Else
                WeightBox.Text = value.ToString("0.000")
            End If
        End Set
    End Property

    Public Property Height As Integer
        Get
            Return Val(HeightBox.Text)
        End Get
        Set(value As Integer)
            ' The Integer is turned into its digits as text by implicit conversion.
            HeightBox.Text = value
        End Set
    End Property

    Public Property Width As Integer
        Get
            Return Val(WidthBox.Text)
        End Get
        Set(value As Integer)
            WidthBox.Text = value
        End Set
    End Property

    Public Property Depth As Integer
        Get
            Return Val(DepthBox.Text)
        End Get
        Set(value As Integer)
            DepthBox.Text = value
        End Set
    End Property

    Private Sub Box_TextChanged(sender As Object, e As EventArgs) Handles WeightBox.TextChanged, HeightBox.TextChanged, WidthBox.TextChanged, DepthBox.TextChanged
        RaiseEvent TextChanged(sender, e)
    End Sub

    Private Sub MetricBox_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        ' Passes the new font to every child, labels included.
        For Each Ctrl As Control In Controls
            Ctrl.Font = Font
        Next
    End Sub

    Public Sub New()
        On Error Resume Next
        AutoSize = True
        ' Six columns hold, in order, the weight box, its unit label, height, width, depth and the
        ' "mm" label.
        ColumnCount = 6

        WeightBox.Width = 120
        HeightBox.Width = 70
        WidthBox.Width = 70
        DepthBox.Width = 70
        WLbl.Text = "kg"
        SLbl.Text = "mm"
        Controls.Add(WeightBox)
        Controls.Add(WLbl)
        Controls.Add(HeightBox)
        Controls.Add(WidthBox)
        Controls.Add(DepthBox)
        Controls.Add(SLbl)
        ' The top margin of 8 matches the text boxes' margin so the labels line up with them; the
        ' right margin of 32 separates the weight from the dimensions.
        WLbl.Margin = New Padding(0, 8, 32, 0)
        WLbl.ForeColor = Color.White
        SLbl.Margin = New Padding(0, 8, 0, 0)
        SLbl.ForeColor = Color.White

        ' Gives only the text boxes, the WeightBox included, an 8-pixel margin on every side; the
        ' labels keep the margins set above.
        For Each Box In Controls
            If TypeOf Box Is TextBox Then
                Box.Margin = New Padding(8)
            End If
        Next
    End Sub
    Public Property ShowGrams As Boolean
        Get
            Return WeightBox.ShowGrams
        End Get
        Set(value As Boolean)
            WeightBox.ShowGrams = value
            ' The label follows the unit that WeightBox uses for its text.
            WLbl.Text = If(value, "gm", "kg")
        End Set
    End Property
End Class

Public Class NumberBox
    Inherits TextBox

    Private WithEvents Timer As New Timer

    Public Sub New()

    End Sub

    Private Sub NumberBox_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Each time the box gets focus it passes itself to NumberPad, and the timer is started for
        ' the select-all below.
        NumberPad.Show(Me)
        Timer.Start()
    End Sub

    Private Sub NumberBox_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged
        NumberPad.Font = Font
    End Sub

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
        Timer.Stop()
        ' Selecting after one timer tick, rather than in GotFocus, keeps the mouse click that gave
        ' focus from undoing the selection; Stop makes it happen once per focus.
        SelectAll()
    End Sub

End Class
