Namespace Global.GarteFen.HelpViewer
''' <summary>
''' HForm asks here for its help pages. The help window belongs to the program (006 HelpMod), which
''' this library cannot reach, so the program hands its viewer in through Viewer.
''' </summary>
Public Module HelpViewMod

    ''' <summary>
    ''' Shows the help page at the given address. Unset, help requests are not shown.
    ''' </summary>
    Public Property Viewer As Action(Of String)

    Friend Sub ShowHelpView(Url As String)
        If Viewer IsNot Nothing Then Viewer.Invoke(Url)
    End Sub

End Module
End Namespace
