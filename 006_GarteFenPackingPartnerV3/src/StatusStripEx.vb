Public Class StatusStripEx
   Inherits StatusStrip

   Protected Overrides Sub WndProc(ByRef m As Message)
      MyBase.WndProc(m)
      ' For WM_MOUSEACTIVATE, MA_ACTIVATEANDEAT is swapped for MA_ACTIVATE, so a click on an
      ' inactive window still reaches the items.
      If m.Msg = WM_MOUSEACTIVATE And m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then
         m.Result = New IntPtr(MA_ACTIVATE)
      End If
   End Sub
End Class

Friend Class TabButton
   Inherits ToolStripButton

   Friend Tab As TabForm
End Class

Public Class ToolStripEx
   Inherits ToolStrip

   Public Sub New()
      MyBase.New()
   End Sub

   Protected Overrides Sub WndProc(ByRef m As Message)
      MyBase.WndProc(m)
      ' Same as in StatusStripEx.
      If m.Msg = WM_MOUSEACTIVATE And m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then
         m.Result = New IntPtr(MA_ACTIVATE)
      End If
   End Sub
End Class
