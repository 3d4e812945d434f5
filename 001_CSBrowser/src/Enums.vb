''' <summary>
''' Enumerations of the browser kit. Those named after CefSharp's keep its values, so a value of one
''' converts to the other unchanged.
''' </summary>
Public Module Enums

    ''' <summary>How safe the current page's content is, as the address box shows it.</summary>
    Public Enum PageContentStatus
        UNDEFINED = -1
        Unknown = 0
        NoStatus = 1
        Ready = 2
        Secure = 3
        Mixed = 4
        Insecure = 5
    End Enum

    ''' <summary>Where a page asks a new window to open (CefSharp's WindowOpenDisposition).</summary>
    Public Enum PopupType
        Unknown = 0
        CurrentTab = 1
        SingletonTab = 2
        NewForegroundTab = 3
        NewBackgroundTab = 4
        NewPopup = 5
        NewWindow = 6
        SaveToDisk = 7
        OffTheRecord = 8
        IgnoreAction = 9
    End Enum

    ''' <summary>What a request loads.</summary>
    Public Enum ResourceType
        Unknown = -1
        Document = 0
        Stylesheet = 1
        Image = 2
        Media = 3
        Font = 4
        Script = 5
        XHR = 6
        Other = 7
    End Enum

    ''' <summary>How setRangeText leaves the selection (the DOM's SelectionMode strings).</summary>
    Public Enum CSSelectMode
        [select]
        start
        [end]
        preserve
    End Enum

    ''' <summary>The DOM's selection direction strings.</summary>
    Public Enum CSSelectionDirection
        forward
        backward
        none
    End Enum

    ''' <summary>CefSharp's UrlRequestFlags.</summary>
    <Flags>
    Public Enum UrlRequestFlags
        None = 0
        SkipCache = 1
        OnlyFromCache = 2
        DisableCache = 4
        AllowStoredCredentials = 8
        ReportUploadProgress = 16
        NoDownloadData = 32
        NoRetryOnNetworkChange = 64
        StopOnRedirect = 128
    End Enum

    ''' <summary>CefSharp's CefJsDialogType.</summary>
    Public Enum JSDialogType
        Alert = 0
        Confirm = 1
        Prompt = 2
    End Enum

    ''' <summary>How a DialogOpening handler answered: not at all, OK or Cancel.</summary>
    Public Enum ReturnStatus
        None = 0
        OK = 1
        Cancel = 2
    End Enum

    ''' <summary>CefSharp's ContextMenuEditState.</summary>
    <Flags>
    Public Enum ContextEditState
        None = 0
        CanUndo = 1
        CanRedo = 2
        CanCut = 4
        CanCopy = 8
        CanPaste = 16
        CanDelete = 32
        CanSelectAll = 64
        CanTranslate = 128
    End Enum

    ''' <summary>The edit capabilities under their older CefSharp name, with the same values.</summary>
    <Flags>
    Public Enum CefMenuCapabilityFlags
        None = 0
        CanUndo = 1
        CanRedo = 2
        CanCut = 4
        CanCopy = 8
        CanPaste = 16
        CanDelete = 32
        CanSelectAll = 64
        CanTranslate = 128
    End Enum

    ''' <summary>CefSharp's ContextMenuMediaType.</summary>
    Public Enum ContextMediaType
        None = 0
        Image = 1
        Video = 2
        Audio = 3
        Canvas = 4
        File = 5
        Plugin = 6
    End Enum

    ''' <summary>CefSharp's ContextMenuMediaState.</summary>
    <Flags>
    Public Enum ContextMediaState
        None = 0
        [Error] = 1
        Paused = 2
        Muted = 4
        [Loop] = 8
        CanSave = 16
        HasAudio = 32
        CanToggleControls = 64
        Controls = 128
        CanPrint = 256
        CanRotate = 512
    End Enum

    ''' <summary>What happened to a saved login.</summary>
    Public Enum AutoListChangedType
        Added
        Updated
    End Enum

End Module
