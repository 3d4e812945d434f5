' Watches the application's message loop and logs the title of each newly active form other than
' the main form.
Imports System.Security.Permissions

Friend Class FrmLoadCls
   Implements System.Windows.Forms.IMessageFilter
   Private WithEvents ActiveDlg As System.Windows.Forms.Form = Nothing

   Public Sub New()
      ' Filtering starts as soon as an instance is constructed.
      System.Windows.Forms.Application.AddMessageFilter(Me)
   End Sub

   ''' <summary>
   ''' No return value is assigned, so this returns False and every message still reaches its
   ''' target.
   ''' </summary>
   Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
      'Use this line to determine the message you want to check
      If m.Msg = 799 Or m.Msg = 32770 Then
         ' ActiveDlg keeps the last form seen, so repeated messages while that form stays active
         ' log it only once.
         If System.Windows.Forms.Form.ActiveForm IsNot PublicMod.MainFrm And System.Windows.Forms.Form.ActiveForm IsNot ActiveDlg Then
            ActiveDlg = System.Windows.Forms.Form.ActiveForm
            If ActiveDlg IsNot Nothing Then LoggingMod.PrintLog($"{m.Msg:X4} {ActiveDlg.Text}")
         End If
      End If
   End Function

End Class
