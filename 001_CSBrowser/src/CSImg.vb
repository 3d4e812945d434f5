''' <summary>
''' Exposes an image element in the page as typed .NET properties. The class stores nothing itself:
''' each accessor passes the script property name to a base-class helper. Txt handles text, Int
''' handles whole numbers and the default indexer handles Boolean values. Members the page computes
''' have only a getter, so assigning them does not compile.
''' </summary>
Public Class CSImg
	Inherits CSHTMLElement
	Property alt As String
		Get
			Return Txt("alt")
		End Get
		Set(Obj As String)
			Txt("alt") = Obj
		End Set
	End Property
	ReadOnly Property complete() As Boolean
		Get
			' Boolean members go through the default indexer with the name, not through Txt or
			' Int, and the result is returned as Boolean.
			Return Me("complete")
		End Get
	End Property
	Property crossOrigin As String
		Get
			Return Txt("crossOrigin")
		End Get
		Set(Obj As String)
			Txt("crossOrigin") = Obj
		End Set
	End Property
	ReadOnly Property currentSrc As String
		Get
			Return Txt("currentSrc")
		End Get
	End Property
	Property decoding As String
		Get
			Return Txt("decoding")
		End Get
		Set(Obj As String)
			Txt("decoding") = Obj
		End Set
	End Property
	Property height As Integer
		Get
			Return Int("height")
		End Get
		Set(Obj As Integer)
			Int("height") = Obj
		End Set
	End Property
	Property isMap As Boolean
		Get
			Return Me("isMap")
		End Get
		Set(Obj As Boolean)
			Me("isMap") = Obj
		End Set

	End Property
	Property loading As String
		Get
			Return Txt("loading")
		End Get
		Set(Obj As String)
			Txt("loading") = Obj
		End Set
	End Property
	ReadOnly Property naturalHeight As Integer
		Get
			Return Int("naturalHeight")
		End Get
	End Property
	ReadOnly Property naturalWidth As Integer
		Get
			Return Int("naturalWidth")
		End Get
	End Property
	''' <summary>
	''' Unlike the script-reference constructors elsewhere, this one receives a numeric Id, which is
	''' passed unchanged to the base constructor together with the browser.
	''' </summary>
	Sub New(NewBrowser As DOMBase, Id As UInt64)
		MyBase.New(NewBrowser, Id)
	End Sub
	Property referrerPolicy As String
		Get
			Return Txt("referrerPolicy")
		End Get
		Set(Obj As String)
			Txt("referrerPolicy") = Obj
		End Set
	End Property
	Property sizes As String
		Get
			Return Txt("sizes")
		End Get
		Set(Obj As String)
			Txt("sizes") = Obj
		End Set
	End Property
	Property src As String
		Get
			Return Txt("src")
		End Get
		Set(Obj As String)
			Txt("src") = Obj
		End Set
	End Property
	Property srcset As String
		Get
			Return Txt("srcset")
		End Get
		Set(Obj As String)
			Txt("srcset") = Obj
		End Set
	End Property
	Property useMap As String
		Get
			Return Txt("useMap")
		End Get
		Set(Obj As String)
			Txt("useMap") = Obj
		End Set
	End Property
	Property width As Integer
		Get
			Return Int("width")
		End Get
		Set(Obj As Integer)
			Int("width") = Obj
		End Set
	End Property
	ReadOnly Property x As Integer
		Get
			Return Int("x")
		End Get
	End Property
	ReadOnly Property y As Integer
		Get
			Return Int("y")
		End Get
	End Property
End Class
