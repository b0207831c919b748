
''' <summary>
''' Credentials sent as the SOAP header of every request in Reference.vb.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.example/")>  _
Public Class AuthHeader
    
    ''' <summary>
    ''' UserName is written first in the header element (Order 0). LicenseActivator.Header fills it,
    ''' so both credential members travel with every request that carries this type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property UserName As String
    
    ''' <summary>
    ''' Password follows UserName (Order 1). The XML serializer writes the two elements in this
    ''' order, so the order on the wire stays fixed.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property Password As String
End Class

''' <summary>
''' The wrapped Activate request puts AuthHeader in the SOAP header and four body members in Order
''' sequence. LicenseActivator.Activate supplies them in the same order: activation code, its
''' MachineCode, Environment.MachineName and the password.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="Activate", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class ActivateRequest
    
    ''' <summary>
    ''' The credentials travel as a SOAP header rather than in the body, so the body holds only the
    ''' call's own arguments.
    ''' </summary>
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://service.example/")>  _
    Public AuthHeader As AuthHeader
    
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public activationCode As String
    
    ''' <summary>
    ''' This carries LicenseActivator.MachineCode, the same value that DeactivateRequest sends with
    ''' the licence.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=1)>  _
    Public machineCode As String
    
    ''' <summary>
    ''' This takes Environment.MachineName, the readable computer name, which is separate from the
    ''' machine code above.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=2)>  _
    Public computerName As String
    
    ''' <summary>
    ''' The optional password of Activate defaults to an empty string, so this member is sent on
    ''' every call, even the first one without a password.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=3)>  _
    Public password As String
End Class

''' <summary>
''' The wrapped response has one string body member, which Send hands back unchanged as Activate's
''' result.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="ActivateResponse", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class ActivateResponse
    
    ''' <summary>
    ''' A licence string, or the name of a LicenseStatus when the server refuses.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public ActivateResult As String
End Class

''' <summary>
''' The Deactivate request sends the licence string and then the machine code, under the same SOAP
''' header as Activate.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="Deactivate", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class DeactivateRequest
    
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://service.example/")>  _
    Public AuthHeader As AuthHeader
    
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public license As String
    
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=1)>  _
    Public machineCode As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="DeactivateResponse", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class DeactivateResponse
    
    ''' <summary>
    ''' This Boolean becomes Deactivate's result, where False means the service refused. An
    ''' unreachable service never yields False here, because Send raises ValidationException
    ''' instead.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public DeactivateResult As Boolean
End Class

''' <summary>
''' The IsValid request checks an activation code on its own, with no machine code or computer name
''' in its body.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="IsValid", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class IsValidRequest
    
    <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://service.example/")>  _
    Public AuthHeader As AuthHeader
    
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public activationCode As String
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
<System.Diagnostics.DebuggerStepThroughAttribute()>  _
<System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
<System.ServiceModel.MessageContractAttribute(WrapperName:="IsValidResponse", WrapperNamespace:="http://service.example/", IsWrapped:=true)>  _
Public Class IsValidResponse
    
    ''' <summary>
    ''' IsValidResult is the service's single Boolean answer for the activation code that was sent.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://service.example/", Order:=0)>  _
    Public IsValidResult As Boolean
End Class
