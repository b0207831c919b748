' Computes an MD5 digest of a string and returns it as lowercase text.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Security.Cryptography.X509Certificates
Namespace SYVEZA
Public Class MD5Hash
    Private Shared Function Hash(value As String) As String
        Dim MD5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
        Dim valueBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(value)

        ' ComputeHash returns a new 16-byte digest, which replaces the UTF-8 input bytes in the
        ' same variable.
        valueBytes = MD5.ComputeHash(valueBytes)

        Dim encoded As New StringBuilder
        For Each b As Byte In valueBytes
            ' Each digest byte is formatted with a format string taken from StringLookup.bz, then
            ' lowercased, so the result never holds uppercase letters.
            encoded.Append(b.ToString(Global.Encoding.StringLookup.bz(2965)).ToLower())
        Next
        Return encoded.ToString()
    End Function
End Class
End Namespace
