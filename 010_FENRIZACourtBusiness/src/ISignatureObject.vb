Imports System.IO

Public Interface ISignatureObject

#Region "Methods"
    ''' <summary>
    ''' Two overloads, for an in-memory image or a stream.
    ''' </summary>
    Sub ImportSignature(pDrawingImage As Drawing.Image)
    Sub ImportSignature(pStream As Stream)
#End Region

#Region "Properties"
    'We have this property for the string value as opposed to a
    'cDocumentTemplateDataField object because on the client
    'side, our cDocumentTemplateDataField objects do
    'not expose a value
    ReadOnly Property SignatureField() As String 'field name of the signature block as used for the SignatureBlocks table which is assigned to a cDocumentTemplateDataField.FieldName
    ''' <summary>
    ''' Description shown with this signature.
    ''' </summary>
    Property SignatureDescription() As String ' The description associated with this signature object
    ''' <summary>
    ''' Name of the field where the signature is placed.
    ''' </summary>
    Property ExpectedSignature() As String 'The name of the field where the signature goes.
#End Region

End Interface
