''' <summary>
''' The licence check (LicenseValidator) and the activation layer (LicenseActivator) against the
''' licence-server stand-in, which the tests start on the port of their endpoint (App.config).
''' </summary>
Public Class LicensingTests
    <Fact>
    Public Sub MadeUpLicenceIsRefused()
        ' A hand-made licence, Base64-encoded XML holding only this machine's UID, which
        ' ValidateLicense must reject as INVALID.
        Dim madeUp = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes("<LicenseBase><UID>" & SYVEZA.HardwareInfo.GenerateUID() & "</UID></LicenseBase>"))
        Dim validator As New SYVEZA.LicenseValidator With {.LicenseTemplate = New SYVEZA.MyLicense}
        Assert.Equal(SYVEZA.LicenseStatus.INVALID, validator.ValidateLicense(madeUp))
        Assert.False(validator.ValidateLicenseExists(madeUp))
    End Sub

    <Fact>
    Public Sub ActivationIsRefusedByTheServer()
        Using StartServer()
            Assert.Equal("INVALID_ACTIVATION", NewActivator().Activate("MADE-UP-CODE"))
        End Using
    End Sub

    <Fact>
    Public Sub DeactivationIsRefusedByTheServer()
        Using StartServer()
            Assert.False(NewActivator().Deactivate("made-up licence"))
        End Using
    End Sub

    <Fact>
    Public Sub NoServerIsNoInternet()
        ' With no server listening, Activate answers NO_INTERNET, while Deactivate throws with
        ' that status.
        Assert.Equal("NO_INTERNET", NewActivator().Activate("MADE-UP-CODE"))
        Dim ex = Assert.Throws(Of SYVEZA.ValidationException)(Function() NewActivator().Deactivate("made-up licence"))
        Assert.Equal(SYVEZA.LicenseStatus.NO_INTERNET, ex.LicenseStatus)
    End Sub

    Private Shared Function NewActivator() As SYVEZA.LicenseActivator
        Return New SYVEZA.LicenseActivator(SYVEZA.HardwareInfo.GenerateUID())
    End Function

    Friend Shared Function StartServer() As IDisposable
        Using client As New SYVEZA.ActivationService.ActivationServiceSoapClient()
            Return New LicenseServer.Server(client.Endpoint.Address.Uri.Port)
        End Using
    End Function
End Class
