' Edits a parcel's weight and three dimensions through four text boxes, and keeps named presets in
' a combo box. The GetMetrics overloads read the boxes into a carrier or preset structure,
' converting each text to a decimal with three places. The SetMetrics overloads write the values
' back, with weight formatted to three decimals. Presets are loaded into the combo box on Load and
' handed back to ParcelMetrics on FormClosing, so added, updated and removed presets are stored
' whether the dialog closes with Save or Cancel.
Imports GarteFen.PackingPartnerV3.RecordMod
Imports GarteFen.Extensions.ExtensionMod
Imports GarteFen.PackingPartnerV3.PublicMod

Friend Class ParcelMetricsDlg

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click

        If Inp.ShowDialog("Name to show on preset", "", False, False) Then
            Dim pms As New ParcelMetrics.QuickMetricStruct
            GetMetrics(pms)
            pms.Name = Inp.Result
            ' Items.Add returns the new item's index, so selecting it raises SelectedIndexChanged,
            ' which writes the same values back into the boxes and enables Remove and Update.
            cbPresets.SelectedIndex = cbPresets.Items.Add(pms)
        End If

    End Sub
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        cbPresets.Items.Remove(cbPresets.SelectedItem)
    End Sub
    Private Sub btUpdate_Click(sender As Object, e As EventArgs) Handles btUpdate.Click
        If Inp.ShowDialog("Name to show on preset", cbPresets.Text, False, False) Then
            Dim pms As New ParcelMetrics.QuickMetricStruct
            GetMetrics(pms)
            pms.Name = Inp.Result
            ' Replacing the item in place keeps its position in the list; this needs a selected
            ' item, and only the selection handler enables Update, when SelectedIndex is zero or
            ' more.
            cbPresets.Items(cbPresets.SelectedIndex) = pms
        End If
    End Sub
    Private Sub CarrierMetricsDlg_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        SetHeight(sStrip)

    End Sub

    Private Sub cbPresets_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPresets.SelectedIndexChanged
        ' An index of -1 means nothing is selected, for example after the selected preset is
        ' removed.
        If cbPresets.SelectedIndex >= 0 Then
            SetMetrics(CType(cbPresets.SelectedItem, ParcelMetrics.QuickMetricStruct))
            btRemove.Enabled = True
            btUpdate.Enabled = True
        Else
            btRemove.Enabled = False
            btUpdate.Enabled = False
        End If
    End Sub

    Public Overloads Sub GetMetrics(ByRef Carrier As CarrierStruct)
        Carrier.Weight = TxtWeight.Text.ToDec(3)
        Carrier.Height = TxtHeight.Text.ToDec(3)
        Carrier.Width = TxtWidth.Text.ToDec(3)
        Carrier.Depth = TxtDepth.Text.ToDec(3)
    End Sub
    Public Overloads Sub GetMetrics(ByRef Metrics As ParcelMetrics.QuickMetricStruct)
        With Metrics.Metrics
            .Weight = TxtWeight.Text.ToDec(3)
            .Height = TxtHeight.Text.ToDec(3)
            .Width = TxtWidth.Text.ToDec(3)
            .Depth = TxtDepth.Text.ToDec(3)
        End With
    End Sub

    Private Sub ParcelMetricsDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ParcelMetrics.SetMetricPresets(cbPresets)
    End Sub

    Private Sub ParcelMetricsDlg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The apply option can only be used, and starts ticked, when Gbl.UseStored is set.
        ChkApply.Enabled = Gbl.UseStored
        ChkApply.Checked = Gbl.UseStored
        ParcelMetrics.GetMetricPresets(cbPresets)
    End Sub

    Public Overloads Sub SetMetrics(Carrier As CarrierStruct)
        TxtWeight.Text = fKgs(Carrier.Weight, "0.000")
        ' Dimensions are converted to text without a format string, unlike weight.
        TxtHeight.Text = Carrier.Height
        TxtWidth.Text = Carrier.Width
        TxtDepth.Text = Carrier.Depth
    End Sub
    Public Overloads Sub SetMetrics(Metrics As ParcelMetrics.QuickMetricStruct)
        With Metrics.Metrics
            TxtWeight.Text = fKgs(.Weight, "0.000")
            TxtHeight.Text = .Height
            TxtWidth.Text = .Width
            TxtDepth.Text = .Depth
        End With
    End Sub

End Class
