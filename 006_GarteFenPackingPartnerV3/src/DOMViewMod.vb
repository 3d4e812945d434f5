''' <summary>
''' Connects DOMView2's encrypt and decrypt hooks to Ext, loads and saves the autofill list as JSON
''' in the app folder, and offers lookups on a loaded page: a column index by header text, and the
''' frame document.
''' </summary>
Module DOMViewMod
    Private CSAutoPath As String = AppFolder & "\autofillcs.json"

    Public Function ColIndex(ByVal Table As DOMView2.DVTable, ByVal Find As String) As Integer
        Try
            ' Finds the first element whose text equals Find exactly, climbs to its nearest td or
            ' th, and returns that cell's index; any failure gives -1.
            Return DOMView2.Globals.DVTableCell(Table.QueryXPath("descendant::*[text()='" & Find & "']").closest("td,th")).cellIndex
        Catch
            Return -1
        End Try
    End Function

    Public Function Decrypt(ByVal Text As String) As String
        Try
            Return Ext.Dec(Text)
        Catch
            ' On failure the input comes back unchanged.
            Return Text
        End Try
    End Function

    Public Function Encrypt(ByVal Text As String) As String
        Try
            Return Ext.Enc(Text)
        Catch
            Return Text
        End Try
    End Function

    Friend Sub LoadAutoFill()
        ' The hooks are set before the list is read.
        DOMView2.Helpers.Decrypter = AddressOf Decrypt
        DOMView2.Helpers.Encrypter = AddressOf Encrypt
        ' If the file is missing, the existing list is kept.
        If FileExists(CSAutoPath) Then ReadJson(Of List(Of DOMView2.Globals.AutoFillItem))(CSAutoPath, DOMView2.Globals.AutoFillList)
    End Sub

    ''' <summary>
    ''' The document of the page's frame, where a channel shows its orders inside one; the page's
    ''' own document when it has no frame.
    ''' </summary>
    Friend Function FrameDoc(Web As DOMView2.DOMView) As DOMView2.DVDocument
        Dim Frame = Web.Document.querySelector("iframe")
        Dim Doc = If(Frame Is Nothing, Nothing, Frame.contentDocument)
        ' Falls back to the page document when there is no iframe or it has no document.
        Return If(Doc, Web.Document)
    End Function

    Friend Sub SaveAutoFillList()
        WriteJSON(CSAutoPath, DOMView2.Globals.AutoFillList)
    End Sub
End Module
