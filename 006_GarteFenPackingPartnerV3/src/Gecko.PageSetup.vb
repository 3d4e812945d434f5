' Dialog that shows a Gecko print settings object's four page margins in millimetres and its six
' header and footer strings, and writes edited values back when closed with OK. The caller assigns
' Settings before showing the form, because Load reads from it. Closing with OK writes into that
' same object. Settings stores margins in inches, so values are scaled by 25.4 in each direction.
Imports Gecko

Class GeckoPageDlg

    ''' <summary>
    ''' Load dereferences this, so it must be set before the form is shown; edits go into this same
    ''' object.
    ''' </summary>
    Friend Settings As nsIPrintSettings

    Private Sub GeckoPageDlg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With Settings
            ' Inches are shown as millimetres, for example 0.5 in becomes 12.7 mm; the Double is
            ' turned into text implicitly.
            LeftTxt.Text = .GetMarginLeftAttribute() * 25.4
            RightTxt.Text = .GetMarginRightAttribute() * 25.4
            TopTxt.Text = .GetMarginTopAttribute() * 25.4
            BottomTxt.Text = .GetMarginBottomAttribute() * 25.4

            ' One buffer serves every getter, and each result is read into its box before the next
            ' call overwrites it.
            Dim s As New nsAString
            .GetHeaderStrLeftAttribute(s)
            HeadLeftTxt.Text = s.ToString
            .GetHeaderStrCenterAttribute(s)
            HeadMiddleTxt.Text = s.ToString
            .GetHeaderStrRightAttribute(s)
            HeadRightTxt.Text = s.ToString

            .GetFooterStrLeftAttribute(s)
            FootLeftTxt.Text = s.ToString
            .GetFooterStrCenterAttribute(s)
            FootMiddleTxt.Text = s.ToString
            .GetFooterStrRightAttribute(s)
            FootRightTxt.Text = s.ToString
        End With

    End Sub

    Private Sub GeckoPageDlg_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Any other result leaves Settings exactly as it was.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            With Settings
                ' Converts millimetres back to inches. CDbl uses the current culture and throws on
                ' empty or non-numeric text, in which case the dialog stays open and nothing is written.
                Dim marginLeft, marginRight, marginTop, marginBottom As Double
                Try
                    marginLeft = CDbl(Me.LeftTxt.Text)
                    marginRight = CDbl(Me.RightTxt.Text)
                    marginTop = CDbl(Me.TopTxt.Text)
                    marginBottom = CDbl(Me.BottomTxt.Text)
                Catch ex As InvalidCastException
                    e.Cancel = True
                    Exit Sub
                Catch ex As OverflowException
                    e.Cancel = True
                    Exit Sub
                End Try
                ' Nothing is written until all four boxes parse, so the margins are updated
                ' together or not at all.
                .SetMarginLeftAttribute(marginLeft / 25.4)
                .SetMarginRightAttribute(marginRight / 25.4)
                .SetMarginTopAttribute(marginTop / 25.4)
                .SetMarginBottomAttribute(marginBottom / 25.4)

                ' The buffer is refilled before each setter, so each attribute receives its own
                ' box's text.
                Dim s As New nsAString
                s.SetData(HeadLeftTxt.Text)
                .SetHeaderStrLeftAttribute(s)
                s.SetData(HeadMiddleTxt.Text)
                .SetHeaderStrCenterAttribute(s)
                s.SetData(HeadRightTxt.Text)
                .SetHeaderStrRightAttribute(s)

                s.SetData(FootLeftTxt.Text)
                .SetFooterStrLeftAttribute(s)
                s.SetData(FootMiddleTxt.Text)
                .SetFooterStrCenterAttribute(s)
                s.SetData(FootRightTxt.Text)
                .SetFooterStrRightAttribute(s)
            End With
        End If
    End Sub

End Class
