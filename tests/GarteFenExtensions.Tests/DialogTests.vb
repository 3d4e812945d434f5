Imports GarteFen.Extensions
Imports Xunit

Public Class DialogTests

    ' The box shows the caption, the info after "\n" and the labels of the button set, and
    ' returns the button pressed.
    <Fact>
    Public Sub MessageBoxReturnsPressedButton()
        UI.Run(Sub()
                   Dim Msg As New ExtMsgBox With {.AppTitle = "Packing"}
                   Dim Seen As String = Nothing
                   UI.PressWhenShown("MsgBoxEx", "Button2", Sub(Frm) Seen = String.Join("|", Frm.Text, UI.Find(Of Label)(Frm, "lbCaption").Text, UI.Find(Of Label)(Frm, "lbInfo").Text,
                                                                                      UI.Find(Of Button)(Frm, "Button1").Text, UI.Find(Of Button)(Frm, "Button3").Text, UI.Find(Of Button)(Frm, "Button4").Visible))
                   Assert.Equal(ExtMsgBox.MsgResult.Button2, Msg.Show("Save changes?\nData may be lost", "", "", ExtMsgBox.MsgButtons.YesNoCancel))
                   Assert.Equal("Packing|Save changes?|Data may be lost|&Yes|&Cancel|False", Seen)
               End Sub)
    End Sub

    ' With the box ticked the answer is kept, and later calls return it without showing.
    <Fact>
    Public Sub MessageBoxRemembersAnswer()
        UI.Run(Sub()
                   Dim Msg As New ExtMsgBox
                   Dim Reg As New Registry
                   Dim Key As String = "Test" & Guid.NewGuid.ToString("N")
                   UI.PressWhenShown("MsgBoxEx", "Button1", Sub(Frm) UI.Find(Of CheckBox)(Frm, "chAction").Checked = True)
                   Assert.Equal(ExtMsgBox.MsgResult.Button1, Msg.Show("Go on?", , , ExtMsgBox.MsgButtons.YesNo, AutoAction:=Key))
                   Using Guard = UI.PressWhenShown("MsgBoxEx", "Button2")
                       Assert.Equal(ExtMsgBox.MsgResult.Button1, Msg.Show("Go on?", , , ExtMsgBox.MsgButtons.YesNo, AutoAction:=Key))
                   End Using
                   Reg.DeleteSection("AutoAction")
               End Sub)
    End Sub

    ' The boxes that size to their contents open as wide as their rows: the input box as
    ' its title (Mono left out the rows docked at the top), the box with details within the screen
    ' (Mono widened it at each layout by its details row, anchored left and right).
    <Fact>
    Public Sub AutoSizedBoxesFitTheirRows()
        UI.Run(Sub()
                   Dim Widths As New List(Of Integer)
                   UI.PressWhenShown("InpBoxEx", "OK_Button", Sub(Frm) Widths.AddRange({Frm.ClientSize.Width - Frm.Padding.Horizontal, UI.Find(Of Label)(Frm, "lbTitle").Width, UI.Find(Of TextBox)(Frm, "txInput").Width}))
                   Call New ExtInpBox().ShowInput("Name?")
                   UI.PressWhenShown("MsgBoxEx", "Button1", Sub(Frm) Widths.Add(Frm.Width))
                   Call New ExtMsgBox().Show("Ship parcel now?\nThe carrier collects at 4pm", "", "&Ship|&Keep|&Later", ExtMsgBox.MsgButtons.Accept2 Or ExtMsgBox.MsgButtons.Cancel3, Details:="<b>Order</b> 1001")
                   Assert.Equal({Widths(0), Widths(0)}, {Widths(1), Widths(2)})
                   Assert.InRange(Widths(3), 360, Screen.PrimaryScreen.Bounds.Width)
               End Sub)
    End Sub

    ' The input box returns True and the typed text on OK, False on Cancel; a ClientDlg built
    ' from code shows its inputs and gives back their values.
    <Fact>
    Public Sub InputBoxAndClientDialog()
        UI.Run(Sub()
                   Dim Inp As New ExtInpBox With {.AppTitle = "Packing"}
                   UI.PressWhenShown("InpBoxEx", "OK_Button", Sub(Frm) UI.Find(Of TextBox)(Frm, "txInput").Text = "typed")
                   Assert.True(Inp.ShowInput("Name?", "given"))
                   Assert.Equal("typed", Inp.Result)
                   UI.PressWhenShown("InpBoxEx", "Cancel_Button")
                   Assert.False(Inp.ShowInput("Name?", "given"))

                   Using Dlg As New ClientDlg
                       Dlg.SetColumns(30, 70)
                       Dlg.AddTitle("Parcel")
                       Dlg.AddInput(New TextBox, "Anna", "Name")
                       Dlg.AddInput(New CheckBox, "True", "Signed")
                       Dlg.AddInput(New DropBox, "Small", "Size", {"Small", "Large"})
                       Dim Label As String = Nothing
                       UI.PressWhenShown("ClientDlg", "btnAccept", Sub(Frm)
                                                                       Label = Dlg.GetValue(0, 0)
                                                                       Dlg.SetValue(1, 0, "Bob")
                                                                   End Sub)
                       Assert.Equal(DialogResult.OK, Dlg.ShowDialog)
                       Assert.Equal("Name", Label)
                       Assert.Equal({"Bob", "True", "Small"}, {Dlg.GetValue(1, 0), Dlg.GetValue(1, 1), Dlg.GetValue(1, 2)})
                   End Using
               End Sub)
    End Sub

    ' The font dialog starts from the given font, applies the style picked in it and a colour
    ' swatch, and hands back both.
    <Fact>
    Public Sub FontDialogWithColourSwatch()
        UI.Run(Sub()
                   Dim Owner As New Form
                   Owner.Show()
                   Dim Dlg As New FontDlgEx
                   Dim Family As String = FontFamily.GenericSansSerif.Name
                   Dlg.Font = New Font(Family, 12, FontStyle.Bold)
                   Dim Swatch As Color
                   UI.PressWhenShown("FontSelect", "OK_Button", Sub(Frm)
                                                                    UI.Find(Of CheckBox)(Frm, "chBold").Checked = False
                                                                    UI.Find(Of CheckBox)(Frm, "chItalic").Checked = True
                                                                    Dim Cl As Label = UI.Find(Of Label)(Frm, "cl5")
                                                                    Swatch = Cl.BackColor
                                                                    UI.Click(Cl)
                                                                End Sub)
                   Assert.Equal(DialogResult.OK, Dlg.ShowDialog(Owner))
                   Assert.Equal({Family, "12", "Italic"}, {Dlg.Font.Name, CStr(Dlg.Font.Size), Dlg.Font.Style.ToString})
                   Assert.Equal(Swatch, Dlg.Color)
               End Sub)
    End Sub

    ' A font and colour set before the dialog opens are shown and come back on OK; the size
    ' step reads 0 while none is set.
    <Fact>
    Public Sub FontDialogKeepsWhatIsSet()
        UI.Run(Sub()
                   Dim Dlg As New FontDlgEx
                   Assert.Equal(0, Dlg.Size)
                   Dim Given As New Font(FontFamily.GenericSansSerif.Name, 12, FontStyle.Bold)
                   Dlg.Font = Given
                   Dlg.Color = Color.Blue
                   UI.PressWhenShown("FontSelect", "OK_Button")
                   Assert.Equal(DialogResult.OK, Dlg.ShowDialog(Nothing))
                   Assert.Equal(Given, Dlg.Font)
                   Assert.Equal(Color.Blue, Dlg.Color)
               End Sub)
    End Sub

End Class
