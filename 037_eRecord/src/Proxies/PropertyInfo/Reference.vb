' Client classes and message shapes for two remote services over WCF. The first namespace reaches
' one string-in, string-out operation through two contracts. Each client's public
' SubmitRequest(String) packs the string into an unwrapped message contract, sends it through the
' ClientBase channel via the hidden explicit interface member, and unpacks the string reply. The
' second namespace holds data contracts for credentialed requests and their replies, plus a client
' whose five methods pass each request object unchanged to the channel. Each client owns its
' channel, which should be closed, or aborted after a fault, when done.
Imports System.CodeDom.Compiler
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Channels


Namespace PropertyInfo
    
    ''' <summary>
    ''' Message contract whose Body is written directly as the SOAP body's child, because IsWrapped
    ''' false adds no operation wrapper element around it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SubmitRequestRequest
        
        ''' <summary>
        ''' The element name and namespace come from this attribute, not from the field name, so
        ''' renaming the field leaves the wire format unchanged while editing the attribute changes
        ''' it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SubmitRequest", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SubmitRequestRequestBody
        
        ''' <summary>
        ''' Leaves Body as Nothing; it must be assigned before the message is sent.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Attaches an already built body in one step.
        ''' </summary>
        Public Sub New(ByVal Body As SubmitRequestRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply counterpart of SubmitRequestRequest, read from an element named SubmitRequestResponse,
    ''' again with no wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SubmitRequestResponse
        
        ''' <summary>
        ''' Order 0 makes this the first and only body part of the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SubmitRequestResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SubmitRequestResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SubmitRequestResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Message shape the first client actually sends: a single element named request, taken from
    ''' the field name because the attribute gives no Name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SubmitRequestRequest1
        
        ''' <summary>
        ''' The empty namespace makes the request element unqualified; giving it a namespace would
        ''' change the XML the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="", Order:=0)>  _
        Public request As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Example: New SubmitRequestRequest1("abc") gives a body holding one request element whose
        ''' text is abc.
        ''' </summary>
        Public Sub New(ByVal request As String)
            MyBase.New
            Me.request = request
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply shape for the first client: one element named string whose text becomes the return
    ''' value of SubmitRequest(String).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SubmitRequestResponse1
        
        ''' <summary>
        ''' Brackets escape the String keyword so the field, and thus the element, can be named
        ''' string; unlike the request element, this one is namespace-qualified.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public [string] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the reply text directly, which lets a reply be built in code without a service
        ''' call.
        ''' </summary>
        Public Sub New(ByVal [string] As String)
            MyBase.New
            Me.[string] = [string]
        End Sub
    End Class
    
    ''' <summary>
    ''' Client for the first contract; ClientBase builds the channel from configuration or from the
    ''' binding and address passed in, and the public SubmitRequest(String) is the intended entry
    ''' point.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ServiceHttpGetClient
        Inherits System.ServiceModel.ClientBase(Of eRecord.Proxies.PropertyInfo.ServiceHttpGet)
        Implements eRecord.Proxies.PropertyInfo.ServiceHttpGet
        
        ''' <summary>
        ''' Reads the endpoint for this contract from the application configuration file.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a named endpoint element from configuration, which lets several endpoints for the
        ''' same contract exist side by side.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The named configuration supplies binding and behaviors while the string replaces only
        ''' the address, for example to point the same settings at another server.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but the address arrives already parsed, so any identity or
        ''' headers on the EndpointAddress go with it.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Bypasses configuration entirely; both binding and address come from code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements the contract member under another name; EditorBrowsable Advanced hides it
        ''' from IntelliSense so callers see the string overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ServiceHttpGet_SubmitRequest(ByVal request As SubmitRequestRequest1) As SubmitRequestResponse1 Implements ServiceHttpGet.SubmitRequest
            ' The channel is created on first use and reused; the call blocks until the reply
            ' arrives or the binding's timeout expires, and faults surface as exceptions here.
            Return MyBase.Channel.SubmitRequest(request)
        End Function
        
        ''' <summary>
        ''' Lets callers work with plain strings. Trace: SubmitRequest("abc") puts abc in the
        ''' request element, sends it, and returns the text of the reply's string element.
        ''' </summary>
        Public Function SubmitRequest(ByVal request As String) As String
            Dim inValue As SubmitRequestRequest1 = New SubmitRequestRequest1()
            inValue.request = request
            ' The cast is needed because the interface member is implemented under another name,
            ' so on the class itself SubmitRequest refers only to this String overload.
            Dim retVal As SubmitRequestResponse1 = CType(Me,ServiceHttpGet).SubmitRequest(inValue)
            Return retVal.[string]
        End Function
    End Class
    
    ''' <summary>
    ''' Request shape for the second contract, the same XML as SubmitRequestRequest1 but a distinct
    ''' type, so the two cannot be swapped in code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SubmitRequestRequest2
        
        ''' <summary>
        ''' Unqualified element named request, exactly as in the first contract's request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="", Order:=0)>  _
        Public request As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Example: New SubmitRequestRequest2("abc") yields the same body XML as the first
        ''' contract's request for abc.
        ''' </summary>
        Public Sub New(ByVal request As String)
            MyBase.New
            Me.request = request
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply shape for the second contract, with the same element name and namespace as
    ''' SubmitRequestResponse1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SubmitRequestResponse2
        
        ''' <summary>
        ''' Holds the returned text; the bracketed name again escapes the String keyword.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public [string] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [string] As String)
            MyBase.New
            Me.[string] = [string]
        End Sub
    End Class
    
    ''' <summary>
    ''' Second client, with the same constructors and call flow as the first but bound to the other
    ''' contract, so its configuration entries are looked up under that contract.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ServiceHttpPostClient
        Inherits System.ServiceModel.ClientBase(Of eRecord.Proxies.PropertyInfo.ServiceHttpPost)
        Implements eRecord.Proxies.PropertyInfo.ServiceHttpPost
        
        ''' <summary>
        ''' The constructor overloads behave as in the first client: contract lookup, named
        ''' endpoint, address override, or binding and address in code.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Hidden explicit member that hands the message contract to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ServiceHttpPost_SubmitRequest(ByVal request As SubmitRequestRequest2) As SubmitRequestResponse2 Implements ServiceHttpPost.SubmitRequest
            ' Blocks until the reply or the timeout, as in the first client; faults arrive as
            ' exceptions.
            Return MyBase.Channel.SubmitRequest(request)
        End Function
        
        ''' <summary>
        ''' Wraps the string, calls through the interface and unwraps the reply string; choosing
        ''' this client over the first changes only the contract and endpoint used.
        ''' </summary>
        Public Function SubmitRequest(ByVal request As String) As String
            Dim inValue As SubmitRequestRequest2 = New SubmitRequestRequest2()
            inValue.request = request
            ' Cast through the interface for the same reason as in the first client.
            Dim retVal As SubmitRequestResponse2 = CType(Me,ServiceHttpPost).SubmitRequest(inValue)
            Return retVal.[string]
        End Function
    End Class
    
End Namespace


Namespace Acclaim
    
    ''' <summary>
    ''' Submit request whose members are all required, so XML lacking any of them fails to
    ''' deserialize; with no Order given, the serializer writes them alphabetically: AgentKey,
    ''' AgentPassword, IsSigned, PriaPackage, PriaVersion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SubmitPackageRequest", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class SubmitPackageRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        ''' <summary>
        ''' Holds elements this type does not define, so extra members from a newer schema survive a
        ''' read-then-write round trip instead of being dropped.
        ''' </summary>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The credential pair that every request type in this namespace carries as plain string
        ''' members.
        ''' </summary>
        Private AgentKeyField As String
        
        Private AgentPasswordField As String
        
        ''' <summary>
        ''' Typed as String, not Boolean, so whatever text the caller sets is sent as is, with no
        ''' conversion.
        ''' </summary>
        Private IsSignedField As String
        
        ''' <summary>
        ''' The package travels as a single string; this class does not inspect its content.
        ''' </summary>
        Private PriaPackageField As String
        
        Private PriaVersionField As String
        
        ''' <summary>
        ''' Filled by the serializer on read and written back on send; calling code normally leaves
        ''' it alone.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired only affects reading; on write a Nothing value is still emitted as a nil
        ''' element, because EmitDefaultValue stays at its default of true.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentKey() As String
            Get
                Return Me.AgentKeyField
            End Get
            Set
                Me.AgentKeyField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentPassword() As String
            Get
                Return Me.AgentPasswordField
            End Get
            Set
                Me.AgentPasswordField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property IsSigned() As String
            Get
                Return Me.IsSignedField
            End Get
            Set
                Me.IsSignedField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property PriaPackage() As String
            Get
                Return Me.PriaPackageField
            End Get
            Set
                Me.PriaPackageField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property PriaVersion() As String
            Get
                Return Me.PriaVersionField
            End Get
            Set
                Me.PriaVersionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a submit, carrying one optional package string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SubmitPackageResponse", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class SubmitPackageResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private PriaPackageField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Not required, so a reply without this element deserializes with PriaPackage left as
        ''' Nothing rather than failing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PriaPackage() As String
            Get
                Return Me.PriaPackageField
            End Get
            Set
                Me.PriaPackageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Fetch request; all four members are required, written in the alphabetical order AgentKey,
    ''' AgentPassword, PriaVersion, TransactionId.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetPackageRequest", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetPackageRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AgentKeyField As String
        
        Private AgentPasswordField As String
        
        Private PriaVersionField As String
        
        ''' <summary>
        ''' An Integer defaults to 0, so an unset value is still sent as 0 rather than left out.
        ''' </summary>
        Private TransactionIdField As Integer
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentKey() As String
            Get
                Return Me.AgentKeyField
            End Get
            Set
                Me.AgentKeyField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentPassword() As String
            Get
                Return Me.AgentPasswordField
            End Get
            Set
                Me.AgentPasswordField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property PriaVersion() As String
            Get
                Return Me.PriaVersionField
            End Get
            Set
                Me.PriaVersionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because EmitDefaultValue stays true, this element is written even when the value is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property TransactionId() As Integer
            Get
                Return Me.TransactionIdField
            End Get
            Set
                Me.TransactionIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same members as SubmitPackageResponse but under a different contract name, so the two reply
    ''' types are not interchangeable on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetPackageResponse", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetPackageResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private PriaPackageField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PriaPackage() As String
            Get
                Return Me.PriaPackageField
            End Get
            Set
                Me.PriaPackageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Document type request carrying only the credential pair, both required.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetDocTypesRequest", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetDocTypesRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AgentKeyField As String
        
        Private AgentPasswordField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentKey() As String
            Get
                Return Me.AgentKeyField
            End Get
            Set
                Me.AgentKeyField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentPassword() As String
            Get
                Return Me.AgentPasswordField
            End Get
            Set
                Me.AgentPasswordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply with a list and a message text, both optional; either may be Nothing, and a missing
    ''' list is different from an empty one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetDocTypesResponse", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetDocTypesResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Deserialized as an array of eRecordDocType with one entry per list element, in the order
        ''' received.
        ''' </summary>
        Private DocTypesField() As eRecordDocType
        
        ''' <summary>
        ''' Follows DocTypes on the wire because unordered members are written alphabetically.
        ''' </summary>
        Private ErrorMessageField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocTypes() As eRecordDocType()
            Get
                Return Me.DocTypesField
            End Get
            Set
                Me.DocTypesField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
            Get
                Return Me.ErrorMessageField
            End Get
            Set
                Me.ErrorMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One document type entry; all six members are optional, so any of them may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="eRecordDocType", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class eRecordDocType
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Wire order for these members is alphabetical: BookTypeDescription, BookTypeKey,
        ''' DocTypeDescription, DocTypeKey, ItemType, PriaClassification.
        ''' </summary>
        Private BookTypeDescriptionField As String
        
        Private BookTypeKeyField As String
        
        Private DocTypeDescriptionField As String
        
        Private DocTypeKeyField As String
        
        Private ItemTypeField As String
        
        Private PriaClassificationField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BookTypeDescription() As String
            Get
                Return Me.BookTypeDescriptionField
            End Get
            Set
                Me.BookTypeDescriptionField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BookTypeKey() As String
            Get
                Return Me.BookTypeKeyField
            End Get
            Set
                Me.BookTypeKeyField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocTypeDescription() As String
            Get
                Return Me.DocTypeDescriptionField
            End Get
            Set
                Me.DocTypeDescriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The same key name appears as a required member of GetIndexFieldsRequest.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocTypeKey() As String
            Get
                Return Me.DocTypeKeyField
            End Get
            Set
                Me.DocTypeKeyField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ItemType() As String
            Get
                Return Me.ItemTypeField
            End Get
            Set
                Me.ItemTypeField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PriaClassification() As String
            Get
                Return Me.PriaClassificationField
            End Get
            Set
                Me.PriaClassificationField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Index field request that adds DocTypeKey to the credential pair; all three are required,
    ''' written in the order AgentKey, AgentPassword, DocTypeKey.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetIndexFieldsRequest", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetIndexFieldsRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AgentKeyField As String
        
        Private AgentPasswordField As String
        
        Private DocTypeKeyField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentKey() As String
            Get
                Return Me.AgentKeyField
            End Get
            Set
                Me.AgentKeyField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentPassword() As String
            Get
                Return Me.AgentPasswordField
            End Get
            Set
                Me.AgentPasswordField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property DocTypeKey() As String
            Get
                Return Me.DocTypeKeyField
            End Get
            Set
                Me.DocTypeKeyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply with ErrorMessage written before IndexFields, following alphabetical order; both are
    ''' optional.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetIndexFieldsResponse", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetIndexFieldsResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private ErrorMessageField As String
        
        ''' <summary>
        ''' One eRecordIndexField per list element; Nothing when the reply has no such element.
        ''' </summary>
        Private IndexFieldsField() As eRecordIndexField
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
            Get
                Return Me.ErrorMessageField
            End Get
            Set
                Me.ErrorMessageField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IndexFields() As eRecordIndexField()
            Get
                Return Me.IndexFieldsField
            End Get
            Set
                Me.IndexFieldsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One index field, described only by its name string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="eRecordIndexField", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class eRecordIndexField
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private FieldNameField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FieldName() As String
            Get
                Return Me.FieldNameField
            End Get
            Set
                Me.FieldNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Queue code request with the same members as GetDocTypesRequest but a distinct contract name,
    ''' so one cannot stand in for the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetQueueCodesRequest", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetQueueCodesRequest
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private AgentKeyField As String
        
        Private AgentPasswordField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentKey() As String
            Get
                Return Me.AgentKeyField
            End Get
            Set
                Me.AgentKeyField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property AgentPassword() As String
            Get
                Return Me.AgentPasswordField
            End Get
            Set
                Me.AgentPasswordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply listing queue codes; ErrorMessage and QueueCodes are both optional and may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetQueueCodesResponse", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class GetQueueCodesResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private ErrorMessageField As String
        
        ''' <summary>
        ''' Array of code and description pairs, kept in the order the reply lists them.
        ''' </summary>
        Private QueueCodesField() As eRecordQueueFilterCode
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
            Get
                Return Me.ErrorMessageField
            End Get
            Set
                Me.ErrorMessageField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property QueueCodes() As eRecordQueueFilterCode()
            Get
                Return Me.QueueCodesField
            End Get
            Set
                Me.QueueCodesField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A code paired with its description; both strings are optional.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="eRecordQueueFilterCode", [Namespace]:="http://schemas.aptitudesolutions.com/2010/08/eRecord")>  _
    Public Class eRecordQueueFilterCode
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject
        
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private CodeField As String
        
        Private DescriptionField As String
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Code() As String
            Get
                Return Me.CodeField
            End Get
            Set
                Me.CodeField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Description() As String
            Get
                Return Me.DescriptionField
            End Get
            Set
                Me.DescriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Client for the second contract; each of its five methods passes the request object unchanged
    ''' to the ClientBase channel and returns the reply object unchanged, leaving building requests
    ''' and checking replies to the caller.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IeRecordServiceClient
        Inherits System.ServiceModel.ClientBase(Of eRecord.Proxies.Acclaim.IeRecordService)
        Implements eRecord.Proxies.Acclaim.IeRecordService
        
        ''' <summary>
        ''' The constructors mirror those of the first namespace's clients: contract lookup, named
        ''' endpoint, address override, or binding and address in code.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Blocks until the reply or the binding timeout; a SOAP fault or transport failure is
        ''' raised as an exception instead of arriving in the reply object.
        ''' </summary>
        Public Function SubmitPriaPackage(ByVal request As eRecord.Proxies.Acclaim.SubmitPackageRequest) As eRecord.Proxies.Acclaim.SubmitPackageResponse Implements eRecord.Proxies.Acclaim.IeRecordService.SubmitPriaPackage
            Return MyBase.Channel.SubmitPriaPackage(request)
        End Function
        
        ''' <summary>
        ''' TransactionId in the request is always sent, as 0 when it was never set.
        ''' </summary>
        Public Function GetPriaPackage(ByVal request As eRecord.Proxies.Acclaim.GetPackageRequest) As eRecord.Proxies.Acclaim.GetPackageResponse Implements eRecord.Proxies.Acclaim.IeRecordService.GetPriaPackage
            Return MyBase.Channel.GetPriaPackage(request)
        End Function
        
        ''' <summary>
        ''' The reply's ErrorMessage and DocTypes both come back as received, with no check made
        ''' here.
        ''' </summary>
        Public Function GetSubmitterDocTypes(ByVal request As eRecord.Proxies.Acclaim.GetDocTypesRequest) As eRecord.Proxies.Acclaim.GetDocTypesResponse Implements eRecord.Proxies.Acclaim.IeRecordService.GetSubmitterDocTypes
            Return MyBase.Channel.GetSubmitterDocTypes(request)
        End Function
        
        ''' <summary>
        ''' DocTypeKey is required in the request, so a Nothing value goes out as a nil element.
        ''' </summary>
        Public Function GetSubmitterIndexFields(ByVal request As eRecord.Proxies.Acclaim.GetIndexFieldsRequest) As eRecord.Proxies.Acclaim.GetIndexFieldsResponse Implements eRecord.Proxies.Acclaim.IeRecordService.GetSubmitterIndexFields
            Return MyBase.Channel.GetSubmitterIndexFields(request)
        End Function
        
        ''' <summary>
        ''' As with the other operations, the reply object is returned exactly as the channel
        ''' produced it.
        ''' </summary>
        Public Function GetSubmitterQueueCodes(ByVal request As eRecord.Proxies.Acclaim.GetQueueCodesRequest) As eRecord.Proxies.Acclaim.GetQueueCodesResponse Implements eRecord.Proxies.Acclaim.IeRecordService.GetSubmitterQueueCodes
            Return MyBase.Channel.GetSubmitterQueueCodes(request)
        End Function
    End Class
    
End Namespace
