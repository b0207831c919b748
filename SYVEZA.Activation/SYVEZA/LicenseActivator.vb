Namespace SYVEZA
''' <summary>
''' Activates and deactivates an activation code through the activation service. The
''' endpoint comes from the application's configuration (contract
''' "ActivationService.ActivationServiceSoap"). A service that cannot be reached is NO_INTERNET.
''' </summary>
Public Class LicenseActivator

    ''' <summary>
    ''' Sent with every call; a licence issued for it carries it as its UID, so it must be the
    ''' machine code that the licence check compares (HardwareInfo.GenerateUID).
    ''' </summary>
    Public ReadOnly Property MachineCode As String

    Public Sub New(machineCode As String)
        Me.MachineCode = machineCode
    End Sub

    ''' <summary>
    ''' Returns the service's answer: a licence string, or the name of a LicenseStatus when it
    ''' refuses. NEED_PASSWORD asks for the same call again with the password.
    ''' </summary>
    Public Function Activate(activationCode As String, Optional password As String = "") As String
        Try
            Return Send(Function(client) client.Activate(Header(), activationCode, MachineCode, Environment.MachineName, password))
        Catch ex As ValidationException
            Return ex.LicenseStatus.ToString()
        End Try
    End Function

    ''' <summary>
    ''' Releases the licence on this machine; False when the service refuses.
    ''' </summary>
    ''' <exception cref="ValidationException">NO_INTERNET when the service cannot be reached.</exception>
    Public Function Deactivate(license As String) As Boolean
        Return Send(Function(client) client.Deactivate(Header(), license, MachineCode))
    End Function

    ''' <summary>
    ''' The service's credentials are hidden strings.
    ''' </summary>
    Private Shared Function Header() As ActivationService.AuthHeader
        Return New ActivationService.AuthHeader With {.UserName = Global.Encoding.StringLookup.bz(3012), .Password = Global.Encoding.StringLookup.bz(3029)}
    End Function

    ''' <summary>
    ''' Runs one call on a client of its own; a failed connection becomes a ValidationException
    ''' carrying NO_INTERNET, as LicenseValidator takes any failed call to the validation service
    ''' (Mono reports a dropped connection as a WebException or IOException). A SOAP fault is the
    ''' service's own answer and passes through.
    ''' </summary>
    Private Shared Function Send(Of T)(operation As Func(Of ActivationService.ActivationServiceSoapClient, T)) As T
        Dim client As New ActivationService.ActivationServiceSoapClient()
        Try
            Send = operation(client)
            client.Close()
        Catch ex As Exception When Not TypeOf ex Is FaultException
            Throw New ValidationException(ex.Message, LicenseStatus.NO_INTERNET)
        Finally
            If client.State <> CommunicationState.Closed Then client.Abort()
        End Try
    End Function
End Class
End Namespace
