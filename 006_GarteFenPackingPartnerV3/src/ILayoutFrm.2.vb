Imports System.Web.Script.Serialization
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports GarteFen.Extensions

Partial Public Class ILayoutFrm
    Inherits HForm

    'Required by the Windows Form Designer

    Private Settings As New PrinterSettings 'printer set up
    Private RecentFile As String = FileMod.AppFolder + "\recent.list"
    Private RecentList As New Queue(Of String)
    Private Loader As New WebBrowser

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from the
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
