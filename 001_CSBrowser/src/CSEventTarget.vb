' Bridges script events to .NET. AddEventTarget registers HandleEvent with the host under a key,
' installs a script function that saves the event object and calls the host's eventHandler, and
' then attaches that function as a listener. HandleEvent raises EventAsync with the key where the
' event object was saved. RemoveEventHandler undoes both sides using the same keys.
Imports System.Web.Script.Serialization

Public Class CSEventTarget
    Inherits CSScript

    Friend Delegate Sub EventHandler(ByVal Type As String)
    Friend Delegate Sub EventAsyncEventHandler(ByVal Type As String, ByVal EventRef As String)

    Friend Event EventAsync As EventAsyncEventHandler

    Public Sub AddEventHandler(ByVal Type As String)
        ' This public entry point always registers in the bubbling phase (capture false).
        AddEventTarget(Type, False)
    End Sub

    Friend Sub AddEventTarget(ByVal Type As String, ByVal Capture As Boolean)

        ' Keys are built from JRef and Type. For example, JRef x with Type click gives x_click for
        ' the function and x_click_event for the saved event. HandleEvent and RemoveEventHandler
        ' rebuild these strings, so the format must stay the same in all three places.
        Dim aJRef As String = $"{JRef}_{Type}"
        Dim eJRef As String = $"{JRef}_{Type}_event"
        DOMBase.DOMHost.AddEventTarget(aJRef, AddressOf HandleEvent)

        ' Doubled braces become literal braces in the interpolated string. The function is stored
        ' in DOM.Ref so that removeEventListener can later be given the same function object.
        Dim Script As String = $"DOM.Ref['{aJRef}']=function(e){{DOM.Ref['{eJRef}']=e;DOM_{DOMBase.DOMHost.Hash}.eventHandler('{aJRef}',e.type)}};{JSRef}.addEventListener('{Type}',DOM.Ref['{aJRef}'],{{capture:{ToJS(Capture)}}})"

        Execute(Script)

    End Sub

    Friend Sub HandleEvent(ByVal Type As String)
        DOMBase.TryInvoke(Sub()
                              ' Type here is the e.type the script passed back, so this key
                              ' matches the saved event only when that type equals the Type that
                              ' was registered.
                              Dim eJRef As String = $"{JRef}_{Type}_event"
                              RaiseEvent EventAsync(Type, eJRef)
                          End Sub)
    End Sub

    Friend Sub New(ByVal Browser As DOMBase)
        MyBase.New(Browser)
    End Sub

    Friend Sub New(ByVal Browser As DOMBase, ByVal RefId As String)
        MyBase.New(Browser, RefId)
    End Sub

    Public Sub RemoveEventHandler(ByVal Type As String)
        Dim aJRef As String = $"{JRef}_{Type}"
        Dim eJRef As String = $"{JRef}_{Type}_event"
        DOMBase.DOMHost.RemoveEventTarget(aJRef)

        Dim Script As String
        ' The listener is removed before both DOM.Ref entries are deleted, because the lookup
        ' DOM.Ref['aJRef'] must still find the function.
        Script = $"{JSRef}.removeEventListener('{Type}',DOM.Ref['{aJRef}']);delete DOM.Ref['{aJRef}'];delete DOM.Ref['{eJRef}']"
        Execute(Script)

    End Sub

End Class
