Partial Module LoggingMod

  ''' <summary>
  ''' Shows today's program log.
  ''' </summary>
  Friend Sub ShowProgramLogViewer()
    Using Dlg As New MarkupViewDlg
      Dlg.Text = "View Program Log"
      Dlg.LoadFromFile(ProgramLogFile)
      Dlg.ShowDialog()
    End Using
  End Sub

  ''' <summary>
  ''' Shows the network traffic while the dialog is open.
  ''' </summary>
  Friend Sub ShowNetworkMonitor()
    Using Dlg As New MarkupViewDlg
      Dlg.ShowNetworkLog()
    End Using
  End Sub

End Module
