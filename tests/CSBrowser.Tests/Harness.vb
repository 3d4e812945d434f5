Imports Xunit
Imports System.Collections.Concurrent
Imports CefSharp

''' <summary>A window as a program builds it: tab strip and navigation bar on top, download bar below.</summary>
Friend Class BrowserForm
    Inherits Form

    Friend ReadOnly Tabs As New CSTabStrip With {.Dock = DockStyle.Top}
    Friend ReadOnly Nav As New CSNavStrip With {.Dock = DockStyle.Top}
    Friend ReadOnly Downloads As New DownloadBar

    Sub New()
        Size = New Size(800, 600)
        Controls.Add(Downloads)
        Controls.Add(Nav)
        Controls.Add(Tabs)
        AddHandler Tabs.BrowserRequested, AddressOf NewBrowser
    End Sub

    Private Sub NewBrowser(Tab As CSTabButton, ByRef Browser As DOMView)
        Browser = New DOMView With {.Dock = DockStyle.Fill, .DownloadBar = Downloads, .SearchUrl = "about:search?q={0}"}
        Controls.Add(Browser)
        Browser.BringToFront()
    End Sub

    ''' <summary>A shown window with one tab loaded at Url.</summary>
    Shared Function Open(Optional Url As String = "about:first") As BrowserForm
        Dim Frm As New BrowserForm
        Frm.Show()
        Frm.Tabs.CreateTab(Url, True)
        Assert.True(WaitFor(Function() Frm.Tabs.ActiveTab.Browser.Address = Url))
        Return Frm
    End Function

    ReadOnly Property View As DOMView
        Get
            Return Tabs.ActiveTab.Browser
        End Get
    End Property
End Class

''' <summary>Plays the page for a browser: records every script it is sent and answers with Answer.</summary>
Friend Class Page
    Friend ReadOnly Scripts As New ConcurrentQueue(Of String)
    Friend Answer As Func(Of String, Object) = Function(Script) Nothing

    Sub New(View As DOMBase)
        View.Browser.Renderer = Function(Script)
                                    Scripts.Enqueue(Script)
                                    Return Answer(Script)
                                End Function
    End Sub

    Function Sent(Part As String) As Boolean
        Return Scripts.Any(Function(S) S.Contains(Part))
    End Function
End Class
