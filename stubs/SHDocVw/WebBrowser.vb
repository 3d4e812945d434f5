' Stand-in for the SHDocVw interop assembly: the WebBrowser object of Internet Explorer that
' WinForms' WebBrowser hosts (its ActiveXInstance), with the members and events 006 uses in
' MSBrowser.vb and MSHTMLMod.vb. Plain: there is no such browser here, and under Mono nothing
' implements it.

Public Enum OLECMDID
    OLECMDID_PRINT = 6
    OLECMDID_PRINTPREVIEW = 7
    OLECMDID_OPTICAL_ZOOM = 63
End Enum

Public Enum OLECMDEXECOPT
    OLECMDEXECOPT_DODEFAULT = 0
    OLECMDEXECOPT_PROMPTUSER = 1
    OLECMDEXECOPT_DONTPROMPTUSER = 2
    OLECMDEXECOPT_SHOWHELP = 3
End Enum

<Flags>
Public Enum OLECMDF
    OLECMDF_SUPPORTED = 1
    OLECMDF_ENABLED = 2
    OLECMDF_LATCHED = 4
    OLECMDF_NINCHED = 8
    OLECMDF_INVISIBLE = 16
    OLECMDF_DEFHIDEONCTXTMENU = 32
End Enum

Public Interface WebBrowser
    ReadOnly Property Document As Object
    Sub ExecWB(cmdID As OLECMDID, cmdexecopt As OLECMDEXECOPT, Optional ByRef pvaIn As Object = Nothing, Optional ByRef pvaOut As Object = Nothing)
    Function QueryStatusWB(cmdID As OLECMDID) As OLECMDF

    Event FileDownload(ActiveDocument As Boolean, ByRef Cancel As Boolean)
    Event NavigateComplete2(pDisp As Object, ByRef URL As Object)
    Event WindowClosing(IsChildWindow As Boolean, ByRef Cancel As Boolean)
    Event WindowSetHeight(Height As Integer)
    Event WindowSetLeft(Left As Integer)
    Event WindowSetResizable(Resizable As Boolean)
    Event WindowSetTop(Top As Integer)
    Event WindowSetWidth(Width As Integer)
End Interface
