Imports System.Runtime.CompilerServices

' The program (006) uses the Friend members of HForm (AppChanged, RaiseAppChanged, RequestHelp,
' ShowHelpTopic, NotifyChangeEnum) and of General (NumberPad).
<Assembly: InternalsVisibleTo("Packing Partner V3")>
