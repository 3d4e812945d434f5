''' <summary>
''' Dialog for editing one carrier setup and a list of named presets of it. The field _Carrier holds
''' the working carrier; calling SetCarrier(Records) before the form loads fills it. Load then fills
''' the preset list and shows _Carrier on the controls. GetCarrier reads the controls back into
''' _Carrier. Choosing a preset copies its values onto the controls. Closing the form for any
''' reason, Save or Cancel, writes the preset list back through SetCarrierPresets.
''' </summary>
Friend Class CarrierSettingsDlg

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        If Inp.ShowDialog("Name to show on menu", "", False, False) Then
            Dim p As New QuickCarrierStruct
            With p
                .Name = Inp.Result
                .Carrier = GetCarrier
                ' Adding the item and selecting it raises SelectedIndexChanged, which puts the new
                ' preset's values back on the controls and enables Remove and Update.
                cbPresets.SelectedIndex = cbPresets.Items.Add(p)
            End With
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Setting DialogResult closes a modal form, so no explicit Close is needed.
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        cbPresets.Items.Remove(cbPresets.SelectedItem)
    End Sub

    Private Sub btRevert_Click(sender As Object, e As EventArgs) Handles btRevert.Click
        ' Force is True, so the size and weight fields are restored as well, whatever the state of
        ' ChkMetrics.
        SetCarrier(_Carrier, True)
    End Sub

    Private Sub btUpdate_Click(sender As Object, e As EventArgs) Handles btUpdate.Click
        If Inp.ShowDialog("Name to show on menu", cbPresets.Text, False, False) Then
            Dim p As New QuickCarrierStruct
            With p
                .Name = Inp.Result
                .Carrier = GetCarrier
                ' Update is enabled only while SelectedIndex is 0 or more, so the index here
                ' points at a real item.
                cbPresets.Items(cbPresets.SelectedIndex) = p
            End With
        End If
    End Sub

    Private Sub CarrierSettingsDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SetCarrierPresets(cbPresets)
    End Sub

    Private Sub CarrierSettingsDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetCarrierPresets(cbPresets)
        SetCarrier(_Carrier, True)
    End Sub

    Private Sub cbPresets_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPresets.SelectedIndexChanged
        With cbPresets
            If .SelectedIndex >= 0 Then
                btRemove.Enabled = True
                btUpdate.Enabled = True
                SetCarrier(PresetCarrier, False)
            Else
                btRemove.Enabled = False
                btUpdate.Enabled = False
            End If
        End With
    End Sub

    Private Sub ChkMetrics_CheckedChanged(sender As Object, e As EventArgs) Handles ChkMetrics.CheckedChanged
        ' Reacts only while the box has focus, so a user click counts but a change made in code
        ' does not.
        If ChkMetrics.Focused Then
            If ChkMetrics.Checked Then
                If cbPresets.SelectedIndex >= 0 Then SetMetrics(PresetCarrier)
            Else
                ' Unchecking puts back the size and weight of the working carrier, undoing those
                ' taken from the preset.
                SetMetrics(_Carrier)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is not a pure read: each get overwrites the _Carrier field with the control values and
    ''' returns it, so later Revert and metric restores use these values.
    ''' </summary>
    Friend ReadOnly Property GetCarrier As CarrierStruct
        Get
            With Ctl
                _Carrier.Name = .cbCarrier.Text
                _Carrier.Method = .txMethod.Text
                _Carrier.Export = .cbExport.Text
                _Carrier.Account = .txAccount.Text
                _Carrier.Service = .txService.Text
                _Carrier.FormatName = .txFormat.Text
                _Carrier.FormatClass = .txClass.Text
                _Carrier.FormatCode = .txCode.Text
                _Carrier.NoShipTax = .chNoTax.Checked
                _Carrier.NumParcels = .nmParcels.Value
                _Carrier.ExportTerm = ExportTerm(.ChkTerms.Checked)
                _Carrier.Weight = .TxtWeight.Text.ToDec(3)
                _Carrier.Height = .TxtHeight.Text.ToDec(3)
                _Carrier.Width = .TxtWidth.Text.ToDec(3)
                _Carrier.Depth = .TxtDepth.Text.ToDec(3)
            End With
            Return _Carrier
        End Get
    End Property

    Private Sub lHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Opens help by sending the F1 key to the focused control.
        SendKeys.Send("{F1}")
    End Sub

    Private ReadOnly Property PresetCarrier As CarrierStruct
        Get
            If cbPresets.SelectedIndex >= 0 Then
                ' SelectedItem is an Object, so .Carrier is resolved late at run time and assumes
                ' the item is a QuickCarrierStruct.
                Return cbPresets.SelectedItem.Carrier
            Else
                Return Nothing
            End If
        End Get
    End Property

    Friend Sub SetCarrier(Carrier As CarrierStruct, Force As Boolean)
        With Ctl
            .SuspendLayout()
            .cbCarrier.Text = Carrier.Name
            .txMethod.Text = Carrier.Method
            ' An empty or missing Export shows as "None"; any other text has the two old label
            ' names swapped for the current ones.
            If Carrier.Export > "" Then
                .cbExport.Text = Carrier.Export.Replace("2D Label", "Royal Mail").Replace("API Label", "Other Carrier")
            Else
                .cbExport.Text = "None"
            End If
            .txAccount.Text = Carrier.Account
            .txService.Text = Carrier.Service
            .txFormat.Text = Carrier.FormatName
            .txClass.Text = Carrier.FormatClass
            .txCode.Text = Carrier.FormatCode
            .chNoTax.Checked = Carrier.NoShipTax
            .nmParcels.Value = Carrier.Parcels
            .ChkTerms.Checked = ExportDAP(Carrier.ExportTerm)
            ' Size and weight are copied only when forced or when ChkMetrics is checked, so
            ' picking a preset keeps the current metrics unless that box is ticked.
            If Force Or ChkMetrics.Checked Then
                SetMetrics(Carrier)
            End If
            .ResumeLayout()
        End With
    End Sub

    Friend Sub SetCarrier(Records() As RecordStruct)
        ' With no records, _Carrier keeps its earlier value.
        If Records.Count = 0 Then Exit Sub
        ' Starts from the first record, so fields not compared below (tax flag, parcels, terms,
        ' metrics) always come from it.
        _Carrier = Records(0).Carrier
        For Each Record In Records
            With Record.Carrier
                If .Name <> _Carrier.Name Then
                    ' For example, with names "A", "B", "A", the second record sets "(mixed)".
                    ' Later records can never equal "(mixed)", so the field stays mixed.
                    _Carrier.Name = "(mixed)"
                End If
                If .Method <> _Carrier.Method Then
                    _Carrier.Method = "(mixed)"
                End If
                If .Export <> _Carrier.Export Then
                    _Carrier.Export = "(mixed)"
                End If
                If .Account <> _Carrier.Account Then
                    _Carrier.Account = "(mixed)"
                End If
                If .Service <> _Carrier.Service Then
                    _Carrier.Service = "(mixed)"
                End If
                If .FormatName <> _Carrier.FormatName Then
                    _Carrier.FormatName = "(mixed)"
                End If
                If .FormatClass <> _Carrier.FormatClass Then
                    _Carrier.FormatClass = "(mixed)"
                End If
                If .FormatCode <> _Carrier.FormatCode Then
                    _Carrier.FormatCode = "(mixed)"
                End If
            End With
        Next
    End Sub

    Private Sub SetMetrics(Carrier As CarrierStruct)
        With Ctl
            .SuspendLayout()
            ' Weight is formatted with three decimals through fKgs. The three sizes are assigned
            ' directly as text.
            .TxtWeight.Text = fKgs(Carrier.Weight, "0.000")
            .TxtHeight.Text = Carrier.Height
            .TxtWidth.Text = Carrier.Width
            .TxtDepth.Text = Carrier.Depth
            .ResumeLayout()
        End With
    End Sub

    Private _Carrier As CarrierStruct

End Class
