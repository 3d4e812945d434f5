Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Module XMLMod

  ''' <summary>
  ''' On a parse failure the error is logged and an empty document is returned, never Nothing.
  ''' </summary>
  Public Function FromXML(XML As String) As XmlDocument
    FromXML = New XmlDocument()
    Try
      FromXML.LoadXml(XML)
    Catch ex As Exception
      WriteCatch(ex, "")
    End Try
  End Function

  ''' <summary>
  ''' Data must already hold an instance, because its runtime type selects the serializer; it is
  ''' replaced only on success.
  ''' </summary>
  Public Function ReadXML(File As String, ByRef Data As Object) As Boolean
    Try
      Using FS As New FileStream(File, FileMode.Open)
        Dim XS As New XmlSerializer(Data.GetType)
        Data = XS.Deserialize(FS)
        ReadXML = True
      End Using

    Catch ex As Exception
      WriteCatch(ex, File)
      ReadXML = False
    End Try
  End Function

  Public Function WriteXML(Path As String, Data As Object) As Boolean
    CreateFolder(FolderPart(Path, True))

    Try
      ' Serializes to a temporary file first, closes it so it is complete, then returns
      ' CopySafeWrite's result for moving it onto Path.
      Using FS As New FileStream(Tmp(Path), FileMode.Create)
        Dim XS As New XmlSerializer(Data.GetType)
        XS.Serialize(FS, Data)
        FS.Close()

        WriteXML = CopySafeWrite(Path)
      End Using

    Catch ex As Exception
      WriteCatch(ex, Path)
      WriteXML = False
    End Try

  End Function

End Module
