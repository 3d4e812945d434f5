' Shared helpers for the whole program. The module holds constants (month-name lists, date
' delimiters, number characters, Win32 message and style values), module-wide state such as the
' settings cache Gbl and its previous copy Gpr, and small text, list, number, date, form-position
' and splash-screen utilities. CacheGlobals snapshots Gbl into Gpr, re-reads each option from Ini,
' then calls CacheCollectGlobals, which ends by calling CacheVATGlobals, so one call refreshes all
' three groups. Three timing pairs share private fields and must be called in order: StopStart
' before StopEnd, TimeIn before TimeOut, MemIn before MemOut. Option Compare Text makes string =,
' > and Select Case in this module ignore case.
Option Compare Text
Imports System.Text.RegularExpressions
Public Module CommonMod
  ''' <summary>
  ''' HTML overlay covering the whole viewport with a wait cursor at 0.8 opacity, so it sits over
  ''' the page content.
  ''' </summary>
  Friend Const ENABLEDDIV As String = "<div id=pp_enabled_div style='cursor:wait;position:fixed;top:0;left:0;width:100vw;height:100vh;background:whitesmoke;opacity:0.8'></div>"
  ''' <summary>
  ''' VB strings have no escape sequences, so \n stays as two characters in this text.
  ''' </summary>
  Friend Const CONTACT_MSG As String = "\nIf this problem continues, please contact Gartefen Software."
  ''' <summary>
  ''' Space-separated and in calendar order, so a word's position gives its month; Index splits on a
  ''' space by default.
  ''' </summary>
  Friend Const DEMONTHS As String = "januar februar märz april mai juni juli august september oktober november dezember"
  Friend Const ENMONTHS As String = "january february march april may june july august september october november december"
  Friend Const FRMONTHS As String = "janvier février mars avril mai juin juillet août septembre octobre novembre décembre"
  Friend Const ENMON As String = "jan feb mar apr may jun jul aug sep oct nov dec"
  Friend Const UKNAMES As String = "England|Northern Ireland|Scotland|Wales"
  ''' <summary>
  ''' Characters accepted between date parts: space, slash, hyphen, backslash, comma and period.
  ''' </summary>
  Friend Const DATELIM As String = " /-\,."
  ''' <summary>
  ''' Digits plus both separators, so either comma or period can be the decimal mark.
  ''' </summary>
  Friend Const NUMBERS As String = "0123456789.,"
  Friend Const PPUSERAGENT As String = "User-Agent:Packing Partner/4.1"
  ''' <summary>
  ''' Win32 window-message, style and layered-window values for native calls.
  ''' </summary>
  Friend Const WM_NCACTIVATE As Integer = &H86
  Friend Const WM_SETREDRAW As Integer = &HB
  Friend Const WM_SETTINGCHANGE As Integer = &H1A
  Friend Const WM_SETTEXT As Integer = &HC
  Friend Const WM_SETICON As Integer = &H80
  Friend Const WM_SETFOCUS As Integer = &H7
  Friend Const WM_PAINT As Integer = &HF
  Friend Const WM_VSCROLL As Integer = &H115
  Friend Const WM_KEYDOWN As Integer = &H100
  Friend Const WM_KEYUP As Integer = &H101
  Friend Const WM_CHAR As Integer = &H102
  Friend Const WM_PARENTNOTIFY As Integer = &H210
  Friend Const WM_DESTROY As Integer = &H2
  Friend Const WM_INITDIALOG As Integer = &H110
  Friend Const WM_SIZE As Integer = &H5
  Friend Const WM_ACTIVATE As Integer = &H6
  Friend Const WM_CLOSE As Integer = &H10
  Friend Const WM_COMMAND As Integer = &H111
  Friend Const WM_MOUSEACTIVATE As UInteger = &H21
  Friend Const MA_ACTIVATE As UInteger = 1
  Friend Const MA_ACTIVATEANDEAT As UInteger = 2
  Friend Const GW_CHILD As Integer = 5
  Friend Const GWL_EXSTYLE As Integer = -20
  Friend Const WS_EX_LAYERED As Integer = &H80000
  Friend Const LWA_ALPHA As Integer = 2
  Friend Const LWA_COLORKEY As Integer = 1
  Friend Const EM_SETPASSWORDCHAR As Integer = 204
  Friend Const BINDF_GETNEWESTVERSION As Long = &H10
  Friend Const S_OK As Long = &H0
  ''' <summary>
  ''' Never assigned here, so it keeps Date's default value.
  ''' </summary>
  Friend BlankDate As Date
  Friend DateNow As Date
  Friend ExitDate As New Date(2021, 1, 1)
  Friend Render As New TSRender
  ''' <summary>
  ''' Receives the Gbl values as they stood before CacheGlobals re-reads them.
  ''' </summary>
  Friend Gpr As PublicMod.GlobalStruct
  ''' <summary>
  ''' Built once at module start-up; DataFolder is joined without a separator, so it must already
  ''' end with one.
  ''' </summary>
  Private SerialFile As String = DataFolder & "serial.value"

  Friend Enum ResourceEditEnum
    CSVImport
    XMLImport
    CSVExport
    XMLExport
  End Enum

  ''' <summary>
  ''' Edits the template of a CSV or XML import or export: Import_CSV.txt, Import_XML.txt,
  ''' Export_CSV.txt or Export_XML.txt in the resource folder.
  ''' </summary>
  Friend Sub EditResourceText(Kind As ResourceEditEnum)
    ' The enum value indexes the split list, so enum order must match this name order: CSVImport
    ' (0) gives Import_CSV, XMLExport (3) gives Export_XML.
    Dim Name As String = Split("Import_CSV Import_XML Export_CSV Export_XML")(Kind)
    Dim Path As String = $"{ResourceFolder}{Name}.txt"
    Using Dlg As New MarkupEditDlg
      Dlg.Text = $"Edit {Name}.txt"
      ' A missing template opens as empty text, and the file is written only when the dialog
      ' closes with OK.
      Dlg.SciEdit.Text(ScintillaNET.Lexer.Null) = If(FileExists(Path), ReadText(Path), "")
      If Dlg.ShowDialog = DialogResult.OK Then WriteText(Path, Dlg.SciEdit.Text(ScintillaNET.Lexer.Null))
    End Using
  End Sub

  ''' <summary>
  ''' S1 serves StopStart/StopEnd, T1 serves TimeIn/TimeOut, M1 serves MemIn/MemOut.
  ''' </summary>
  Private S1 As New Stopwatch
  Private T1 As Date
  Private M1 As Long

  Friend Structure TransferStruct
    Dim Name As String
    Dim Active As Boolean
    Dim FTP As Boolean
    Dim Path As String
    Dim User As String
    Dim Pass As String
    Dim Host As String
    Dim Folder As String
    Dim Secure As Boolean
  End Structure

  ''' <summary>
  ''' The registration of this PC (older registration dialog; made when first asked for).
  ''' </summary>
  Friend ReadOnly Property Reg As RegisterDlg
    Get
      ' A Static local is created on the first Get only, so every later call returns the same
      ' dialog and its state.
      Static Instance As New RegisterDlg
      Return Instance
    End Get
  End Property

  Public ReadOnly Property PPVersion As Version
    Get
      Return My.Application.Info.Version
    End Get
  End Property

  Public ReadOnly Property PPProduct As String
    Get
      Return String.Format("{0} ({1})", My.Application.Info.Title, PPVersion)
    End Get
  End Property

  Friend Sub AutoAddWord(Word As String, Auto As AutoCompleteStringCollection)
    Dim I As Integer

    ' A Nothing or empty word compares as not greater than "", so it is never added.
    If Word > "" Then
      For I = 0 To Auto.Count - 1
        ' Option Compare Text makes this match ignore case, so "Box" is not added when "box" is
        ' present.
        If Auto(I) = Word Then Return
      Next I
      Auto.Add(Word)
    End If
  End Sub

  Friend Sub CacheCollectGlobals()
    Gbl.SenderCountry = Ini.Str("Sender", "Country", "United Kingdom")

    ' A country not listed here leaves SenderCurrency at whatever value it already held.
    Select Case Gbl.SenderCountry
      Case "Australia"
        Gbl.SenderCurrency = "AUD"
      Case "Canada"
        Gbl.SenderCurrency = "CAD"
      Case "Channel Islands"
        Gbl.SenderCurrency = "GBP"
      Case "Hong Kong"
        Gbl.SenderCurrency = "HKD"
      Case "Ireland"
        Gbl.SenderCurrency = "EUR"
      Case "United Kingdom"
        Gbl.SenderCurrency = "GBP"
      Case "United States"
        Gbl.SenderCurrency = "USD"
    End Select
    Gbl.DefaultDollar = Ini.Str("Options", "DefaultDollar", "USD")
    Gbl.Language = Ini.Str("Convert", "Language", "en")
    Gbl.TitleLength = Ini.Int("Collect", "TitleLength")
    Gbl.TitleTrim = Ini.Str("Collect", "TitleTrim")
    Gbl.NoShipping = Ini.Str("Collect", "NoShipping")
    Gbl.NoPayment = Ini.Str("Collect", "NoPayment")
    Gbl.CheckZero = Ini("Collect", "CheckZero", True)
    Gbl.CheckEmail = Ini("Collect", "CheckEmail", True)
    Gbl.CheckPhone = Ini("Collect", "CheckPhone", True)
    Gbl.AddressLength = Ini.Int("Collect", "AddressLength", 60)
    Gbl.CheckAddress = Ini("Collect", "CheckAddress", True)
    Gbl.CheckExchange = Ini("Collect", "CheckExchange", True)
    Gbl.UseStored = Ini("Records", "UseStored")
    Gbl.MatchSKU = Ini("Records", "MatchSKU")
    Gbl.NoMetrics = Ini("Records", "NoMetrics")
    ' Fmt gets the same sender country so formatting follows the cached setting.
    Fmt.SenderCountry = Gbl.SenderCountry
    Fmt.CollapsePhone = Ini("Options", "CollapsePhone")
    CacheVATGlobals()
  End Sub

  Friend Sub CacheGlobals()
    ' Any failing line is logged at L0, and Resume Next carries on with the following line, so one
    ' bad setting does not stop the rest loading.
    On Error GoTo L0
    ' Taken before any field is overwritten, so Gpr holds the previous settings.
    Gpr = Gbl
    Gbl.HideErrors = Ini("Browser", "SuppressErrors", True)
    Gbl.EnhanceQuantity = Ini("Options", "EnhanceQuantity", True)
    Gbl.EnhancePercent = Ini.Int("Options", "EnhancePercent", 150)
    Gbl.InvoiceAlignBase = Ini("Options", "InvoiceAlignBase")
    Gbl.CurrencyTwo = CurrencyFormat()
    ' Adds an optional third decimal place to the two-place currency format.
    Gbl.CurrencyThree = CurrencyFormat() & "#"
    Gbl.DefaultZero = Ini.Str("Options", "DefaultZero", "0.00")
    Gbl.IntegerFormat = IntegerFormat()
    ' An empty or unknown value falls to Collected.
    Select Case Ini.Str("Sales Invoice", "EditUntil")
      Case "Printed"
        Gbl.EditUntil = TrailMod.TrailStateEnum.Printed
      Case "Shipped"
        Gbl.EditUntil = TrailMod.TrailStateEnum.Shipped
      Case Else
        Gbl.EditUntil = TrailMod.TrailStateEnum.Collected
    End Select
    Gbl.CompactDisplay = Ini("Options", "FastDisplay")
    Gbl.ShowBilling = Ini("Options", "Billing")
    Gbl.KeepRecent = Ini.Int("Options", "KeepRecent", 2)
    Gbl.ReduceImage = Ini.Int("Item Images", "ReduceSize", 100)
    Gbl.ReduceCustom = Ini.Int("Item Images", "ReduceCustom")
    Gbl.BoxSize = Ini("Collect", "BoxSize")
    Gbl.ShowImages = Ini("Item Images", "DisplayOnRecords", True)
    Gbl.ShowFilter = Ini("Options", "ShowFilter", True)
    Gbl.VATActive = Ini.Int("VAT", "Rate") > 0
    Gbl.Combine = Ini.Int("Collect", "Combine", 4)
    ' Combine() reads the Gbl.Combine set on the line above, so this order matters: grouping is
    ' off whenever combining is on.
    Gbl.Group = (Ini("Collect", "Group") And Not Combine())
    ' PriorityList also writes the merged list back to Ini.
    Gbl.Priority = PriorityList()
    ' Defaults to the computer name in proper case and is written straight back, so the default is
    ' stored the first time.
    Gbl.SyncUser = Ini.Str("Sync", "Name", StrConv(My.Computer.Name, VbStrConv.ProperCase))
    Ini.Str("Sync", "Name") = Gbl.SyncUser
    Gbl.RemoteRoot = PathEnd(Ini.Str("Sync", "NetRoot"), "")
    Gbl.LocalArchive = SyncFolder("archive\")
    Gbl.LocalExpress = SyncFolder("express\")
    Gbl.LocalSplit = SyncFolder("split\")
    Gbl.LocalInvoice = SyncFolder("invoice\")
    Gbl.LocalTransfer = SyncFolder("transfer\")
    Gbl.LocalUpdate = SyncFolder("update\")
    Gbl.LocalRemove = SyncFolder("remove\")
    Gbl.LocalSystem = SyncFolder("system\")
    ' Picking and Packing need both the local option and an Active account status.
    Gbl.Picking = (Ini("Client", "Picking")) And (PickingStatus.Status = MngAccount.StatusEnum.Active)
    Gbl.Packing = (Ini("Client", "Packing")) And (PackingStatus.Status = MngAccount.StatusEnum.Active)
    Gbl.OnPrinted = Ini("Client", "OnPrinted")
    Gbl.OnPacked = Ini("Client", "OnPacked")
    ' Direct sending stays off unless picking or packing is enabled.
    Gbl.SendDirect = Ini("Transfer Records", "SendDirect") And (Gbl.Picking Or Gbl.Packing)
    ' Stored as a percentage and kept as a fraction: 85 becomes 0.85. A stored 0 falls back to
    ' 0.85 below.
    Gbl.MemRestart = Ini.Int("Options", "MemoryRestart", 85) / 100
    If Gbl.MemRestart = 0 Then Gbl.MemRestart = 0.85

    CacheCollectGlobals()
    Exit Sub
L0:
    ' Logged with an empty context; Resume Next then returns to the statement after the one that
    ' failed.
    WriteError("")
    Resume Next
  End Sub

  Private Sub CacheVATGlobals()
    Dim Lines(), Details() As String
    Dim I As Integer
    Dim Line As String
    Dim Rate As VATRateStruct

    ' Lower-cased once here so later comparisons can use lower-case channel names.
    VAT.ExChannels = Ini.Str("VAT", "Channels").ToLower
    VAT.StdRate = Ini.Dec("VAT", "Rate", 20)
    VAT.RedRate = Ini.Dec("VAT", "Reduced", 5)
    VAT.AllExc = Ini("VAT", "ItemExc")
    ' The shipping exemption defaults to the item exemption when it has no value of its own.
    VAT.ShipExc = Ini("VAT", "ShipExc", VAT.AllExc)
    VAT.SameEEC = Ini("VAT", "SameEEC", True)
    Lines = SplitLines(My.Resources.Countries_VAT)
    Resize(VATRates, UBound(Lines), False)
    For Each Line In Lines
      ' Fields are split on either ':' or '='; the first three parts are taken as ISO code,
      ' country and rate.
      Details = Line.Split(":=".ToArray)
      Rate.ISO = Details(0)
      Rate.Country = Details(1)
      Rate.Rate = Details(2)
      ' A country counts as registered only when a number is stored under its ISO code in the VAT
      ' section.
      Rate.Number = Ini.Str("VAT", Rate.ISO)
      Rate.Registered = Rate.Number > ""
      VATRates(I) = Rate
      I += 1
    Next Line
  End Sub

  Friend ReadOnly Property Caption(Col As Integer) As String
    Get
      ' 26 is the alphabet size, used to turn a zero-based
      ' column into spreadsheet-style letters. Col 0 gives "1 (A)", Col 25 gives "26 (Z)", Col 27
      ' gives High 1 and Low 1, so "28 (AB)".
      Dim Low As Integer = Col Mod 26
      Dim High As Integer = Col \ 26

      ' A nonzero integer is True, so the two-letter form is used from column 26 on.
      If High Then
        ' High is offset by 64 because High 1 must give "A" (65), while Low is zero-based and
        ' offset by 65; Col 26 gives High 1, Low 0, so "27 (AA)".
        Return String.Format("{0} ({1}{2})", Col + 1, Chr(High + 64), Chr(Low + 65))
      End If
      Return String.Format("{0} ({1})", Col + 1, Chr(Low + 65))
    End Get
  End Property

  Friend Sub ClearBrowserAuto()
    DeleteFile(AppFolder & "\address.auto")
  End Sub

  ''' <summary>
  ''' Deep copy by serialising to memory and reading back; every type in Obj's graph must be
  ''' serialisable or Serialize throws.
  ''' </summary>
  Friend Function CloneObject(Of T)(Obj As Object) As T
    Using S As New IO.MemoryStream
      Dim Formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      Formatter.Serialize(S, Obj)
      ' The stream must be rewound after writing, or Deserialize would start reading at its end.
      S.Seek(0, IO.SeekOrigin.Begin)
      Return CType(Formatter.Deserialize(S), T)
    End Using
  End Function

  Friend Function Combine() As Boolean
    Combine = Gbl.Combine > 0
  End Function

  ''' <summary>
  ''' Each non-empty item is followed by ", ", so ("a", "", "b") builds "a, b, " before TrimList
  ''' receives it.
  ''' </summary>
  Friend Function CommaList(ParamArray List() As String) As String
    Dim Result As String = ""

    For Each Item As String In List
      If Item > "" Then Result &= Item & ", "
    Next Item
    Return TrimList(Result.Replace(", , ", ""))
  End Function

  Private Function CurrencyFormat() As String
    Dim DecSep As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
    Dim ThouSep As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator

    ' The decimal placeholder is replaced before the group placeholder; with a period group
    ' separator, the other order would turn every group mark into a decimal mark.
    Return "#:###:##0.00".Replace(".", DecSep).Replace(":", ThouSep)
  End Function

  Friend ReadOnly Property CurrentProcess As Process
    Get
      ' Static, so one Process object is fetched once and reused by MemOut and other callers.
      Static P As Process = Process.GetCurrentProcess
      Return P
    End Get
  End Property

  Private Function DateTime(Value As Date) As String
    Return Value.ToMediumDate & " " & Value.ToShortTimeString
  End Function

  Friend Function DayName(value As Date) As String
    ' Gives the DayOfWeek enum name, such as "Monday", whatever the current culture.
    Return value.DayOfWeek.ToString
  End Function

  Friend ReadOnly Property DllPath As String
    Get
      ' ExeFolder already ends with a separator, so the file name is appended directly.
      Return String.Format("{0}Extras.dll", ExeFolder)
    End Get
  End Property

  Friend ReadOnly Property ExeFolder As String
    Get
      ' The system's separator: a program started from here takes its folder from this path.
      Return String.Format("{0}{1}", IO.Path.GetDirectoryName(ExePath), IO.Path.DirectorySeparatorChar)
    End Get
  End Property

  Friend ReadOnly Property ExePath As String
    Get
      ' The program's exe (under Mono the process's main module is the runtime).
      Return Reflection.Assembly.GetExecutingAssembly.Location
    End Get
  End Property

  Friend Function FilterLike(Text As String, Filter() As String) As Boolean
    ' An empty filter array accepts every text; otherwise the first matching pattern returns True,
    ' and no match leaves the default False.
    If Filter.Length Then
      For Each F As String In Filter
        If CompareMod.Like(Text, F) Then Return True
      Next F
    Else
      Return True
    End If
  End Function

  Friend Function FilterText(Text As String, Filters As List(Of RecViewMod.FilterStruct)) As Boolean
    ' Filters are applied in order: '&' ANDs with the result so far, '|' ORs with it, and any
    ' other type discards the result so far. Text is lower-cased and Contains compares ordinally,
    ' so each Find must already be lower case.
    FilterText = True
    For Each Filter As RecViewMod.FilterStruct In Filters
      Select Case Filter.Type
        Case "&"c
          FilterText = FilterText And Text.ToLower.Contains(Filter.Find)
        Case "|"c
          FilterText = FilterText Or Text.ToLower.Contains(Filter.Find)
        Case Else
          FilterText = Text.ToLower.Contains(Filter.Find)
      End Select
    Next Filter
  End Function

  Friend Function FormatCollect(Value As Date) As String
    ' A blank date shows a state word instead of a date and time; the same pattern is used by the
    ' next three functions.
    Return If(Value.IsBlank, "Uncollected", DateTime(Value))
  End Function

  Friend Function FormatPrint(Value As Date) As String
    Return If(Value.IsBlank, "Unprinted", DateTime(Value))
  End Function

  Friend Function FormatShip(Value As Date) As String
    Return If(Value.IsBlank, "Unshipped", DateTime(Value))
  End Function

  Friend Function FormatUpdate(Value As Date) As String
    Return If(Value.IsBlank, "Unupdated", DateTime(Value))
  End Function

  ''' <summary>
  ''' Returns the zero-based position of the first list word found inside Value, ignoring case; with
  ''' ENMON, "15 Mar" gives 2. When nothing matches, the loop ends at UBound + 1, which equals the
  ''' word count.
  ''' </summary>
  Private Function Index(Value As String, Arr As String, Optional Delimiter As String = " ") As Integer
    Dim ArrLst() As String = Split(Arr, Delimiter)

    For Index = 0 To UBound(ArrLst)
      If InStr(Value, ArrLst(Index), vbTextCompare) Then Exit For
    Next Index
  End Function

  ''' <summary>
  ''' Grows the array by one and shifts entries from Index down one place; Index must be 0 to the
  ''' old length, and the old length itself appends.
  ''' </summary>
  Friend Sub InsertLine(ByRef Array() As String, Text As String, Index As Integer)
    Dim Length As Integer = Array.Length

    ReDim Preserve Array(Length)
    For I As Integer = Length To Index + 1 Step -1
      Array(I) = Array(I - 1)
    Next I
    Array(Index) = Text
  End Sub

  Private Function IntegerFormat() As String
    Dim DecSep As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
    Dim ThouSep As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator

    Return "#:###:##0".Replace(".", DecSep).Replace(":", ThouSep)
  End Function

  Friend ReadOnly Property IsDebug As Boolean
    Get
#If DEBUG Then
      Return True
#Else
      Return False
#End If
    End Get
  End Property

  Friend Function ISO4217(Value As String) As String
    ' Spaces are removed first, then each symbol is replaced by its code in listed order, ignoring
    ' case; "US$ 5" becomes "USD5".
    Value = MultiRep(Value, " ||US$|USD|NZ$|NZD|CAN$|CAD|CanCDN$|CAD|CAD$|CAD|CA$|CAD|C$|CAD|A$|AUD|AU$|AUD|GB£|GBP|£|GBP|EU€|EUR|€|EUR|¥|JPY|￥|JPY|₹|INR")

    ISO4217 = ""
    ' Collects the first three letters: "USD5" gives "USD". Text with no letters, such as "12.50",
    ' returns "$".
    For Each ch As Char In Value
      If CompareMod.Like(ch, "[A-Z]") Then
        ISO4217 &= ch
        If ISO4217.Length = 3 Then Exit For
      End If
    Next ch
    If ISO4217 = "" Then Return "$"
    Return ISO4217
  End Function

  Private Function IsOnScreen(Rect As Rectangle) As Boolean
    ' True when the rectangle overlaps any screen's working area; otherwise the default False is
    ' returned.
    For Each S As Screen In Screen.AllScreens
      If S.WorkingArea.IntersectsWith(Rect) Then Return True
    Next S
  End Function

  Friend Property IsUpdated As Boolean
    Set(value As Boolean)
      Ini("System", "Updated") = value
    End Set
    Get
      Return Ini("System", "Updated")
    End Get
  End Property

  Public Function ItemFromList(Find As String, SplitAt As String, Array() As String, Optional MatchCase As Boolean = True) As String
    If MatchCase Then
      For Each Line As String In Array
        ' Returns the trimmed text after the first SplitAt in the first line that contains Find;
        ' "Total: 5" with "Total" and ":" gives "5". MatchCase False lower-cases both sides first.
        If Line.Contains(Find) Then Return Trim(Split(Line, SplitAt, 2)(1))
      Next Line
    Else
      Find = Find.ToLower
      For Each Line As String In Array
        If Line.ToLower.Contains(Find) Then Return Trim(Split(Line, SplitAt, 2)(1))
      Next Line
    End If
    Return ""
  End Function

  Friend Function ItemSplit(Find As String, SplitAt As String, Items() As String) As String
    For Each Line As String In Items
      ' Same idea as ItemFromList, but each line is tested against a Like pattern instead of
      ' Contains.
      If CompareMod.Like(Line, Find) Then Return Trim(Split(Line, SplitAt, 2)(1))
    Next Line
    Return ""
  End Function

  Friend Function ItemText(Find As String, Items() As String) As String
    For Each Line As String In Items
      If CompareMod.Like(Line, Find) Then Return Line
    Next Line
    Return ""
  End Function

  Friend Function LeftExc(Text As String, UpTo As String, FromRight As Boolean) As String
    ' Text before the first or last UpTo, or the whole text when UpTo is absent; "a.b.c" with "."
    ' and FromRight gives "a.b".
    Dim I As Integer = If(FromRight, Text.LastIndexOf(UpTo), Text.IndexOf(UpTo))

    If I = -1 Then I = Text.Length
    Return Text.Substring(0, I)
  End Function

  <System.Runtime.CompilerServices.Extension>
  Friend Function LikeText(Text As String) As String
    ' Wraps lower-cased text in "*" and brackets '#' and '?' so they match themselves; empty text
    ' becomes "*", which matches anything.
    Return If(Text.Length = 0, "*", "*" & Text.ToLower.Replace("#", "[#]").Replace("?", "[?]") & "*")
  End Function

  Public Function LineFromList(Find As String, List() As String) As String
    For Each Line As String In List
      If CompareMod.Like(Line, Find) Then Return Line
    Next Line
    Return ""
  End Function

  Public Sub LoadFormPos(Frm As Form, Optional AllowMaximised As Boolean = True)
    ' Ini defaults are the form's current bounds, so a form with nothing saved keeps its own,
    ' provided those are on screen.
    Dim ScreenTopLeft As New Point(Ini.Int(Frm.Name, "Left", Frm.Left), Ini.Int(Frm.Name, "Top", Frm.Top))
    Dim ScreenSize As New Point(Ini.Int(Frm.Name, "Width", Frm.Width), Ini.Int(Frm.Name, "Height", Frm.Height))

    If IsOnScreen(New Rectangle(ScreenTopLeft, ScreenSize)) Then
      Frm.Location = ScreenTopLeft
      Frm.Size = ScreenSize
    Else
      Dim SW As Integer = Screen.PrimaryScreen.Bounds.Width
      Dim SH As Integer = Screen.PrimaryScreen.Bounds.Height

      ' Off-screen bounds fall back to 80% of the primary screen, centred; on 1920x1080 that is
      ' 1536x864 at (192,108).
      Frm.Size = New Size(SW * 0.8, SH * 0.8)
      Frm.Location = New Point((SW - Frm.Width) / 2, (SH - Frm.Height) / 2)
    End If
    ' A stored State is applied as it stands; AllowMaximised only changes the default used when
    ' none is stored.
    Frm.WindowState = Ini.Int(Frm.Name, "State", If(AllowMaximised, Frm.WindowState, FormWindowState.Normal))
  End Sub

  Friend Function LoadImage(ByRef Img As Image) As Boolean
    Using diag As New OpenFileDialog
      diag.InitialDirectory = Ini.Str("Layouts", "ImageFolder", SpecialDirectories.MyPictures)
      diag.Filter = "All Image Files|*.png;*.wmf;*.bmp;*.gif;*.jpg|All Files|*.*"
      diag.FileName = ""
      If diag.ShowCentre = Windows.Forms.DialogResult.OK Then
        ' Remembers the chosen folder for the next dialog.
        Ini.Str("Layouts", "ImageFolder") = FolderPart(diag.FileName, True)
        Img.Load(diag.FileName)
        Img.Tag = diag.FileName
        Return True
      End If
    End Using
  End Function

  Friend Function LocalUID(Week As Long, Index As Integer) As String
    ' Builds Week minus 201000 as four upper-case hex digits, then the user ident character, then
    ' Index as five hex digits; Week 201016, ident 'A' and Index 255 give "0010A000FF". Larger
    ' values give longer fields.
    Dim slW As String = String.Format("{0:x4}", Week - 201000).ToUpper
    Dim slI As String = String.Format("{0:x5}", Index).ToUpper

    LocalUID = slW & UserIdent & slI
  End Function

  Friend Sub MemIn()
    ' GetTotalMemory(True) collects garbage first, so the MemOut difference reflects memory still
    ' held.
    M1 = GC.GetTotalMemory(True)
  End Sub

  Friend Sub MemOut()
    ' Logs the managed-memory change since MemIn in KB and the process's private memory in MB.
    PrintLog(Format((GC.GetTotalMemory(True) - M1) / 1024, "0.00 kb") & " - " & Format(CurrentProcess.PrivateMemorySize64 / 1024 / 1024, "0.00mb"))
  End Sub

  Friend Function MidExc(Text As String, StartAt As String, Optional UpTo As String = vbCrLf) As String
    Dim I, J As Integer

    If Text > "" Then
      ' Search is case-insensitive; returns the text after StartAt up to the next UpTo, or to the
      ' end when UpTo is not found. "Name: Bob" plus CRLF and more, with "Name: ", gives "Bob".
      I = Text.IndexOf(StartAt, StringComparison.OrdinalIgnoreCase)
      If I >= 0 Then
        I += StartAt.Length
        J = Text.IndexOf(UpTo, I, StringComparison.OrdinalIgnoreCase)
        J = If(J >= I, J, Text.Length)
        Return Text.Substring(I, J - I)
      End If
    End If
    Return ""
  End Function

  Friend Function MonthSerial(Value As Date) As String
    ' Builds the first day of Value's month and returns its OLE Automation day number as text, so
    ' every date in one month gives the same key.
    Return DateValue(Format(Value, "01/M/yyyy")).ToOADate
  End Function

  Friend Function MultiDel(Text As String, FindDel As String) As String
    ' Each '|'-separated item is removed everywhere, ignoring case; the final If returns "" rather
    ' than Nothing when the text ends up empty.
    Dim ChgAll() As String = FindDel.Split("|".ToArray)

    For Each Item As String In ChgAll
      Text = Replace(Text, Item, "", 1, -1, vbTextCompare)
    Next Item
    Return If(Text > "", Text, "")
  End Function

  <System.Runtime.CompilerServices.Extension>
  Friend Function MultiRep(Text As String, FindRep As String) As String
    Dim FindStr As String = ""
    Dim ChgAll() As String = FindRep.Split("|".ToArray)

    For Each ChgStr As String In ChgAll
      If FindStr = "" Then
        FindStr = ChgStr
      Else
        Text = Replace(Text, FindStr, ChgStr, 1, -1, vbTextCompare)
        FindStr = ""
      End If
    Next ChgStr
    Return If(Text > "", Text, "")
  End Function

  Public Property NextSerial As Integer
    Get
      Try
        ' The file text converts to Integer; a missing file or non-numeric content gives 0.
        Return ReadText(SerialFile)
      Catch
        Return 0
      End Try
    End Get
    Set(value As Integer)
      WriteText(SerialFile, value)
    End Set
  End Property

  Public Function Num(Value As String) As String
    If Value Is Nothing Then Return ""
    ' Keeps only digits, '-', '.' and ','; Nothing gives "".
    Return Regex.Replace(Value, "[^-.,0-9]", "")
  End Function

  Friend Function Nval(Value As String) As Decimal
    Value = Num(Value)
    ' The final characters decide the decimal mark: a comma before three final digits is a
    ' thousands mark ("1,234" gives 1234); a comma before two is decimal ("1.234,56" gives
    ' 1234.56); a period before two is decimal ("1,234.56" gives 1234.56).
    If CompareMod.Like(Value, "*,###") Then
      Return Val(Value.Replace(",", ""))
    ElseIf CompareMod.Like(Value, "*,##") Then
      Return Val(Value.Replace(".", "").Replace(",", "."))
    ElseIf CompareMod.Like(Value, "*.##") Then
      Return Val(Value.Replace(",", ""))
    Else
      Return Val(Value)
    End If
  End Function

  Friend Sub PauseThread(mSecs As Integer)
    System.Threading.Thread.Sleep(mSecs)
  End Sub

  Friend Function Plural(Count As Integer, Optional Append As String = "s") As String
    ' Only a count of exactly 1 drops the suffix, so 0 gives "s".
    Return If(Count = 1, "", Append)
  End Function

  Friend Function Plural(Text As String, Count As Integer, Optional Append As String = "s") As String
    ' Text is a format string with {0} for the count and {1} for the suffix: ("{0} item{1}", 3)
    ' gives "3 items".
    Return String.Format(Text, Count, If(Count = 1, "", Append))
  End Function

  Public ReadOnly Property PPVersionLong As Long
    Get
      Return Updates.VLong(PPVersion.ToString)
    End Get
  End Property

  Private Function PriorityList() As String()
    ' The stored order is kept and any resource entry not found in it is appended, so new entries
    ' appear at the end; the merged list is saved back.
    Dim Result As String = Ini.Str("Collect", "Priority", My.Resources.ship_priority)

    For Each Item As String In My.Resources.ship_priority.Split("|")
      If Not Result.Contains(Item) Then Result &= "|" & Item
    Next Item
    Ini.Str("Collect", "Priority") = Result
    Return Split(Result, "|")
  End Function

  Friend Function ReadAuto(File As String) As AutoCompleteStringCollection
    ReadAuto = New AutoCompleteStringCollection
    ' One entry per CRLF-separated line; a missing file gives an empty collection.
    If FileExists(File) Then ReadAuto.AddRange(Split(ReadText(File), vbCrLf))
  End Function

  Friend Sub RemoveListItem(Item As ListViewItem)
    Dim I As Integer = Item.Index
    Dim LV As ListView = Item.ListView

    Item.Remove()
    ' True is -1 in VB, so when the removed item was last the index steps back one: with 3 items,
    ' removing index 2 leaves 2 items and selects index 1. An emptied list gives -1 and nothing is
    ' selected.
    I += (I > LV.Items.Count - 1)
    If I >= 0 Then LV.Items(I).Selected = True
  End Sub

  Friend Function RightExc(Text As String, UpTo As String) As String
    Dim I As Integer = Text.LastIndexOf(UpTo)

    ' Text after the last UpTo, or the whole text when UpTo is absent.
    Return If(I > -1, Text.Substring(I + UpTo.Length), Text)
  End Function

  Public Function Round(Value As Decimal) As Decimal
    ' Math.Round rounds halves to even by default, here at three decimals.
    Return Math.Round(Value, 3)
  End Function

  Public Function Round2(Value As Decimal) As Decimal
    Try
      ' Two places, halves to even: 2.345 becomes 234.5, then 234, then 2.34. An overflow in Value
      ' * 100 returns Nothing, which is 0 for Decimal.
      Return Math.Round(Value * 100) / 100
    Catch
      Return Nothing
    End Try
  End Function

  Public Sub SaveFormPos(Frm As Form, Optional AllowMaximised As Boolean = True)
    Dim ScreenSize As Point = Frm.Size
    Dim ScreenTopLeft As Point = Frm.Location
    Dim WindowState As FormWindowState = FormWindowState.Normal

    ' Minimised and maximised forms report screen bounds, so RestoreBounds supplies the normal
    ' size; a minimised form is saved as Normal.
    If Frm.WindowState = FormWindowState.Minimized Then
      ScreenSize = Frm.RestoreBounds.Size
      ScreenTopLeft = Frm.RestoreBounds.Location
    ElseIf Frm.WindowState = FormWindowState.Maximized Then
      ScreenSize = Frm.RestoreBounds.Size
      ScreenTopLeft = Frm.RestoreBounds.Location
      WindowState = If(AllowMaximised, Frm.WindowState, WindowState)
    End If
    Ini.Int(Frm.Name, "State") = WindowState
    Ini.Int(Frm.Name, "Left") = ScreenTopLeft.X
    Ini.Int(Frm.Name, "Top") = ScreenTopLeft.Y
    Ini.Int(Frm.Name, "Width") = ScreenSize.X
    Ini.Int(Frm.Name, "Height") = ScreenSize.Y
    ' Marks that this form's position has been stored.
    Ini(Frm.Name, "Saved") = True
  End Sub

  Public Sub SetHeader(Header As TableLayoutPanel, Doc As HtmlDocument)
    Dim I As Integer
    ' Mono's WebBrowser has no engine, so no document: the header keeps its labels.
    If Doc Is Nothing Then Exit Sub

    Header.SuspendLayout()
    ' Matches the panel to the page width, then copies each header cell's width (minus 1) into the
    ' matching column and its Id into label hl0, hl1 and so on. The page needs an element "header"
    ' with a first child, and the panel needs a column style for every cell.
    Header.Width = Doc.Body.ClientRectangle.Width
    For Each Hdr As HtmlElement In Doc.GetElementById("header").FirstChild.Children.OfType(Of HtmlElement)()
      Dim lbl As Control = Header.Controls(String.Format("hl{0}", I))
      If lbl IsNot Nothing Then
        lbl.Text = Hdr.Id
        lbl.Visible = True
      End If
      Header.ColumnStyles(I).Width = Hdr.OffsetRectangle.Width - 1
      I += 1
    Next Hdr
    ' The column count follows the number of header cells found.
    Header.ColumnCount = I
    Header.ResumeLayout()
  End Sub

  Friend Sub ShowAbout()
    Using Dlg As New AboutDlg
      Dlg.ShowDialog(MainFrm)
    End Using
  End Sub

  Friend Sub ShowExpiry()
    SplScreen.lbSubscription.Text = MngAccount.RegStatus.State
    SplScreen.lbSubscription.Refresh()
  End Sub

  Public Sub ShowHTMLSourceView(Html As String)
    Using Vis As New MarkupViewDlg
      ' Wait cursor while the HTML is indented and loaded, reset before the dialog is shown.
      Cursor.Current = Cursors.WaitCursor
      Vis.SizeToMain
      Vis.Text = "View Source HTML"
      Vis.View.Text(ScintillaNET.Lexer.Null) = Formatting.IndentHTML(Html, False)
      Cursor.Current = Cursors.Default
      Vis.ShowDialog()
    End Using
  End Sub

  Friend Sub ShowNetImage(Pict As PictureBox)
    With Pict
      ' Tag cycles 1 to 4 with images none, both, front, back; any other Tag, Nothing included,
      ' restarts at none with Tag 1.
      Select Case .Tag
        Case 1
          .Tag = 2
          .Image = My.Resources.net_both
        Case 2
          .Tag = 3
          .Image = My.Resources.net_front
        Case 3
          .Tag = 4
          .Image = My.Resources.net_back
        Case Else
          .Tag = 1
          .Image = My.Resources.net_none
      End Select
      .Refresh()
      ' DoEvents lets the new image paint while the caller is still busy.
      Application.DoEvents()
    End With
  End Sub

  Public Sub SizeHeader(Header As TableLayoutPanel, Doc As HtmlDocument)
    Dim i As Integer

    Header.SuspendLayout()
    ' HeaderRows yields nothing when the document or its header is missing, so the panel is left
    ' untouched; unlike SetHeader, labels are not set and widths are copied unchanged.
    For Each Hdr As HtmlElement In HeaderRows(Doc)
      Header.ColumnStyles(i).Width = Hdr.OffsetRectangle.Width
      i += 1
    Next Hdr
    Header.ResumeLayout()
  End Sub

  ''' <summary>
  ''' Gives a dialog the main window's position and size.
  ''' </summary>
  <System.Runtime.CompilerServices.Extension>
  Friend Sub SizeToMain(Frm As Form)
    ' Manual start position keeps the bounds set here from being replaced when the form is shown.
    Frm.StartPosition = FormStartPosition.Manual
    Frm.Bounds = MainFrm.Bounds
  End Sub

  Public ReadOnly Property SpecialDirectories As Global.Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
    Get
      Return My.Computer.FileSystem.SpecialDirectories
    End Get
  End Property

  Friend Sub SplashFixFinish()
    With SplScreen.pBar
      ' Resets the bar to 0 of 10.
      .Maximum = 10
      .Value = 0
    End With
  End Sub

  Friend Sub SplashFixIncrement()
    SplScreen.pBar.Value += 1
  End Sub

  Friend Sub SplashFixStart(Max As Integer, Text As String)
    SplScreen.Progress = Text
    With SplScreen.pBar
      .Maximum = Max
      .Value = 0
    End With
  End Sub

  Friend WriteOnly Property SplashState As String
    Set(value As String)
      SplScreen.Progress = value
      ' Each call advances the bar by one, so the Maximum set by SplashFixStart must allow one
      ' step per call.
      SplScreen.pBar.Value += 1
      SplScreen.pBar.Refresh()
    End Set
  End Property

  <System.Runtime.CompilerServices.Extension>
  Friend Function StartDate(Value As String) As Date
    ' Option Compare Text makes these labels match regardless of case; any other value starts from
    ' FirstArchiveDate.
    Select Case Value
      Case "Last 1 month"
        Return DateAdd(DateInterval.Month, -1, Today)
      Case "Last 3 months"
        Return DateAdd(DateInterval.Month, -3, Today)
      Case "Last 6 months"
        Return DateAdd(DateInterval.Month, -6, Today)
      Case "Last 1 Year"
        Return DateAdd(DateInterval.Year, -1, Today)
      Case "Last 2 years"
        Return DateAdd(DateInterval.Year, -2, Today)
      Case "Last 3 years"
        Return DateAdd(DateInterval.Year, -3, Today)
      Case Else
        Return FirstArchiveDate()
    End Select
  End Function

  Friend Sub StopEnd(Text As String)
    ' Shows the seconds elapsed since StopStart reset and started S1.
    Msg.Show(S1.Elapsed.TotalSeconds & vbLf & Text, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Default, ExtMsgBox.MsgBeeps.Asterisk, "", "")
  End Sub

  Friend Sub StopStart()
    S1.Reset()
    S1.Start()
  End Sub

  Public Sub Swap(ByRef Var1 As Object, ByRef Var2 As Object)
    Dim Temp As Object = Var1

    Var1 = Var2
    Var2 = Temp
  End Sub

  Public Function SwapName(Name As String, Optional Delim As String = ", ") As String
    Dim ary() As String = Split(Name, Delim, 2)

    ' Swaps the parts around the first delimiter: "B, A" gives "A B".
    Return String.Format("{1} {0}", ary(0), ary(1))
  End Function

  Public Function Thousands(Number As Integer) As String
    ' Pads to 3, 6, 9 or 12 digits by length: 45 gives "045", 1234 gives "001234".
    Dim Length As Integer = Number.ToString.Length

    If Length < 4 Then
      Return Format(Number, "000")
    ElseIf Length < 7 Then
      Return Format(Number, "000000")
    ElseIf Length < 13 Then
      Return Format(Number, "000000000")
    Else
      Return Format(Number, "000000000000")
    End If
  End Function

  Public Sub TimeIn()
    T1 = Now()
  End Sub

  Public Function TimeOut(Optional Title As String = "") As Date
    ' Elapsed time since TimeIn as an OLE Automation difference; "mm:ss" shows minutes and seconds
    ' only, so longer runs wrap at an hour.
    Dim T2 As Date = Date.FromOADate(Now.ToOADate - T1.ToOADate)

    PrintLog(Format(T2, "mm:ss.fff") & vbTab & Title)
    Return T2
  End Function

  Friend ReadOnly Property TopMargin As String
    Get
      Return "margin-top:-2px"
    End Get
  End Property

  Public Property UserCount As Integer
    Get
      ' Unlike NextSerial there is no Try, so a missing or non-numeric file raises an error to the
      ' caller.
      Return ReadText(DataFolder & "count.value")
    End Get
    Set(value As Integer)
      WriteText(DataFolder & "count.value", value)
    End Set
  End Property

  Public Property UserIdent As Char
    Get
      Return Ini.Item("System", "Ident")
    End Get
    Set(value As Char)
      Ini.Item("System", "Ident") = value
    End Set
  End Property

  Public ReadOnly Property UTC As Date
    Get
      Return Now.ToUniversalTime
    End Get
  End Property

  Public Sub WaitHere(Seconds As Decimal)
    ' Busy-waits while pumping messages, so UI events and handlers can run during the wait.
    Dim T As Date = Now.AddSeconds(Seconds)

    While Now < T
      Application.DoEvents()
    End While
  End Sub

  Friend Function WeekDate(Value As String) As Date
    Dim Year, Week As Integer

    Try
      ' Value starts with a four-digit year and a two-digit week; the result is the year's first
      ' day plus (week - 1) * 7 days, so week 03 is 14 days later. Bad input is logged and the
      ' default Date is returned.
      Year = DateSerial(Value.Substring(0, 4), 1, 1).ToOADate
      Week = (Value.Substring(4, 2) - 1) * 7
      WeekDate = Date.FromOADate(Year + Week)
    Catch Ex As Exception
      WriteCatch(Ex, "")
    End Try
  End Function

  Friend Function WeekName(Value As Date) As String
    ' Day of year divided by 7: days 1 to 6 give "00", day 7 gives "01".
    Return Format(Value.DayOfYear \ 7, "00")
  End Function

  Friend Sub WriteAuto(File As String, Auto As AutoCompleteStringCollection)
    Dim List As New System.Text.StringBuilder

    For Each Item As String In Auto
      ' Empty entries are skipped, and each remaining one takes one line, which ReadAuto splits
      ' back on CRLF.
      If Item > "" Then List.AppendLine(Item)
    Next Item
    WriteText(File, List.ToString)
  End Sub

  Public Function XMLValue(XML As String, TagName As String) As String
    Return Mid(XML, String.Format("<{0}>", TagName), String.Format("</{0}>", TagName))
  End Function

  Friend Function YearMonthName(Value As Date) As String
    ' Year followed by a two-digit month, so the names sort by date.
    Return Value.Year & Format(Value.Month, "00")
  End Function

  Friend Function YearWeekName(Value As Date) As String
    Return Value.Year & Format(Value.DayOfYear \ 7, "00")
  End Function

  Private Iterator Function HeaderRows(Doc As HtmlDocument) As IEnumerable(Of HtmlElement)
    ' Yields the children of the header element's first child, or nothing when the document or
    ' header is missing.
    If (Doc IsNot Nothing) AndAlso (Doc.GetElementById("header") IsNot Nothing) Then
      For Each Hdr As HtmlElement In Doc.GetElementById("header").FirstChild.Children
        Yield Hdr
      Next Hdr
    End If
  End Function

End Module
