' Implements the channel interface by forwarding every member to a script function named Channel_
' followed by the member name, so all channel behaviour is decided by the script. Name,
' CheckCredentials and GetChannel call InvokeReturn and hand its result back, each passing a
' trailing literal after its own arguments. Every other member calls InvokeScript and returns
' nothing, so the script can act only through the objects it is given.
Imports DOMView2

Public Class ScriptChannel : Implements DVChannel

    Public ReadOnly Property Name As String
        Get
            Return InvokeReturn("Channel_Name", "Script")
        End Get
    End Property

    Public Function CheckCredentials(Section As String, Check As Boolean) As Boolean Implements DVChannel.CheckCredentials
        ' The script's answer is shown through ShowCheckCredentials under the label Script
        ' Channel, together with the Check flag, before it is returned.
        Dim valid As Boolean = InvokeReturn("Channel_CheckCredentials", Section, Check, False)
        ShowCheckCredentials("Script Channel", valid, Check)

        Return valid
    End Function

    Public Sub CollectEnd(Sender As CollectCls) Implements DVChannel.CollectEnd
        InvokeScript("Channel_CollectEnd", Sender)
    End Sub

    Public Sub CollectNavigate(Sender As CollecterCls) Implements DVChannel.CollectNavigate
        InvokeScript("Channel_CollectNavigate", Sender)
    End Sub

    Public Sub CollectRecord(Sender As CollecterCls) Implements DVChannel.CollectRecord
        InvokeScript("Channel_CollectRecord", Sender)
    End Sub

    Public Sub CollectStart(Sender As CollectCls) Implements DVChannel.CollectStart
        InvokeScript("Channel_CollectStart", Sender)
    End Sub

    Public Sub DownloadCustom(Cust As CustomMod.CustomStruct) Implements DVChannel.DownloadCustom
        InvokeScript("Channel_DownloadCustom", Cust)
    End Sub

    Public Function GetChannel(Sender As CollectCls, Web As DVBrowser) As Boolean Implements DVChannel.GetChannel
        ' Whatever the script returns decides whether this channel claims the current page.
        Return InvokeReturn("Channel_GetChannel", Sender, Web, False)
    End Function

    Public Sub GetLastPage(Sender As CollectCls, Web As DVBrowser) Implements DVChannel.GetLastPage
        InvokeScript("Channel_GetLastPage", Sender, Web)
    End Sub

    Public Sub GetSales(Sales As SaleDataCls, Web As DVBrowser) Implements DVChannel.GetSales
        InvokeScript("Channel_GetSales", Sales, Web)
    End Sub

    Public Sub GetSellerID(Sender As CollectCls, Web As DVBrowser) Implements DVChannel.GetSellerID
        InvokeScript("Channel_GetSellerID", Sender, Web)
    End Sub

    Public Sub MouseButton(Sender As CollectCls, Web As DVBrowser, e As DVAfterEventArgs) Implements DVChannel.MouseButton
        InvokeScript("Channel_MouseButton", Sender, Web, e)
    End Sub

    Public Sub MoveToNext(Sender As CollectCls, Web As DVBrowser) Implements DVChannel.MoveToNext
        InvokeScript("Channel_MoveToNext", Sender, Web)
    End Sub

    Public Sub TextMenuOpening(Menu As ContextMenuStrip, Web As DVBrowser) Implements DVChannel.TextMenuOpening
        ' The browser is passed before the menu, the reverse of this method's parameter order, so
        ' the script function must take them as Web then Menu.
        InvokeScript("Channel_TextMenuOpening", Web, Menu)
    End Sub

    Public Sub UpdateEnd(Sender As DespatchCls) Implements DVChannel.UpdateEnd
        InvokeScript("Channel_UpdateEnd", Sender)
    End Sub

    Public Sub UpdateNavigate(Sender As DespatcherCls) Implements DVChannel.UpdateNavigate
        InvokeScript("Channel_UpdateNavigate", Sender)
    End Sub

    Public Sub UpdateRecord(Sender As DespatcherCls) Implements DVChannel.UpdateRecord
        InvokeScript("Channel_UpdateRecord", Sender)
    End Sub

    Public Sub UpdateStart(Sender As DespatchCls) Implements DVChannel.UpdateStart
        InvokeScript("Channel_UpdateStart", Sender)
    End Sub

End Class
