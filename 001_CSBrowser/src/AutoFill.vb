''' <summary>
''' Offers saved logins in a drop-down menu for the focused text, email or password input of a page,
''' or for the user and password boxes of an auth dialog. It asks to save or update a login once one
''' is submitted. Once a browser is attached, each completed document gets focusin/focusout
''' listeners, and focusing a qualifying input wires input, mousedown and keydown listeners onto
''' Elm. Those listeners narrow AutoList to Matching for the page's domain, fill the menu, preview
''' an item on hover or arrow keys and write it in on click. Current gathers the user and password
''' being entered; Enter, focusing an element that does not qualify, or detaching the auth dialog
''' compares it with AutoList and opens the shared save dialog, whose callback adds or replaces the
''' entry. When Auth is set, the dialog's text boxes take the place of the page element.
''' </summary>
Friend Class AutoFill
    ''' <summary>
    ''' Saved logins, searched by ListIndex and filtered by GetMatchingItems; SaveAutoItem and
    ''' UpdateAutoItem change it and report the change through Web.
    ''' </summary>
    Public AutoList As New List(Of AutoFillItem)
    Public WithEvents AutoMenu As New CSMenu
    ''' <summary>
    ''' Entries for the current domain and field, rebuilt by GetMatchingItems; the filter methods
    ''' build the menu only from this list.
    ''' </summary>
    Private Matching As New List(Of AutoFillItem)
    ''' <summary>
    ''' Login being typed, keyed by domain; compared with AutoList by CheckStoreAuto.
    ''' </summary>
    Private Current As AutoFillItem
    ''' <summary>
    ''' Text the element held when the menu was last filled, written back by RevertInputValues on
    ''' Escape or when the pointer leaves the menu.
    ''' </summary>
    Private RevertValue As String
    ''' <summary>
    ''' Set while values are written by code, so the next input or TextChanged event skips
    ''' refiltering and clears the flag.
    ''' </summary>
    Private IgnoreInput As Boolean
    Private IgnoreFocus As Boolean
    Private LastAddress As String
    Private WithEvents Web As DOMView
    Private WithEvents Doc As CSDocument
    Private WithEvents Elm As CSInput
    ''' <summary>
    ''' True between Box key down and key up, so AutoMenu_MouseMove does not revert a preview chosen
    ''' with the arrow keys.
    ''' </summary>
    Private KeyDown As Boolean
    Private Auth As AuthDlg
    Private WithEvents Box As TextBox

    ''' <summary>
    ''' Caches the type and Identifier in Elm.Cache, which FilterAutoList, GetCurrentInput,
    ''' GetMatchingItems and SetInputValues read later.
    ''' </summary>
    Private Sub AddElementHandler(ByVal Target As CSHTMLElement)
        If Target IsNot Nothing Then
            Elm = Target
            Elm.Cache.Clear()
            Elm.Cache.Add("type", Elm.type)
            Elm.Cache.Add("id", Identifier(Elm))
            Elm.AddEventHandler("input")
            Elm.AddEventHandler("mousedown")
            Elm.AddEventHandler("keydown")
        End If
    End Sub

    ''' <summary>
    ''' The item's Tag carries the AutoFillItem that ItemClicked, MouseHover and SelectAutoMenu read
    ''' back.
    ''' </summary>
    Private Sub AddMenu(ByVal Item As AutoFillItem)
        With AutoMenu.Items.Add(ToMenu(Item))
            .Tag = Item
            AddHandler .MouseHover, AddressOf MouseHover
        End With
    End Sub

    Private Sub AddMenu(ByVal text As String)
        AddHandler AutoMenu.Items.Add(text).MouseHover, AddressOf MouseHover
    End Sub

    Friend Sub AttachActiveDocument()
        LastAddress = Web.Address
        Current = Nothing
        ' Current starts over for each attached document, keyed by the domain of the page address.
        Current.Domain = Domain(Web.Address)

        ' In auth mode no document listeners are added; the dialog's GotFocus handlers drive the
        ' menu instead.
        If (Not AuthMode) Then
            Doc = Web.document
            Doc.AddEventHandler("focusin")
            Doc.AddEventHandler("focusout")
            AttachElement(Doc.activeElement)
        End If
    End Sub

    Friend Sub AttachAuthDlg(Dlg As AuthDlg)
        Auth = Dlg
        AddHandler Auth.TxtUser.GotFocus, AddressOf Box_GotFocus
        AddHandler Auth.TxtPass.GotFocus, AddressOf Box_GotFocus

        AttachBrowser(Auth.Web)
    End Sub

    Public Sub AttachBrowser(Browser As DOMBase)
        Web = Browser
        AttachActiveDocument()
    End Sub

    Friend Sub AttachElement(Elem As CSHTMLElement)
        If (GetValidElement(Elem)) Then
            GetCurrentInput()
            GetMatchingItems()

            ' Only an empty field opens the full list at once; a filled field waits for typing to
            ' filter it.
            If (Elm.value = "") Then
                RevertValue = Elm.value
                FilterAutoList("")
            End If
        Else
            ' Focus went to something that is not a login input, which is the moment to offer
            ' saving what was typed.
            CheckStoreAuto()
        End If
    End Sub

    Private ReadOnly Property AuthMode As Boolean
        Get
            Return (Auth IsNot Nothing)
        End Get
    End Property

    Private Sub AutoMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles AutoMenu.ItemClicked
        If (e.ClickedItem.Tag IsNot Nothing) Then
            AutoMenu.Hide()
            ' The input listener is dropped before text is inserted, so the insertion does not
            ' refilter and reopen the menu.
            Elm.RemoveEventHandler("input")
            SetInputValues(CType(e.ClickedItem.Tag, AutoFillItem), True)
        End If
    End Sub

    Private Sub AutoMenu_MouseLeave(sender As Object, e As EventArgs) Handles AutoMenu.MouseLeave
        If (Not AuthMode And AutoMenu.Visible) Then
            RevertInputValues()
        End If
    End Sub

    Private Sub AutoMenu_MouseMove(sender As Object, e As MouseEventArgs) Handles AutoMenu.MouseMove
        ' In auth mode, moving the pointer outside the menu undoes a hover preview, unless a key
        ' is held from arrow selection.
        If (AuthMode And Not KeyDown) Then
            If (Not AutoMenu.ClientRectangle.Contains(e.Location)) Then
                RevertInputValues()
            End If
        End If
    End Sub

    Private Sub Box_GotFocus(sender As Object, e As EventArgs)
        Box = sender
        GetMatchingItems()
    End Sub

    Private Sub Box_KeyDown(sender As Object, e As KeyEventArgs) Handles Box.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                GetCurrentInput()
                CheckStoreAuto()
            Case Keys.Tab
                AutoMenu.Hide()
            Case Keys.Escape
                RevertInputValues()
                AutoMenu.Hide()
            Case Keys.Up, Keys.Down
                SelectAutoMenu(e.KeyCode)
                ' Handled stops the text box from moving its caret for Up and Down.
                e.Handled = True
        End Select

        KeyDown = True
    End Sub

    Private Sub Box_KeyUp(sender As Object, e As KeyEventArgs) Handles Box.KeyUp
        KeyDown = False
    End Sub

    Private Sub Box_MouseDown(sender As Object, e As MouseEventArgs) Handles Box.MouseDown
        ' A click in a box that already has focus reopens the full list for that box.
        If (Box.Focused) Then
            FilterAuthList("")
        End If
    End Sub

    Private Sub Box_MouseUp(sender As Object, e As MouseEventArgs) Handles Box.MouseUp
        If (AutoMenu.Visible) Then
            ' Capturing the mouse routes later mouse events to the open menu.
            AutoMenu.Capture = True
        End If
    End Sub

    Private Sub Box_TextChanged(sender As Object, e As EventArgs) Handles Box.TextChanged
        If (IgnoreInput) Then
            IgnoreInput = False
            Return
        End If

        FilterAuthList(Box.Text)
        Box.Tag = Box.Text
    End Sub

    Private Sub CheckStoreAuto()
        ' Both halves must be filled before anything is offered for saving.
        If (Current.UserValue > "" And Current.PassValue > "") Then
            Dim index As Integer = ListIndex(Current)

            ' ListIndex returns AutoList.Count when nothing matches: with three saved items and no
            ' match it returns 3, so a new login is offered.
            If (index = AutoList.Count) Then
                QueryCreateAuto()
            ElseIf (GetPassword(AutoList(index)) <> GetPassword(Current)) Then
                QueryUpdateAuto()
            End If
        End If
    End Sub

    Private Sub ClearDocumentHandler()
        If (Doc IsNot Nothing) Then
            Doc.RemoveEventHandler("focusin")
            Doc.RemoveEventHandler("focusout")
            Doc = Nothing
        End If
    End Sub

    Private Sub ClearElementHandler()
        If (Elm IsNot Nothing) Then
            Elm.RemoveEventHandler("input")
            Elm.RemoveEventHandler("mousedown")
            Elm.RemoveEventHandler("keydown")
            Elm = Nothing
        End If
    End Sub

    Friend Sub CloseAutoDlg()
        AutoDlg.Hide()
    End Sub

    Private Sub DetachActiveDocument()
        AutoMenu.Close()
        ClearElementHandler()
        ClearDocumentHandler()
    End Sub

    Friend Sub DetachAuthDlg()
        AutoMenu.Hide()
        Box = Nothing
        RemoveHandler Auth.TxtUser.GotFocus, AddressOf Box_GotFocus
        RemoveHandler Auth.TxtPass.GotFocus, AddressOf Box_GotFocus
        ' The "basicauth" tag is what GetMatchingItems looks for in auth mode.
        Current.UserName = "basicauth"
        Current.UserValue = Auth.TxtUser.Text
        SetPassword(Current, Auth.TxtPass.Text)
        CheckStoreAuto()
        Auth = Nothing
    End Sub

    Private Sub DetachElement()
        If (Elm IsNot Nothing) Then
            GetCurrentInput()
            ClearElementHandler()
        End If

        AutoMenu.Hide()
    End Sub

    Private Sub Doc_DOMEventAsync(Type As String, e As CSEvent) Handles Doc.DOMEventAsync
        Select Case Type
            Case "focusin"
                AttachElement(e.target)
            Case "focusout"
                DetachElement()
        End Select
    End Sub

    Private Sub Elm_DOMEventAsync(Type As String, e As CSEvent) Handles Elm.DOMEventAsync
        Select Case Type
            Case "input"
                If (IgnoreInput) Then
                    IgnoreInput = False
                Else
                    FilterAutoList(Elm.value)
                End If
            Case "mousedown"
                If (AutoMenu.Visible) Then
                    AutoMenu.Hide()
                Else
                    FilterAutoList("")
                End If
            Case "keydown"
                Select Case e.keyCode
                    Case Keys.Enter
                        GetCurrentInput()
                        CheckStoreAuto()
                    Case Keys.Tab
                        AutoMenu.Hide()
                    Case Keys.Escape
                        RevertInputValues()
                        AutoMenu.Hide()
                    Case Keys.Up, Keys.Down
                        SelectAutoMenu(e.keyCode)
                End Select
        End Select
    End Sub

    Private Sub FilterAuthList(ByVal Text As String)
        AutoMenu.SuspendLayout()
        AutoMenu.Items.Clear()

        For Each Item As AutoFillItem In Matching
            If (Box.Name = "TxtPass") Then
                ' The password box filters on stored passwords, the user box on user values; a
                ' substring match is enough.
                If (GetPassword(Item).Contains(Text)) Then AddMenu(Item)
            ElseIf (Item.UserValue.Contains(Text)) Then
                AddMenu(Item)
            End If
        Next

        AutoMenu.ResumeLayout()

        ' A nonzero count converts to True; with no hits the menu is hidden rather than shown
        ' empty.
        If (AutoMenu.Items.Count) Then
            SizeAutoMenu(Box.Width)
            AutoMenu.ShowMenu(Box.PointToScreen(New Point(0, Box.Height + 2)))
        Else
            AutoMenu.HideMenu()
        End If
    End Sub

    Private Sub FilterAutoList(ByVal Value As String)
        RevertValue = Value
        AutoMenu.SuspendLayout()
        AutoMenu.Items.Clear()

        For Each Item As AutoFillItem In Matching
            If (Elm.Cache("type") = "password") Then
                If (GetPassword(Item).Contains(Value)) Then
                    AddMenu(Item)
                End If
            ElseIf (Item.UserValue.Contains(Value)) Then
                AddMenu(Item)
            End If
        Next

        AutoMenu.ResumeLayout()

        If (AutoMenu.Items.Count) Then
            Dim Bounds As Rectangle = Elm.getBoundingClientRect
            SizeAutoMenu(Bounds.Width)
            ' The menu is placed 2 pixels below the element's bounding box, in coordinates of the
            ' Web control.
            AutoMenu.Show(Web, Bounds.Left, Bounds.Bottom + 2)
        Else
            AutoMenu.Hide()
        End If
    End Sub

    Private ReadOnly Property AutoDlg As AutoFillSaveDlg
        Get
            ' Static creates one dialog on first use and keeps it for this instance, so create and
            ' update share it.
            Static dlg As New AutoFillSaveDlg
            Return dlg
        End Get
    End Property

    ''' <summary>
    ''' Copies the focused element's value into the user or password half of Current, then tries to
    ''' fill the other half from the page.
    ''' </summary>
    Private Sub GetCurrentInput()
        If (Elm.Cache("type") = "password") Then
            Current.PassName = CType(Elm.Cache("id"), String)
            SetPassword(Current, Elm.value)
        Else
            Current.UserName = CType(Elm.Cache("id"), String)
            Current.UserValue = Elm.value
        End If

        ' For example, with a password typed and the user empty, the first visible text or email
        ' input in the same form supplies the user name and value.
        If (Current.PassValue > "" And Current.UserValue = "") Then
            Dim UserFld As CSInput = InputElement("input[type=text],input[type=email]")

            If (UserFld IsNot Nothing) Then
                Current.UserName = Identifier(UserFld)
                Current.UserValue = UserFld.value
            End If
        ElseIf (Current.UserValue > "" And Current.PassValue = "") Then
            Dim PassFld As CSInput = InputElement("input[type=password]")

            If (PassFld IsNot Nothing) Then
                Current.PassName = Identifier(PassFld)
                SetPassword(Current, PassFld.value)
            End If
        End If
    End Sub

    Private Sub GetMatchingItems()
        Matching.Clear()

        If (AuthMode) Then
            For Each Item As AutoFillItem In AutoList
                ' Auth entries must match the domain and carry the "basicauth" tag; their values
                ' need not be filled.
                If (Item.Domain = Domain(Web.Address) And Item.UserName = "basicauth") Then
                    Matching.Add(Item)
                End If
            Next
        Else
            For Each Item As AutoFillItem In AutoList
                ' Page entries need the domain, both values filled, and a field name equal to the
                ' focused element's identifier in either the user or the password slot.
                If (Item.Domain = Domain(Web.Address) AndAlso
                    (Item.UserValue > "" And Item.PassValue > "") AndAlso
                    (Item.PassName = Elm.Cache("id") Or Item.UserName = Elm.Cache("id"))) Then
                    Matching.Add(Item)
                End If
            Next
        End If
    End Sub

    Private Function GetValidElement(Inp As CSHTMLElement) As Boolean
        If (Inp IsNot Nothing) Then
            If (Inp.Equals(Elm)) Then
                Return True
            ElseIf (Inp.Evaluate("$0.tagName=='INPUT'&&'textemailpassword'.includes($0.type)")) Then
                AddElementHandler(Inp)
                Return True
            End If
        End If

        ' An element that does not qualify also drops the listeners of the previous one.
        ClearElementHandler()
        Return False
    End Function

    Private Function Identifier(inp As CSHTMLElement) As String
        ' Returns the first non-empty token of name, id and type: with name empty, id "login" and
        ' type "text", the result is "login".
        For Each s In inp.Evaluate("$0.name+' '+$0.id+' '+$0.type").split

            If (s > "") Then
                Return s
            End If
        Next

        Return ""
    End Function

    Private Function InputElement(Query As String) As CSInput
        ' The search is limited to the element's form when it has one, otherwise it covers the
        ' whole document.
        If (Elm.form Is Nothing) Then
            InputElement = Doc.querySelector(Query)
        Else
            InputElement = Elm.form.querySelector(Query)
        End If

        ' An element whose offsetParent is null, as for a hidden element, is not used.
        If (InputElement IsNot Nothing AndAlso InputElement.offsetParent Is Nothing) Then
            InputElement = Nothing
        End If
    End Function

    ''' <summary>
    ''' Password values are left out, so one saved login per domain, user field, user value and
    ''' password field.
    ''' </summary>
    Private Function ItemMatches(First As AutoFillItem, Second As AutoFillItem) As Boolean
        If (First.Domain = Second.Domain AndAlso
            First.UserName = Second.UserName AndAlso
            First.UserValue = Second.UserValue AndAlso
            First.PassName = Second.PassName) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Counts the items before the first match; if none matches, the loop runs out and the result
    ''' equals AutoList.Count.
    ''' </summary>
    Private Function ListIndex(Auto As AutoFillItem) As Integer
        For Each Item As AutoFillItem In AutoList
            If (ItemMatches(Item, Auto)) Then
                Exit For
            End If

            ListIndex += 1
        Next
    End Function

    Private Sub MouseHover(ByVal Sender As Object, e As EventArgs)
        ' Hovering previews the item in the field without submitting.
        If (AutoMenu.Visible) Then SetInputValues(Sender.Tag, False)
    End Sub

    Public Sub New()
        AutoMenu.Font = New Font("Segoe UI", 9.0!)
        AutoMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        AutoMenu.Renderer = AutoRenderer.AutoRender
        AutoMenu.ShowImageMargin = False
        AutoMenu.ShowCheckMargin = False
    End Sub

    Private Sub QueryCreateAuto()
        With AutoDlg
            .AutoItem = Current
            .Callback = New EventHandler(AddressOf SaveAutoItem)
            .LblTitle.Text = "Save login for:"
            .LblHost.Text = Host(Current.Domain)
            .LblInfo.Text = Current.UserValue & vbLf & ToDots(GetPassword(Current))
            .OKBtn.Text = "Save"
        End With

        ShowAutoDlg()
    End Sub

    Private Sub QueryUpdateAuto()
        With AutoDlg
            .AutoItem = Current
            .Callback = New EventHandler(AddressOf UpdateAutoItem)
            .LblTitle.Text = "Update login for:"
            .LblHost.Text = Host(Current.Domain)
            .LblInfo.Text = Current.UserValue & vbLf & ToDots(GetPassword(Current))
            .OKBtn.Text = "Update"
        End With

        ShowAutoDlg()
    End Sub

    Private Sub RevertInputValues()
        ' The flag guards the synchronous writes below, then is cleared again.
        IgnoreInput = True

        If (AuthMode) Then
            Auth.TxtPass.Text = ""
            Auth.TxtUser.Text = ""
        Else
            Elm.value = RevertValue
        End If

        IgnoreInput = False
    End Sub

    Friend Sub SaveAutoItem(Auto As AutoFillItem, e As EventArgs)
        AutoList.Add(Auto)
        Web.RaiseAutoListChange(Auto, AutoListChangedType.Added)
    End Sub

    Private Sub SelectAutoMenu(key As Keys)
        If (AutoMenu.Visible) Then
            Dim Top As Integer = AutoMenu.Items.Count - 1
            Dim Selected As Integer = 0

            ' When no item is selected the loop ends one past Top; with three items Selected is 3,
            ' so Down picks 0 and Up picks 2.
            For Selected = 0 To Top
                If (AutoMenu.Items.Item(Selected).Selected) Then
                    Exit For
                End If
            Next

            If (key = System.Windows.Forms.Keys.Down) Then
                If (Selected >= Top) Then
                    Selected = 0
                Else
                    Selected += 1
                End If

                AutoMenu.Items.Item(Selected).Select()
                SetInputValues(AutoMenu.Items.Item(Selected).Tag, False)
            ElseIf (key = System.Windows.Forms.Keys.Up) Then
                If (Selected > 0) Then
                    Selected -= 1
                Else
                    Selected = Top
                End If

                AutoMenu.Items.Item(Selected).Select()
                SetInputValues(AutoMenu.Items.Item(Selected).Tag, False)
            End If
        End If
    End Sub

    Private Sub SetInputValue(Enter As Boolean, Value As String, OtherName As String, OtherValue As String)
        Try
            If (Enter) Then
                Elm.InsertText(Value, CSInput.InsertMethod.Focused)
                ' The other field is searched by name, id or type, since Identifier may have
                ' stored any of the three.
                Dim OtherElm As CSInput = InputElement($"input[name='{OtherName}'],input[id='{OtherName}'],input[type='{OtherName}']")
                If (OtherElm IsNot Nothing) Then OtherElm.InsertText(OtherValue, CSInput.InsertMethod.Focused)
            Else
                ' Preview only: the value is set directly, without the focused insertion used for
                ' a real choice.
                Elm.value = Value
            End If
        Catch er As Exception
            Console.WriteLine(er.Message)
        End Try
    End Sub

    Private Sub SetInputValues(Auto As AutoFillItem, Enter As Boolean)
        ' Not reset here; the input or TextChanged event raised by these writes clears it.
        IgnoreInput = True

        If (AuthMode) Then
            Auth.TxtPass.Text = GetPassword(Auto)
            Auth.TxtUser.Text = Auto.UserValue
        Else
            If (Elm.Cache("type") = "password") Then
                SetInputValue(Enter, GetPassword(Auto), Auto.UserName, Auto.UserValue)
            Else
                SetInputValue(Enter, Auto.UserValue, Auto.PassName, GetPassword(Auto))
            End If

            Try
                ' Submitting happens only on a real choice with auto-login on and a form present,
                ' using its submit button if it has one, otherwise the form itself.
                If (Enter And Web.AutoLoginEnabled AndAlso Elm.form IsNot Nothing) Then
                    Dim Btn As CSHTMLElement = Elm.form.querySelector("[type='submit']")
                    If Btn Is Nothing Then Elm.form.submit() Else Btn.click()
                End If
            Catch
            End Try
        End If
    End Sub

    Private Sub ShowAutoDlg()
        If (Not AutoDlg.Visible) Then
            ' Centres the dialog 2 pixels below the browser's top edge: an 800-pixel browser and a
            ' 300-pixel dialog give x = 250.
            AutoDlg.Location = Web.PointToScreen(New Point(CInt((Web.Width - AutoDlg.Width) / 2), 2))
            AutoDlg.Show(Web)
        End If
    End Sub

    Private Sub SizeAutoMenu(Width As Integer)
        ' The minimum size makes the menu at least as wide as the field.
        AutoMenu.MinimumSize = New Size(Width, 0)

        For Each Item As ToolStripItem In AutoMenu.Items
            Item.AutoSize = False
            ' Items stop sizing themselves and span the field width minus one pixel.
            Item.Width = Width - 1
        Next
    End Sub

    Friend Sub UpdateAutoItem(Auto As AutoFillItem, e As EventArgs)
        ' Replaces the entry found by ListIndex, which ignores the password, so the new password
        ' replaces the stored one.
        AutoList(ListIndex(Auto)) = Auto
        Web.RaiseAutoListChange(Auto, AutoListChangedType.Updated)
    End Sub

    ''' <summary>
    ''' Each finished document is attached afresh; loading, deactivation and handle destruction
    ''' below undo this.
    ''' </summary>
    Private Sub Web_DocumentComplete(sender As DOMBase, e As WindowLoadingArgs) Handles Web.DocumentComplete
        AttachActiveDocument()
    End Sub

    Private Sub Web_DocumentLoading(sender As DOMBase, e As WindowLoadingArgs) Handles Web.DocumentLoading
        DetachActiveDocument()
    End Sub

    Private Sub Web_DOMDeactivated(sender As DOMBase) Handles Web.DOMDeactivated
        DetachActiveDocument()
    End Sub

    Private Sub Web_HandleDestroyed(sender As DOMBase, e As EventArgs) Handles Web.HandleDestroyed
        DetachActiveDocument()
    End Sub
End Class
