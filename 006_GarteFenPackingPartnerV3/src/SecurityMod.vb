Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Hashes, Base64 and the encryption of the credentials the program stores (settings.ini, saved
''' logins).
''' </summary>
Public Module SecurityMod

  ''' <summary>
  ''' Ext.Enc and Ext.Dec encrypt stored credentials (AES, random IV in front, Base64). The other
  ''' members stand for the maker's keys and licence data, which this build does not hold: they
  ''' give nothing.
  ''' </summary>
  Public Class Ext

    Private Shared ReadOnly Property CipherKey As Byte()
      Get
        Using Sha As SHA256 = SHA256.Create
          Return Sha.ComputeHash(Encoding.UTF8.GetBytes("Packing Partner V3 stored credentials"))
        End Using
      End Get
    End Property

    Public Shared Function Enc(Text As String) As String
      Using Cipher As Aes = Aes.Create
        Cipher.Key = CipherKey
        Cipher.GenerateIV()
        Using Encryptor = Cipher.CreateEncryptor
          Dim Plain = Encoding.UTF8.GetBytes(If(Text, ""))
          Dim Sealed = Encryptor.TransformFinalBlock(Plain, 0, Plain.Length)
          Return System.Convert.ToBase64String(Cipher.IV.Concat(Sealed).ToArray)
        End Using
      End Using
    End Function

    ''' <summary>
    ''' Throws when the text was not made by Enc.
    ''' </summary>
    Public Shared Function Dec(Text As String) As String
      Dim Data = System.Convert.FromBase64String(Text)
      Using Cipher As Aes = Aes.Create
        Cipher.Key = CipherKey
        Cipher.IV = Data.Take(16).ToArray
        Using Decryptor = Cipher.CreateDecryptor
          Return Encoding.UTF8.GetString(Decryptor.TransformFinalBlock(Data, 16, Data.Length - 16))
        End Using
      End Using
    End Function

    Public Shared Function Str(Name As String) As String
      Return ""
    End Function

    Public Shared Function Key(Value As String) As String
      Return ""
    End Function

    Public Shared Function Reg(Serial As String) As String()
      Return {""}
    End Function

    Public Shared Function PP_Req(Serial As String, Email As String, Type As String) As String()
      Return {""}
    End Function

    Public Shared Function EX_Enc(Request As String) As String
      Return ""
    End Function

    Public Shared Function Token() As String
      Return ""
    End Function

    Public Shared ReadOnly Property Ver As String
      Get
        Return ""
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Ext.Enc; text that cannot be encrypted is returned as it is.
  ''' </summary>
  <Extension>
  Public Function Encrypt(Text As String) As String
    Try
      Return Ext.Enc(Text)
    Catch
      Return Text
    End Try
  End Function

  ''' <summary>
  ''' Ext.Dec; text that is not encrypted is returned as it is.
  ''' </summary>
  <Extension>
  Public Function Decrypt(Text As String) As String
    Try
      Return Ext.Dec(Text)
    Catch
      Return Text
    End Try
  End Function

  Public Function MD5Bytes(Data As Byte()) As String
    Using Hasher As MD5 = MD5.Create
      Return ToHex(Hasher.ComputeHash(Data))
    End Using
  End Function

  ''' <summary>
  ''' MD5 of the text's UTF-16 bytes, as lower-case hex.
  ''' </summary>
  <Extension>
  Public Function MD5Uni(Text As String) As String
    Return MD5Bytes(Encoding.Unicode.GetBytes(If(Text, "")))
  End Function

  ''' <summary>
  ''' MD5 of the text's UTF-8 bytes, as lower-case hex.
  ''' </summary>
  Public Function MD5UTF(Text As String) As String
    Return MD5Bytes(Encoding.UTF8.GetBytes(If(Text, "")))
  End Function

  Public Function MD5File(FilePath As String) As String
    Return MD5Bytes(ReadBytes(FilePath))
  End Function

  ''' <summary>
  ''' MD5 of a serialisable object's content, to tell whether it changed.
  ''' </summary>
  Public Function MD5Object(Value As Object) As String
    If Value Is Nothing Then Return ""
    Using Stream As New MemoryStream
      Call New BinaryFormatter().Serialize(Stream, Value)
      Return MD5Bytes(Stream.ToArray)
    End Using
  End Function

  <Extension>
  Public Function ToBase64UTF(Text As String) As String
    Return System.Convert.ToBase64String(Encoding.UTF8.GetBytes(If(Text, "")))
  End Function

  ''' <summary>
  ''' Base64 HMAC-SHA256 of the UTF-8 text with the UTF-8 key.
  ''' </summary>
  Public Function HmacSHA256(Text As String, Key As String) As String
    Using Hasher As New HMACSHA256(Encoding.UTF8.GetBytes(Key))
      Return System.Convert.ToBase64String(Hasher.ComputeHash(Encoding.UTF8.GetBytes(Text)))
    End Using
  End Function

End Module
