' Runs a modal carrier-selection dialog for one record. It builds a ClientDlg with dropdowns for
' carrier, service, three format options, label count and metrics, then fills them from a named
' preset or from the record's carrier. On OK it writes the chosen values back into Record.Carrier.
' The Carrier property converts between the controls and a CarrierStruct in both directions. The
' Change flag stops message refreshes while a carrier switch rewrites the other boxes. Closing
' with Ignore opens a dialog to store or delete presets, and the carrier dialog stays open.
Imports GarteFen.Extensions
Imports GarteFen.FileSystemExt
Imports GarteFen.Visual
Friend Class ClientCarrierCls

    ''' <summary>
    ''' An empty array means no filter; a non-empty one restricts the carrier list (and Services the
    ''' service list) to names that also appear in it.
    ''' </summary>
    Friend Carriers() As String = {}
    Friend Services() As String = {}
    ''' <summary>
    ''' Row data shown in the dialog; GetMessages overwrites Record.Carrier from the controls while
    ''' the dialog is visible.
    ''' </summary>
    Friend Record As RecordMod.RecordStruct
    Friend CheckWeight As Boolean = True
    Friend ShowGrams As Boolean = False

    ''' <summary>
    ''' The host sets Cancel to True to keep the dialog open; it is raised only after the
    ''' zero-weight check passes.
    ''' </summary>
    Friend Event ValidateCarrier(ByRef Cancel As Boolean)

    ''' <summary>
    ''' False while a carrier change repopulates the dependent boxes, so their TextChanged events
    ''' don't each refresh messages; GetMessages then runs once at the end.
    ''' </summary>
    Private Change As Boolean = True
    ''' <summary>
    ''' Row of the caption added after the nine inputs (Address 0 through Note 8), so
    ''' GetDemandCarrier sets it to 9.
    ''' </summary>
    Private MessageLine As Integer

    Private WithEvents CarrierBox As New DropBox
    Private WithEvents ServiceBox As New DropBox
    Private WithEvents FNameBox As New DropBox
    Private WithEvents FCodeBox As New DropBox
    Private WithEvents FClassBox As New DropBox
    Private WithEvents MetricBox As New MetricBox
    Private WithEvents QuantityBox As New DropBox
    Private WithEvents CarrierDlg As New ClientDlg

    Private Sub CarrierBox_TextChanged(sender As Object, e As System.EventArgs) Handles CarrierBox.TextChanged
        ' Runs even when Change is False, such as when the Carrier setter changes CarrierBox, so
        ' the option lists always follow the current carrier.
        SetCarrierOptions()
        If Change Then
            Change = False
            ' A preset key applies that preset and keeps its name in StatusText, which
            ' ShowSavePreset reads to choose delete mode; any other carrier clears the dependent
            ' fields.
            If ClientPresetMod.ClientPresets.ContainsKey(CarrierBox.Text) Then
                CarrierDlg.StatusText = CarrierBox.Text
                Me.Carrier = ClientPresetMod.ClientPresets(CarrierBox.Text)
            Else
                ServiceBox.Text = ""
                FCodeBox.Text = ""
                FNameBox.Text = ""
                FClassBox.Text = ""
                CarrierDlg.StatusText = ""
            End If
            GetMessages()
            Change = True
        End If
    End Sub

    Private Property Carrier As RecordMod.CarrierStruct
        Get
            Dim Value As New RecordMod.CarrierStruct
            With Value
                ' "RoyalMail" is stored with an empty Account; any other carrier name goes into
                ' Account under Export "Other Carrier".
                If CarrierBox.Text = "RoyalMail" Then
                    .Export = "Royal Mail"
                    .Account = ""
                Else
                    .Export = "Other Carrier"
                    .Account = CarrierBox.Text
                End If
                .Service = ServiceBox.Text
                .NumParcels = NumParcels
                .FormatName = FNameBox.Text
                .FormatClass = FClassBox.Text
                .FormatCode = FCodeBox.Text
                .Weight = MetricBox.Weight
                .Height = MetricBox.Height
                .Width = MetricBox.Width
                .Depth = MetricBox.Depth
                Return .Self
            End With
        End Get
        Set(value As RecordMod.CarrierStruct)
            ' Substring test against the literal: Export "2D Label", "Royal Mail", or any
            ' substring of "2D Label|Royal Mail", including an empty string, selects RoyalMail.
            If "2D Label|Royal Mail".Contains(value.Export) Then
                CarrierBox.Text = "RoyalMail"
            Else
                CarrierBox.Text = value.Account
            End If
            ServiceBox.Text = value.Service
            QuantityBox.Text = value.NumParcels
            FNameBox.Text = value.FormatName
            FClassBox.Text = value.FormatClass
            FCodeBox.Text = value.FormatCode
            ' With MetricOverride "No", metrics stay those of Record.Carrier, so applying a preset
            ' leaves the record's dimensions as they were.
            If Ini.RegStr("Client", "MetricOverride", "") = "No" Then
                MetricBox.Weight = Record.Carrier.Weight
                MetricBox.Height = Record.Carrier.Height
                MetricBox.Width = Record.Carrier.Width
                MetricBox.Depth = Record.Carrier.Depth
            Else
                MetricBox.Weight = value.Weight
                MetricBox.Height = value.Height
                MetricBox.Width = value.Width
                MetricBox.Depth = value.Depth
            End If
        End Set
    End Property

    Private Sub CarrierDlg_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles CarrierDlg.FormClosing
        If CarrierDlg.DialogResult = DialogResult.OK Then
            ' Loads Record.Carrier back into the controls; GetMessages has kept it current while
            ' the dialog was open.
            Carrier = Record.Carrier

            ' A zero weight writes its error into row 8, the Note label, and cancels the close;
            ' otherwise the host validates.
            If CheckWeight And Record.Carrier.Weight = 0D Then
                CarrierDlg.GetControl(0, 8).Text = "Weight cannot be zero"
                e.Cancel = True
            Else
                RaiseEvent ValidateCarrier(e.Cancel)

            End If
            If e.Cancel Then Beep()
        ElseIf CarrierDlg.DialogResult = DialogResult.Ignore Then
            ShowSavePreset()
            ' Keeps the carrier dialog open after the preset dialog closes.
            e.Cancel = True
        End If
    End Sub

    Private Sub CarrierDlg_Shown(sender As Object, e As System.EventArgs) Handles CarrierDlg.Shown
        GetMessages()
    End Sub

    ''' <summary>
    ''' Courier names come in CarrierAPI order, filtered by Carriers when it is non-empty, and every
    ''' preset key is appended. CarrierBox.Sorted orders them for display. A preset key equal to a
    ''' courier name appears twice.
    ''' </summary>
    Private Function ClientCarrierNames() As String()
        Dim CarrierList As New List(Of String)
        If Carriers.Length Then
            For Each Name As String In CarrierAPI.CourierNames(True)
                If Carriers.Contains(Name) Then CarrierList.Add(Name)
            Next
        Else
            CarrierList.AddRange(CarrierAPI.CourierNames(True))
        End If
        For Each Preset In ClientPresetMod.ClientPresets
            CarrierList.Add(Preset.Key)
        Next
        Return CarrierList.ToArray
    End Function

    Private Function ClientServiceNames() As String()
        If Services.Length Then
            ' Service names for the carrier currently in CarrierBox, kept only if listed in
            ' Services.
            Return CarrierAPI.CarrierServiceNames(CarrierBox.Text).Where(Function(n As String) Services.Contains(n)).ToArray
        Else
            Return CarrierAPI.CarrierServiceNames(CarrierBox.Text)
        End If
    End Function

    ''' <summary>
    ''' Builds the dialog rows in a fixed order that the row indices elsewhere rely on: option
    ''' captions at 3, 4 and 5, Note at 8, and messages at 9. It returns True only on OK, after
    ''' copying the controls into Record.Carrier.
    ''' </summary>
    Public Function GetDemandCarrier() As Boolean
        On Error GoTo ErrorHandler
        ' Takes its font from the active form and centres on it; with no active form it uses a
        ' 20-point application font centred on screen.
        If Form.ActiveForm IsNot Nothing Then
            CarrierDlg.Font = Form.ActiveForm.Font
            CarrierDlg.StartPosition = FormStartPosition.CenterParent
        Else
            CarrierDlg.Font = New Font(AppFontName, 20)
            CarrierDlg.StartPosition = FormStartPosition.CenterScreen
        End If
        CarrierDlg.Width = 780
        CarrierDlg.SetColumns(30, 70)
        CarrierDlg.AddTitle("Choose Carrier Service")
        CarrierDlg.SetButtonText("Create", "Cancel", "Preset")
        CarrierDlg.AddInput(New Label, Fmt.ShortAddress(Record.Delivery.Address).Replace("<br>", ", "), "Address", Nothing, 0, 1, False)
        CarrierDlg.AddInput(CarrierBox, "", "Carrier", ClientCarrierNames, 0, 1, False)
        CarrierDlg.AddInput(ServiceBox, "", "Service", Nothing, 0, 1, False)
        CarrierDlg.AddInput(FNameBox, "", " ", Nothing, 0, 1, False)
        CarrierDlg.AddInput(FCodeBox, "", " ", Nothing, 0, 1, False)
        CarrierDlg.AddInput(FClassBox, "", " ", Nothing, 0, 1, False)
        CarrierDlg.AddInput(QuantityBox, 1, "No. Labels", {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, 0, 1, False)
        CarrierDlg.AddInput(MetricBox, "", "Metrics", Nothing, 0, 1, False)
        MetricBox.ShowGrams = ShowGrams
        CarrierDlg.AddInput(New Label, Record.Status.Packing.SendNote, "Note", Nothing, 0, 1, False)
        CarrierDlg.AddCaption(Record.Carrier.LabelError)
        MessageLine = 9

        ' "None" or an empty setting means no override, so the record's own carrier initialises
        ' the controls.
        Dim Preset As String = Ini.RegStr("Client", "PresetOverride", "").Replace("None", "")
        If Preset > "" Then
            Carrier = ClientPresetMod.ClientPresets(Preset)
        Else
            Carrier = Record.Carrier
        End If

        If CarrierDlg.ShowDialog(PublicMod.ClientFrm) = DialogResult.OK Then
            ' Label counts are fetched before Record.Carrier is replaced with the final control
            ' values.
            DemandLabel.GetDemandLabelCounts()
            Record.Carrier = Carrier
            Return True
        Else
            Return False
        End If
        Exit Function
' The error is logged with an empty message, and execution continues at the statement after the
' one that failed.
ErrorHandler:
        WriteError("")
        Resume Next
    End Function

    Private Sub GetMessages()
        ' Before the dialog is shown, events raised by the initial Carrier assignment do nothing
        ' here; the Shown handler makes the first call instead.
        If CarrierDlg.Visible Then
            Record.Carrier = Carrier
            DemandLabel.GetCarrierMessages(Record, CarrierDlg.GetControl(0, MessageLine).Text)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the carrier list after a preset is added or deleted and records that name in
    ''' StatusText.
    ''' </summary>
    Private Sub ListCarriers(Name As Object)
        CarrierBox.Items.Clear()
        CarrierBox.Items.AddRange(ClientCarrierNames)
        CarrierDlg.StatusText = Name
    End Sub

    Friend Sub New()
        CarrierBox.Sorted = True
    End Sub

    Private ReadOnly Property NumParcels() As Integer
        Get
            ' Val reads leading digits, so "3x" gives 3; text that is blank, non-numeric or below
            ' 1 gives 1.
            Dim P As Integer = Val(QuantityBox.Text)
            Return If(P >= 1, P, 1)
        End Get
    End Property

    ''' <summary>
    ''' CourierOptionLabels returns captions at indices 0, 1 and 2 for code, name and class, and
    ''' these go to rows 4, 3 and 5. An empty caption blanks the row label and disables its box.
    ''' CourierOptions returns colon-separated item lists in the same index order, so "A:B" adds two
    ''' items.
    ''' </summary>
    Private Sub SetCarrierOptions()
        ServiceBox.Items.Clear()
        FCodeBox.Items.Clear()
        FNameBox.Items.Clear()
        FClassBox.Items.Clear()
        Dim Lbls() As String = DemandLabel.CourierOptionLabels(CarrierBox.Text)
        If Lbls(0) > "" Then
            CarrierDlg.SetValue(0, 4, Lbls(0))
            FCodeBox.Enabled = True
        Else
            CarrierDlg.SetValue(0, 4, " ")
            FCodeBox.Enabled = False
        End If
        If Lbls(1) > "" Then
            CarrierDlg.SetValue(0, 3, Lbls(1))
            FNameBox.Enabled = True
        Else
            CarrierDlg.SetValue(0, 3, " ")
            FNameBox.Enabled = False
        End If
        If Lbls(2) > "" Then
            CarrierDlg.SetValue(0, 5, Lbls(2))
            FClassBox.Enabled = True
        Else
            CarrierDlg.SetValue(0, 5, " ")
            FClassBox.Enabled = False
        End If
        Lbls = ClientServiceNames()
        ServiceBox.Items.AddRange(Lbls)
        Lbls = DemandLabel.CourierOptions(CarrierBox.Text)
        If Lbls(0) > "" Then FCodeBox.Items.AddRange(Lbls(0).Split(":"))
        If Lbls(1) > "" Then FNameBox.Items.AddRange(Lbls(1).Split(":"))
        If Lbls(2) > "" Then FClassBox.Items.AddRange(Lbls(2).Split(":"))
    End Sub

    Private Sub ShowMessage(Caption As String, Text As String)
        Using Dlg As New ClientDlg
            ' Owned by the carrier dialog and centred on it.
            Dlg.Owner = CarrierDlg
            Dlg.Font = CarrierDlg.Font
            Dlg.Width = 600
            Dlg.SetButtonText("OK", "", "")
            Dlg.StartPosition = FormStartPosition.CenterParent
            Dlg.ShowMessage(Caption, Text, False)
        End Using
    End Sub

    Private Sub ShowSavePreset()
        Using Dlg As New ClientDlg
            Dlg.Font = CarrierDlg.Font
            Dlg.StartPosition = FormStartPosition.CenterParent
            Dlg.Width = 680
            Dlg.SetColumns(35, 65)
            ' A StatusText that names an existing preset opens the dialog in delete mode with the
            ' name locked. Otherwise it opens in store mode with an empty, editable name.
            Dim PresetName As String = CarrierDlg.StatusText
            PresetName = If(PresetName > "", PresetName, "")
            PresetName = If(ClientPresets.ContainsKey(PresetName), PresetName, "")
            Dlg.AddInput(New TextBox, PresetName, "Name", Nothing, 0, 1, False)
            If PresetName > "" Then
                Dlg.AddTitle("Delete Carrier Preset")
                Dlg.SetButtonText("Delete", "Cancel", "")
            Else
                Dlg.AddTitle("Store Carrier Preset")
                Dlg.SetButtonText("Store", "Cancel", "")
            End If
            Dlg.AddInput(New TextBox, CarrierBox.Text, "Carrier", Nothing, 0, 1, False)
            Dlg.AddInput(New TextBox, ServiceBox.Text, "Service", Nothing, 0, 1, False)
            Dlg.AddInput(New TextBox, FNameBox.Text, CarrierDlg.GetValue(0, 3), Nothing, 0, 1, False)
            Dlg.AddInput(New TextBox, FCodeBox.Text, CarrierDlg.GetValue(0, 4), Nothing, 0, 1, False)
            Dlg.AddInput(New TextBox, FClassBox.Text, CarrierDlg.GetValue(0, 5), Nothing, 0, 1, False)
            ' Only the name field can be typed into; the other rows just show the current
            ' selection.
            Dlg.TextEditable = False
            Dlg.GetControl(1, 0).Enabled = (PresetName = "")
            If Dlg.ShowDialog = DialogResult.OK Then
                If PresetName = "" Then
                    ' Column 1, row 0 holds the value of the Name input.
                    StorePreset(Dlg.GetValue(1, 0))
                Else
                    ClientPresetMod.DeleteCarrierPreset(Dlg.GetValue(1, 0))
                    ListCarriers(PresetName)
                End If
            End If
        End Using
    End Sub

    Private Sub StorePreset(Name As String)
        ' An empty or existing name only shows a message. Otherwise the current control values are
        ' saved under that name.
        If Name > "" Then
            If ClientPresets.ContainsKey(Name) Then
                ShowMessage("Store Carrier Preset", String.Format("{0}, already exists", Name))
            Else
                ClientPresetMod.SaveClientPreset(Name, Carrier)
                ListCarriers(Name)
            End If
        Else
            ShowMessage("Store Carrier Preset", "To store a preset, please enter a name")
        End If
    End Sub

    Private Sub TextBox_TextChanged(sender As Object, e As System.EventArgs) Handles FClassBox.TextChanged, FCodeBox.TextChanged, FNameBox.TextChanged, ServiceBox.TextChanged, MetricBox.TextChanged, MetricBox.TextChanged, QuantityBox.TextChanged
        ' Editing any other field refreshes messages and clears StatusText, so the preset name is
        ' forgotten and the Preset button offers storing rather than deleting.
        If Change Then
            GetMessages()
            CarrierDlg.StatusText = ""
        End If
    End Sub

End Class
