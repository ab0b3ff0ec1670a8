Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Wraps Windows DPAPI as string extensions: Protect returns Base64 ciphertext and Unprotect
''' reverses it, given the same scope and entropy string.
''' </summary>
Public Module ProtectedDataExtensions

    <System.Runtime.CompilerServices.Extension()> Public Function Protect(strToProtect As String, Optional scope As DataProtectionScope = DataProtectionScope.CurrentUser, Optional optionalEntropy As String = Nothing) As String
        ' Blank or whitespace input returns an empty string without calling DPAPI.
        If String.IsNullOrWhiteSpace(strToProtect) Then
            Return String.Empty
        End If

        Dim data = Encoding.UTF8.GetBytes(strToProtect)
        Dim entropy = Nothing

        ' Entropy is used only when non-blank, so a whitespace entropy string behaves like none.
        If Not String.IsNullOrWhiteSpace(optionalEntropy) Then
            entropy = Encoding.UTF8.GetBytes(optionalEntropy)
        End If

        Try
            Return Convert.ToBase64String(ProtectedData.Protect(data, entropy, scope))
        Catch ex As Exception
            ' After logging, control falls to the final Return, so an empty result means either
            ' blank input or a failed protect.
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Error occurred during ProtectedData.Protect - string was not encrypted")
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Exception", ex, 2)
        End Try
        Return String.Empty
    End Function

    <System.Runtime.CompilerServices.Extension()> Public Function Unprotect(encryptedStr As String, Optional scope As DataProtectionScope = DataProtectionScope.CurrentUser, Optional optionalEntropy As String = Nothing) As String
        If String.IsNullOrWhiteSpace(encryptedStr) Then
            Return String.Empty
        End If

        ' Decoding sits outside the Try, so text that is not valid Base64 throws to the caller
        ' instead of being logged.
        Dim data = Convert.FromBase64String(encryptedStr)
        Dim entropy = Nothing

        If Not String.IsNullOrWhiteSpace(optionalEntropy) Then
            entropy = Encoding.UTF8.GetBytes(optionalEntropy)
        End If

        Try
            ' This fails with a wrong scope, entropy or user, which is logged and turned into an
            ' empty string below.
            Dim strDec = ProtectedData.Unprotect(data, entropy, scope)
            Return Encoding.UTF8.GetString(strDec)
        Catch ex As Exception
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Error occurred during ProtectedData.Unprotect - string was not decrypted")
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Exception", ex, 2)
        End Try
        Return String.Empty
    End Function

End Module
