''' <summary>
''' Gecko browser of the older screens (GeckoFrm, AutoActionCls, TextEditCls, the FX channels):
''' raises DocumentChanged while ObserveChange watches the page for changes.
''' </summary>
Public Class FXBrowser
    Inherits Gecko.GeckoWebBrowser

    Public Event DocumentChanged()

    ''' <summary>
    ''' A mutation observer in the page sends a "PP_Changed" message event for each change to the
    ''' body; False disconnects it.
    ''' </summary>
    Public Sub ObserveChange(Observe As Boolean)

        If Observe Then
            AddMessageEventListener("PP_Changed", Sub(Data As String) RaiseEvent DocumentChanged())
            ExecScript(Window, "if(!window.PP_Observer){window.PP_Observer=new MutationObserver(function(){" &
                               "let ev=document.createEvent('MessageEvent');ev.initMessageEvent('PP_Changed',false,false,null);" &
                               "document.dispatchEvent(ev)})};PP_Observer.observe(document.body,{childList:true,subtree:true})")
        Else
            ExecScript(Window, "if(window.PP_Observer)PP_Observer.disconnect()")
        End If

    End Sub

End Class
