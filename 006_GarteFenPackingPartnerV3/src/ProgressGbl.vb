''' <summary>
''' Tracks a counter against a maximum and sends progress text and the completed fraction to
''' whichever display is available. Start disables the main form's active tab and zeroes the
''' counter, IncValue advances it, and Finish clears the display and re-enables that tab. Start
''' should come before Finish so the saved tab is restored.
''' </summary>
Public Class ProgressGbl
  Public MSDiv As HtmlElement
  Public FXDiv As Gecko.GeckoHtmlElement
  Public CEFDiv As CSBrowser.CSHTMLElement

  Private ActiveTab As Form
  Private NextShow As Date
  Public Property Value As Integer = 0
  Public Property Maximum As Integer = 100

  Public WriteOnly Property Caption As String
    Set(value As String)

      Try

        ' Text goes to the first available target only: a visible Pdg, then each HTML element in
        ' turn, then the main form; otherwise it is dropped.
        If Pdg.Visible Then
          Pdg.Caption = value
        Else
          If MSDiv IsNot Nothing Then
            MSDiv.InnerHtml = value
          Else
            If FXDiv IsNot Nothing Then
              FXDiv.InnerHtml = value
            Else
              If CEFDiv IsNot Nothing Then
                CEFDiv.innerHTML = value
              Else
                If ProgramMode = ProgramEnum.Main Then
                  MainFrm.ProgressText = value
                End If
              End If
            End If
          End If
        End If

        Application.DoEvents()

      Catch ex As Exception
        WriteCatch(ex)
      End Try
    End Set
  End Property

  Public Sub Finish()
    Reset()
    Cancel.Finish()
    If ActiveTab IsNot Nothing Then
      ActiveTab.Enabled = True
      ActiveTab = Nothing
    End If
  End Sub
  Public Sub IncValue()

    If Value < Maximum Then
      Value += 1
      ' Redraws at most every half second, so thousands of calls stay cheap.
      If Now > NextShow Then
        NextShow = Now.AddSeconds(0.5)
        ShowValue()
      End If
    End If

  End Sub
  Public Sub Reset()

    Caption = ""
    Value = 0
    ShowValue()

  End Sub
  Private Sub ShowValue()
    If ProgramMode = ProgramEnum.Main Then
      ' For example, Value 25 with Maximum 100 gives 0.25.
      MainFrm.ProgressGlobal = Value / Maximum
      Application.DoEvents()
    End If
  End Sub
  Public Sub Start(Optional Text As String = "")

    If ProgramMode = ProgramEnum.Main Then
      ActiveTab = MainFrm.ActiveTab
      ActiveTab.Enabled = False
      Caption = Text
      Value = 0
      ShowValue()
    End If

  End Sub

End Class
