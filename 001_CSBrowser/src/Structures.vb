' Holds the data structures that browser components pass to each other: option sets, auto-complete
' and auto-fill entries, and argument records for key, mouse, dialog, context-menu, request,
' popup, window, file and download events. Most are bare public fields, and a few add ordering,
' equality or text output. As structures they are copied on assignment and when passed by value,
' so a handler changing its copy only reaches the sender through a ByRef parameter, as
' CSTabStrip.GetBrowser uses with NewWindowRequestedArgs.
Imports System
Imports CefSharp.WinForms
Imports System.Dynamic

Public Module Structures

    ''' <summary>
    ''' Ordering and equality use different fields: sorting goes by Title, while equality looks only
    ''' at Url, so items sharing a Url but not a title count as equal. The instance called needs a
    ''' non-null Title or Url.
    ''' </summary>
    <Serializable()>
    Public Structure AutoUrlItem
        Implements IComparable(Of AutoUrlItem)
        Implements IEquatable(Of AutoUrlItem)
        Public Icon As Image
        Public Url As String
        Public Title As String
        Public Search As String

        Public Function CompareTo(other As AutoUrlItem) As Integer _
            Implements IComparable(Of AutoUrlItem).CompareTo
            Return Title.CompareTo(other.Title)
        End Function

        Public Overloads Function Equals(other As AutoUrlItem) As Boolean _
            Implements IEquatable(Of AutoUrlItem).Equals
            Return Url.Equals(other.Url)
        End Function
    End Structure

    Public Structure AutoFillItem
        Implements IComparable(Of AutoFillItem)
        Public Domain As String
        Public UserName As String
        Public UserValue As String
        Public PassName As String
        Public PassValue As String

        Public Overloads Function CompareTo(other As AutoFillItem) As Integer Implements IComparable(Of AutoFillItem).CompareTo
            ' When either UserValue is empty or Nothing (VB compares Nothing as an empty string),
            ' the result is 0 and the items tie; otherwise user values decide, so "anna" sorts
            ' before "bob".
            Return If(UserValue > "" And other.UserValue > "", UserValue.CompareTo(other.UserValue), 0)
        End Function

        Public Overrides Function ToString() As String
            ' Joins Domain, UserValue and PassValue with pipes, leaving out UserName and PassName.
            Return String.Format("{0}|{1}|{2}", Domain, UserValue, PassValue)
        End Function
    End Structure

    ''' <summary>
    ''' Has no defaults of its own: strings start as Nothing and flags as False until set.
    ''' </summary>
    Public Structure DOMViewOptions
        Public CEFPath As String
        Public CEFLogPath As String
        Public CachePath As String
        Public LocalePath As String
        Public Incognito As Boolean
        Public DisableGPU As Boolean
        Public DisablePDF As Boolean
        Public EnablePDFJS As Boolean
        Public DisablePrintPreview As Boolean
        Public CommandLineArgs As String
        Public Locale As String
        Public UserAgent As String
        Public UserAgentProduct As String
        Public LicenceKey As String
    End Structure

    Public Structure CSChangeEventArgs
        Public Type As String
        Public ChangeEvent As CSEvent
    End Structure

    Public Structure CSMouseEventArgs
        Public Type As String
        Public MouseEvent As CSEvent
    End Structure

    Public Structure JavascriptMessageArgs
        Public Message As Object
        Public Response As Object

        Public Overrides Function ToString() As String
            ' Throws when Message is Nothing, so a message must be set before calling.
            Return Message.ToString
        End Function

        Public Function ToType(Of T)() As T
            ' Converts only an ExpandoObject message through Locals.ToType; any other message
            ' gives Nothing, which for a value type T is its default value.
            Return If(TypeOf Message Is ExpandoObject,
                Locals.ToType(Of T)(CType(Message, ExpandoObject)),
                Nothing)
        End Function
    End Structure

    Public Structure CSDialogOpeningArgs
        Public Type As Enums.JSDialogType
        Public Message As String
        Public Prompt As String
        Public Response As String
        Public Status As Enums.ReturnStatus
    End Structure

    Public Structure CSContextMenuArgs
        Public Suggestions As List(Of String)
        Public MisspelledWord As String
        Public SelectedText As String
        Public LinkUrl As String
        Public IsTextEdit As Boolean
        Public EditState As Enums.ContextEditState
        Public MediaType As Enums.ContextMediaType
        Public MediaState As Enums.ContextMediaState
        Public Cancel As Boolean
        Public MouseEvent As CSEvent
    End Structure

    Public Structure RequestArgs
        Public Url As String
        Public Method As String
        Public RequestFlags As Enums.UrlRequestFlags
        Public ResourceType As Enums.ResourceType
    End Structure

    ''' <summary>
    ''' Explicit values pin the number of each key event kind.
    ''' </summary>
    Public Enum CSKeyType
        RawKey = 0
        Keydown = 1
        KeyUp = 2
        KeyPress = 3
    End Enum

    Public Structure CSKeyEventArgs
        Public KeyType As CSKeyType
        Public Keycode As System.Windows.Forms.Keys
        Public Shift As Boolean
        Public Ctrl As Boolean
        Public Alt As Boolean
        Public Cancel As Boolean
    End Structure

    Public Structure NewWindowRequestedArgs
        Public Url As String
        Public Target As String
        ''' <summary>
        ''' Starts empty; CSTabStrip.GetBrowser fills it with a new tab's view when Type is a
        ''' tab-creating popup and no browser is set yet.
        ''' </summary>
        Public Browser As DOMView
        Public Type As PopupType
        Public Rect As Rectangle
    End Structure

    Public Structure WindowLoadingArgs
        Public Window As CSWindow
        Public Url As String
        Public Name As String
    End Structure

    Public Structure CSFileList
        Public name As String
        Public lastModified As Long
        Public size As Long
        Public type As String

        Public ReadOnly Property lastModifiedDate() As Date
            Get
                ' Computed on every read from lastModified through Locals.FromUnix, so it always
                ' follows that field.
                Return Locals.FromUnix(lastModified)
            End Get
        End Property
    End Structure

    Public Structure DownloadResponse
        Public Path As String
        Public Status As String
        Public MimeType As String
        Public TotalBytes As Long
        ''' <summary>
        ''' Bytes written so far, to be read against TotalBytes for progress.
        ''' </summary>
        Public SavedBytes As Long
    End Structure


End Module
