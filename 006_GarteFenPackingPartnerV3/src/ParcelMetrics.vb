''' <summary>
''' Keeps a list of named parcel size presets, saved as a serialized file in the data folder, and
''' defines the box measurements they hold. LoadMetricPresets reads the file into the shared Presets
''' array. GetMetricPresets copies that array into a combo box for display. SetMetricPresets copies
''' the combo's items back, sorts them by name and writes the file. BoxStruct stores height, width,
''' depth and weight with its three sides reordered from smallest to largest, so two boxes can be
''' compared side by side.
''' </summary>
Module ParcelMetrics

    Private PresetFile As String = $"{DataFolder}metric.quick"

    Private Presets As QuickMetricStruct() = {}

    Public Sub GetMetricPresets(Box As ComboBox)
        Box.Items.Clear()
        If Presets.Length > 0 Then
            For Each Item In Presets
                Box.Items.Add(Item)
            Next
        End If
    End Sub

    Public Sub LoadMetricPresets()
        ' When the file is missing, Presets keeps its current value, which at startup is the empty
        ' array.
        If FileExists(PresetFile) Then Presets = PresetFile.ReadSerial
        If Presets Is Nothing Then Presets.Clear
    End Sub

    Public ReadOnly Property MetricPresets As QuickMetricStruct()
        Get
            Return Presets
        End Get
    End Property

    Public Sub SetMetricPresets(Box As ComboBox)
        ' The array is sized from the combo's item count and filled in the combo's order;
        ' WriteMetricPresets then puts it in name order before saving.
        Presets.Resize(Box.Items.Count - 1, False)
        Dim Idx As Integer
        For Each Item In Box.Items
            Presets(Idx) = Item
            Idx = Idx + 1
        Next
        WriteMetricPresets()
    End Sub

    Private Sub WriteMetricPresets()
        ' Array.Sort sorts in place through CompareTo, so both the saved file and MetricPresets
        ' end up in name order.
        Array.Sort(Of QuickMetricStruct)(Presets)
        PresetFile.WriteSerial(Presets)
    End Sub

    <Serializable> Public Structure BoxStruct
        Dim Height As Decimal
        Dim Width As Decimal
        Dim Depth As Decimal
        Dim Weight As Decimal

        Public Sub New(NewHeight As Decimal, NewWidth As Decimal, NewDepth As Decimal, NewWeight As Decimal)
            NewBox(NewHeight, NewWidth, NewDepth, NewWeight)
        End Sub
        ''' <summary>
        ''' An unrecognised name matches no case and leaves every field at zero, which makes
        ''' LessThan and MoreThan return False for that box.
        ''' </summary>
        Public Sub New(Name As String)
            Select Case Name
                Case "Letter" : NewBox(5, 160, 240, 0.1D)
                Case "Large Letter" : NewBox(25, 250, 353, 0.75D)
                Case "Small Parcel" : NewBox(160, 350, 450, 2)
                Case "Parcel", "Medium Parcel" : NewBox(460, 460, 610, 20)
                Case "Large Parcel" : NewBox(1500, 1500, 1500, 30)
                Case "Tube" : NewBox(70, 70, 900, 20)
            End Select
        End Sub

        ''' <summary>
        ''' Sorts the sides so that Height &lt;= Width &lt;= Depth; e.g. (240, 160, 5) becomes
        ''' H=160, W=240, then W=5, D=240, then H=5, W=160, giving 5, 160, 240.
        ''' </summary>
        Private Sub NewBox(NewHeight As Decimal, NewWidth As Decimal, NewDepth As Decimal, NewWeight As Decimal)
            Height = NewHeight
            Width = NewWidth
            Depth = NewDepth
            Weight = NewWeight
            If Width < Height Then Swap(Width, Height)
            If Depth < Width Then Swap(Depth, Width)
            If Width < Height Then Swap(Width, Height)
        End Sub

        ''' <summary>
        ''' True only when this box has all positive values and each of its sorted sides and its
        ''' weight are within Box's; every other case falls through to the default False.
        ''' </summary>
        Public Function LessThan(Box As BoxStruct) As Boolean
            If Weight > 0 And Height > 0 And Width > 0 And Depth > 0 Then
                If Weight <= Box.Weight And Height <= Box.Height And Width <= Box.Width And Depth <= Box.Depth Then
                    Return True
                Else

                End If
            Else

            End If
        End Function
        ''' <summary>
        ''' Mirror of LessThan: True only when this box has all positive values and is at least as
        ''' large as Box in every side and in weight.
        ''' </summary>
        Public Function MoreThan(Box As BoxStruct) As Boolean
            If Weight > 0 And Height > 0 And Width > 0 And Depth > 0 Then
                If Weight >= Box.Weight And Height >= Box.Height And Width >= Box.Width And Depth >= Box.Depth Then
                    Return True
                Else

                End If
            Else

            End If
        End Function

    End Structure

    <Serializable> Public Structure QuickMetricStruct
        Implements IComparable(Of QuickMetricStruct)

        Dim Name As String
        Dim Metrics As BoxStruct

        Public Function CompareTo(ByVal other As QuickMetricStruct) As Integer Implements IComparable(Of QuickMetricStruct).CompareTo
            ' Ordering is by Name alone, and the Name of the instance being compared must not be
            ' Nothing.
            Return Name.CompareTo(other.Name)
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Structure
End Module
