' Polls HID devices for a USB scale and reports its reading in kilos through WeightChanged. Each
' tick takes the first device whose friendly name contains "scale" and that can be opened, reads
' one report, works out the weight and unit, and closes the stream again. When no such device
' opens, the event carries -1 and polling slows to every five seconds until a scale answers.
' ScaleTest opens a dialog with a WeightBox to try this by hand.
Imports HidSharp
Imports System.Windows.Forms
Public Class ScaleCls
    ''' <summary>
    ''' Unit codes are compared with byte 2 of each report.
    ''' </summary>
    Private Enum Unit
        Gram = 2
        Kilo = 3
        Ounce = 11
        Pound = 12
    End Enum
    Public Event WeightChanged(Kilos As Decimal)
    Private WithEvents ReadTmr As System.Windows.Forms.Timer
    Private Stream As HidStream = Nothing
    Private Bytes() As Byte

    ''' <summary>
    ''' The raw bytes of the last report as space-prefixed decimal numbers.
    ''' </summary>
    ReadOnly Property BytesRead As String
        Get
            Dim BR As String = ""
            For Each Bite In Bytes
                BR &= " " & Bite
            Next
            Return BR
        End Get
    End Property

    Property Enabled As Boolean
        Get
            Return ReadTmr.Enabled
        End Get
        Set(value As Boolean)
            ReadTmr.Enabled = value
        End Set
    End Property


    Private Function IsScale(Item As Device) As Boolean
        Try
            ' A device whose name cannot be read is treated as not being a scale.
            Return Item.GetFriendlyName.ToLower.Contains("scale")
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub New()
        ' Polling starts as soon as the object is built; Enabled pauses or resumes it.
        ReadTmr = New System.Windows.Forms.Timer With {.Interval = 1000}
        ReadTmr.Start()
    End Sub

    Private Sub ReadTmr_Tick(sender As Object, e As EventArgs) Handles ReadTmr.Tick
        On Error Resume Next
        For Each Item In DeviceList.Local.GetDevices(DeviceTypes.Hid)
            If IsScale(Item) Then
                If Item.TryOpen(Stream) Then
                    Err.Clear()
                    Bytes = Stream.Read
                    ' Bytes 4 and 5 form a 16-bit little-endian raw reading, e.g. 44 and 1 give 44
                    ' + 256 = 300.
                    Dim Weight As Single = CSng(Bytes(4)) + CSng(Bytes(5) * 256)
                    ' A failed read or a short report sets Err, so the stream is closed and the
                    ' tick ends without an event.
                    If Err.Number <> 0 Then
                        Stream.Close()
                        Exit Sub
                    End If
                    If Weight = 0 Then
                        RaiseEvent WeightChanged(0)
                    Else
                        ' Scales the raw reading by the unit's factor, e.g. 300 in grams gives
                        ' 0.3; an unlisted unit code raises no event.
                        Select Case Bytes(2)
                            Case Unit.Gram
                                RaiseEvent WeightChanged(Weight * 0.001)
                            Case Unit.Kilo
                                RaiseEvent WeightChanged(Weight * 0.1)
                            Case Unit.Ounce
                                RaiseEvent WeightChanged(Weight * 0.0028354)
                            Case Unit.Pound
                                RaiseEvent WeightChanged(Weight * 0.000453592)
                        End Select
                    End If
                    Stream.Close()
                    ReadTmr.Interval = 1000
                    Exit Sub
                End If
            End If
        Next
        RaiseEvent WeightChanged(-1)
        ' No scale could be opened, so -1 is reported and the next try comes after 5 seconds, not
        ' 1.
        ReadTmr.Interval = 5000
    End Sub
End Class
Module ScaleTest
    Public Sub TestScale()
        Using Client As New ClientDlg
            Client.Font = New Font(Client.Font.Name, 20)
            ' Puts a WeightBox in a dialog with a 20-point font so the scale can be tried by hand.
            Client.AddInput(New WeightBox, "", "Weight", Nothing, 0, 1, False)
            Client.ShowDialog()
        End Using
    End Sub

End Module
