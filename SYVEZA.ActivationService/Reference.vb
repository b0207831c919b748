
''' <summary>
''' Holds the wrapped SOAP request and response messages for three activation-service queries, and
''' the client that sends them. Each request class puts an AuthHeader into the SOAP header and its
''' string arguments into the body, in the sequence set by Order. Each response class carries a
''' single result field read back from the reply body. The ActivationServiceSoap interface binds
''' each operation to its SOAP action. ActivationServiceSoapClient implements each operation twice:
''' a message-level method that forwards a request object to the WCF channel, and a convenience
''' overload that fills a request, calls the message-level method and returns only the result field.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="IsSubscription", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class IsSubscriptionRequest
    
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://service.example/")>  _
    Public AuthHeader As AuthHeader
    
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public activationCode As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal AuthHeader As AuthHeader, ByVal activationCode As String)
        MyBase.New
        Me.AuthHeader = AuthHeader
        Me.activationCode = activationCode
    End Sub
End Class

''' <summary>
''' Reply to IsSubscription. The parameterless constructor lets the serializer create an empty
''' instance before it fills the field from the reply body.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="IsSubscriptionResponse", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class IsSubscriptionResponse
    
    ''' <summary>
    ''' Nullable and marked IsNullable, so an element marked nil in the reply becomes Nothing.
    ''' Callers must treat Nothing as a third state, distinct from True and False.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0), System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public IsSubscriptionResult As Nullable(Of Boolean)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal IsSubscriptionResult As Nullable(Of Boolean))
        MyBase.New
        Me.IsSubscriptionResult = IsSubscriptionResult
    End Sub
End Class

''' <summary>
''' Request for ActivationCount, with the same shape as IsSubscriptionRequest. Only the wrapper
''' element name differs, and that name is what identifies the operation's body element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="ActivationCount", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class ActivationCountRequest
    
    ''' <summary>
    ''' Serialized as a SOAP header in the service namespace, so it travels outside the wrapper
    ''' element rather than inside the body.
    ''' </summary>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://service.example/")>  _
    Public AuthHeader As AuthHeader
    
    ''' <summary>
    ''' Order 0 makes this the first element inside the wrapper; with a single body member it is
    ''' also the only one.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public activationCode As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal AuthHeader As AuthHeader, ByVal activationCode As String)
        MyBase.New
        Me.AuthHeader = AuthHeader
        Me.activationCode = activationCode
    End Sub
End Class

''' <summary>
''' Reply to ActivationCount, carrying one integer body member inside the ActivationCountResponse
''' wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="ActivationCountResponse", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class ActivationCountResponse
    
    ''' <summary>
    ''' A plain Integer rather than a nullable one, so a reply that omits the element cannot be told
    ''' apart from a count of 0. A freshly constructed response also holds 0.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public ActivationCountResult As Integer
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal ActivationCountResult As Integer)
        MyBase.New
        Me.ActivationCountResult = ActivationCountResult
    End Sub
End Class

''' <summary>
''' Request for IsActiveOnMachine, the only message class here with two body members.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="IsActiveOnMachine", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class IsActiveOnMachineRequest
    
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://service.example/")>  _
    Public AuthHeader As AuthHeader
    
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public activationCode As String
    
    ''' <summary>
    ''' Order 1 puts machineCode after activationCode inside the wrapper. Swapping the two Order
    ''' values would change the element sequence the service receives.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=1)>  _
    Public machineCode As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Sets all three fields in one step. The parameterless constructor leaves them Nothing, for
    ''' the serializer or the client to assign one by one.
    ''' </summary>
    Public Sub New(ByVal AuthHeader As AuthHeader, ByVal activationCode As String, ByVal machineCode As String)
        MyBase.New
        Me.AuthHeader = AuthHeader
        Me.activationCode = activationCode
        Me.machineCode = machineCode
    End Sub
End Class

''' <summary>
''' Reply to IsActiveOnMachine, carrying one Boolean body member.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="IsActiveOnMachineResponse", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class IsActiveOnMachineResponse
    
    ''' <summary>
    ''' A non-nullable Boolean, so a reply without this element reads as False.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public IsActiveOnMachineResult As Boolean
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Sub New(ByVal IsActiveOnMachineResult As Boolean)
        MyBase.New
        Me.IsActiveOnMachineResult = IsActiveOnMachineResult
    End Sub
End Class

''' <summary>
''' ConfigurationName is the contract name that an endpoint entry in the configuration file must use
''' for the configuration-based client constructors to match it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute([Namespace]:="http://service.example/", ConfigurationName:="ActivationService.ActivationServiceSoap")>  _
Public Interface ActivationServiceSoap
    
    ''' <summary>
    ''' Action is the SOAP action sent with each request, and ReplyAction "*" accepts a reply with
    ''' any action. SupportFaults makes SOAP faults deserialize through XmlSerializer, so they
    ''' surface as exceptions thrown from the call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://service.example/Activate", ReplyAction:="*"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
    Function Activate(ByVal request As ActivateRequest) As ActivateResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://service.example/Deactivate", ReplyAction:="*"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
    Function Deactivate(ByVal request As DeactivateRequest) As DeactivateResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://service.example/IsValid", ReplyAction:="*"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
    Function IsValid(ByVal request As IsValidRequest) As IsValidResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://service.example/IsSubscription", ReplyAction:="*"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
    Function IsSubscription(ByVal request As IsSubscriptionRequest) As IsSubscriptionResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://service.example/ActivationCount", ReplyAction:="*"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
    Function ActivationCount(ByVal request As ActivationCountRequest) As ActivationCountResponse
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://service.example/IsActiveOnMachine", ReplyAction:="*"),  _
     System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
    Function IsActiveOnMachine(ByVal request As IsActiveOnMachineRequest) As IsActiveOnMachineResponse
End Interface

''' <summary>
''' ClientBase creates and owns the channel to the service. The caller owns the client and should
''' close it when done, or abort it if the channel has faulted.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
Public Class ActivationServiceSoapClient
    Inherits System.ServiceModel.ClientBase(Of ActivationServiceSoap)
    Implements ActivationServiceSoap
    
    ''' <summary>
    ''' Takes the binding and address from the configured endpoint for the contract named in
    ''' ConfigurationName.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Selects a named endpoint entry from configuration, for use when several endpoints serve this
    ''' contract.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub
    
    ''' <summary>
    ''' Keeps the named endpoint's binding but replaces its address with remoteAddress. The overload
    ''' below does the same, taking an EndpointAddress object instead of a string.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Builds the client from an explicit binding and address, without reading any configuration.
    ''' </summary>
    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub
    
    ''' <summary>
    ''' Message-level form: passes the whole request object to the channel, which serializes it
    ''' according to the message contract attributes.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function Activate(ByVal request As ActivateRequest) As ActivateResponse Implements ActivationServiceSoap.Activate
        Return MyBase.Channel.Activate(request)
    End Function
    
    ''' <summary>
    ''' Convenience form: copies the five arguments into an ActivateRequest, sends it through the
    ''' message-level form, and returns only ActivateResult.
    ''' </summary>
    Public Function Activate(ByVal AuthHeader As AuthHeader, ByVal activationCode As String, ByVal machineCode As String, ByVal computerName As String, ByVal password As String) As String
        Dim inValue As ActivateRequest = New ActivateRequest
        inValue.AuthHeader = AuthHeader
        inValue.activationCode = activationCode
        inValue.machineCode = machineCode
        inValue.computerName = computerName
        inValue.password = password
        ' Casting Me to the interface selects the Implements method that takes the request object
        ' rather than this overload, so the request goes out through the channel.
        Dim retVal As ActivateResponse = CType(Me,ActivationServiceSoap).Activate(inValue)
        Return retVal.ActivateResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function Deactivate(ByVal request As DeactivateRequest) As DeactivateResponse Implements ActivationServiceSoap.Deactivate
        Return MyBase.Channel.Deactivate(request)
    End Function
    
    ''' <summary>
    ''' Follows the same pattern as Activate, but sends a license string in place of an activation
    ''' code and returns the Boolean result.
    ''' </summary>
    Public Function Deactivate(ByVal AuthHeader As AuthHeader, ByVal license As String, ByVal machineCode As String) As Boolean
        Dim inValue As DeactivateRequest = New DeactivateRequest
        inValue.AuthHeader = AuthHeader
        inValue.license = license
        inValue.machineCode = machineCode
        Dim retVal As DeactivateResponse = CType(Me,ActivationServiceSoap).Deactivate(inValue)
        Return retVal.DeactivateResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function IsValid(ByVal request As IsValidRequest) As IsValidResponse Implements ActivationServiceSoap.IsValid
        Return MyBase.Channel.IsValid(request)
    End Function
    
    ''' <summary>
    ''' Wraps the header and activation code in an IsValidRequest and returns the IsValidResult
    ''' Boolean from the reply.
    ''' </summary>
    Public Function IsValid(ByVal AuthHeader As AuthHeader, ByVal activationCode As String) As Boolean
        Dim inValue As IsValidRequest = New IsValidRequest
        inValue.AuthHeader = AuthHeader
        inValue.activationCode = activationCode
        Dim retVal As IsValidResponse = CType(Me,ActivationServiceSoap).IsValid(inValue)
        Return retVal.IsValidResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function IsSubscription(ByVal request As IsSubscriptionRequest) As IsSubscriptionResponse Implements ActivationServiceSoap.IsSubscription
        Return MyBase.Channel.IsSubscription(request)
    End Function
    
    ''' <summary>
    ''' Returns the nullable result unchanged, so a Nothing from the service reaches the caller as
    ''' is.
    ''' </summary>
    Public Function IsSubscription(ByVal AuthHeader As AuthHeader, ByVal activationCode As String) As Nullable(Of Boolean)
        Dim inValue As IsSubscriptionRequest = New IsSubscriptionRequest
        inValue.AuthHeader = AuthHeader
        inValue.activationCode = activationCode
        Dim retVal As IsSubscriptionResponse = CType(Me,ActivationServiceSoap).IsSubscription(inValue)
        Return retVal.IsSubscriptionResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function ActivationCount(ByVal request As ActivationCountRequest) As ActivationCountResponse Implements ActivationServiceSoap.ActivationCount
        Return MyBase.Channel.ActivationCount(request)
    End Function
    
    ''' <summary>
    ''' Returns the count as read from the reply. A result of 0 also comes back when the reply omits
    ''' the element.
    ''' </summary>
    Public Function ActivationCount(ByVal AuthHeader As AuthHeader, ByVal activationCode As String) As Integer
        Dim inValue As ActivationCountRequest = New ActivationCountRequest
        inValue.AuthHeader = AuthHeader
        inValue.activationCode = activationCode
        Dim retVal As ActivationCountResponse = CType(Me,ActivationServiceSoap).ActivationCount(inValue)
        Return retVal.ActivationCountResult
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function IsActiveOnMachine(ByVal request As IsActiveOnMachineRequest) As IsActiveOnMachineResponse Implements ActivationServiceSoap.IsActiveOnMachine
        Return MyBase.Channel.IsActiveOnMachine(request)
    End Function
    
    ''' <summary>
    ''' Sends activationCode and machineCode in that body order and returns the reply's Boolean
    ''' result.
    ''' </summary>
    Public Function IsActiveOnMachine(ByVal AuthHeader As AuthHeader, ByVal activationCode As String, ByVal machineCode As String) As Boolean
        Dim inValue As IsActiveOnMachineRequest = New IsActiveOnMachineRequest
        inValue.AuthHeader = AuthHeader
        inValue.activationCode = activationCode
        inValue.machineCode = machineCode
        Dim retVal As IsActiveOnMachineResponse = CType(Me,ActivationServiceSoap).IsActiveOnMachine(inValue)
        Return retVal.IsActiveOnMachineResult
    End Function
End Class
