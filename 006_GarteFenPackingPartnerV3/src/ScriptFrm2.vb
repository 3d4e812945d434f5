' Sets up the form's constructor and disposal, plus fields for a dispatcher frame, two
' integer-keyed sorted string lists, and a history array whose index starts at -1 while the array
' is empty.
Imports System.Windows.Threading

Partial Friend Class ScriptFrm
    Inherits TabForm

    'Required by the Windows Form Designer

    Dim Frame As New DispatcherFrame
    Dim VBJumpList As New SortedList(Of Integer, String)
    Dim HTJumpList As New SortedList(Of Integer, String)
    Dim History() As HistoryStruct = {}
    Dim HisIndex As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so base disposal still runs even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
