Imports System.Windows.Forms
Imports Gecko
Imports Gecko.DOM
Imports GarteFen.Extensions

Friend Class AutoActionCls
    ''' <summary>
    ''' Saved login entries whose host matches the current page and whose form was found on it.
    ''' CheckAutoLogin rebuilds it on each page load, and DoAutoLogin(Name) picks from it.
    ''' </summary>
    Private LoginList As New List(Of AutoAction.AutoFillStruct)
    Private LoginForm As GeckoFormElement
    ''' <summary>
    ''' The focused text input that the suggestion list belongs to. It is Nothing when no text field
    ''' is focused, and the key, mouse and blur handlers only act while it is set.
    ''' </summary>
    Private AutoElm As GeckoInputElement
    ''' <summary>
    ''' Credentials captured from the last submitted form, with the password already encrypted.
    ''' ShowAutoFillBar and SaveAutoFill read it.
    ''' </summary>
    Private NewFill As AutoAction.AutoFillStruct
    ''' <summary>
    ''' The entry last put into the form, either chosen from the list or found by AutoFillPassword.
    ''' ShowAutoFillBar compares it against NewFill to offer an update instead of a new save.
    ''' </summary>
    Private AutoSel As AutoAction.AutoFillStruct
    ''' <summary>
    ''' Title of the page on which an automatic login was last submitted. The load handler clears it
    ''' when the new title differs, so it stays set only while the same page keeps coming back.
    ''' </summary>
    Private LogTitle As String
    ''' <summary>
    ''' Set once credentials have been captured or an automatic login submitted, so the submit and
    ''' navigation handlers do not capture the same form twice. It is reset on each navigation.
    ''' </summary>
    Private AutoLog As Boolean
    Private WithEvents AutoWeb As FXBrowser
    Private WithEvents AutoLst As New ListBox
    Private WithEvents AutoTmr As New Timer
    ''' <summary>
    ''' Font built from the page field's computed style. SetListPosition disposes the previous one
    ''' whenever it is replaced.
    ''' </summary>
    Private ListFont As Drawing.Font
    Private Sub AddAutoLoginBorder()
        ' Draws a dashed outline over the form's absolute rectangle. With pointer-events set to
        ' none, the overlay never intercepts clicks. RemoveAutoLoginBorder finds it again by its
        ' id.
        Dim bounds As Drawing.Rectangle = GeckoMod.AbsoluteRect(AutoElm.Form)
        Dim script As String = String.Format("<div id='pp_frm_bdr' style='z-index:1000;position:absolute;pointer-events:none;top:{0}px;left:{1}px;Width:{2}px;height:{3}px;border:2px dashed {4}'></div>", bounds.Top, bounds.Left, bounds.Width, bounds.Height, "slategray")
        AutoWeb.Document.Body.InsertAdjacentHTML("afterend", script)
    End Sub
    Private Function AutoFillMatches() As Boolean
        Try
            ' True only when the user value, the password field name and the decrypted passwords
            ' all agree. Any exception, such as a missing value, counts as a mismatch.
            Return AutoSel.User.Value.Equals(NewFill.User.Value) And AutoSel.Pass.Ident.Equals(NewFill.Pass.Ident) And SecurityMod.Decrypt(AutoSel.Pass.Value).Equals(SecurityMod.Decrypt(NewFill.Pass.Value))
        Catch
            Return False
        End Try
    End Function
    Private Sub AutoFillPassword()
        Dim Host As String = GeckoMod.Domain(AutoElm.Form)
        ' Looks for a saved entry for this form's domain whose user field name and value equal an
        ' input already on the form. The first hit types its decrypted password into the focused
        ' password box, then stops.
        For Each input As GeckoInputElement In AutoAction.Inputs(AutoElm.Form)
            For Each Fill As AutoAction.AutoFillStruct In AutoAction.AutoFills.Where(Function(a) a.Action = Host)
                If Fill.User.Ident = input.Name _
                    And Fill.User.Value = input.Value _
                    AndAlso Fill.Pass.Value > "" Then
                    GeckoMod.SendText(AutoElm, SecurityMod.Decrypt(Fill.Pass.Value))
                    ' Records the user value so that ShowAutoFillBar treats AutoSel as an existing
                    ' entry.
                    Fill.Text = input.Value
                    AutoSel = Fill
                    Exit Sub
                End If
            Next
        Next
    End Sub
    Private Sub AutoLst_MouseDown(sender As Object, e As MouseEventArgs) Handles AutoLst.MouseDown
        FillForm()
    End Sub
    Private Sub AutoTmr_Tick(sender As Object, e As EventArgs) Handles AutoTmr.Tick
        ' Hides the list one timer interval after the page loses focus rather than at once, so a
        ' click on the list can still reach its MouseDown handler.
        AutoTmr.Stop()
        AutoLst.Hide()
    End Sub
    Private Sub AutoWeb_DocumentCompleted(sender As Object, e As Events.GeckoDocumentCompletedEventArgs) Handles AutoWeb.DocumentCompleted
        ' Keeps LogTitle only if the loaded page has the same title as the page where the login
        ' was submitted. DoAutoLogin reads that as a failed login.
        If LogTitle <> AutoWeb.DocumentTitle Then LogTitle = ""
    End Sub
    Private Sub AutoWeb_DomBlur(sender As Object, e As DomEventArgs) Handles AutoWeb.DomBlur
        If AutoElm IsNot Nothing Then
            AutoTmr.Start()
        End If
    End Sub
    Private Sub AutoWeb_DOMContentLoaded(sender As Object, e As DomEventArgs) Handles AutoWeb.DOMContentLoaded
        CheckAutoLogin()
    End Sub
    Private Sub AutoWeb_DomFocus(sender As Object, e As DomEventArgs) Handles AutoWeb.DomFocus
        ' Only INPUT elements change state. A text field opens the suggestion list. A password
        ' field is filled from a saved entry and then released, so the list handlers ignore it.
        ' Any other input hides the list.
        If DirectCast(AutoWeb.Document, GeckoDomDocument).ActiveElement?.TagName = "INPUT" Then
            AutoElm = DirectCast(AutoWeb.Document, GeckoDomDocument).ActiveElement
            If IsTextItem(AutoElm) Then
                ShowAutoFillList()
            ElseIf IsPassItem(AutoElm) Then
                AutoFillPassword()
                AutoElm = Nothing
            Else
                AutoElm = Nothing
                AutoLst.Hide()
            End If
        End If
        ' TabStop serves as a flag: it is cleared on focus so that the mouse-up from the same
        ' click does not toggle the list.
        AutoLst.TabStop = False
    End Sub
    Private Sub AutoWeb_DomKeyDown(sender As Object, e As DomKeyEventArgs) Handles AutoWeb.DomKeyDown
        If AutoLst.Visible Then
            Select Case e.KeyCode
                Case Keys.Escape
                    AutoLst.Hide()
                    Exit Sub
                ' Fills the form but leaves the key unhandled, so Enter or Tab still reaches the
                ' page.
                Case Keys.Enter, Keys.Tab
                    FillForm()
                    Exit Sub
                Case Keys.Down
                    ' Selection wraps around. With nothing selected (index -1), Down moves to 0
                    ' and Up moves to the last item.
                    If AutoLst.SelectedIndex < AutoLst.Items.Count - 1 Then
                        AutoLst.SelectedIndex += 1
                    Else
                        AutoLst.SelectedIndex = 0
                    End If
                    e.Handled = True
                    Exit Sub
                Case Keys.Up
                    If AutoLst.SelectedIndex > 0 Then
                        AutoLst.SelectedIndex -= 1
                    Else
                        AutoLst.SelectedIndex = AutoLst.Items.Count - 1
                    End If
                    e.Handled = True
                    Exit Sub
            End Select
        End If
    End Sub
    Private Sub AutoWeb_DomKeyUp(sender As Object, e As DomKeyEventArgs) Handles AutoWeb.DomKeyUp
        If AutoElm IsNot Nothing Then
            Select Case e.KeyCode
                ' Navigation and commit keys are skipped, so they do not refilter the list and
                ' lose the selection.
                Case Keys.Tab, Keys.Enter, Keys.Escape, Keys.Up, Keys.Down
                Case Else
                    ListAutoFill()
            End Select
        End If
    End Sub
    Private Sub AutoWeb_DomMouseUp(sender As Object, e As DomMouseEventArgs) Handles AutoWeb.DomMouseUp
        If AutoElm IsNot Nothing Then
            ' Toggles the list only on a later click into the same field that is still focused,
            ' and only when the list has items.
            If AutoElm.GetHashCode = DirectCast(AutoWeb.Document, GeckoDomDocument).ActiveElement.GetHashCode Then
                If AutoLst.TabStop And AutoLst.Items.Count Then
                    AutoLst.Visible = Not AutoLst.Visible
                End If
            End If
            AutoLst.TabStop = True
        End If
    End Sub
    Private Sub AutoWeb_DomSubmit(sender As Object, e As DomEventArgs) Handles AutoWeb.DomSubmit
        If Not AutoLog Then
            ' Captures the submitted form's credentials, then sets AutoLog so that the Navigating
            ' handler does not capture them again.
            GetAutoFill(e.Target.CastToGeckoElement)
            AutoLog = True
        End If
    End Sub
    Private Sub AutoWeb_Navigating(sender As Object, e As Events.GeckoNavigatingEventArgs) Handles AutoWeb.Navigating
        If Not AutoLog Then
            ' Covers logins that navigate without a submit event by capturing the form that holds
            ' the focused element.
            Dim ContForm As GeckoHtmlElement = GeckoMod.XPath(DirectCast(AutoWeb.Document, GeckoDomDocument).ActiveElement, "ancestor::form")
            If ContForm IsNot Nothing Then GetAutoFill(ContForm)
        End If
        ' Clears all per-page state, because the elements and selection belong to the page being
        ' left.
        AutoElm = Nothing
        AutoSel = Nothing
        AutoLog = False
    End Sub
    Friend Sub CheckAutoLogin()
        LoginList.Clear()
        LoginForm = Nothing
        ' After this loop, LoginForm holds the form found for the last matching entry, and
        ' DoAutoLogin fills that form.
        For Each Auto As AutoAction.AutoFillStruct In AutoAction.AutoLogins
            If Auto.Enabled And Auto.Host = AutoWeb.Url.Host Then
                FindLoginForm(Auto)
            End If
        Next
        Dim AutoTool As ToolStrip = DirectCast(AutoWeb.FindForm.Controls("AutoLoginBar"), ToolStrip)
        ' Exactly one match logs in at once. Several matches show a toolbar combo of entry names
        ' for the user to pick from. No match hides the toolbar.
        If LoginList.Count = 1 Then
            DoAutoLogin(LoginList(0))
        ElseIf LoginList.Count > 1 Then
            AutoTool.Items(0).Text = "Select login for " & AutoWeb.Url.Host
            Dim AutoCombo As ToolStripComboBox = DirectCast(AutoTool.Items(1), ToolStripComboBox)
            AutoCombo.Items.Clear()
            For Each Auto As AutoAction.AutoFillStruct In LoginList
                AutoCombo.Items.Add(Auto.Name)
            Next
            AutoTool.Show()
        Else
            AutoTool.Hide()
        End If
    End Sub
    Friend Function CreateAutoLogin() As Boolean
        ' Requires focus on a text or password field. Otherwise only a message is shown and the
        ' result is False.
        If IsAutoLoginItem(DirectCast(AutoWeb.Document, GeckoDomDocument).ActiveElement) Then
            AutoElm = DirectCast(AutoWeb.Document, GeckoDomDocument).ActiveElement
            Dim NewAuto As New AutoAction.AutoFillStruct
            NewAuto.Host = AutoWeb.Url.Host
            NewAuto.Action = GeckoMod.Domain(AutoElm.Form)
            ' Reads the current user and password from the focused field's form to prefill the
            ' dialog. The password stays plain until OK is pressed.
            For Each input As GeckoInputElement In AutoAction.Inputs(AutoElm.Form)
                If IsUserItem(input) Then
                    NewAuto.User.Ident = input.Name
                    NewAuto.User.Value = input.Value
                ElseIf IsPassItem(input) Then
                    NewAuto.Pass.Ident = input.Name
                    NewAuto.Pass.Value = input.Value
                End If
            Next
            AddAutoLoginBorder()
            Using Dlg As New AutoLoginDlg
                Dlg.txName.Text = AutoWeb.DocumentTitle
                Dlg.txUser.Text = NewAuto.User.Value
                Dlg.txPass.Text = NewAuto.Pass.Value
                ' On OK the password is encrypted, the entry is saved and used right away, and the
                ' result is True. Cancel falls through and returns False.
                If Dlg.ShowDialog = DialogResult.OK Then
                    NewAuto.Name = Dlg.txName.Text
                    NewAuto.User.Value = Dlg.txUser.Text
                    NewAuto.Pass.Value = SecurityMod.Encrypt(Dlg.txPass.Text)
                    NewAuto.Enabled = True
                    LoginForm = AutoElm.Form
                    AutoAction.AddAutoLogin(NewAuto)
                    DoAutoLogin(NewAuto)
                    Return True
                End If
            End Using
            RemoveAutoLoginBorder() 'in case of cancelation
        Else
            Msg.Show("Please select the login or password textbox, and try again", "", "", ExtMsgBox.MsgButtons.OK, ExtMsgBox.MsgIcons.None, ExtMsgBox.MsgBeeps.Beep, "", "")
        End If
    End Function
    Private Sub DoAutoLogin(Auto As AutoAction.AutoFillStruct)
        ' Submits only if this page title differs from the one recorded at the last automatic
        ' login. Seeing the same title again means the login came back to the same page, so the
        ' failure bar is shown instead.
        If LogTitle <> AutoWeb.DocumentTitle Then
            Dim LogBtn As GeckoInputElement = Nothing
            ' Fills user and password by field name and remembers a submit input if the form has
            ' one.
            For Each input As GeckoInputElement In AutoAction.Inputs(LoginForm)
                If Auto.User.Ident = input.Name Then
                    GeckoMod.SendText(input, Auto.User.Value)
                ElseIf Auto.Pass.Ident = input.Name Then
                    GeckoMod.SendText(input, SecurityMod.Decrypt(Auto.Pass.Value))
                ElseIf input.Type = "submit" Then
                    LogBtn = input
                End If
            Next
            AutoLog = True
            LogTitle = AutoWeb.DocumentTitle
            ' Clicks the submit button when one exists. Otherwise the form itself is submitted.
            If LogBtn Is Nothing Then
                LoginForm.Submit()
            Else
                LogBtn.Focus()
                LogBtn.Click()
            End If
        Else
            AutoLog = False
            LogTitle = ""
            Dim AutoTool As ToolStrip = DirectCast(AutoWeb.FindForm.Controls("AutoFailBar"), ToolStrip)
            AutoTool.Items(0).Text = $"Auto login for {Auto.Name} failed, please select:"
            AutoTool.Tag = Auto.Name
            AutoTool.Show()
        End If
    End Sub
    Friend Sub DoAutoLogin(Name As String)
        For Each Auto As AutoAction.AutoFillStruct In LoginList
            If Auto.Name = Name Then
                DoAutoLogin(Auto)
                Exit Sub
            End If
        Next
    End Sub
    Private Sub FillForm()
        ' A missing field or a missing selection skips that step instead of raising an error.
        On Error Resume Next
        AutoSel = AutoLst.SelectedItem
        ' The focused field gets its value through SendText, and its partner field is set
        ' directly. For example, focus in the password box types the decrypted password there and
        ' writes the user name into the user field.
        If AutoElm.Type = "password" Then
            GeckoMod.SendText(GeckoMod.XPath(AutoElm.Form, $".//input[@name='{AutoSel.Pass.Ident}']"), SecurityMod.Decrypt(AutoSel.Pass.Value))
            GeckoMod.DOMInput(GeckoMod.XPath(AutoElm.Form, $".//input[@name='{AutoSel.User.Ident}']")).Value = AutoSel.User.Value
        Else
            GeckoMod.SendText(GeckoMod.XPath(AutoElm.Form, $".//input[@name='{AutoSel.User.Ident}']"), AutoSel.User.Value)
            GeckoMod.DOMInput(GeckoMod.XPath(AutoElm.Form, $".//input[@name='{AutoSel.Pass.Ident}']")).Value = SecurityMod.Decrypt(AutoSel.Pass.Value)
        End If
        AutoLst.Hide()
    End Sub
    Private Sub FindLoginForm(Auto As AutoAction.AutoFillStruct)
        On Error Resume Next
        For Each Form As GeckoFormElement In AutoWeb.Document.Forms
            ' A form qualifies when its domain equals the entry's Action and it contains inputs
            ' named for both the user and the password. The first qualifying form wins.
            If Auto.Action = GeckoMod.Domain(Form) Then
                Dim FoundUser As Boolean = False
                Dim FoundPass As Boolean = False
                For Each input As GeckoInputElement In AutoAction.Inputs(Form)
                    If Auto.User.Ident = input.Name Then
                        FoundUser = True
                    ElseIf Auto.Pass.Ident = input.Name Then
                        FoundPass = True
                    End If
                Next
                If FoundUser And FoundPass Then
                    LoginList.Add(Auto)
                    LoginForm = Form
                    Exit For
                End If
            End If
        Next
    End Sub
    Private Sub GetAutoFill(Form As GeckoFormElement)
        NewFill = New AutoAction.AutoFillStruct
        With NewFill
            ' Each qualifying input overwrites the previous one, so the last text field and the
            ' last non-empty password field are kept.
            For Each input As GeckoInputElement In AutoAction.Inputs(Form)
                If IsAutoFillItem(input) Then
                    .Action = GeckoMod.Domain(input.Form)
                    If input.Type.ToLower = "password" Then
                        NewFill.Pass.Ident = input.Name
                        NewFill.Pass.Value = SecurityMod.Encrypt(input.Value)
                    Else
                        NewFill.User.Ident = input.Name
                        NewFill.User.Value = input.Value
                    End If
                End If
            Next
        End With
        ' Nothing is stored without a user value and a domain. A user name with a password asks
        ' first through the toolbar, while a user name alone is saved directly.
        If NewFill.User.Value > "" And NewFill.Action > "" Then
            If NewFill.Pass.Value > "" Then
                ShowAutoFillBar()
            Else
                SaveAutoFill()
            End If
        End If
    End Sub
    Friend Sub Init(NewBrowser As FXBrowser)
        ' Assigning the WithEvents field hooks all of the browser handlers above, so this must run
        ' before any page events are expected.
        AutoWeb = NewBrowser
        AutoLst.Sorted = True
        AutoLst.Visible = False
    End Sub
    Private Function IsAutoFillItem(Elem As GeckoHtmlElement) As Boolean
        ' Text fields always qualify. Password fields qualify only when they have a name and a
        ' non-empty value.
        Return IsTextItem(Elem) Or (IsPassItem(Elem) AndAlso GeckoMod.Name(Elem) > "" AndAlso GeckoMod.DOMInput(Elem).Value > "")
    End Function
    Private Function IsAutoLoginItem(Elem As GeckoHtmlElement) As Boolean
        Return IsTextItem(Elem) Or IsPassItem(Elem)
    End Function
    Private Function IsFormField(Elem As GeckoInputElement) As Boolean
        Try
            Return Elem.Form IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function IsPassItem(Elem As GeckoHtmlElement) As Boolean
        With Elem
            If .TagName.ToLower = "input" Then
                Try
                    Return .GetAttribute("type").ToLower.Equals("password")
                Catch
                    Return False
                End Try
            Else
                Return False
            End If
        End With
    End Function
    Private Function IsTextItem(Elem As GeckoHtmlElement) As Boolean
        With Elem
            ' Fields with a role attribute, and inputs outside any form, are excluded.
            If Not .HasAttribute("role") And .TagName.ToLower = "input" AndAlso IsFormField(DirectCast(Elem, GeckoInputElement)) Then
                Try
                    ' The type is accepted when it is a substring of "emailtext", which covers
                    ' "email" and "text".
                    Return "emailtext".Contains(.GetAttribute("type").ToLower)
                Catch
                    Return False
                End Try
            Else
                Return False
            End If
        End With
    End Function
    Private Function IsUserItem(Elem As GeckoHtmlElement) As Boolean
        Try
            ' A text field that holds a value, or any element whose name contains "email"
            ' (case-sensitive). A lookup that throws gives False.
            Return (GeckoMod.DOMInput(Elem).Value > "" AndAlso IsTextItem(Elem)) = True Or Elem.GetAttribute("name").Contains("email")
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub ListAutoFill()
        Try
            Dim Host As String = GeckoMod.Domain(AutoElm.Form)
            Dim Name As String = AutoElm.Name
            Dim Text As String = AutoElm.Value.ToLower
            AutoLst.Items.Clear()
            ' Keeps entries for this form's domain whose user field name equals the focused
            ' input's name and whose user value contains the typed text, ignoring case. Entries
            ' with the same user value are listed once.
            For Each Fill As AutoAction.AutoFillStruct In AutoAction.AutoFills
                If Fill.Action = Host _
                    AndAlso (Fill.User.Ident = Name _
                    And Fill.User.Value.ToLower.Contains(Text)) _
                    Then
                    Fill.Text = Fill.User.Value
                    If NotInAutoLst(Fill.Text) Then
                        AutoLst.Items.Add(Fill)
                    End If
                End If
            Next
            ' A nonzero count shows the list. The height fits at most five rows plus a margin:
            ' with 8 matches and an item height of 13, it is 5 × 13 + 6 = 71.
            AutoLst.Visible = AutoLst.Items.Count
            AutoLst.Height = Math.Min(AutoLst.Items.Count, 5) * AutoLst.ItemHeight + 6
        Catch
        End Try
    End Sub
    Private Function NotInAutoLst(Name As String) As Boolean
        ' Compares each item's Text late-bound.
        For Each itm In AutoLst.Items
            If itm.Text = Name Then
                Return False
            End If
        Next
        Return True
    End Function
    Private Sub RemoveAutoLoginBorder()
        DirectCast(AutoWeb.Document, GeckoDomDocument).DocumentElement.RemoveChild(DirectCast(AutoWeb.Document, GeckoDomDocument).GetElementById("pp_frm_bdr"))
    End Sub
    Friend Sub SaveAutoFill()
        AutoAction.UpdateOrAddAutoFill(NewFill)
    End Sub
    Private Sub SetListPosition()
        ' Converts CSS pixels to points. Val("16px") gives 16, which becomes 16 × 72 / 96 = 12
        ' points. Only the first listed font family is used.
        Dim FontSize As Single = Val(DirectCast(AutoElm, GeckoHtmlElement).ComputedStyle.GetPropertyValue("font-size")) * 72 / 96
        Dim FontFamily As String = DirectCast(AutoElm, GeckoHtmlElement).ComputedStyle.GetPropertyValue("font-family").Split(",".ToArray)(0)
        Dim OldFont As Drawing.Font = ListFont
        ListFont = New Drawing.Font(FontFamily, FontSize)
        AutoLst.Font = ListFont
        OldFont?.Dispose()
        ' Places the list directly under the focused field's first client rectangle, with the same
        ' width.
        With DirectCast(AutoWeb.Document, GeckoDomDocument).ActiveElement.ClientRects(0)
            AutoLst.Left = .Left
            AutoLst.Width = .Width
            AutoLst.Top = .Bottom
        End With
    End Sub
    Private Sub ShowAutoFillBar()
        Dim AutoTool As ToolStrip = DirectCast(AutoWeb.FindForm.Controls("AutoFillBar"), ToolStrip)
        ' An entry already filled on this page is offered for update only when the captured
        ' credentials differ from it. Otherwise the toolbar offers to save new information.
        If AutoSel.Action > "" And AutoSel.Text > "" Then
            If AutoFillMatches() Then
                AutoTool.Hide()
            Else
                AutoTool.Items(0).Text = "Update login information for: " & AutoWeb.Url.Host & "?"
                AutoTool.Show()
            End If
        Else
            If NewFill.Action > "" Then
                AutoTool.Items(0).Text = "Save login information for: " & AutoWeb.Url.Host & "?"
                AutoTool.Show()
            Else
                AutoTool.Hide()
            End If
        End If
    End Sub
    Private Sub ShowAutoFillList()
        ' The list is parented next to the browser control and brought to the front, so it draws
        ' over the page.
        AutoLst.Parent = AutoWeb.Parent
        AutoLst.BringToFront()
        SetListPosition()
        ListAutoFill()
    End Sub
End Class
