' Exception for a failed license validation that can carry the LicenseStatus describing the
' failure.
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Namespace SYVEZA
Public Class ValidationException
    Inherits Exception

    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub New(message As String)
        MyBase.New(message)
    End Sub


    Public Sub New(message As String, status As LicenseStatus)
        MyBase.New(message)
        Me.LicenseStatus = status
    End Sub


    ''' <summary>
    ''' Stays UNDEFINED when one of the two constructors without a status argument is used.
    ''' </summary>
    Public Property LicenseStatus As LicenseStatus = SYVEZA.LicenseStatus.UNDEFINED
End Class
End Namespace
