Imports Xunit

Public Class AutoFillTests
    ' A login a page sends is kept with its password as Helpers.Encrypter gives it (the program's
    ' autofill dialog decrypts it back); a new password for the same user replaces the old one,
    ' and the same login sent again changes nothing.
    <Fact>
    Public Sub LoginsAreKeptEncryptedAndUpdated()
        Global.DOMView2.Helpers.Encrypter = Function(t) StrReverse(t)
        Global.DOMView2.Helpers.Decrypter = Function(t) StrReverse(t)
        Global.DOMView2.Globals.AutoFillList.Clear()
        Dim Changes As New List(Of String)
        Try
            Using View As New Global.DOMView2.DOMView
                AddHandler View.AutoListChanged, Sub(Item, Change) Changes.Add($"{Change}:{Item.Domain}:{Item.UserValue}:{Item.PassValue}")
                View.SaveLogin("https://shop.example", "anna", "secret1")
                View.SaveLogin("https://shop.example", "anna", "secret1")
                View.SaveLogin("https://shop.example", "anna", "secret2")
            End Using
            Assert.Equal({"Added:https://shop.example:anna:1terces", "Changed:https://shop.example:anna:2terces"}, Changes)
            Assert.Single(Global.DOMView2.Globals.AutoFillList)
        Finally
            Global.DOMView2.Helpers.Encrypter = Nothing
            Global.DOMView2.Helpers.Decrypter = Nothing
        End Try
    End Sub
End Class
