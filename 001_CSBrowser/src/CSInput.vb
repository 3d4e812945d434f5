' Wraps an HTML input element and covers its form, validation, selection and file members. Simple
' properties pass the JavaScript property name to Txt, Boolean, Int or Dec, so each read or write
' goes to the page and nothing is stored locally. InsertText has three ways to put text into the
' field: a scripted value change that fires input and change events, the same change followed by
' real keystrokes, or keystrokes only. SetFiles sets the selected files through the DevTools DOM
' domain, using this element's RemoteObject, because a page script cannot assign files itself. The
' setRangeText overloads and setSelectionRange send their enum arguments to the page by member
' name.
Imports CefSharp.DevTools

Public Class CSInput
    Inherits CSHTMLElement
    'Property readOnly  As Boolean 
    Public Property [readOnly] As Boolean
        Get
            ' Square brackets are needed because ReadOnly is a VB keyword; the DOM property name
            ' is "readOnly".
            Return [Boolean]("readOnly")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("readOnly") = value
        End Set
    End Property
    'Sub select 
    Public Sub [select]()
        ' Select is a VB keyword, hence the brackets. In the DOM, select() highlights all of the
        ' field's text.
        Exec(".select()")
    End Sub
    'Property accept As String
    Public Property accept As String
        Get
            Return [Txt]("accept")
        End Get
        Set(ByVal value As String)
            [Txt]("accept") = value
        End Set
    End Property
    'Property alt As String
    Public Property alt As String
        Get
            Return [Txt]("alt")
        End Get
        Set(ByVal value As String)
            [Txt]("alt") = value
        End Set
    End Property
    'Property autocomplete As String
    Public Property autoComplete As String
        Get
            Return [Txt]("autocomplete")
        End Get
        Set(ByVal value As String)
            [Txt]("autocomplete") = value
        End Set
    End Property
    'Property autofocus  As Boolean
    Public Property autoFocus As Boolean
        Get
            ' Lowercase "autofocus" is the DOM spelling that Boolean receives here.
            Return [Boolean]("autofocus")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("autofocus") = value
        End Set
    End Property
    'Property checked As Boolean
    Public Property [checked] As Boolean
        Get
            Return [Boolean]("checked")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("checked") = value
        End Set
    End Property
    'Property defaultChecked As Boolean
    Public Property defaultChecked As Boolean
        Get
            Return [Boolean]("defaultChecked")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("defaultChecked") = value
        End Set
    End Property
    'Property disabled As Boolean
    Public Property disabled As Boolean
        Get
            Return [Boolean]("disabled")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("disabled") = value
        End Set
    End Property
    'Property files  As CSFileList
    Public ReadOnly Property files As Structures.CSFileList()
        Get
            ' Builds a JSON array in the page, one object per selected file with name, size, type
            ' and lastModified. The trailing comma is cut only when there is at least one file, so
            ' no files gives "[]". With two files, h ends as "[{…},{…}," and substring removes the
            ' last comma, giving "[{…},{…}]". The script refers to the input as $0.
            Dim S = "h='['" _
                & ";for(let x of $0.files){" _
                & "h+='{""name"":""'+x.name+'"",""size"":'+x.size+',""type"":""'+x.type+'"",""lastModified"":'+x.lastModified+'},'" _
                & "}" _
                & "if($0.files.length){" _
                & "h=h.substring(0,h.length-1)" _
                & "}" _
                & "h+']'"
            ' The script's JSON text is passed to Obj typed as a CSFileList array, so the JSON
            ' field names must match that structure.
            Return [Obj](Of Structures.CSFileList())(S)
        End Get
    End Property
    'Property form As HTMLFormElement
    Public ReadOnly Property form As CSForm
        Get
            ' Form is null in the DOM when the input has no owning form. CType then requires the
            ' wrapper that DOMHost returns to be a CSForm.
            Return CType(DOMHost.NewElement(String.Format("={0}.form", [JSRef])), CSForm)
        End Get
    End Property
    'Property formAction As String
    Public Property formAction As String
        Get
            Return [Txt]("formAction")
        End Get
        Set(ByVal value As String)
            [Txt]("formAction") = value
        End Set
    End Property
    'Property formEncType As String
    Public Property formEncType As String
        Get
            Return [Txt]("formEncType")
        End Get
        Set(ByVal value As String)
            [Txt]("formEncType") = value
        End Set
    End Property
    'Property formNoValidate As String
    Public Property formNoValidate As String
        Get
            Return [Txt]("formNoValidate")
        End Get
        Set(ByVal value As String)
            [Txt]("formNoValidate") = value
        End Set
    End Property
    'Property formTarget As String
    Public Property formTarget As String
        Get
            Return [Txt]("formTarget")
        End Get
        Set(ByVal value As String)
            [Txt]("formTarget") = value
        End Set
    End Property
    'Property height As Integer
    Public Property height As Integer
        Get
            ' Int is used for height and width, while the length and selection members below go
            ' through Dec and are narrowed with CLng.
            Return [Int]("height")
        End Get
        Set(ByVal value As Integer)
            [Int]("height") = value
        End Set
    End Property
    'Property indeterminate  As Boolean
    Public Property indeterminate As Boolean
        Get
            Return [Boolean]("indeterminate")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("indeterminate") = value
        End Set
    End Property
    'Sub InsertText
    Public Enum InsertMethod
        ''' <summary>
        ''' Sets value by script and fires input and change events, with no keyboard input.
        ''' </summary>
        Normal
        ''' <summary>
        ''' Like Normal, but focuses first and then sends real keystrokes.
        ''' </summary>
        Focused
        ''' <summary>
        ''' Clears the field and types the text as keystrokes.
        ''' </summary>
        SendKeys
    End Enum
    ''' <summary>
    ''' SendKeys.SendWait posts keystrokes to whichever window is active and waits until they are
    ''' processed, so the Focused and SendKeys modes need the browser window in front.
    ''' </summary>
    Public Sub [InsertText](ByVal Text As String, Optional Method As InsertMethod = InsertMethod.Normal)
        Select Case Method
            Case InsertMethod.Normal
                ' EscapeB is applied because Text is placed inside backtick template literals.
                ' Dispatching an InputEvent with inputType insertText and then a change event lets
                ' page listeners see the new value as they would after typing.
                [Execute]($"$0.value=`{Locals.EscapeB(Text)}`;$0.dispatchEvent(new InputEvent('input',{{inputType:'insertText',data:`{Locals.EscapeB(Text)}`}}));$0.dispatchEvent(new Event('change'))")
            Case InsertMethod.Focused
                [Execute]($"$0.focus();$0.value=`{Locals.EscapeB(Text)}`;$0.dispatchEvent(new InputEvent('input',{{inputType:'insertText',data:`{Locals.EscapeB(Text)}`}}));$0.dispatchEvent(new Event('change'))")
                ' A space followed by a backspace leaves the value unchanged but gives the page
                ' real key events on the focused field.
                SendKeys.SendWait(" {bs}")
            Case InsertMethod.SendKeys
                ' The value is emptied first so that the typed keys replace the old contents
                ' instead of adding to them.
                [Execute]("$0.focus();$0.value=''")
                ' Text is read as a SendKeys pattern, so characters such as +, ^, %, ~ and braces
                ' act as key codes, not literal text.
                SendKeys.SendWait(Text)
        End Select
    End Sub
    'Property max As String
    Public Property max As String
        Get
            Return [Txt]("max")
        End Get
        Set(ByVal value As String)
            [Txt]("max") = value
        End Set
    End Property
    'Property maxLength As Integer
    Public Property maxLength As Long
        Get
            ' Dec returns a Decimal and CLng converts it, rounding a .5 fraction to the nearest
            ' even number.
            Return CLng([Dec]("maxLength"))
        End Get
        Set(ByVal value As Long)
            [Dec]("maxLength") = value
        End Set
    End Property
    'Property min As String
    Public Property min As Decimal
        Get
            Return [Dec]("min")
        End Get
        Set(ByVal value As Decimal)
            [Dec]("min") = value
        End Set
    End Property
    'Property minLength As Integer
    Public Property minLength As Long
        Get
            Return CLng([Dec]("minLength"))
        End Get
        Set(ByVal value As Long)
            [Dec]("minLength") = value
        End Set
    End Property
    Public Sub New(ByVal NewBrowser As DOMbase, ByVal Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub
    'Property pattern As String
    Public Property pattern As String
        Get
            Return [Txt]("pattern")
        End Get
        Set(ByVal value As String)
            [Txt]("pattern") = value
        End Set
    End Property
    'Property placeHolder As String
    Public Property placeHolder As String
        Get
            Return [Txt]("placeholder")
        End Get
        Set(ByVal value As String)
            [Txt]("placeholder") = value
        End Set
    End Property
    'Property required As Boolean
    Public Property required As Boolean
        Get
            Return [Boolean]("required")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("required") = value
        End Set
    End Property
    'Property selectionDirection As String
    Public Property selectionDirection As String
        Get
            Return [Txt]("selectionDirection")
        End Get
        Set(ByVal value As String)
            [Txt]("selectionDirection") = value
        End Set
    End Property
    'Property selectionEnd As Integer
    Public Property selectionEnd As Long
        Get
            Return CLng([Dec]("selectionEnd"))
        End Get
        Set(ByVal value As Long)
            [Dec]("selectionEnd") = value
        End Set
    End Property
    'Property selectionStart As Integer
    Public Property selectionStart As Long
        Get
            Return CLng([Dec]("selectionStart"))
        End Get
        Set(ByVal value As Long)
            [Dec]("selectionStart") = value
        End Set
    End Property
    'Sub setFiles
    Public Sub SetFiles(ByVal Files() As String)
        Try
            ' The third positional argument of SetFileInputFilesAsync, objectId, receives this
            ' element's RemoteObject.ObjectId; the two skipped arguments are the node ids. 5000 is
            ' passed to Utilities.Await as its wait limit.
            Utilities.Await(Me.DOMBase.DevTools.DOM.SetFileInputFilesAsync(Files, , , RemoteObject.ObjectId), 5000)
        Catch ex As Exception
            ' Any failure, including a timeout from Await, is only written to the console. The
            ' caller gets no exception and no result, so it cannot tell whether the files were
            ' set.
            Console.WriteLine(ex.Message)
        End Try
    End Sub
    'Sub setRangeText
    Public Sub setRangeText(ByVal Text As String, Optional ByVal SelectMode As Enums.CSSelectMode = Enums.CSSelectMode.preserve)
        ' Reads selectionStart and selectionEnd from the page, which takes two round trips, and
        ' passes them on. The new text therefore replaces the current selection. The Long values
        ' are narrowed to Integer on the call.
        setRangeText(Text, selectionStart, selectionEnd, SelectMode)
    End Sub
    'Sub setRangeText
    Public Sub setRangeText(ByVal Text As String, ByVal Start As Integer, ByVal Finish As Integer, Optional ByVal SelectMode As Enums.CSSelectMode = Enums.CSSelectMode.preserve)
        ' EscapeS is needed because Text sits inside single quotes. The enum's ToString gives the
        ' member name, which becomes the JavaScript mode string. For example, ("ab", 2, 5,
        ' preserve) produces ".setRangeText('ab',2,5,'preserve')".
        Exec(String.Format(".setRangeText('{0}',{1},{2},'{3}')", {Locals.EscapeS(Text), Start, Finish, SelectMode.ToString}))
    End Sub
    'Sub setSelectionRange
    Public Sub setSelectionRange(ByVal Start As Integer, ByVal Finish As Integer, Optional ByVal SelectionDirection As Enums.CSSelectionDirection = Enums.CSSelectionDirection.none)
        ' The direction is sent by member name, so setSelectionRange(0, 3) produces
        ' ".setSelectionRange(0,3,'none')"; the enum member names must match the DOM values.
        Exec(String.Format(".setSelectionRange({0},{1},'{2}')", Start, Finish, SelectionDirection.ToString))
    End Sub
    'Property size As Integer
    Public Property size As Long
        Get
            Return CLng([Dec]("size"))
        End Get
        Set(ByVal value As Long)
            [Dec]("size") = value
        End Set
    End Property
    'Property src As String
    Public Property src As String
        Get
            Return [Txt]("src")
        End Get
        Set(ByVal value As String)
            [Txt]("src") = value
        End Set
    End Property
    'Property type As String
    Public Property type As String
        Get
            Return [Txt]("type")
        End Get
        Set(ByVal value As String)
            [Txt]("type") = value
        End Set
    End Property
    'Property value As String
    Public Property value As String
        Get
            ' The getter returns what the page currently holds, including any change made by
            ' InsertText or by the user.
            Return [Txt]("value")
        End Get
        Set(ByVal value As String)
            [Txt]("value") = value
        End Set
    End Property
    'Property width As Integer
    Public Property width As Integer
        Get
            Return [Int]("width")
        End Get
        Set(ByVal value As Integer)
            [Int]("width") = value
        End Set
    End Property
End Class
