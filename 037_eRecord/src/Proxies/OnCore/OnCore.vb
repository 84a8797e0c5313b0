' Twenty completion delegate types for the asynchronous calls of a recording web-service proxy,
' plus the transaction-status enumeration. Each delegate receives the sender and the like-named
' completed event-args type, so handlers are written per operation, and one handler method cannot
' be shared across operations whose event-args differ. enTransactionStatus is exchanged as XML
' text through XmlSerializer, tied to the XML namespace given on its XmlTypeAttribute.
Namespace Proxies.OnCore

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Agent_Document_RequestCompletedEventHandler(ByVal sender As System.Object, ByVal e As Agent_Document_RequestCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_County_CertificateCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_County_CertificateCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_Deed_And_Mortgage_Doc_TypesCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_Deed_And_Mortgage_Doc_TypesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_DoctypesCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_DoctypesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_Other_Required_Documents_For_Doc_TypesCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_Other_Required_Documents_For_Doc_TypesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_PRIA_BlobCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_PRIA_BlobCompletedEventArgs)

''' <summary>
''' Get_PRIA_Package and Get_PRIA_Package_No_Images have separate delegate and event-args types, so
''' switching a caller from one to the other means changing the handler signature too.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_PRIA_PackageCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_PRIA_PackageCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_PRIA_Package_No_ImagesCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_PRIA_Package_No_ImagesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_RecordableFieldsCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_RecordableFieldsCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_RequiredRecordableFieldsCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_RequiredRecordableFieldsCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_Sent_PRIA_PackageCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_Sent_PRIA_PackageCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_Transaction_FeesCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_Transaction_FeesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Get_Transaction_StatusCompletedEventHandler(ByVal sender As System.Object, ByVal e As Get_Transaction_StatusCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Return_PRIA_PackageCompletedEventHandler(ByVal sender As System.Object, ByVal e As Return_PRIA_PackageCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Send_PRIA_Package_Via_EMailCompletedEventHandler(ByVal sender As System.Object, ByVal e As Send_PRIA_Package_Via_EMailCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Submit_PRIA_PackageCompletedEventHandler(ByVal sender As System.Object, ByVal e As Submit_PRIA_PackageCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Update_Agent_CertificateCompletedEventHandler(ByVal sender As System.Object, ByVal e As Update_Agent_CertificateCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Update_WSErecordCompletedEventHandler(ByVal sender As System.Object, ByVal e As Update_WSErecordCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub Verify_TransactionCompletedEventHandler(ByVal sender As System.Object, ByVal e As Verify_TransactionCompletedEventArgs)

''' <summary>
''' Version also appears in the other proxy namespaces; this delegate binds only to this namespace's
''' VersionCompletedEventArgs.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")> _
Public Delegate Sub VersionCompletedEventHandler(ByVal sender As System.Object, ByVal e As VersionCompletedEventArgs)

''' <summary>
''' Members take the values 0 to 10 in the listed order, so the order is not a workflow ranking.
''' Recorded is 5, while Suspended 6, Voided 7 and NotRecorded 10 come after it, so a test such as
''' status &gt;= Recorded also matches those.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42"), _
System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://aptitudesolutions.com")> _
Public Enum enTransactionStatus
    ''' <summary>
    ''' Unknown is 0, so a status field never filled from a response reads as Unknown.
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
    ''' <summary>
    ''' XmlSerializer maps text to members by name, so a status string not listed here makes
    ''' deserialization throw an InvalidOperationException rather than fall back to Unknown.
    ''' </summary>
    NotRecorded
End Enum

End Namespace
