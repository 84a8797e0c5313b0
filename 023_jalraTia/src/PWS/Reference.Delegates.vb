' Declares four delegate signatures in the PWS namespace, each pairing an Object sender with its
' own event-argument type, so that handlers get a strongly typed argument without casting.
Option Strict On
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PWS
    
    ''' <summary>
    ''' Handlers attached through this delegate receive MakePaymentCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub MakePaymentCompletedEventHandler(ByVal sender As Object, ByVal e As MakePaymentCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the other delegates, typed to PayCitationsCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub PayCitationsCompletedEventHandler(ByVal sender As Object, ByVal e As PayCitationsCompletedEventArgs)
    
    ''' <summary>
    ''' This is separate from the PayCitations handler because its argument type differs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub PayCitationsSecureCompletedEventHandler(ByVal sender As Object, ByVal e As PayCitationsSecureCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers attached through this delegate receive CalcConvenienceFeeCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.79.0")>  _
    Public Delegate Sub CalcConvenienceFeeCompletedEventHandler(ByVal sender As Object, ByVal e As CalcConvenienceFeeCompletedEventArgs)
    
End Namespace
