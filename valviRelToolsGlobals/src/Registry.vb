Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Wraps one registry key, rootKey\part1\part2\part3, for reading and writing its values and
''' subkeys; the key is opened for each call and created only when something is written.
''' </summary>
Public Class Registry

    Private ReadOnly rootKey As RegistryKey
    Private ReadOnly keyPath As String

    Public Sub New(ByVal rootKey As RegistryKey, ByVal part1 As String, ByVal part2 As String, ByVal part3 As String)
        Me.rootKey = rootKey
        keyPath = part1 & "\" & part2 & "\" & part3
    End Sub

    ''' <summary>
    ''' The value, or defaultValue when the key or the value is missing.
    ''' </summary>
    Public Function ReadRegKey(ByVal name As String, Optional ByVal defaultValue As Object = Nothing) As Object
        Using key As RegistryKey = rootKey.OpenSubKey(keyPath)
            If key Is Nothing Then Return defaultValue
            Return key.GetValue(name, defaultValue)
        End Using
    End Function

    Public Sub WriteRegKey(ByVal name As String, ByVal value As Object)
        Using key As RegistryKey = rootKey.CreateSubKey(keyPath)
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>
    ''' Decrypts the value written by WriteRegKeyEnc; nothing stored reads as an empty string.
    ''' </summary>
    Public Function ReadRegKeyEnc(ByVal name As String) As String
        Dim stored As String = CStr(ReadRegKey(name, ""))
        If stored = String.Empty Then Return String.Empty
        Using aes As Aes = CreateCipher(name), reader As New StreamReader(New CryptoStream(New MemoryStream(Convert.FromBase64String(stored)), aes.CreateDecryptor(), CryptoStreamMode.Read), Encoding.UTF8)
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Stores the text AES-encrypted, as Base64, so the plain text never reaches the registry.
    ''' </summary>
    Public Sub WriteRegKeyEnc(ByVal name As String, ByVal text As String)
        Dim plain As Byte() = Encoding.UTF8.GetBytes(text)
        Using aes As Aes = CreateCipher(name), encryptor As ICryptoTransform = aes.CreateEncryptor()
            WriteRegKey(name, Convert.ToBase64String(encryptor.TransformFinalBlock(plain, 0, plain.Length)))
        End Using
    End Sub

    ''' <summary>
    ''' The cipher's key and IV are derived from the key's path and the value's name.
    ''' </summary>
    Private Function CreateCipher(ByVal name As String) As Aes
        Dim aes As Aes = Aes.Create()
        Using derive As New Rfc2898DeriveBytes(keyPath & "\" & name, Encoding.UTF8.GetBytes("valviRel.Registry"), 1000)
            aes.Key = derive.GetBytes(32)
            aes.IV = derive.GetBytes(16)
        End Using
        Return aes
    End Function

    ''' <summary>
    ''' Names of the key's subkeys; empty for a missing key.
    ''' </summary>
    Public Function GetSubKeyList() As String()
        Using key As RegistryKey = rootKey.OpenSubKey(keyPath)
            If key Is Nothing Then Return New String() {}
            Return key.GetSubKeyNames()
        End Using
    End Function

    ''' <summary>
    ''' Names of the key's values; empty for a missing key.
    ''' </summary>
    Public Function GetSubKeyValueList() As String()
        Using key As RegistryKey = rootKey.OpenSubKey(keyPath)
            If key Is Nothing Then Return New String() {}
            Return key.GetValueNames()
        End Using
    End Function

    ''' <summary>
    ''' Creates path, which may name several levels, below the key.
    ''' </summary>
    Public Sub CreateSubKey(ByVal path As String)
        rootKey.CreateSubKey(keyPath & "\" & path).Close()
    End Sub

    ''' <summary>
    ''' Removes the subkey name with all below it; a name that isn't there is left alone.
    ''' </summary>
    Public Sub DeleteSubKeyTree(ByVal name As String)
        Using key As RegistryKey = rootKey.OpenSubKey(keyPath, True)
            If key IsNot Nothing AndAlso name <> String.Empty AndAlso key.OpenSubKey(name) IsNot Nothing Then key.DeleteSubKeyTree(name)
        End Using
    End Sub

End Class
