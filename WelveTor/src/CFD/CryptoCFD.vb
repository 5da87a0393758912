' Signs a text string with an RSA private key read from an encrypted key file and returns the
' result as Base64, by wrapping four functions of a native PKI library. Cifrar drives the flow.
' ReadEncPrivateKey decrypts the key into a string, and KeyBytes gives its size in bytes.
' EncodeMsgForSignature builds a block of that size from the UTF-8 message, and RawPrivate applies
' the private-key operation to it. A non-zero native return code makes the encoding and raw steps
' return an empty array rather than throw.
Imports System
Imports System.Text
Imports System.Runtime.InteropServices


Namespace CFD
Public Class CryptoCFD

    ''' <summary>
    ''' Each member's numeric value is added to the signing flag in EncodeMsgForSignature, so a
    ''' member selects its hash by its number alone.
    ''' </summary>
    Public Enum HashAlgorithm
        Sha1 = 0
        Md5 = 1
        Md2 = 2
        Sha256 = 3
        Sha384 = 4
        Sha512 = 5
        Sha224 = 6
    End Enum

    Public Sub New()
    End Sub

    <DllImport("diCrPKI.dll", EntryPoint:="RSA_ReadEncPrivateKey", CharSet:=CharSet.Ansi)> _
    Private Shared Function RSA_ReadEncPrivateKey(ByVal sbOutput As StringBuilder, ByVal nOutputLen As Integer, ByVal strPVKFile As String, ByVal strPassword As String, ByVal nOptions As Integer) As Integer
    End Function

    <DllImport("diCrPKI.dll", EntryPoint:="RSA_KeyBytes", CharSet:=CharSet.Ansi)> _
    Private Shared Function RSA_KeyBytes(ByVal strRsaKey64 As String) As Integer
    End Function

    <DllImport("diCrPKI.dll", EntryPoint:="RSA_EncodeMsg", CharSet:=CharSet.Ansi)> _
    Private Shared Function RSA_EncodeMsg(ByVal abOutput As Byte(), ByVal nOutputLen As Integer, ByVal abMessage As Byte(), ByVal nMsgLen As Integer, ByVal nOptions As Integer) As Integer
    End Function

    <DllImport("diCrPKI.dll", EntryPoint:="RSA_RawPrivate", CharSet:=CharSet.Ansi)> _
    Private Shared Function RSA_RawPrivate(ByVal abData As Byte(), ByVal nDataLen As Integer, ByVal privateKeyStr As String, ByVal nOptions As Integer) As Integer
    End Function


    Public Shared Function ReadEncPrivateKey(ByVal privateKeyFile As String, ByVal password As String) As StringBuilder

        Dim required As Integer
        Dim sbKey As New StringBuilder(0)

        Dim resultCode As Integer
        ' The first call passes a zero-length buffer to learn the required size. A result of zero
        ' or less skips the second call and returns the empty builder.
        required = RSA_ReadEncPrivateKey(sbKey, 0, privateKeyFile, password, 0)

        If required > 0 Then
            sbKey = New StringBuilder(required)
            resultCode = RSA_ReadEncPrivateKey(sbKey, sbKey.Capacity, privateKeyFile, password, 0)
        End If

        Return sbKey
    End Function

    Public Shared Function KeyBytes(ByVal strRsaKey As String) As Integer

        Return RSA_KeyBytes(strRsaKey)

    End Function

    Public Shared Function EncodeMsgForSignature(ByVal keyBytes As Integer, ByVal message As Byte(), ByVal hashAlg As HashAlgorithm) As Byte()

        Const SIGNING As Integer = &H20
        Dim ret As Integer
        Dim abEncoded As Byte()
        ' Example: Sha256 (3) plus &H20 (32) gives options 35.
        Dim options As Integer = CInt(hashAlg) + SIGNING

        If keyBytes <= 0 Then
            Return New Byte() {}
        End If

        ' The encoded block is exactly the key length. For example, keyBytes 128 gives indexes 0
        ' to 127.
        ReDim abEncoded(keyBytes - 1)

        ret = RSA_EncodeMsg(abEncoded, abEncoded.Length, message, message.Length, options)

        If ret <> 0 Then
            Return New Byte() {}
        End If

        Return abEncoded
    End Function

    Public Shared Function RawPrivate(ByVal data As Byte(), ByVal privateKeyStr As String) As Byte()
        'does not include hash headers or padding
        Dim ret As Integer
        ' Works on a copy so the caller's array is left unchanged. The native call writes its
        ' result into this buffer, which is what gets returned.
        Dim abEncrypted(data.Length - 1) As Byte
        Array.Copy(data, abEncrypted, data.Length)

        ret = RSA_RawPrivate(abEncrypted, abEncrypted.Length, privateKeyStr, 0)

        If ret <> 0 Then
            Return New Byte() {}
        End If

        Return abEncrypted
    End Function

    Public Shared Function Cifrar(ByVal llaveprivada As String, ByVal password As StringBuilder, ByVal cadenaoriginal As String) As String

        Dim abEncoded As Byte()
        Dim abSigned As Byte()

        Dim sbKey As StringBuilder
        sbKey = ReadEncPrivateKey(llaveprivada, password.ToString())

        Dim keySize As Integer = KeyBytes(sbKey.ToString())

        abEncoded = System.Text.Encoding.UTF8.GetBytes(cadenaoriginal)
        abEncoded = EncodeMsgForSignature(keySize, abEncoded, HashAlgorithm.Sha1)
        abSigned = RawPrivate(abEncoded, sbKey.ToString())

        ' An empty signature array becomes an empty Base64 string.
        Return Convert.ToBase64String(abSigned)

    End Function
End Class
End Namespace
