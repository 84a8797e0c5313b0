#Region "Imports"
Imports System
Imports System.Drawing
Imports FENRIZA.SharedRemoting.Attributes
#End Region

''' <summary>
''' Visible fields used in templates.  These fields are either prompte to the user,
''' or read from the application for insertion into a document.
''' </summary>
''' <remarks>This enumeration is especially important in the writing of templates.
''' All templates MUST have a table named tblFields.  This table will contain several
''' columns.  The following is required:
''' FieldName    DisplayName    FieldType
''' FieldName MUST match the enumeration element.  This is how the parser finds fields to update in a document.
''' DisplayName must provide a label to display to the user if this field is prompted.
''' FieldType must contain an OrdinalID from the <see cref="FieldType"></see> enumeration.</remarks>
Public Enum DocumentTemplateDataField
    ''' <summary>
    ''' Template tblFields rows look fields up by member name, so renaming a member breaks
    ''' existing templates. Signature is 0.
    ''' </summary>
    <EnumDisplay(Name:="Signature"), SignatureField()> _
    Signature = 0 'leave the fkey for documentfreeform on the selected template on as  0 to ignore 'or 1 for ignore
    ''' <summary>
    ''' SigningDate is 1; both members are marked as signature fields.
    ''' </summary>
    <EnumDisplay(Name:="Date Order Signed"), SignatureField()> _
    SigningDate = 1  'do not use for any other use the Date/time order signed
End Enum
