''' <summary>
''' Turns configured VAT rates into a tax-rate drop-down, and converts order trail states to and
''' from the display names shown for orders. OrderStatus builds a status line by pairing StatusName
''' with a formatted date. StatusIndex maps a display name back to its trail state.
''' </summary>
Module OrdersMod

        ''' <summary>
        ''' Each configured rate that reads as nonzero becomes an item, standard first and then
        ''' reduced. With standard 20 and reduced 5 the list is 20, 5, "0", and 20 is selected.
        ''' </summary>
        Friend Sub AddTaxRates(Combo As ComboBox)

            If Ini.Int("VAT", "Rate") Then
                Combo.Items.Add(Ini.Int("VAT", "Rate"))
            End If

            If Ini.Int("VAT", "Reduced") Then
                Combo.Items.Add(Ini.Int("VAT", "Reduced"))
            End If

            ' A zero option is added only when some rate exists, so with no rates configured the
            ' list stays empty and the combo is disabled below.
            If Combo.Items.Count Then
                Combo.Items.Add("0")
            End If

            If Combo.Items.Count Then
                Combo.SelectedIndex = 0
            Else
                Combo.Enabled = False
            End If

        End Sub

        Friend Function OrderStatus(Order As RecordMod.RecordStruct) As String

            ' With no trail date the edit date is shown, labelled Edited when the order was
            ' changed after its sale date and otherwise labelled with the state name. When a trail
            ' date exists it is shown with the state name. The format string keeps its leading
            ' space, separating the label from the day, month and time.
            If Order.Status.TrailDate.IsBlank Then
                If Order.SaleDate < Order.EditDate Then
                    Return "Edited" & Format(Order.EditDate, " dd-MMM HH:mm")
                Else
                    Return StatusName(Order.Status.TrailState) & Format(Order.EditDate, " dd-MMM HH:mm")
                End If
            Else
                Return StatusName(Order.Status.TrailState) & Format(Order.Status.TrailDate, " dd-MMM HH:mm")
            End If

        End Function

        ''' <summary>
        ''' A name not listed in the Select falls through and returns the enum's default value.
        ''' </summary>
        Friend Function StatusIndex(Name As String) As TrailMod.TrailStateEnum
            On Error Resume Next
            Select Case Name
                Case "Created"
                    Return TrailMod.TrailStateEnum.Ready
                Case "Cancelled"
                    Return TrailMod.TrailStateEnum.Cancelled
                Case "Waiting Payment"
                    Return TrailMod.TrailStateEnum.Failed
                Case "Waiting Stock"
                    Return TrailMod.TrailStateEnum.Queued
                Case "Transferred"
                    Return TrailMod.TrailStateEnum.Collected
                Case "Printed"
                    Return TrailMod.TrailStateEnum.Printed
                Case "Shipped"
                    Return TrailMod.TrailStateEnum.Shipped
                Case "Complete"
                    Return TrailMod.TrailStateEnum.Complete
            End Select

        End Function

        Friend Function StatusName(State As TrailMod.TrailStateEnum) As String
            On Error Resume Next
            Select Case State
                Case TrailMod.TrailStateEnum.Ready
                    Return "Created"
                Case TrailMod.TrailStateEnum.Cancelled
                    Return "Cancelled"
                Case TrailMod.TrailStateEnum.Failed
                    Return "Waiting Payment"
                Case TrailMod.TrailStateEnum.Queued
                    Return "Waiting Stock"
                Case TrailMod.TrailStateEnum.Collected
                    Return "Transferred"
                Case TrailMod.TrailStateEnum.Printed
                    Return "Printed"
                Case TrailMod.TrailStateEnum.Shipped
                    Return "Shipped"
                Case TrailMod.TrailStateEnum.Complete
                    Return "Updated"
            End Select
        End Function

End Module
