Imports GarteFen.Extensions

Partial Public Module PublicMod

  ''' <summary>
  ''' Global runtime settings.
  ''' </summary>
  Public Gbl As GlobalStruct

  ''' <summary>
  ''' Account tab instance.
  ''' </summary>
  Public ReadOnly Property AccountTab As AccountFrm
    Get
      ' Each tab here is built on the first get and then kept for the life of the application. A
      ' disposed form is never replaced, so later gets return the disposed instance. VB guards
      ' Static initialization, so concurrent first gets still create one instance.
      Static Tab = New AccountFrm
      Return Tab
    End Get
  End Property

  ''' <summary>
  ''' Browse tab instance.
  ''' </summary>
  Public ReadOnly Property BrowseTab As BrowseFrm
    Get
      ' The "As New" and "=" forms behave alike here: the initializer runs only once.
      Static Tab As New BrowseFrm
      Return Tab
    End Get
  End Property

  ''' <summary>
  ''' Share reference to cancel auto synchronization.
  ''' </summary>
  Public ReadOnly Property Cancel As CancelCls
    Get
      Static Instance As New CancelCls
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Express tab instance.
  ''' </summary>
  Public ReadOnly Property ExpressTab As ExpressFrm
    Get
      Static Tab = New ExpressFrm
      Return Tab
    End Get
  End Property

  ''' <summary>
  ''' Share format extensions.
  ''' </summary>
  Public ReadOnly Property Fmt As FormatAdd
    Get
      Static Instance As New FormatAdd
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Share ini reader.
  ''' </summary>
  Public ReadOnly Property Ini As IniCls
    Get
      Static Instance As New IniCls
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Share input dialog.
  ''' </summary>
  Public ReadOnly Property Inp As InputDlg
    Get
      ' One dialog serves every caller, so anything left set on it carries over to the next use.
      Static Instance As New InputDlg
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Layout tab instance.
  ''' </summary>
  Public ReadOnly Property LayoutTab As LayoutFrm
    Get
      Static Tab = New LayoutFrm
      Return Tab
    End Get
  End Property

  ''' <summary>
  ''' Share form instances.
  ''' </summary>
  Public ReadOnly Property MainFrm As IMainFrm
    Get
      ' Built once on the first get, like the tabs.
      Static Instance = New IMainFrm
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Share client form instances.
  ''' </summary>
  Public ReadOnly Property ClientFrm As IClientFrm
    Get
      Static Instance = New IClientFrm
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Share message box instance.
  ''' </summary>
  Public ReadOnly Property Msg As ExtMsgBox
    Get
      Static Instance As New ExtMsgBox
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Orders tab instance.
  ''' </summary>
  Public ReadOnly Property OrdersTab As OrderFrm
    Get
      Static Tab = New OrderFrm
      Return Tab
    End Get
  End Property

  ''' <summary>
  ''' Share progress dialog.
  ''' </summary>
  Public ReadOnly Property Pdg As ProgressDlg
    Get
      Static Instance As New ProgressDlg
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Share progress class.
  ''' </summary>
  Public ReadOnly Property Prg As ProgressCls
    Get
      Static Instance As New ProgressCls
      Return Instance
    End Get
  End Property

  ''' <summary>
  ''' Record tab instance.
  ''' </summary>
  Public ReadOnly Property RecordTab As RecordFrm
    Get
      Static Tab = New RecordFrm
      Return Tab
    End Get
  End Property

  ''' <summary>
  ''' Report tab instance.
  ''' </summary>
  Public ReadOnly Property ReportTab As ReportFrm
    Get
      Static Tab = New ReportFrm
      Return Tab
    End Get
  End Property

#Region "Language"

  ''' <summary>
  ''' Contains the global runtime settings options.
  ''' </summary>
  Public Structure GlobalStruct
  End Structure

#End Region

End Module
