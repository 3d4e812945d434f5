''' <summary>
''' Wraps HTML form, anchor and iframe elements so that .NET code can read and write their DOM
''' properties. Each simple property passes the exact JavaScript property name to the base-class
''' helpers Txt, Boolean or Eval, and no value is cached on the .NET side. Members that return other
''' objects (elements, contentDocument, contentWindow) build a script expression from JSRef and ask
''' DOMHost for a new wrapper on every read. The constructors only forward the browser and Id to
''' CSHTMLElement.
''' </summary>
Public Class CSForm
    Inherits CSHTMLElement
    'Property acceptCharset AS String()
    Public Property acceptCharset As String
        Get
            ' The string is the JavaScript property name, so its spelling and case must match the
            ' DOM exactly (acceptCharset, not accept-charset).
            Return [Txt]("acceptCharset")
        End Get
        Set(ByVal value As String)
            [Txt]("acceptCharset") = value
        End Set
    End Property
    'Property action  As String()
    Public Property action As String
        Get
            Return [Txt]("action")
        End Get
        Set(ByVal value As String)
            [Txt]("action") = value
        End Set
    End Property
    'Property autoComplete AS String()
    Public Property autoComplete As String
        Get
            ' Lowercase "autocomplete" is the DOM spelling, even though the VB property name is
            ' camel-cased.
            Return [Txt]("autocomplete")
        End Get
        Set(ByVal value As String)
            [Txt]("autocomplete") = value
        End Set
    End Property
    'Property elements AS CSHTMLList() Read only
    Public ReadOnly Property elements As CSHTMLList
        Get
            ' The expression is rebuilt from JSRef on each read, so the list reflects the form's
            ' controls at that moment and every call returns a new CSHTMLList.
            Return DOMHost.NewHTMLList(String.Format("={0}.elements", [JSRef]))
        End Get
    End Property
    'Property encType AS String()
    Public Property encType As String
        Get
            Return [Txt]("encType")
        End Get
        Set(ByVal value As String)
            [Txt]("encType") = value
        End Set
    End Property
    'Property length As Integer Read-Only
    Public ReadOnly Property length As Integer
        Get
            ' The leading dot makes the expression relative to this form, as with Exec; the DOM
            ' value is the number of controls in the form.
            Return Eval(".length")
        End Get
    End Property
    'Property method  As String()
    Public Property method As String
        Get
            Return [Txt]("method")
        End Get
        Set(ByVal value As String)
            [Txt]("method") = value
        End Set
    End Property
    Public Sub New(ByVal NewBrowser As DOMbase, ByVal Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub
    'Property noValidate  As boolean()
    Public Property noValidate As Boolean
        Get
            Return [Txt]("noValidate")
        End Get
        Set(ByVal value As Boolean)
            [Boolean]("noValidate") = value
        End Set
    End Property
    'Sub submit
    Public Sub submit()
        ' In the DOM, form.submit() sends the form without firing a submit event and without
        ' running constraint validation, so page handlers on submit do not run.
        Exec(".submit()")
    End Sub
    'Property target  As String()
    Public Property target As String
        Get
            Return [Txt]("target")
        End Get
        Set(ByVal value As String)
            [Txt]("target") = value
        End Set
    End Property
End Class
''' <summary>
''' Wraps an anchor element. hash, host and href are all views of the same URL, so setting one
''' changes what the others return.
''' </summary>
Public Class CSAnchor
    Inherits CSHTMLElement
    'Property accessKey  As String()
    Public Property accessKey As String
        Get
            Return [Txt]("accessKey")
        End Get
        Set(ByVal value As String)
            [Txt]("accessKey") = value
        End Set
    End Property
    'Property hash  As String()
    Public Property hash As String
        Get
            Return [Txt]("hash")
        End Get
        Set(ByVal value As String)
            [Txt]("hash") = value
        End Set
    End Property
    'Property host  As String()
    Public Property host As String
        Get
            Return [Txt]("host")
        End Get
        Set(ByVal value As String)
            [Txt]("host") = value
        End Set
    End Property
    'Property href  As String()
    Public Property href As String
        Get
            Return [Txt]("href")
        End Get
        Set(ByVal value As String)
            [Txt]("href") = value
        End Set
    End Property
    Public Sub New(ByVal NewBrowser As DOMbase, ByVal Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub
    'Property target  As String()
    Public Property target As String
        Get
            Return [Txt]("target")
        End Get
        Set(ByVal value As String)
            [Txt]("target") = value
        End Set
    End Property
    'Property type  As String()
    Public Property type As String
        Get
            Return [Txt]("type")
        End Get
        Set(ByVal value As String)
            [Txt]("type") = value
        End Set
    End Property
End Class
''' <summary>
''' Wraps an iframe element. The content properties return wrappers built on the frame's own
''' document and window.
''' </summary>
Public Class CSIFrame
    Inherits CSHTMLElement
    'Property contentDocument  As CSDocument() Read Only
    Public ReadOnly Property contentDocument As CSDocument
        Get
            ' By the DOM standard, contentDocument is null when the framed page is from another
            ' origin, so the returned wrapper then has nothing behind it.
            Return DOMHost.NewDocument(String.Format("={0}.contentDocument", [JSRef]))
        End Get
    End Property
    'Property contentWindow  As CSWindow() Read Only
    Public ReadOnly Property contentWindow As CSWindow
        Get
            Return DOMHost.NewWindow(String.Format("={0}.contentWindow", [JSRef]))
        End Get
    End Property
    Public Sub New(ByVal NewBrowser As DOMbase, ByVal Id As ULong)
        MyBase.New(NewBrowser, Id)
    End Sub

    'Property src  As String()
    Public Property src As String
        Get
            Return [Txt]("src")
        End Get
        Set(ByVal value As String)
            [Txt]("src") = value
        End Set
    End Property
    'Property srcDoc  As String()
    Public Property srcDoc As String
        Get
            ' The DOM name is all lowercase "srcdoc". When srcdoc is set, browsers show its HTML
            ' instead of loading src.
            Return [Txt]("srcdoc")
        End Get
        Set(ByVal value As String)
            [Txt]("srcdoc") = value
        End Set
    End Property
End Class
