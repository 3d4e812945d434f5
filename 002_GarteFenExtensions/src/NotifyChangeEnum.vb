Namespace Global.GarteFen.HelpViewer
Partial Module PublicMod

  ''' <summary>Specifies which part of the application file has changed.</summary>
  Friend Enum NotifyChangeEnum

    ''' <summary>Application has no changes to save.</summary>
    None = 0

    ''' <summary>The feature list has changed.</summary>
    Features = 1 << 0

    ''' <summary>One or more file setting has changed.</summary>
    Settings = 1 << 1

    ''' <summary>The user options has changed.</summary>
    Options = 1 << 2

    ''' <summary>A file in a table has changed.</summary>
    Files = 1 << 3

    ''' <summary>Anything has changed.</summary>
    All = 15

    ''' <summary>The file settings have changed (the record screen's name for Settings).</summary>
    Setting = Settings

    ''' <summary>The display and scan options have changed (the record screens' name for Options).</summary>
    Scan = Options

    ''' <summary>The display options have changed (the older record screen's name for Options).</summary>
    Display = Options

  End Enum
End Module
End Namespace
