Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace OnCore
    
    ''' <summary>
    ''' XmlSerializer writes and reads each member by its name in this namespace, so renaming a
    ''' member changes the text exchanged with the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://aptitudesolutions.com")>  _
    Public Enum enTransactionStatus
        
        ''' <summary>
        ''' As the first member, Unknown has value zero, so a status that was never assigned reads
        ''' as Unknown.
        ''' </summary>
        Unknown
        
        NotFound
        
        Unrecordable
        
        AwaitingValidation
        
        ValidatedPendingRecording
        
        Recorded
        
        Suspended
        
        Voided
        
        NotAnErecording
        
        BelongsToAnotherAgent
        
        NotRecorded
        
        Completed
    End Enum
    
    ''' <summary>
    ''' The handler receives the outcome of the background verify call.
    ''' </summary>
    ' The three handlers below are declared once, in Reference.CompletedEvents.vb (the other piece of this proxy).
    '     <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    '     Public Delegate Sub Verify_TransactionCompletedEventHandler(ByVal sender As Object, ByVal e As Verify_TransactionCompletedEventArgs)
    
    '     <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    '     Public Delegate Sub Update_WSErecordCompletedEventHandler(ByVal sender As Object, ByVal e As Update_WSErecordCompletedEventArgs)
    
    '     <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    '     Public Delegate Sub Update_Agent_CertificateCompletedEventHandler(ByVal sender As Object, ByVal e As Update_Agent_CertificateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")>  _
    Public Delegate Sub VersionCompletedEventHandler(ByVal sender As Object, ByVal e As VersionCompletedEventArgs)
    
End Namespace
