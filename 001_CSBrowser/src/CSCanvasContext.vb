''' <summary>
''' Wraps script-side canvas objects: patterns, gradients, image data, paths and text metrics. Each
''' method builds a call suffix such as ".lineTo(1.5,2)" and passes it to Exec. Properties read the
''' same-named script member through Dec, Txt or Evaluate each time they are accessed, with no
''' caching. Decimal arguments are formatted with the invariant culture, so the script always
''' receives a dot as the decimal separator, whatever the machine's locale.
''' </summary>
Public Class CSCanvasPattern
    Inherits CSScript
    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub
End Class

Public Class CSCanvasGradient
    Inherits CSScript

    Public Sub addColorStop(offset As Decimal, color As String)
        ' Invariant formatting turns 0.5 into "0.5" rather than "0,5" under a comma-decimal
        ' culture. A comma there would split the value into two script arguments. The color goes
        ' inside a single-quoted script string literal.
        Exec($".addColorStop({offset.ToString(System.Globalization.CultureInfo.InvariantCulture)},'{color}')")
    End Sub

    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub
End Class

Public Class CSImageData
    Inherits CSScript

    Public ReadOnly Property data As Byte()
        Get
            ' The script side returns every channel value joined by commas, for example
            ' "255,0,0,255" for one opaque red pixel.
            Dim All As String = Evaluate($"{JSRef}.data.map(v=>v).join()")
            Dim Ret As New List(Of Byte)
            ' Each comma-separated piece is converted with Val and narrowed to Byte, so
            ' "255,0,0,255" becomes {255, 0, 0, 255}.
            For Each I In All.Split(",")
                Ret.Add(Val(I))
            Next
            Return Ret.ToArray
        End Get
    End Property

    Public ReadOnly Property height As Integer
        Get
            Return Dec("height")
        End Get
    End Property

    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub

    Public ReadOnly Property width As Integer
        Get
            Return Dec("width")
        End Get
    End Property

    Public ReadOnly Property colorSpace As String
        Get
            Return Txt("colorSpace")
        End Get
    End Property
End Class

Public Class CSPath2D
    Inherits CSScript
    Public Sub addPath(path As CSPath2D)
        ' Only the other path's reference name is inserted, so the script combines the two
        ' existing objects rather than copying coordinates here.
        Exec($".addPath({path.JSRef})")
    End Sub

    Public Sub arc(x As Decimal, y As Decimal, radius As Decimal, startAngle As Decimal, endAngle As Decimal, Optional counterclockwise As Boolean = False)
        ' FormattableString.Invariant formats every hole with the invariant culture. For example,
        ' arc(10.5, 20, 5, 0, 3.14) produces ".arc(10.5,20,5,0,3.14," followed by ToJS's form of
        ' False.
        Exec(FormattableString.Invariant($".arc({x},{y},{radius},{startAngle},{endAngle},{ToJS(counterclockwise)})"))
    End Sub

    Public Sub arcTo(x1 As Decimal, y1 As Decimal, x2 As Decimal, y2 As Decimal, radius As Decimal)
        Exec(FormattableString.Invariant($".arcTo({x1},{y1},{x2},{y2},{radius})"))
    End Sub

    Public Sub bezierCurveTo(cp1x As Decimal, cp1y As Decimal, cp2x As Decimal, cp2y As Decimal, x As Decimal, y As Decimal)
        Exec(FormattableString.Invariant($".bezierCurveTo({cp1x},{cp1y},{cp2x},{cp2y},{x},{y})"))
    End Sub

    Public Sub closePath()
        Exec($".closePath()")
    End Sub

    Public Sub ellipse(x As Decimal, y As Decimal, radiusX As Decimal, radiusY As Decimal, rotation As Decimal, startAngle As Decimal, endAngle As Decimal, Optional counterclockwise As Boolean = False)
        Exec(FormattableString.Invariant($".ellipse({x},{y},{radiusX},{radiusY},{rotation},{startAngle},{endAngle},{ToJS(counterclockwise)})"))
    End Sub

    Public Sub lineTo(x As Decimal, y As Decimal)
        Exec(FormattableString.Invariant($".lineTo({x},{y})"))
    End Sub

    Public Sub moveTo(x As Decimal, y As Decimal)
        Exec(FormattableString.Invariant($".moveTo({x},{y})"))
    End Sub

    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub

    Public Sub quadraticCurveTo(cpx As Decimal, cpy As Decimal, x As Decimal, y As Decimal)
        Exec(FormattableString.Invariant($".quadraticCurveTo({cpx},{cpy},{x},{y})"))
    End Sub
    Public Sub rect(x As Integer, y As Integer, width As Integer, height As Integer)
        ' The parameters are Integer, so plain interpolation needs no culture handling, and
        ' fractional rectangles cannot be passed.
        Exec($".rect({x},{y},{width},{height})")
    End Sub
End Class

Public Class CSTextMetrics
    Inherits CSScript

    ''' <summary>
    ''' Every metric below is fetched from the script object on each read. Repeated reads repeat the
    ''' round trip.
    ''' </summary>
    Public ReadOnly Property width As Decimal
        Get
            Return Dec("width")
        End Get
    End Property

    Public ReadOnly Property actualBoundingBoxLeft As Decimal
        Get
            Return Dec("actualBoundingBoxLeft")
        End Get
    End Property

    Public ReadOnly Property actualBoundingBoxRight As Decimal
        Get
            Return Dec("actualBoundingBoxRight")
        End Get
    End Property

    Public ReadOnly Property fontBoundingBoxAscent As Decimal
        Get
            Return Dec("fontBoundingBoxAscent")
        End Get
    End Property

    Public ReadOnly Property fontBoundingBoxDescent As Decimal
        Get
            Return Dec("fontBoundingBoxDescent")
        End Get
    End Property

    Public ReadOnly Property actualBoundingBoxAscent As Decimal
        Get
            Return Dec("actualBoundingBoxAscent")
        End Get
    End Property

    Public ReadOnly Property actualBoundingBoxDescent As Decimal
        Get
            Return Dec("actualBoundingBoxDescent")
        End Get
    End Property

    Public ReadOnly Property emHeightAscent As Decimal
        Get
            Return Dec("emHeightAscent")
        End Get
    End Property

    Public ReadOnly Property emHeightDescent As Decimal
        Get
            Return Dec("emHeightDescent")
        End Get
    End Property

    Public ReadOnly Property hangingBaseline As Decimal
        Get
            Return Dec("hangingBaseline")
        End Get
    End Property

    Public ReadOnly Property alphabeticBaseline As Decimal
        Get
            Return Dec("alphabeticBaseline")
        End Get
    End Property

    Public ReadOnly Property ideographicBaseline As Decimal
        Get
            Return Dec("ideographicBaseline")
        End Get
    End Property

    Public Sub New(Browser As DOMBase)
        MyBase.New(Browser)
    End Sub


End Class
