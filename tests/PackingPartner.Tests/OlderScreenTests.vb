Imports System.Windows.Forms
Imports GarteFen.PackingPartnerV3
Imports Xunit

''' <summary>
''' The older screens, which the current tabs replaced and nothing in the program opens: each
''' constructs and shows.
''' </summary>
Public Class OlderScreenTests

    Shared Sub New()
        RecordData.UseHome()
        CacheGlobals()
    End Sub

    <Fact>
    Public Sub OlderScreensConstructAndShow()
        For Each Screen In {GetType(IOrderFrm), GetType(IExpressFrm), GetType(IDashFrm), GetType(IStockFrm),
                            GetType(CEFTabFrm), GetType(CEFForm), GetType(AccountCEF),
                            GetType(HelpViewFrm)}
            Using Frm = CType(Activator.CreateInstance(Screen), Form)
                Frm.Show()
                Application.DoEvents()
                Assert.True(Frm.Visible, Screen.Name)
            End Using
        Next
        ' The tray panel hides once shown; its tray menu shows it.
        Using Frm As New IDesktopFrm
            Frm.Show()
            Application.DoEvents()
            Assert.False(Frm.Visible)
            Frm.MenShow.PerformClick()
            Assert.True(Frm.Visible)
        End Using
        ' The older browser screen opens its start page in a tab of its own Gecko form.
        Using Frm As New IBrowseFrm
            Frm.Show()
            Application.DoEvents()
            Assert.Equal(1, Frm.Tabs.TabPages.Count)
            Assert.True(Frm.Tabs.TabPages.SelectedTab.GeckoFrm.Visible)
        End Using
    End Sub

    ' A listing added on the older stock screen keeps the channel picked apart from its list id,
    ' and a saved item keeps its product code.
    <Fact>
    Public Sub OlderStockScreenAddsAListingWithItsChannel()
        Using Frm As New IStockFrm
            Frm.Show()
            Application.DoEvents()
            Dim Tick As New Timer With {.Interval = 50}
            AddHandler Tick.Tick, Sub()
                                      Dim Dlg = Application.OpenForms.OfType(Of ItemMapDlg).FirstOrDefault(Function(f) f.Visible)
                                      If Dlg Is Nothing Then Return
                                      Tick.Dispose()
                                      Dlg.cbChannel.Text = "eBay"
                                      Dlg.cbListId.Text = "123456"
                                      Dlg.btSelect.PerformClick()
                                  End Sub
            Tick.Start()
            GetType(IStockFrm).GetMethod("BtAddListing_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(Frm, {Nothing, EventArgs.Empty})
            Assert.Equal({"eBay|||123456"}, Frm.lbListings.Items.Cast(Of StockMod.ItemMapStruct).Select(Function(m) m.ToMatch))
            ' An item edited and saved keeps its product code, which this screen does not show.
            Dim Item As New StockMod.StockStruct
            Item.Product.Code = "C-7"
            Item.Product.SaleValue = 4.5D
            StockMod.StockData = {Item}
            GetType(IStockFrm).GetField("EditIndex", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Frm, 0)
            For Each Routine In {"EditStockItem", "SaveStockItem"}
                GetType(IStockFrm).GetMethod(Routine, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Frm, Nothing)
            Next
            Assert.Equal("C-7", StockMod.StockData(0).Product.Code)
        End Using
    End Sub
End Class
