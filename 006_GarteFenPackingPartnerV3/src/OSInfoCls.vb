Imports System.Management

''' <summary>
''' Reads operating-system details from WMI once, in the constructor, into Friend fields. It queries
''' Win32_OperatingSystem for caption, version, service pack and architecture, then
''' Win32_ComputerSystem for system type, and combines them into VersionText.
''' </summary>
Class OSInfoCls
    Friend Caption As String
    Friend Version As String
    Friend Processor As String
    Friend Platform As String
    Friend VersionText As String
    Friend ServicePack As String

    Public Sub New()
        Using Searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")
            For Each MGMTOBJECT As ManagementBaseObject In Searcher.Get
                With MGMTOBJECT
                    ' Drops the first ten characters, so "Microsoft Windows 10 Pro" becomes
                    ' "Windows 10 Pro"; if several objects are returned, the last one's values
                    ' remain.
                    Caption = .Item("Caption").ToString.Substring(10)
                    Version = .Item("Version").ToString
                    ServicePack = .Item("ServicePackMajorVersion").ToString
                    Platform = .Item("OSArchitecture").ToString     ' e.g. 64-bit - previously 'Processor' could also give similar information 
                End With
            Next
            ' A string comparison, so "2" becomes "Service Pack 2" and "0" becomes empty.
            If ServicePack > "0" Then
                ServicePack = "Service Pack " & ServicePack
            Else
                ServicePack = ""
            End If
        End Using
        Using Searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
            For Each MGMTOBJECT As ManagementBaseObject In Searcher.Get
                With MGMTOBJECT
                    Processor = .Item("SystemType").ToString   ' e.g. X64-based PC
                End With
            Next
        End Using
        ' With no service pack, the text ends in a trailing space.
        VersionText = String.Format("{0} {1} - {2} {3}", Caption, Version, Processor, ServicePack)
    End Sub

End Class
