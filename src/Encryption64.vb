Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Turns a string into Base64 text of DES ciphertext and back. The key comes from the first eight
''' characters of a caller string, and the IV is fixed. The two settings helpers store values in the
''' Visual Basic settings store through this round trip.
''' </summary>
Public Class Encryption64
    Private key() As Byte = New Byte() {}
    ''' <summary>
    ''' Encryption and decryption share this fixed IV. Both sides must use the same bytes, or the
    ''' decrypted text comes out wrong or the padding check fails.
    ''' </summary>
    Private IV As Byte() = {18, 52, 86, 120, 144, 171, 205, 239}
    Public Function DecryptFromBase64String(ByVal stringToDecrypt As String, ByVal sEncryptionKey As String, Optional ByVal DefaultVal As String = "") As String
        Dim inputByteArray(stringToDecrypt.Length) As Byte
        Try
            ' Derives the key the same way as EncryptToBase64String: the first eight characters,
            ' space-padded, as UTF-8 bytes. The two must stay identical for a round trip to work.
            key = System.Text.Encoding.UTF8.GetBytes(Left(sEncryptionKey, 8).PadRight(8))
            Dim des As New DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(stringToDecrypt)
            Dim ms As New System.IO.MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(key, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' Decrypts the last block and removes the padding. A wrong key or damaged input
            ' usually throws here, which leads to the Catch.
            cs.FlushFinalBlock()
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Return encoding.GetString(ms.ToArray())
        Catch e As System.Exception
            ' Bad Base64, a bad key or bad padding all return DefaultVal instead of throwing.
            Return DefaultVal
        End Try
    End Function
    Public Function EncryptToBase64String(ByVal stringToEncrypt As String, ByVal SEncryptionKey As String) As String
        Try
            ' DES takes an 8-byte key, so a shorter one is padded with spaces.
            key = System.Text.Encoding.UTF8.GetBytes(Left(SEncryptionKey, 8).PadRight(8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray() As Byte
            inputByteArray = Encoding.UTF8.GetBytes(stringToEncrypt)
            Dim ms As New System.IO.MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray())
        Catch e As System.Exception
            ' On failure the exception text comes back in place of the Base64 result.
            Return e.Message
        End Try
    End Function
    Public Function GetSettingEncrypt(ByVal AppName As String, ByVal Section As String, ByVal Key As String, Optional ByVal DefaultVal As String = "") As String
        ' When no setting is stored, GetSetting returns DefaultVal, and that value also goes
        ' through decryption. If it does not decrypt, the Catch returns DefaultVal again.
        GetSettingEncrypt = DecryptFromBase64String(GetSetting(AppName, Section, Key, DefaultVal), "AlvoRix", DefaultVal)
    End Function
    Public Sub SaveSettingEncrypt(ByVal Appname As String, ByVal Section As String, ByVal Key As String, ByVal Setting As String)
        ' Must pass the same key string that GetSettingEncrypt uses, or later reads fall back to
        ' their default.
        SaveSetting(Appname, Section, Key, EncryptToBase64String(Setting, "AlvoRix"))
    End Sub
End Class
