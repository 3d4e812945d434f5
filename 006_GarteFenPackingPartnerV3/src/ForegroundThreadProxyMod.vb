Imports System.Runtime.CompilerServices

Friend Module ForegroundThreadProxyMod

  Private ForegroundID As Integer

  ''' <summary>
  ''' Runs once, on the thread that first uses this module; that first use must be on the UI thread
  ''' or ForegroundID records the wrong thread.
  ''' </summary>
  Sub New()
    ' Record the ID of the calling thread.
    ForegroundID = Threading.Thread.CurrentThread.ManagedThreadId
  End Sub

  ''' <summary>
  ''' (<c>Shared</c>) Call this method whenever a new thread calls a <c>method</c> that may
  ''' have been called from a background thread.
  ''' </summary>
  ''' <param name="Code">Annonymous [Delegate].</param>
  ''' <remarks><para>It is not an error to go through this [Subroutine] for code that must
  ''' run in the foreground thread. Code will remain in the foreground.</para>
  ''' <note type="tip">Set a break point at the start of this [Subroutine] to trap a call
  ''' from a background thread.</note></remarks>
  <Extension>
  Friend Sub InvokeProxy(Form As Form, Code As [Delegate])
    With Form
      If .InvokeRequired AndAlso
        Threading.Thread.CurrentThread.ManagedThreadId <> ForegroundID Then
        ' Invoke blocks until the UI thread has run Code.
        .Invoke(Code)
      Else
        ' Code must take no parameters, because DynamicInvoke is given none.
        Code.DynamicInvoke()
      End If
    End With
  End Sub

End Module
