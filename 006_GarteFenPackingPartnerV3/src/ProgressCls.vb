' Tracks the progress of a long operation and shows it to the user while blocking input to the
' active tab form. Start disables the tab and sets the caption, IncValue advances Value toward
' Maximum, and Finish resets and re-enables the tab. Text goes to the first available display
' element, and the fraction goes to MainFrm.ProgressGlobal. Application.DoEvents runs after each
' update so the screen repaints during the work.
Imports System.Windows.Forms.HtmlElement
Imports System.Windows.Forms.HtmlElementCollection
Imports System.Windows.Forms.HtmlDocument
Imports DOMView2.DVElement
Imports DOMView2.DVHtmlElementCollection
Imports DOMView2.DVHtmlElement
Imports DOMView2.DVHtmlDocument

Public Class ProgressCls

    Public MSDiv As HtmlElement
    Public DVDiv As DOMView2.DVHTMLElement
    ''' <summary>The busy cover's text on the older CSBrowser (Chrome) screens.</summary>
    Public CEFDiv As CSBrowser.CSHTMLElement


    ''' <summary>
    ''' Remembered by Start so that Finish re-enables the same form even if another tab becomes
    ''' active in between.
    ''' </summary>
    Private ActiveTab As Form

    ''' <summary>
    ''' Starts at Date's default minimum, so the first IncValue always redraws.
    ''' </summary>
    Private NextShow As Date
    Private CaptionText As String

    Public Property Value As Integer = 0
    Public Property Maximum As Integer = 100

    Public WriteOnly Property Caption() As String
        Set(value As String)
            Try
                CaptionText = value

                ' Pdg is checked first, so while it is visible none of the other elements receive
                ' the caption.
                If Pdg.Visible Then
                    Pdg.Caption = value
                ElseIf MSDiv IsNot Nothing Then
                    MSDiv.InnerHtml = value
                ElseIf DVDiv IsNot Nothing Then
                    DVDiv.innerHTML = value
                ElseIf CEFDiv IsNot Nothing Then
                    CEFDiv.innerHTML = value
                Else
                    MainFrm.ProgressText = value
                End If

                Application.DoEvents()
            Catch ex As System.Exception
                WriteCatch(ex, "")
            End Try

        End Set
    End Property

    Public Sub Finish()

        Reset()
        Cancel.Finish()

        If Not ActiveTab Is Nothing Then
            ActiveTab.Enabled = True
            ActiveTab = Nothing
        End If

    End Sub
    Public Sub IncValue()

        ' Value stops at Maximum, so extra calls neither overflow the percentage nor redraw.
        If Value < Maximum Then
            Value = Value + 1

            ' Redraws at most twice a second, so fast loops avoid paying for DoEvents on every
            ' step.
            If Now > NextShow Then
                NextShow = Now.AddSeconds(0.5)
                Call ShowValue()
            End If
        End If

    End Sub
    Public Sub Reset()

        ' The caption is emptied first, so ShowValue below leaves the element text blank and only
        ' zeroes the global fraction.
        Caption = ""
        Value = 0
        Call ShowValue()

    End Sub
    Private Sub ShowValue()

        ' Without a caption the element keeps whatever text the Caption setter wrote; otherwise,
        ' for example, a caption "Packing" with Value 50 and Maximum 200 shows "Packing 25%".
        If CaptionText > "" Then
            If MSDiv IsNot Nothing Then
                MSDiv.InnerHtml = String.Format("{0} {1:0%}", CaptionText, Value / Maximum)
            ElseIf DVDiv IsNot Nothing Then
                DVDiv.innerHTML = String.Format("{0} {1:0%}", CaptionText, Value / Maximum)
            ElseIf CEFDiv IsNot Nothing Then
                CEFDiv.innerHTML = String.Format("{0} {1:0%}", CaptionText, Value / Maximum)
            End If
        End If

        MainFrm.ProgressGlobal = Value / Maximum
        Application.DoEvents()

    End Sub
    Public Sub Start(Optional Text As String = "")

        ActiveTab = MainFrm.ActiveTab
        ActiveTab.Enabled = False
        Caption = Text
        Value = 0

        Call ShowValue()

    End Sub
End Class
