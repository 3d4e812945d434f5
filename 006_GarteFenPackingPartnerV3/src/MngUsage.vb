''' <summary>
''' Tracks sales per channel and seller against a monthly allowance plus top-up credits, and keeps
''' these counts in step with the account server. GetUsageCounts rebuilds the in-memory list from
''' the server. It also rolls the month over when the computed renewal date differs from the one
''' saved in the ini file. SaveUsageCounts adds new records locally and pushes the totals back
''' through UpdateUsageCounts. Sales that fail to upload are kept in the ini-backed StoredCount, so
''' later credit checks still count them.
''' </summary>
Module MngUsage
    ''' <summary>
    ''' Shared by every member of the module; Names is cleared and refilled from the server on each
    ''' GetUsageCounts call.
    ''' </summary>
    Private Usage As UsageStruct

    Public Sub AddUsageCount(Channel As String, SellerId As String)
        For I As Integer = 0 To UBound(Usage.Names)
            With Usage.Names(I)
                ' An entry matches only when both channel and seller id match, so one seller on
                ' two channels is counted as two entries.
                If Channel = .Channel And SellerId = .SellerId Then
                    .ThisMonth += 1
                    Exit Sub
                End If
            End With
        Next
        ' The first sale for an unseen channel and seller pair starts a new entry at one.
        Dim NewName As New NameStruct
        NewName.Channel = Channel
        NewName.SellerId = SellerId
        NewName.ThisMonth = 1
        Usage.Names.Add(NewName)
    End Sub

    Public Function CheckUsageCount(Count As Integer) As Boolean
CheckUsage:
        If GetUsageCounts() Then
            ' This calls the default InCredit property: it is true when this month's total, plus
            ' unsent stored sales, plus Count still fits within MonthMax plus ExtraLeft.
            If Usage(Count) Then Return True
            If Msg.Show($"There are {Usage.MonthLeft} usage credits remaining, they will reset on {Usage.Renewal}.\nDo you want to topup your credits now?",
                        "Usage credits", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "") = ExtMsgBox.MsgResult.Button1 Then
                ' After a successful top-up, counts are fetched and checked again; declining or a
                ' failed top-up ends the function with its default result of False.
                If PayUsage.TopUp() Then GoTo CheckUsage
            End If
        Else
            Msg.Show("Error getting usage credits, please retry in a few minutes\n" &
                        "If this problem continues, please contact Gartefen Software.", "Usage credits", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If
    End Function

    Public Function GetUsageCounts() As Boolean
        Dim JsonResult As String = ""
        Dim Request As String = AccountAPI.UserJson("GetUsageCounts", True)
        Request &= JsonPair("serial", RegStatus.Serial, False) & "}}"

        ' The list is emptied before the request, so a failed request leaves no stale entries
        ' behind.
        Usage.Names.Clear()
        If AccountAPI.GetResponse(Request, JsonResult) Then
            Dim Response As Dictionary(Of String, Object) = FromJson(JsonResult)
            For Each Acc As Object In Response("accounts")
                With Usage.Names(Usage.Names.Extend(1))
                    .Channel = Acc("channel")
                    .SellerId = Acc("seller_id")
                    .ThisMonth = Acc("count")
                    .LastMonth = Acc("last_month")
                End With
            Next
            Usage.ExtraLeft = Response("extra")("combined")
            ' A renewal date different from the saved reset date means a new period has started,
            ' so the counts are rolled over.
            If Usage.Reset Then ResetUsageCounts()
            Return True
        End If
    End Function

    Public ReadOnly Property MonthlyUsage As String
        Get
            Return $"{Usage.MonthMax} sales per month - {Renew} {Usage.Renewal.ToShortDateString}<br>" &
                   $"{Usage.MonthLeft} sales remaining - {Usage.ExtraLeft} top-up remaining"
        End Get
    End Property

    Public Sub ResetUsageCounts()
        For I As Integer = 0 To UBound(Usage.Names)
            With Usage.Names(I)
                .LastMonth = .ThisMonth
                .ThisMonth = 0
            End With
        Next
        ' The new reset date is saved only when the upload succeeds, so a failed upload makes the
        ' next GetUsageCounts try the rollover again.
        If UpdateUsageCounts() Then Ini.Dat("Account", "Reset") = Usage.Renewal
    End Sub

    Public Sub SaveUsageCounts(Records As RecordMod.RecordStruct())
        ' Sales not yet uploaded are included, so a failed upload keeps both the old and the new
        ' batch in StoredCount.
        Usage.ActiveCount = Usage.StoredCount + Records.Count
        For Each Record As RecordMod.RecordStruct In Records
            AddUsageCount(Record.Channel, Record.SellerID)
        Next
        UpdateUsageCounts()
    End Sub
    Public Sub EnsureUsageReset()
        ' Seeds the reset date on first use, so the first fetch does not trigger a rollover.
        If Ini.Dec("Account", "Reset", 0) = 0 Then Ini.Dat("Account", "Reset") = Usage.Renewal
    End Sub

    Public Function UpdateUsageCounts() As Boolean
        Dim JsonResult As String = ""
        Dim Request As String = AccountAPI.UserJson("UpdateUsageCounts", True)
        Request &= JsonPair("serial", RegStatus.Serial, True)
        ' The number of top-up credits to charge for this batch is derived from the totals by
        ' DeductExtra.
        Request &= JsonPair("extra_to_deduct", Usage.DeductExtra, True)
        Request &= """accounts"":["
        For Each Name As NameStruct In Usage.Names
            Request &= "{"
            Request &= JsonPair("channel", Name.Channel, True)
            Request &= JsonPair("seller_id", Name.SellerId, True)
            Request &= JsonPair("count", Name.ThisMonth, True)
            Request &= JsonPair("last_month", Name.LastMonth, False)
            Request &= "},"
        Next
        ' Inside an interpolated string each "}}" produces one brace, so this closes the accounts
        ' array and two enclosing objects.
        Request = $"{Request.TrimList}]}}}}"

        If AccountAPI.GetResponse(Request, JsonResult) Then
            Usage.StoredCount = 0
            Return True
        Else
            ' On failure the unsent count is persisted, and InCredit keeps adding it to this
            ' month's total.
            Usage.StoredCount = Usage.ActiveCount
            Msg.Show("Error updating usage counts to server\n" &
                            "If this problem continues, please contact Gartefen Software.", "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
            Return False
        End If
    End Function

    Private Structure UsageStruct
        Public Names As NameStruct()
        Public ExtraLeft As Integer
        Public ActiveCount As Integer
        Default Public ReadOnly Property InCredit(Deduct As Integer) As Boolean
            Get
                ' Example: with MonthMax 2000, ExtraLeft 50, ThisMonth 1990 and StoredCount 0, a
                ' Deduct of 60 passes, because 2050 <= 2050.
                Return ThisMonth + StoredCount + Deduct <= MonthMax + ExtraLeft
            End Get
        End Property
        Public ReadOnly Property MonthLeft As Integer
            Get
                If ThisMonth < MonthMax Then Return Usage.MonthMax - Usage.ThisMonth
                Return 0
            End Get
        End Property
        Public ReadOnly Property DeductExtra As Integer
            Get
                ' Example with MonthMax 2000: ThisMonth 2050 and ActiveCount 30 gives 2020 > 2000,
                ' so the whole batch of 30 is charged. With ActiveCount 100 the result is 1950, so
                ' only the overage of 50 is charged.
                If ThisMonth - ActiveCount > MonthMax Then
                    Return ActiveCount
                ElseIf ThisMonth > MonthMax Then
                    Return ThisMonth - MonthMax
                End If
                Return 0
            End Get
        End Property
        Public ReadOnly Property MonthMax As Integer
            Get
                Select Case RegStatus.Level
                    Case LevelEnum.Trial, LevelEnum.Bronze
                        Return 2000
                    Case LevelEnum.Silver
                        Return 10000
                    Case LevelEnum.Light
                        Return 300
                    Case Else
                        Return 30000
                End Select
            End Get
        End Property
        Public ReadOnly Property Renewal As Date
            Get
                Dim Renew As Date
                ' Example: today is day 20 of a 30-day month and EndDate falls on day 15, so
                ' MonthDays is 15. Renew becomes day 15 of this month, which is not after today,
                ' so it moves one month ahead to day 15.
                Dim MonthDays As Integer = Math.Min(Date.DaysInMonth(Today.Year, Today.Month), RegStatus.EndDate.Day)
                Renew = Today.AddDays(MonthDays - Today.Day)
                If Renew <= Today Then
                    ' This adds back the days lost when EndDate's day was capped by a short month.
                    Renew = Renew.AddMonths(1).AddDays(RegStatus.EndDate.Day - MonthDays)
                End If
                Return Renew
            End Get
        End Property
        Public ReadOnly Property Reset As Boolean
            Get
                Return Renewal <> Ini.Dat("Account", "Reset")
            End Get
        End Property
        Public Property StoredCount As Integer
            Get
                ' The count is stored in the ini file, so it survives restarts until an upload
                ' succeeds.
                Return Ini.Int("System", "StoredUsage", 0)
            End Get
            Set(value As Integer)
                Ini.Int("System", "StoredUsage", 0) = value
            End Set
        End Property
        Public ReadOnly Property ThisMonth As Integer
            Get
                ' The implicit function-name variable accumulates the sum across all entries.
                For Each Name As NameStruct In Names
                    ThisMonth += Name.ThisMonth
                Next
            End Get
        End Property
    End Structure

    Private Structure NameStruct
        Public SellerId As String
        Public Channel As String
        Public ThisMonth As Integer
        Public LastMonth As Integer
    End Structure
End Module
