' Reads and writes settings under HKEY_CURRENT_USER\Software\<product name>\<section>. Every
' method turns errors off with On Error Resume Next, so failures give Nothing or a default instead
' of an exception. SectionValues reads each value back through Read.
Imports Microsoft.Win32

Public Class Registry

    Public Function Read(Section As String, Name As String, Optional DefaultValue As Object = 0) As Object

        Dim o As Object

        On Error Resume Next

        o = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\" &
                                          My.Application.Info.ProductName & "\" & Section, Name, DefaultValue)

        ' GetValue returns the default for a missing value but Nothing for a missing key. This
        ' line covers both cases.
        If o Is Nothing Then o = DefaultValue

        Return o

    End Function

    Public Function Write(Section As String, Name As String, Value As Object)

        On Error Resume Next

        ' The section key is created and closed before the value is set, so the path exists.
        My.Computer.Registry.CurrentUser.CreateSubKey(
            "Software\" & My.Application.Info.ProductName & "\" & Section).Close()
        My.Computer.Registry.SetValue(
            "HKEY_CURRENT_USER\Software\" & My.Application.Info.ProductName & "\" & Section, Name, Value)

    End Function

    Public Function DeleteSection(Section As String)

        On Error Resume Next

        My.Computer.Registry.CurrentUser.DeleteSubKeyTree(
            "Software\" & My.Application.Info.ProductName & "\" & Section)

    End Function


    Public Function SectionNames(Section As String) As String()

        On Error Resume Next

        With My.Computer.Registry.CurrentUser.OpenSubKey(
            "Software\" & My.Application.Info.ProductName & "\" & Section)
            ' If the section is missing, OpenSubKey gives Nothing, the error is skipped and the
            ' result stays Nothing.
            SectionNames = .GetSubKeyNames()
            .Close()
        End With

    End Function

    Public Function SectionValues(Section As String) As RegValues()

        On Error Resume Next

        Dim p As Integer = 0
        With My.Computer.Registry.CurrentUser.OpenSubKey(
            "Software\" & My.Application.Info.ProductName & "\" & Section)
            ' The array is sized from ValueCount, for example 3 values give indices 0 to 2.
            Dim RV(.ValueCount - 1) As RegValues
            For Each s As String In .GetValueNames()
                RV(p).Name = s
                ' Each value is read again through Read, so the default of 0 applies if the value
                ' vanishes in between.
                RV(p).Value = Read(Section, s)
                p += 1
            Next
            .Close()
            Return RV
        End With

    End Function

End Class
