Option Strict On
''' <summary>
''' Pairs DES decryption of Base64 text with the matching encryption into stored settings; both
''' methods set the shared key field from the caller's key before use.
''' </summary>
Public Class Encryption64

    '===================================================================================================
    'Encryption Module
    'Purpose: To Decrypt string values
    '===================================================================================================

    Dim key As Byte() = {}
    ''' <summary>
    ''' Both methods use this same fixed 8-byte IV, so changing it stops previously saved values
    ''' from decrypting.
    ''' </summary>
    Dim IV As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}


    ''' <summary>
    ''' Reverses SaveSettingEncrypt: Base64 text is decoded, decrypted with the key's first 8
    ''' characters, and read back as UTF-8.
    ''' </summary>
    <Obsolete("This method is deprecated as it is not determined to be a secure encryption model, but needed for backwards compatibility. Use ProtectedDataExtensions Unprotect instead")>
    Public Function DecryptFromBase64String(ByVal stringToDecrypt As String, ByVal sEncryptionKey As String) As String
        ' Empty input comes back unchanged, matching the way SaveSettingEncrypt stores an empty
        ' setting as is.
        If stringToDecrypt.Length = 0 Then
            Return stringToDecrypt
        Else

            Dim inputByteArray(stringToDecrypt.Length) As Byte
            Try
                ' DES needs an 8-byte key, so a key such as "ABCDEFGHIJ" is cut to "ABCDEFGH"; a
                ' shorter key, or characters that take more than one UTF-8 byte, fails and lands
                ' in the Catch.
                key = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sEncryptionKey, 8))
                Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()
                inputByteArray = System.Convert.FromBase64String(stringToDecrypt)
                Dim ms As New System.IO.MemoryStream()
                Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateDecryptor(key, IV), System.Security.Cryptography.CryptoStreamMode.Write)
                cs.Write(inputByteArray, 0, inputByteArray.Length)
                ' FlushFinalBlock decrypts the last block and strips its padding; without it the
                ' stream would hold incomplete text.
                cs.FlushFinalBlock()
                Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
                Return encoding.GetString(ms.ToArray)
            Catch ex As Exception
                ' On any failure, such as bad Base64 or a wrong key, the exception message is
                ' returned in place of plaintext, so callers get a string either way.
                Return ex.Message
            End Try
        End If
    End Function

    ''' <summary>
    ''' Saves the setting in the form DecryptFromBase64String reads back with the same key: DES
    ''' with the key's first 8 characters and the IV above, as Base64. An empty value is saved as is.
    ''' </summary>
    Public Sub SaveSettingEncrypt(ByVal appName As String, ByVal section As String, ByVal settingKey As String, ByVal setting As String, Optional ByVal sEncryptionKey As String = "ENCRYPTION_KEY_PLACEHOLDER")
        If setting.Length = 0 Then
            SaveSetting(appName, section, settingKey, setting)
            Return
        End If
        ' The key is cut and encoded exactly as DecryptFromBase64String does, which the round trip
        ' relies on.
        key = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sEncryptionKey, 8))
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()
        Dim inputByteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(setting)
        Dim ms As New System.IO.MemoryStream()
        Dim cs As New System.Security.Cryptography.CryptoStream(ms, des.CreateEncryptor(key, IV), System.Security.Cryptography.CryptoStreamMode.Write)
        cs.Write(inputByteArray, 0, inputByteArray.Length)
        cs.FlushFinalBlock()
        SaveSetting(appName, section, settingKey, System.Convert.ToBase64String(ms.ToArray))
    End Sub

End Class
