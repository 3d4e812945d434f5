Imports GarteFen.Extensions
Imports Xunit

Public Class SettingsTests

    ' Values are written to and read back from a per-user section, listed by section, and
    ' gone after the section is deleted; SectionStruct finds a value by name in any case.
    <Fact>
    Public Sub RegistrySections()
        Dim Reg As New Registry
        Dim Section As String = "Test" & Guid.NewGuid.ToString("N")
        Reg.Write(Section & "\Amazon_UK", "Token", "abc")
        Reg.Write(Section & "\Amazon_UK", "Days", 7)
        Assert.Equal("abc", Reg.Read(Section & "\Amazon_UK", "Token"))
        Assert.Equal(0, Reg.Read(Section & "\Amazon_UK", "Missing"))
        Assert.Equal({"amazon_uk"}, Reg.SectionNames(Section).Select(Function(Name) Name.ToLower))
        Dim Values As New SectionStruct With {.Section = "Amazon_UK", .Values = Reg.SectionValues(Section & "\Amazon_UK")}
        Assert.Equal("abc", Values("TOKEN"))
        Assert.Equal("7", Values("days"))
        Assert.Equal("", Values("none"))
        Assert.Equal("Amazon", Values.Platform)
        Reg.DeleteSection(Section)
        Assert.Equal("gone", Reg.Read(Section & "\Amazon_UK", "Token", "gone"))
    End Sub

    ' With no scale attached the reader reports -1 on its first tick; the HID dialog lists the
    ' devices it finds.
    <Fact>
    Public Sub ScaleReaderWithoutScale()
        UI.Run(Sub()
                   Dim Reader As New ScaleCls
                   Dim Weight As Decimal = -99
                   AddHandler Reader.WeightChanged, Sub(Kilos) Weight = Kilos
                   UI.Pump(1300)
                   Reader.Enabled = False
                   Assert.Equal(-1D, Weight)
                   Using Dlg As New ScaleDlg
                       Dlg.Show()
                       UI.Pump(100)
                       Assert.Equal(HidSharp.DeviceList.Local.GetHidDevices.Count, UI.Find(Of ComboBox)(Dlg, "HidList").Items.Count)
                   End Using
               End Sub)
    End Sub

End Class
