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

  End Enum
End Module
