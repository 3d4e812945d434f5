' Print helpers for the packing program. PrintFromExternal reads a serialized ExternalPrintStruct
' from ExtPrintFile and hands it to PrintOrPreview, which opens either a preview or a printer
' dialog placed by the stored bounds. PrinterSettings are round-tripped through BinaryFormatter,
' either as bytes (SerializeSettings and DeSerializeSettings, the latter limited by
' SettingsBinder) or as files (WriteSettings and ReadSettings). GetPrinterDefaults and
' ShowPrinterProperties share the module's HDevMode/PDevMode pair, so each runs LockDevMode before
' its DocumentProperties call and UnlockDevMode after it. Layout HTML is cleaned and loaded into a
' WebBrowser, and GetPrintMargins sizes the page body in millimetres to find the usable page
' height in pixels.
Imports System.IO
Imports Microsoft.Win32.SafeHandles
Imports System.Runtime.InteropServices
Imports mshtml
Imports System.Security
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Public Module PrintMod

#Region " Types "

    '*******************************************************************************
    ' PrintType from a Public PrintMod to identify types using PrintDlg
    '*******************************************************************************
    Public Enum PrintTypeEnum
        Layout
        PackingList
        PickingList
        PostalRecord
        ConfirmList
    End Enum
    '*******************************************************************************

#End Region

#Region " Structures "

    '*******************************************************************************
    ' structure to pass print command to the printing window;
    '*******************************************************************************
    <Serializable()> _
    Public Structure ExternalPrintStruct
        ''' <summary>
        ''' The bounds of the calling window; the preview dialog takes them as they are, while the
        ''' printer dialog is centred inside them.
        ''' </summary>
        Dim Bounds As Rectangle
        Dim Preview As Boolean
        Dim Client As Boolean
        ''' <summary>
        ''' Being Serializable, the whole structure, printer settings included, can be written to
        ''' ExtPrintFile and read back by PrintFromExternal.
        ''' </summary>
        Dim Settings As PrinterSettings
    End Structure

    '*******************************************************************************
    ' Restricts deserialization to printer settings types
    '*******************************************************************************
    Private NotInheritable Class SettingsBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Resolves the serialized type name and accepts it only if it is a primitive, a String, or
        ''' a type in System.Drawing.Printing from the same assembly as PrinterSettings; arrays are
        ''' unwrapped to their element type first, so PaperSize() passes because PaperSize does.
        ''' Anything else, including a name that cannot be resolved, throws SerializationException,
        ''' which DeSerializeSettings turns into Nothing.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim Found As Type = Type.GetType(String.Format("{0}, {1}", typeName, assemblyName), False)
            If Found IsNot Nothing Then
                Dim Check As Type = Found
                While Check.IsArray
                    Check = Check.GetElementType()
                End While
                If Check.IsPrimitive OrElse Check Is GetType(String) OrElse _
                   (Check.Assembly Is GetType(PrinterSettings).Assembly AndAlso Check.Namespace = "System.Drawing.Printing") Then
                    Return Found
                End If
            End If
            Throw New SerializationException("Unexpected type in printer settings: " & typeName)
        End Function
    End Class

#End Region

#Region " Declerations "

    '*******************************************************************************
    ' Globals
    '*******************************************************************************
    Public SignatureImage As String = String.Format("{0}customsig.png", ResourceFolder)
    ''' <summary>
    ''' Paths are built by plain concatenation, so ResourceFolder and PrintFolder must already end
    ''' with a path separator.
    ''' </summary>
    Public CommercialA4File As String = String.Format("{0}Commercial_A4.pl3", ResourceFolder)
    Public Commercial64File As String = String.Format("{0}Commercial_64.pl3", ResourceFolder)


    '*******************************************************************************
    ' Private Globals
    '*******************************************************************************
    Friend ExtPrintFile As String = String.Format("{0}external.print", PrintFolder)

    '*******************************************************************************
    ' HTML Table Header
    '*******************************************************************************
    Friend Const ListHead As String = "<html unselectable=on>" & _
             "<head>" & _
             "<style type='text/css'>" & _
              "body,td,th,div{font:{font}}" & _
              "body{margin:0;padding:0}" & _
              "table{width:100%;border-collapse:collapse}" & _
              "tr{vertical-align:top}" & _
              "td{border:1px solid black;padding:1px}" & _
              ".tc{text-align:center}" & _
              ".tt{border:none;text-align:right}" & _
              ".tn{border:none}" & _
              ".tr{text-align:right}" & _
              ".pr{padding-right:3px}" & _
              ".igm{font-weight:bold}" & _
              ".ito{font-weight:bold}" & _
              ".ivo{color:darkred}" & _
             "</style>" & _
             "</head>" & _
             "<body style='pointer-events:none;{margin}'>" & _
             "<div id=frame>" & _
             "<div id=title style='text-align:center;font-weight:bold'>{title}</div>"

    '*******************************************************************************
    ' HTML Table Footer
    '*******************************************************************************
    Friend Const ListFoot As String = "<!--ENDROWS-->" & _
                                  "</table>" & _
                                  "<div id=footer style='text-align:center;font-weight:bold'>page {page} of {pages}</div>" & _
                                  "</div>" & _
                                  "</body>" & _
                                  "</html>"

    '*******************************************************************************
    ' Settings Handle constants
    '*******************************************************************************
    Private HDevMode As IntPtr
    ''' <summary>
    ''' Shared by LockDevMode and UnlockDevMode: HDevMode is the DEVMODE handle taken from the
    ''' settings and PDevMode its locked pointer, so only one lock/unlock pair may be in progress at
    ''' a time.
    ''' </summary>
    Private PDevMode As IntPtr

    ' The user's IE print-background value while SetIEBackground has it on
    Private IEBackground As String

    '*******************************************************************************
    ' Settings constants
    '*******************************************************************************
    Friend Const PRINTER_INFO_9 As Integer = 9

    ''' <summary>
    ''' GlobalLock, GlobalUnlock and GlobalFree manage the global memory handle that
    ''' PrinterSettings.GetHdevmode returns, which the caller has to free.
    ''' </summary>
    Private Declare Auto Function GlobalLock Lib "kernel32.dll" (ByVal handle As IntPtr) As IntPtr

    Private Declare Auto Function GlobalUnlock Lib "kernel32.dll" (ByVal handle As IntPtr) As Integer

    Private Declare Auto Function GlobalFree Lib "kernel32.dll" (ByVal handle As IntPtr) As IntPtr

    ''' <summary>
    ''' In the fMode values used below, 2 is DM_OUT_BUFFER (write the driver's settings into the
    ''' output DEVMODE) and 14 adds DM_IN_BUFFER and DM_IN_PROMPT (merge the input DEVMODE and show
    ''' the driver's properties dialog); a prompted call returns 1 (IDOK) when the user confirms.
    ''' </summary>
    Private Declare Auto Function DocumentProperties Lib "winspool.drv" (ByVal hWnd As IntPtr, ByVal hPrinter As IntPtr, ByVal pDeviceName As String, ByVal pDevModeOutput As IntPtr, ByVal pDevModeInput As IntPtr, ByVal fMode As Integer) As Integer
#End Region

#Region " Properties "

    Private ReadOnly Property PDFPrinter() As PrintLayoutCls
        Get
            ' Each read creates a new PrintLayoutCls, so anything set on one access is not seen by
            ' the next.
            PDFPrinter = New PrintLayoutCls
        End Get
    End Property


    '*******************************************************************************
    ' Load an array of available printers on computer
    '*******************************************************************************
    Friend ReadOnly Property PrinterNames() As String()
        Get
            ' Starts from an empty array and adds the name of each installed printer in the order
            ' the system lists them; with no printers installed the result is empty.
            Dim Printers(-1) As String
            For Each Printer As String In Printing.PrinterSettings.InstalledPrinters
                Printers.Add(Printer)
            Next
            PrinterNames = Printers
        End Get
    End Property

    '*******************************************************************************
    ' Returns the page height in millimetres of the given printer settings
    '*******************************************************************************
    Friend ReadOnly Property PageHeight(ByVal Settings As PrinterSettings) As Single
        Get
            ' PaperSize dimensions are in hundredths of an inch and 0.254 converts them to
            ' millimetres; an A4 height of 1169 gives 296.93, which rounds to 297.
            Return CSng(Math.Round(Settings.DefaultPageSettings.PaperSize.Height * 0.254))
        End Get
    End Property

    '*******************************************************************************
    ' Returns the page width in millimetres of the given printer settings
    '*******************************************************************************
    Friend ReadOnly Property PageWidth(ByVal Settings As PrinterSettings) As Single
        Get
            ' An A4 width of 827 hundredths gives 210.058 mm, which rounds to 210.
            Return CSng(Math.Round(Settings.DefaultPageSettings.PaperSize.Width * 0.254))
        End Get
    End Property

#End Region

#Region " Public Methods "


    '*******************************************************************************
    ' try to print with given parameters, but only if we have a RecordList
    '*******************************************************************************
    Public Function PrintFromExternal() As DialogResult
        ' Reads the structure that ExtPrintFile holds and passes it on unchanged, so the preview
        ' or print choice comes entirely from the file.
        Dim Data As ExternalPrintStruct = ReadSerial(ExtPrintFile)
        Return PrintOrPreview(Data)
    End Function

    Public Function PrintLayoutToPDF(ByVal Records() As RecordMod.RecordStruct, ByVal LayoutFile As String, ByVal OutFile As String, Optional ByVal Copies As Integer = 1) As Boolean
        ' The With block evaluates PDFPrinter once, so the records and the PrintToPDF call go to
        ' the same new instance.
        With PDFPrinter.Printer
            .Records = Records
            Return .PrintToPDF(LayoutFile, OutFile, Copies)
        End With
    End Function

#End Region

#Region " Private Methods "

    '*******************************************************************************
    ' Put a document type in front of page html that has none, so pages lay out the same
    '*******************************************************************************
    Friend Function AddDTD(ByVal Html As String) As String
        ' Nothing is returned as it is; leading whitespace is ignored and the doctype test is
        ' case-insensitive, so html already starting with "  <!DOCTYPE html>" is left unchanged.
        If Html Is Nothing OrElse Html.TrimStart.StartsWith("<!doctype", StringComparison.OrdinalIgnoreCase) Then Return Html
        Return "<!DOCTYPE html>" & Html
    End Function

    '*******************************************************************************
    ' Delete all files
    '*******************************************************************************
    Friend Sub DeletePrintFiles()
        Try
            Dim mDir As DirectoryInfo = New DirectoryInfo(PrintFolder)
            ' Only .html files in PrintFolder are removed; the first failure is logged and ends
            ' the loop, leaving the remaining files in place.
            For Each mFile As FileInfo In mDir.GetFiles("*.html")
                mFile.Delete()
            Next
        Catch ex As Exception
            WriteCatch(ex, "")
        End Try
    End Sub
    '*******************************************************************************
    ' Deserialize and read PrinterSettings from byte Array passed;
    '*******************************************************************************
    Friend Function DeSerializeSettings(ByVal Data As Byte()) As PrinterSettings
        Try
            ' The stream is opened read-only on the given bytes, and the binder rejects any type
            ' outside the printing types.
            Using ms As New MemoryStream(Data, False)
                Dim bf As New BinaryFormatter()
                bf.Binder = New SettingsBinder()
                Return DirectCast(bf.Deserialize(ms), PrinterSettings)
            End Using
        Catch ex As Exception
            ' Any failure, whether corrupt bytes, a rejected type or an object that is not
            ' PrinterSettings, yields Nothing instead of an exception.
            Return Nothing
        End Try
    End Function

    '*******************************************************************************
    '  Retrieve Printer Handle and return PrinterSettings object; 
    '*******************************************************************************
    Friend Sub GetPrinterDefaults(ByRef Settings As PrinterSettings)
        Try
            ' Loads the settings' DEVMODE into the shared handle, then asks the driver to
            ' overwrite it with the printer's own defaults (output only, no input), and pushes the
            ' result into both the settings and their default page settings before the handle is
            ' freed.
            LockDevMode(Settings)
            With Settings
                DocumentProperties(IntPtr.Zero, IntPtr.Zero, .PrinterName, PDevMode, IntPtr.Zero, 2)
            End With
            Settings.SetHdevmode(HDevMode)
            Settings.DefaultPageSettings.SetHdevmode(HDevMode)
            UnlockDevMode()

        Catch ex As Exception
            WriteCatch(ex, "")
        End Try
    End Sub

    '*******************************************************************************
    ' set margins on browser control
    '*******************************************************************************
    Friend Function GetPrintMargins(ByVal Printer As PrintDlg) As Integer
        ' read margins
        Dim MarginLeft As Decimal = Ini.Dec("List", "MarginLeft", 10)
        ' Margins come from the List section of the ini file, in millimetres, with 10 as the
        ' default for each side.
        Dim MarginTop As Decimal = Ini.Dec("List", "MarginTop", 10)
        Dim MarginRight As Decimal = Ini.Dec("List", "MarginRight", 10)
        Dim MarginBottom As Decimal = Ini.Dec("List", "MarginBottom", 10)

        Dim BodyWidth As Decimal
        With Printer.Document.Body
            ' change size to be printed
            If Printer.Settings.DefaultPageSettings.Landscape Then
                ' In landscape the paper's height becomes the body width and its width the body
                ' height, so the body always matches the page as it will be printed.
                BodyWidth = CDec(PageHeight(Printer.Settings))
                .style.width = BodyWidth & "mm"
                .style.height = PageWidth(Printer.Settings) & "mm"
            Else
                BodyWidth = CDec(PageWidth(Printer.Settings))
                .style.width = BodyWidth & "mm"
                .style.height = PageHeight(Printer.Settings) & "mm"
            End If

            .style.paddingTop = MarginTop & "mm"
            .style.paddingLeft = MarginLeft & "mm"
            .style.paddingRight = MarginRight & "mm"
            .style.paddingBottom = MarginBottom & "mm"
            ' The first child of the body gets the width left between the side margins; with A4
            ' portrait and the default margins that is 210 - 10 - 10 = 190 mm.
            FirstChild(.document.body).style.width = (BodyWidth - MarginLeft - MarginRight) & "mm"
            ' pixelHeight gives the body height in pixels and posHeight the same height in its own
            ' unit (mm here), so the quotient is pixels per millimetre.
            Dim PagePixels As Integer = .style.pixelHeight
            'set pixels in mm
            Dim PageMM As Decimal = PagePixels / .style.posHeight
            ' Subtracts the top and bottom margins, converted to pixels, from the page height:
            ' with 1123 px over 297 mm (about 3.78 px/mm) and 10 mm margins, 1123 - 75.6 = 1047.4,
            ' returned as 1047.
            Return (PagePixels - ((MarginTop + MarginBottom) * PageMM))
        End With
    End Function

    '*******************************************************************************
    ' remove 'draggers' and appropriate invisible fields designed for field placement
    '*******************************************************************************
    Friend Sub LoadPrintLayout(ByVal Browser As WebBrowser, ByVal Html As String)
        ' The browser stays hidden while the layout is loaded and edited, so the intermediate
        ' states are never drawn.
        Browser.Visible = False
        LoadBrowser(Browser, ModifyPrintHtml(Html))
        Dim Doc As mshtml.HTMLDocument = DirectCast(Browser.Document.DomDocument, mshtml.HTMLDocument)
        ' remove the grid from display
        RemoveNode(Doc.getElementById("drag"), True)
        Dim pageFields As String = ""
        ' Each child of the fields element with id "pagefield" has its markup saved and is then
        ' removed from its original place.
        For Each e As IHTMLElement In Doc.getElementById("fields").ChildElements.ToList
            If e.id = "pagefield" Then
                pageFields &= e.outerHTML
                RemoveNode(e, True)
            End If
        Next
        Dim Field As IHTMLElement = Doc.getElementById("label")
        ' The saved page fields are put back inside one absolutely positioned div that takes the
        ' top and left of the "label" element and is appended at the end of the body; if there are
        ' no page fields, the div is empty.
        Dim pagefs As String = String.Format("<div id=pagefields style=position:absolute;top:{0};left:{1}>{2}</div>", Field.style.top, Field.style.left, pageFields)
        Doc.body.insertAdjacentHTML("beforeend", pagefs)
        Browser.Visible = True
    End Sub

    '*******************************************************************************
    ' Handle to memory where DEVMODE structure is stored (physical)
    '*******************************************************************************
    Friend Sub LockDevMode(ByVal Settings As PrinterSettings)
        HDevMode = Settings.GetHdevmode
        PDevMode = GlobalLock(HDevMode)
    End Sub

    '*******************************************************************************
    ' a bit of clean up on the html for printing
    '*******************************************************************************
    Private Function ModifyPrintHtml(ByVal Html As String) As String
        ' Hides overflow on the html element and removes the editing and selection attributes used
        ' while designing the layout, so the printed page neither scrolls nor can be edited.
        Html = Html.Replace("<html>", "<html style=overflow:hidden>")
        Html = Html.Replace("contentEditable=true", "")
        Html = Html.Replace("unselectable=""on""", "")
        Try
            ' remove fields template 
            Dim StartPos As Integer = Html.IndexOf("#fields")
            Dim EndPos As Integer = Html.IndexOf("}", StartPos)
            Return Html.Remove(StartPos, EndPos - StartPos + 1)
        Catch ex As Exception
            Return Html
        End Try
    End Function

    '*******************************************************************************
    ' Print or Preview Layout
    '*******************************************************************************
    Friend Function PrintOrPreview(ByVal Data As ExternalPrintStruct) As DialogResult
        Try
            If Data.Preview Then
                Using Printer As New PrintPreviewDlg
                    ' In both branches the progress maximum is the settings' ToPage, so the page
                    ' count comes from the last page requested.
                    Printer.PrgPages.Maximum = Data.Settings.ToPage
                    Printer.Bounds = Data.Bounds
                    ' The preview browser loads TemplateFile and keeps exactly the caller's
                    ' bounds.
                    Printer.wbPrint.Navigate(TemplateFile)
                    Return Printer.ShowDialog
                End Using
            Else
                Using Printer As New PrintPrinterDlg
                    Printer.PrgPrint.Maximum = Data.Settings.ToPage
                    ' Centres the dialog inside the caller's bounds using the dialog's current
                    ' size: bounds of Left 100 and Width 800 with a dialog 360 wide give 100 +
                    ' (800 - 360) / 2 = 320. The size is then fixed at 360 × 120.
                    Printer.Bounds = New Rectangle(CInt(Data.Bounds.Left + ((Data.Bounds.Width - Printer.Width) / 2)), _
                                            CInt(Data.Bounds.Top + ((Data.Bounds.Height - Printer.Height) / 2)), _
                                            360, 120)
                    Printer.Settings = Data.Settings
                    Printer.Client = Data.Client
                    Return Printer.ShowDialog
                End Using
            End If
        Catch ex As Exception
            WriteCatch(ex, "")
            ' Any failure while building or showing either dialog is logged and reported as Abort.
            Return DialogResult.Abort
        End Try
    End Function

    '*******************************************************************************
    ' read printer settings object from a File
    '*******************************************************************************
    Friend Function ReadSettings(ByVal File As String) As PrinterSettings
        ' The cast fails if the file holds anything other than PrinterSettings.
        Return DirectCast(ReadSerial(File), PrinterSettings)
    End Function

    '*******************************************************************************
    ' Serialize and store  PrinterSettings into a byte Array;
    '*******************************************************************************
    Friend Function SerializeSettings(ByVal iSettings As PrinterSettings) As Byte()
        Try
            Using ms As New MemoryStream
                Dim bf As New BinaryFormatter
                bf.Serialize(ms, iSettings)
                Return ms.ToArray
            End Using
        Catch ex As Exception
            ' A failure gives an empty array, not Nothing, so callers need to check the length.
            Return New Byte() {}
        End Try
    End Function

    '*******************************************************************************
    ' Set Printer Defaults via API;
    '*******************************************************************************
    Friend Function ShowPrinterProperties(ByVal hwnd As IntPtr, ByRef Settings As PrinterSettings) As Boolean
        Dim Result As Integer
        Try
            LockDevMode(Settings)
            With Settings
                ' Passes the locked DEVMODE as both input and output and shows the driver's
                ' properties dialog owned by hwnd; the driver's changes are written back into the
                ' same memory.
                Result = DocumentProperties(hwnd, IntPtr.Zero, .PrinterName, PDevMode, PDevMode, 14)
            End With
            ' The settings are updated only when the user confirms with OK; on cancel they stay as
            ' they were and the function returns False, but the handle is still freed.
            If Result = 1 Then
                Settings.SetHdevmode(HDevMode)
                Settings.DefaultPageSettings.SetHdevmode(HDevMode)
                ShowPrinterProperties = True
            End If
            ' When an exception occurs before this line, the catch only logs it, so the handle is
            ' left locked.
            UnlockDevMode()
        Catch ex As Exception
            WriteCatch(ex, "")
        End Try
    End Function

    '*******************************************************************************
    ' Turn IE's print-background setting on for a print (True) and back to the user's
    ' own value afterwards (False)
    '*******************************************************************************
    Friend Sub SetIEBackground(ByVal Enable As Boolean)
        Const PageSetup As String = "HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\PageSetup\"
        If Enable Then
            ' Saves the user's current value, or "no" when the value is missing, before forcing
            ' backgrounds to print. A call with True must come before the matching call with
            ' False, or the restore below has nothing saved.
            IEBackground = Microsoft.Win32.Registry.GetValue(PageSetup, "Print_Background", "no")
            Microsoft.Win32.Registry.SetValue(PageSetup, "Print_Background", "yes")
        Else
            ' Puts back the saved value, or "no" if none was saved.
            Microsoft.Win32.Registry.SetValue(PageSetup, "Print_Background", If(IEBackground, "no"))
        End If
    End Sub

    '*******************************************************************************
    ' Unlock DevMode Handle Pointer from API;
    '*******************************************************************************
    Friend Sub UnlockDevMode()
        ' Unlocks and frees the handle that LockDevMode took, so a settings handle can be used
        ' only once per lock.
        GlobalUnlock(HDevMode)
        GlobalFree(HDevMode)
    End Sub

    '*******************************************************************************
    ' serialize and write printer settings object to a file
    '*******************************************************************************
    Friend Sub WriteSettings(ByVal File As String, ByVal Settings As PrinterSettings)
        ' Writes the same format that ReadSettings expects.
        WriteSerial(File, Settings)
    End Sub

#End Region

End Module
