' Creates Wayfair shipping labels. After WayfairGetToken succeeds for the seller, a register
' request is filled in from a resource template and posted. The url in the reply is fetched as a
' PDF, and SaveLabels stores each page as an image cut to LabelRect. SendAccept builds an
' order-accept request from item templates the same way and records any failure message.
Imports System.IO

Module WayfairLabel

    ''' <summary>
    ''' Fixed page region passed to GetImage for every label page.
    ''' </summary>
    Private LabelRect As New Rectangle(53, 51, 730, 1095)

    Public Sub CreateWayfairAPILabel(ByRef Rec As RecordMod.RecordStruct)

        ' Any failing statement stops the remaining steps; the error is logged and stored on the
        ' record.
        Try

            ' When no token is obtained, nothing else runs and LabelError keeps its previous
            ' value.
            If WayfairGetToken(Rec.SellerID) Then

                ' The #ORDER#, #DATE# and #ID# placeholders are filled with the sale ID, the
                ' formatted send date and the API data.
                Dim Data As String = My.Resources.Wayfair_Register.Replace("#ORDER#", Rec.SaleID.Initial).Replace("#DATE#", Rec.Carrier.SendDate.ToISO1200).Replace("#ID#", Rec.APIData.Initial)

                Dim Res As String = WayfairGetData(Data)

                If Res.Contains("consolidatedShippingLabel") Then

                    Dim Raw As Byte() = WayfairGetLabel(Res.JsonValue("url"))

                    Dim tracking As String = Res.JsonValue("trackingNumber")

                    ' A failed save leaves a failure message in Rec.Carrier.Label and no tracking
                    ' number.
                    If SaveLabels(Raw, Rec.MatchID, tracking, Rec.Carrier.Label) Then

                        Rec.Carrier.TrackNo = tracking

                    End If

                Else

                    Rec.Carrier.LabelError = Res.JsonValue("message")

                End If

            End If

        Catch Ex As Exception

            WriteCatch(Ex)

            Rec.Carrier.LabelError = Ex.Message

        End Try

    End Sub

    Private Function SaveLabels(Data As Byte(), Luid As String, TrackId As String, ByRef Label As String) As Boolean

        Try

            Using Ms As New MemoryStream(Data),
                  Pdf As New PDFLibNet.PDFWrapper

                LoadStream(Pdf, Ms, 200)

                For Idx As Integer = 1 To Pdf.PageCount

                    Label = $"{Luid}_{Idx:000}"

                    If Not SaveCarrierImage(PDFImageMod.GetImage(Pdf, Idx, LabelRect), Label, TrackId) Then
                        Label = $"Failed to save image {Idx} from PDF"
                        Return False
                    End If

                Next

                Return True

            End Using

        Catch Ex As Exception

            WriteCatch(Ex)
            Label = Ex.Message

        End Try

    End Function

    Private Function SendAccept(ByRef Rec As RecordMod.RecordStruct) As Boolean

        Dim Items As String = ""

        For Each Item In Rec.Invoice.Items

            ' Each item template is appended with a trailing comma, and the last comma is trimmed
            ' before insertion, e.g. two items give "A,B".
            Items += My.Resources.Wayfair_Item.Replace("#PART#", Item.Code).Replace("#QTY#", Item.Quantity).Replace("#PRICE#", Item.Cost).Replace("#DATE#", Rec.Carrier.SendDate.ToISO8601) & ","

        Next

        Dim Data As String = My.Resources.Wayfair_Accept.Replace("#ORDER#", Rec.SaleID).Replace("#SHIP#", Rec.ShipMethod.Left("(")).Replace("#ITEMS#", Items.TrimEnd(","c))

        Dim Res As String = WayfairGetData(Data)

        Dim msg As String = Res.JsonValue("message")

        ' Success is a reply containing "NEW" or one with no message; only a non-empty message
        ' counts as failure.
        If Res.Contains("NEW") Then

            Return True

        ElseIf msg = "" Then

            Return True

        Else

            Rec.Carrier.LabelError = msg

            Return False

        End If

    End Function

    Public Sub StartWayfairAPILabels()

    End Sub

End Module
