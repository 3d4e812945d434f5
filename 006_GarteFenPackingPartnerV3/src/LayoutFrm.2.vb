Imports GarteFen.General
Imports GarteFen.Settings
Imports Extensions

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Forms

Partial Public Class LayoutFrm : Inherits TabForm

#Region "Fields"


    Private Settings As New Drawing.Printing.PrinterSettings

    Private RecentFile As String = FileMod.AppFolder & "\recent.list"
    ''' <summary>
    ''' A queue keeps files in the order they were added, so the oldest entry comes out first.
    ''' </summary>
    Private RecentList As New Queue(Of String)

    Private Loader As New WebBrowser
    Private WithEvents FontDlg As New FontSelectDlg
    Private WithEvents EditDlg As New MarkupEditDlg


#End Region


#Region "Form Designer"

    Public Sub New()
        InitializeComponent()
    End Sub

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose call, never from the
            ' finalizer path.
            If disposing Then
                If Not (components Is Nothing) Then components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its resources even when disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

#End Region

End Class
