' Supports an embedded browser view: finding a table column by its cell text, loading and saving
' an autofill list as JSON, and toggling a loading overlay. LoadAutoFill assigns the Decrypter and
' Encrypter delegates before reading the file.
Imports System.Windows.Forms
Imports CSBrowser
Imports CSBrowser.Structures
Imports CSBrowser.Utilities

Module CEFSupport
    Dim CSAutoPath As String = AppFolder & "\autofillcs.json"

    Public Function ColIndex(Table As CSBrowser.CSTable, Find As String) As Integer
        Try
            ' Matches the first descendant whose own text equals Find exactly, then climbs to its
            ' nearest enclosing td or th.
            Dim TD As CSBrowser.CSElement = Table.queryXPath(String.Format("descendant::*[text()={0}]", XPathLiteral(Find))).closest("td,th")
            Return CSBrowser.Utilities.CSTableCell(TD).cellIndex
        Catch
            ' Any failure, such as no matching cell, yields -1.
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Builds an XPath string literal for any text, using concat when it holds both quote kinds.
    ''' </summary>
    Friend Function XPathLiteral(Value As String) As String
        If Not Value.Contains("'") Then Return "'" & Value & "'"
        If Not Value.Contains("""") Then Return """" & Value & """"
        ' Example: a'b"c becomes concat('a',"'",'b"c').
        Return "concat('" & Value.Replace("'", "',""'"",'") & "')"
    End Function

    Public Function Decrypt(Text As String) As String
        Try
            Return SecurityMod.Ext.Dec(Text)
        Catch
            ' On failure the input comes back unchanged.
            Return Text
        End Try
    End Function

    Public Function Encrypt(Text As String) As String
        Try
            Return SecurityMod.Ext.Enc(Text)
        Catch
            Return Text
        End Try
    End Function

    Friend Sub LoadAutoFill()
        Decrypter = AddressOf Decrypt
        Encrypter = AddressOf Encrypt
        If FileExists(CSAutoPath) Then ReadJson(Of List(Of AutoFillItem))(CSAutoPath, AutoFillList)

    End Sub
    Friend Sub SaveAutoFillList()
        WriteJSON(CSAutoPath, AutoFillList)
    End Sub

    Public Sub ShowEnabled(Browser As CSBrowser.DOMView)
        ' Injects the loader script only when pp_div is not yet defined.
        If Browser.Evaluate("pp_div") Is Nothing Then Browser.Evaluate(My.Resources.loader_min)
        ' An enabled browser hides the spinner and clears CEFDiv, while a disabled one shows it
        ' and keeps its image element.
        If Browser.Enabled Then
            Browser.ExecuteAsync("pp_hide()")
            Prg.CEFDiv = Nothing
        Else
            Browser.ExecuteAsync("pp_show()")
            Prg.CEFDiv = Browser.document.querySelector("#pp_spin_img")
        End If
    End Sub
End Module
