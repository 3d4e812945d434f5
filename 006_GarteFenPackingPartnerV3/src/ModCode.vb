' AutoAction keeps two in-memory arrays of AutoFillStruct records, one for form autofills and one
' for auto logins, each mirrored to its own JSON file in AppFolder. Each method that changes an
' array rewrites that whole array to its file afterwards. LoadAutoData must run before the arrays
' hold saved data, since they start empty. Passwords are kept encrypted through SecurityMod and
' decrypted for the edit dialog and for ToSearch. CEFMod covers a DOMView page with a fixed,
' semi-opaque overlay while the browser is disabled.
Imports CSBrowser
Imports GarteFen.Extensions
Imports Gecko
Imports Gecko.DOM

Friend Module AutoAction
    Private AutoFillFile As String = AppFolder & "\autofill.json"
    Friend AutoFills As AutoFillStruct() = {}

    Private AutoLoginFile As String = AppFolder & "\autolog.json"
    Friend AutoLogins As AutoFillStruct() = {}
    ''' <summary>
    ''' Appends in the slot equal to the old length, so with 3 entries the new one lands at index 3,
    ''' then saves the array.
    ''' </summary>
    Friend Sub AddAutoLogin(ByVal NewAuto As AutoFillStruct)
        Dim Cnt As Integer = AutoLogins.Length
        Resize(AutoLogins, Cnt, False)
        AutoLogins(Cnt) = NewAuto

        WriteJSON(AutoLoginFile, AutoLogins)
    End Sub
    ''' <summary>
    ''' Name is ByRef so the caller receives the renamed entry. If nothing matches or the dialog is
    ''' cancelled, Name is unchanged, but the file is still rewritten.
    ''' </summary>
    Friend Sub AmendAutoLogin(ByRef Name As String)
        For a = 0 To UBound(AutoLogins)
            With AutoLogins(a)
                If .Name = Name Then
                    Using newDlg As New AutoLoginDlg
                        newDlg.txName.Text = .Name
                        newDlg.txUser.Text = .User.Value
                        ' The stored value is encrypted, so it is decrypted for the text box and
                        ' encrypted again when the dialog returns OK.
                        newDlg.txPass.Text = SecurityMod.Decrypt(.Pass.Value)
                        If newDlg.ShowDialog = DialogResult.OK Then
                            Name = newDlg.txName.Text
                            .Name = Name
                            .User.Value = newDlg.txUser.Text
                            .Pass.Value = SecurityMod.Encrypt(newDlg.txPass.Text)
                        End If
                    End Using
                    Exit For
                End If
            End With
        Next
        WriteJSON(AutoLoginFile, AutoLogins)
    End Sub
    ''' <summary>
    ''' Only the first entry with this name is toggled. The file is written even when no name
    ''' matches.
    ''' </summary>
    Friend Sub EnableAutoLogin(ByVal Name As String, ByVal Enable As Boolean)
        For a = 0 To UBound(AutoLogins)
            With AutoLogins(a)
                If .Name = Name Then
                    .Enabled = Enable
                    Exit For
                End If
            End With
        Next
        WriteJSON(AutoLoginFile, AutoLogins)
    End Sub
    Friend Function HashCode(ByVal Items As AutoItemStruct()) As Integer
        For Each Item In Items
            ' The rotate-and-Xor combination depends on item order. No items gives 0.
            HashCode = ((HashCode << 5) Xor (HashCode >> 27)) Xor Item.Value.GetHashCode
        Next
    End Function

    ''' <summary>
    ''' A missing file leaves its array as the empty array it started with.
    ''' </summary>
    Friend Sub LoadAutoData()
        If FileExists(AutoFillFile) Then
            ReadJson(Of AutoFillStruct())(AutoFillFile, AutoFills)
        End If
        If FileExists(AutoLoginFile) Then
            ReadJson(Of AutoFillStruct())(AutoLoginFile, AutoLogins)
        End If
    End Sub

    Friend Sub RemoveAutoLogin(ByVal Name As String)
        If Msg.Show("Remove auto login for " & Name, "", "", ExtMsgBox.MsgButtons.YesNo, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Beep, "", "") <> ExtMsgBox.MsgResult.OK Then Return

        ' Removes the first match by shifting later entries down one place and then shrinking the
        ' array. For example, removing index 1 of 4 moves entries 2 and 3 to 1 and 2, and the
        ' upper bound drops from 3 to 2.
        For a = 0 To UBound(AutoLogins)
            If AutoLogins(a).Name = Name Then
                For b = a To UBound(AutoLogins) - 1
                    AutoLogins(b) = AutoLogins(b + 1)
                Next
                Resize(AutoLogins, UBound(AutoLogins) - 1, False)
                Exit For
            End If
        Next

        WriteJSON(AutoLoginFile, AutoLogins)
    End Sub
    Friend Sub SaveAutoFills()
        WriteJSON(AutoFillFile, AutoFills)
    End Sub
    Friend Sub UpdateOrAddAutoFill(ByVal NewFill As AutoFillStruct)
        'To add it needs action and userbox, maybe passbox ident and value.
        '  If there is already one with the action and userbox. overwrite it, else add

        For a = 0 To UBound(AutoFills)
            With AutoFills(a)
                ' A record counts as the same when action, user value and password field ident all
                ' agree, and only the first such record is replaced. The non-short-circuit And
                ' evaluates all three comparisons.
                If .Action = NewFill.Action _
                    And .User.Value = NewFill.User.Value _
                    And .Pass.Ident = NewFill.Pass.Ident Then
                    AutoFills(a) = NewFill
                    SaveAutoFills()
                    Return
                End If
            End With
        Next

        'Not found, make a new one
        Dim Cnt As Integer = Extend(AutoFills, 1)
        AutoFills(Cnt) = NewFill
        SaveAutoFills()
    End Sub

    Friend Structure AutoFillStruct
        Dim Name As String
        Dim Text As String
        Dim Host As String
        Dim Action As String
        Dim Enabled As Boolean
        Dim User As AutoItemStruct
        Dim Pass As AutoItemStruct
        ''' <summary>
        ''' List controls show Text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
        Public Function ToSearch() As String
            ' Joins the fields with "|" and lowercases them, including the decrypted password, so
            ' a case-insensitive substring test can cover every field at once.
            Return $"{Name}|{Text}|{Host}|{Action}|{User.Value}|{SecurityMod.Decrypt(Pass.Value)}".ToLower
        End Function
    End Structure
    Friend Structure AutoItemStruct
        Dim Value As String
        Dim Ident As String
    End Structure
    Friend Iterator Function HiddenUser(ByVal Form As GeckoFormElement) As IEnumerable(Of GeckoInputElement)
        'cant use the .name attribute for Userbox, need to use the class, and we cant use it easily? May be able to
        ' See if the form includes
        For Each El As GeckoInputElement In XPathAll(Form.OwnerDocument.Body, "//input[@type='text' or @type='email' or @type='hidden']")
            Try
                If El.Form.GetHashCode = Form.GetHashCode Then Yield El
            Catch
            End Try
        Next
    End Function

    Friend Iterator Function Inputs(ByVal Form As GeckoFormElement) As IEnumerable(Of GeckoInputElement)
        For Each El As GeckoInputElement In XPathAll(Form.OwnerDocument.Body, "//input")
            Try
                ' The Boolean becomes -1 or 0 in the Or. Width 0 with name "email" gives 0, so the
                ' input is skipped, while width 0 with name "username" gives -1, so it is kept.
                If (El.ClientWidth Or El.Name.Contains("user")) <> 0 AndAlso El.Form.GetHashCode = Form.GetHashCode Then Yield El
            Catch
            End Try
        Next
    End Function
End Module

Friend Module CEFMod
    Public Sub ShowEnabled(ByVal Browser As DOMView)
        ' The overlay is built once, inserted after the body with the Worker resource placed
        ' between its tags, and then only shown or hidden.
        Dim enablediv As CSHTMLElement = Browser.document.querySelector("#pp_enabled_div")
        If enablediv Is Nothing Then
            Browser.document.body.insertAdjacentHTML("afterEnd", "<div id=pp_enabled_div style='cursor:wait;position:fixed;top:0;left:0;width:100vw;height:100vh;background:whitesmoke;opacity:0.8'></div>".Replace("><", $">{My.Resources.Worker}<"))
            enablediv = Browser.document.querySelector("#pp_enabled_div")
        End If
        If Browser.Enabled Then
            enablediv.style.display = "none"
            Prg.CEFDiv = Nothing
        Else
            enablediv.style.display = ""
            enablediv.style.zIndex = "10000"
            ' The spinner image can only come from the Worker markup, because the div template has
            ' no content of its own.
            Prg.CEFDiv = enablediv.querySelector("#pp_spin_img")
        End If
    End Sub
End Module
