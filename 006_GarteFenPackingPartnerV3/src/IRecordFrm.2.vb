' Holds the record form's shared state, including empty filter and record arrays and helpers
' created with the form, and releases designer components before base disposal.
Partial Public Class IRecordFrm
  Inherits HForm

  'Required by the Windows Form Designer

  Public ViewMode As ViewModeEnum = ViewModeEnum.Collected

  Private Img As New ImageDlg()

  Private WaitWork As New WorkingCls()

  Private Filters As New List(Of RecordViewMod.FilterStruct)
  Private Markers() As String = {}
  Private FilterRecs() As RecordStruct = {}

  ''' <summary>
  ''' WithEvents lets this form handle events raised by the file helper, which is given the form
  ''' itself.
  ''' </summary>
  Private WithEvents FileAsync As AsyncFileCls = New AsyncFileCls(Me)

  Public Sub New()
    InitializeComponent()
  End Sub

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
