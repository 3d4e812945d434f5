Imports System.Runtime.InteropServices
Imports System.Printing

Friend Class PrintPrinterDlg

    ' Printer settings passed from the caller
    Friend Settings As System.Drawing.Printing.PrinterSettings

    ' If this is true, the form will be transparent
    Friend Client As Boolean = False

    ' Print via this web browser
    Private PrintWeb As New WebBrowser

    ' Used to track the progress of the print job
    Private PrintServer As New PrintServer
    Private PrintQueue As PrintQueue

    ' Store the IE print background setting
    Private IEBackground As String

    ' Communication between this thread and the print thread
    Private WithEvents PrintObj As New PrintObjCls

    ' Polling the print queue after a fixed interval
    Private WithEvents PrintTimer As New Timer

    ' Releases the global memory handles returned by PrinterSettings
    <DllImport("kernel32.dll")>
    Private Shared Function GlobalFree(hMem As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' This only sets a flag; the dialog closes when PrintComplete reports the cancel.
    ''' </summary>
    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click

        ' Cancel the print thread by setting a flag in the print object
        PrintObj.Cancel = True

    End Sub

    ''' <summary>
    ''' Casting the DOM document to IOleCommandTarget lets MSHTML commands be sent to the browser.
    ''' It needs a loaded document.
    ''' </summary>
    Private ReadOnly Property CommandTarget As Interop.IOleCommandTarget
        Get
            ' Return an interface to control the IE browser
            Return CType(PrintWeb.Document.DomDocument, Interop.IOleCommandTarget)
        End Get
    End Property

    '
    'Handle events passed from the Print object
    '
    Private Sub PrintObj_PrintComplete() Handles PrintObj.PrintComplete

        ' The print object's events can arrive off the UI thread, so the dialog is updated through
        ' Invoke. ResetIEPrint runs on every outcome, which restores the saved background setting.
        Invoke(Sub()
                   With Me
                       If .PrintObj.Cancel Then
                           ' Print was canceled
                           .DialogResult = DialogResult.Cancel
                       ElseIf .PrintObj.Failed Then
                           ' Print failed
                           Me.ShowErrorMessage()
                           .DialogResult = DialogResult.Cancel
                       Else
                           ' Doc was printed OK
                           .DialogResult = DialogResult.OK
                       End If

                       ' Tidy up IE background settings
                       .ResetIEPrint()
                       ' Mono's PrinterSettings gives no handles, so kernel32 is called only for real ones.
                       If .PrintObj.DevMode <> IntPtr.Zero Then GlobalFree(.PrintObj.DevMode)
                       If .PrintObj.DevNames <> IntPtr.Zero Then GlobalFree(.PrintObj.DevNames)
                       .PrintObj.DevMode = IntPtr.Zero
                       .PrintObj.DevNames = IntPtr.Zero
                   End With
               End Sub)

    End Sub

    Private Sub PrintObj_PrintStart() Handles PrintObj.PrintStart

        Invoke(Sub()
                   With Me
                       ' Initialize the Print Object
                       .PrintObj.Count = Me.PrgPrint.Maximum
                       .btCancel.Enabled = True
                       .LblPrint.Text = String.Format("Printing {0} pages to {1}", .PrgPrint.Maximum, .Settings.PrinterName)
                   End With
               End Sub)

    End Sub

    Private Sub PrintObj_Spooling() Handles PrintObj.Spooling

        Invoke(Sub()
                   With Me
                       .LblPrint.Text = String.Format("Spooling {0} pages to {1}", .PrgPrint.Maximum, .Settings.PrinterName)

                       Try
                           ' Get the server print queue. This should throw an exception if printer is 
                           ' offline, in which case disable the progress timer and use the internal print object
                           ' to track progress
                           .PrintQueue = .PrintServer.GetPrintQueue(.Settings.PrinterName)
                       Catch ex As Exception
                           ' With no queue, the timer reads progress from PrintObj.Count instead.
                           .PrintQueue = Nothing
                       End Try
                   End With
               End Sub)

    End Sub

    Private Sub PrintPrinterDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Stopping the timer prevents a tick from reading the queue or the bar after the form
        ' closes.
        PrintTimer.Stop()
        If PrintQueue IsNot Nothing Then
            PrintQueue.Dispose()
            PrintQueue = Nothing
        End If

    End Sub

    Private Sub PrintPrinterDlg_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        PrintServer.Dispose()
        PrintWeb.Dispose()

    End Sub

    Private Sub PrintPrinterDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' A failing step is logged and skipped, so the dialog still opens with whatever settings
        ' were applied.
        On Error GoTo L0

        SetOpacity()
        ' The current Print_Background value is saved before it is forced to "yes", so
        ' ResetIEPrint can restore it.
        SetIEPrint()

        PrintTimer.Interval = 500
        PrintQueue = Nothing

        PrintWeb.DocumentText = ""
        PrintWeb.ScriptErrorsSuppressed = True
        PrintWeb.AllowNavigation = False

        ' The caller's printer choice reaches the print template as DEVMODE and DEVNAMES handles
        ' held on PrintObj.
        PrintObj.DevMode = Settings.GetHdevmode
        PrintObj.DevNames = Settings.GetHdevnames
        PrintObj.Printer = Settings.PrinterName
        PrintObj.Count = PrgPrint.Maximum
        PrintObj.Message = ""
        PrintObj.Failed = False

        ' Exposes PrintObj to the template script; this needs the ComVisible attribute on
        ' PrintObjCls.
        PrintWeb.ObjectForScripting = PrintObj

        Me.Text = "Printing to " & Settings.PrinterName
        LblPrint.Text = String.Format("Loading {0} pages to print...", PrgPrint.Maximum)

Exit Sub

L0:
        WriteError("")
        Resume Next

    End Sub

    Private Sub PrintPrinterDlg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        If PrintWeb.ReadyState <> WebBrowserReadyState.Complete OrElse PrintWeb.Document Is Nothing Then
            ' Wait until the browser has loaded its document
            AddHandler PrintWeb.DocumentCompleted, AddressOf PrintWeb_DocumentCompleted
            Exit Sub
        End If

        ' Start the print hook job
        Me.CommandTarget.Exec(Interop.CGID_MSHTML, 27, 2, TemplateFile(), Nothing)
        ' The timer starts after the print command is issued and then polls every 500 ms.
        PrintTimer.Start()

    End Sub

    Private Sub PrintWeb_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)

        RemoveHandler PrintWeb.DocumentCompleted, AddressOf PrintWeb_DocumentCompleted
        PrintPrinterDlg_Shown(Me, EventArgs.Empty)

    End Sub

    Private Sub PrintTimer_Tick(sender As Object, e As EventArgs) Handles PrintTimer.Tick

        If PrintQueue Is Nothing Then
            ' Failed to connect to the queue, so we'll use the internal print object to track progress
            SetProgValue(PrgPrint.Maximum - PrintObj.Count)
            Exit Sub
        End If

        ' Refresh updates the queue's cached state before its jobs are read.
        PrintQueue.Refresh()

        Dim pjListX As PrintSystemJobInfo

        Using jobs As PrintJobInfoCollection = PrintQueue.GetPrintJobInfoCollection
            For Each pjListX In jobs
                ' Only the first queued job with this document name is reported.
                If pjListX.Name = "Packing Partner" Then
                    SetProgValue(pjListX.NumberOfPagesPrinted)
                    Exit For
                End If
            Next
            For Each pjListX In jobs
                pjListX.Dispose()
            Next
        End Using

    End Sub

    Private Sub ResetIEPrint()

        ' Tidy up temporary IE settings for printing
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\PageSetup\", "Print_Background", IEBackground)

    End Sub

    Private Sub SetIEPrint()

        ' Print with background enabled
        IEBackground = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\PageSetup\", "Print_Background", "no")
        If IEBackground Is Nothing Then IEBackground = "no"
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\PageSetup\", "Print_Background", "yes")

    End Sub

    Private Sub SetOpacity()

        ' In client mode the dialog is fully invisible; otherwise the designer's 0.8 opacity
        ' applies.
        If Client Then
            Me.Opacity = 0
        End If

    End Sub

    Private Sub SetProgValue(Value As Integer)

        ' A value the bar rejects is ignored, and the previous value stays.
        Try
            PrgPrint.Value = Value
        Catch

        End Try

    End Sub

    Private Sub ShowErrorMessage()

        ' A message from the template gets an "Error: " prefix; otherwise a generic text is shown.
        If PrintObj.Message > "" Then
            PrintObj.Message = "Error: " & PrintObj.Message
        Else
            PrintObj.Message = "Printing failed with an unknown error"
        End If

        If Client Then
            ClientApps.ShowClientMessage("Printing error", PrintObj.Message, False)
        Else
            Msg.Show(PrintObj.Message, "", "", ExtMsgBox.MsgButtons.OKOnly, ExtMsgBox.MsgIcons.Error, ExtMsgBox.MsgBeeps.Asterisk, "", "")
        End If

    End Sub

End Class

<ComVisible(True)>
Public Class PrintObjCls

    Public Printer As String
    Public Count As Integer
    Public DevMode As IntPtr
    Public DevNames As IntPtr
    Public Message As String
    Public Failed As Boolean
    Public Cancel As Boolean

    ' These events are caught in the dialog
    Public Event PrintStart()
    Public Event PrintComplete()
    Public Event Spooling()
    Public Event LayoutComplete()
    Public Event PageComplete()

    ' These routines are called from the print template through ObjectForScripting
    Public Sub PrintBegin()
        RaiseEvent PrintStart()
    End Sub

    Public Sub PrintDone()
        RaiseEvent PrintComplete()
    End Sub

    Public Sub Spool()
        RaiseEvent Spooling()
    End Sub

    Public Sub LayoutDone()
        RaiseEvent LayoutComplete()
    End Sub

    Public Sub PageDone()
        RaiseEvent PageComplete()
    End Sub

End Class
