' Members and small types that the hand-written case, party, docket and compliance classes use. The
' code values follow the column descriptions of the tables that store them.

Partial Public Class cAutoFeeField
    ''' <summary>tblAutoFeeField.AddType: 0 = always add the fee; 2 = add it only when the case has no fee of that kind.</summary>
    Public Enum eAddType As Short
        ALWAYS = 0
        NOFEE = 2
    End Enum
End Class

Partial Public Class cAutoTaskField
    ''' <summary>tblAutoTaskField.AddType: 0 = always add; 1 = add when the case has no incomplete task of the type; 2 = add when it has no task of the type.</summary>
    Public Enum eAddType As Short
        Always = 0
        NoneOpen = 1
        NoneInCompleted = 2
    End Enum
End Class

Partial Public Class cAutoDisposition
    ''' <summary>The kind of record the disposition field belongs to, from FieldTableName (tblCase, tblCaseCharge, tblCaseParty).</summary>
    Public ReadOnly Property ObjectType As CourtConstants.Constants.ObjectType
        Get
            Select Case If(FieldTableName, "").Trim.ToLower
                Case "tblcase"
                    Return CourtConstants.Constants.ObjectType.Case
                Case "tblcasecharge"
                    Return CourtConstants.Constants.ObjectType.Charge
                Case "tblcaseparty"
                    Return CourtConstants.Constants.ObjectType.Party
                Case Else
                    Return CourtConstants.Constants.ObjectType.Other
            End Select
        End Get
    End Property
End Class

Partial Public Class cCasePartyType
    ''' <summary>tblCasePartyType.DefaultTransactionParty: 0 = not selected, 1 = this party, 2 = this party's attorney (the first child of the party).</summary>
    Public Enum TransactionParty As Short
        None = 0
        PartyType = 1
        QueueOwnerFirstChildOfParent = 2
    End Enum
End Class

Partial Public Class cCaseParties
    ''' <summary>tblCasePartyType.SpecialUseCode values that the case rules test (set per court in the party type table).</summary>
    Public Enum EnumSpecialUseType As Short
        None = 0
        ProbationOfficer = 1
        DefendantAndRePresentative = 2
    End Enum
End Class

Partial Public Class cPartyImage
    ''' <summary>The images of this party image record, by document sequence (the same collection as Documents).</summary>
    Default Public ReadOnly Property Item(ByVal piDocumentSequence As Integer) As cDocuments
        Get
            Return Documents(piDocumentSequence)
        End Get
    End Property
End Class

Namespace BLL
    ''' <summary>tblPartyName.PartyNameType: 0 is the party's own (primary) name, 1 an alias.</summary>
    Public Enum PartyNameType As Short
        Defendant = 0
        [Alias] = 1
    End Enum

    ''' <summary>tblCaseCompliance.TCATSD6Action: 0 = not sent, 1 = D6 add, 2 = sent, 3 = D6 clearance (removal).</summary>
    Public Enum CaseEventType As Integer
        NotTransmitted = 0
        TCATSD6Added = 1
        TCATSD6Sent = 2
        TCATSD6Removed = 3
    End Enum
End Namespace

''' <summary>Small helpers shared by the calendar rules.</summary>
Public Module SharedModule
    ''' <summary>True when the two date ranges overlap (a range ending exactly when the other starts does not).</summary>
    Public Function RangeOverlap(ByVal start1 As Date, ByVal end1 As Date, ByVal start2 As Date, ByVal end2 As Date) As Boolean
        Return start1 < end2 AndAlso start2 < end1
    End Function
End Module

Namespace Global.CourtConstants
    Partial Public NotInheritable Class Constants
        ''' <summary>The record a rule (auto disposition, auto docket field) applies to.</summary>
        Public Enum ObjectType
            Other = 0
            [Case] = 1
            Charge = 2
            Party = 3
        End Enum
    End Class
End Namespace
