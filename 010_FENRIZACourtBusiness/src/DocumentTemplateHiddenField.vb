#Region "Imports"
Imports System
Imports System.Drawing
#End Region

''' <summary>
''' Hidden fields are those typically part of the application which are not
''' prompted to the user.
''' </summary>
''' <remarks>These fields would include things such as 'tblCaseParty.PartyName'
''' which is not prompted by the user.
''' </remarks>
Public Enum DocumentTemplateHiddenField
    ''' <summary>
    ''' No explicit values, so these are 0 to 3 by position, and inserting a member shifts every
    ''' later value.
    ''' </summary>
    SignatureParty  'leave the fkey for documentfreeform on the selected template on as  0 to ignore ' Or 1 for ignore
    ScheduledCaseEvent  'do not use for anything else as this is for acknowledgement of document signature
    SignatureDate 'usage for acknowledgement date
    LoggedInUserSignature
End Enum
