Imports ElvaRo.Conversion

#Region "tblCourtTypeFees Collection Class"

''' <summary>
''' Each Is...FeeID check answers for one fee and court type pair. It is True when a loaded row
''' joins them under that special use code.
''' </summary>
<System.ComponentModel.Description("Joiner table between tblCourtType and tblFee to link default fees to court case type. - Collection of cCourtTypeFee objects for tblCourtTypeFee Table")> _
Public Class cCourtTypeFees

    Inherits cBaseCourtTypeFees

#Region "Collection Class Constructor Methods"

    ''' <summary>
    ''' The True argument turns any call to this constructor into a compile error, not just a
    ''' warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The database and cGlobal go to the base class. The members below read GlobalClass and
    ''' _DB_ from there.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New


#End Region

#Region "Properties"

#Region "tblCourtTypeFee has NO extended properties PLACE CUSTOM CODE HERE"
#Region "Is/Has/Get ____ () functions here"
    ''' <summary>
    ''' Tests to see if the FeeID is the restitution fee and if the CourtTypeID is the One that can charge Restitution.
    ''' </summary>
    ''' <param name="pFeeID">The FeeID</param>
    ''' <param name="pCourtTypeID">The CourtTypeID that is to charge the fee.</param>
    ''' <remarks>It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level. 
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of restitution
    ''' to a case and not the juvenile court.</remarks>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the restitution fee. False if the given CourtTypeID can not add a Restitution fee.</returns>
    Default Public ReadOnly Property IsRestitutionFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            ' As the Default property, fees(feeID, courtTypeID) on a collection instance reads
            ' this check.
            Dim sSpecialUseCode As Int16
            ' The special use code is found by its lookup description, so the number comes
            ' from the data, not from this code. With no RESTITUTION lookup the rows are never
            ' scanned and every fee gets False. Active is not tested, so an inactive row still
            ' counts. Only rows already loaded into this collection are seen.
            If GlobalClass.Lookups.GetByDescription("RESTITUTION", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("RESTITUTION", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tests to see if the FeeID is the Partial Payment fee and if the CourtTypeID is the One that can charge Partial Payment.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the Partial Payment fee. False if the given CourtTypeID can not add a Partial Payment fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of Partial Payment
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsPartialPaymentFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no PARTIALPAYMENT lookup the answer is
            ' False without scanning, and inactive rows count.
            If GlobalClass.Lookups.GetByDescription("PARTIALPAYMENT", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("PARTIALPAYMENT", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tests to see if the FeeID is Affidavit fee then if the CourtTypeID is the One that can charge the Affidavit
    ''' Very similar to Is/HasRestitution/PartialPayment, but the reason it's here, is because Although Juvenile can 
    ''' have the fee of Affidavit added, it's not refundable to the victim. This class allows that fee and distribution 
    ''' to be created the right way for both types.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the Affidavit fee. False if the given CourtTypeID can not add a Affidavit fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of Affidavit
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsAffidavitFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' With no AFFIDAVIT lookup the answer is False without scanning, and inactive rows
            ' count.
            If GlobalClass.Lookups.GetByDescription("AFFIDAVIT", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("AFFIDAVIT", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    ' This check goes through eSpecialUseCode, which parses the stored short
                    ' into FeeSpecialUse before comparing. The other checks compare
                    ' SpecialUseCode directly. Enum.Parse accepts any numeric string, so a
                    ' code with no name in the enum still compares by its number.
                    If CourtTypeFee.eSpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tests to see if the FeeID is the Fine fee and if the CourtTypeID is the One that can charge Fine.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the Fine fee. False if the given CourtTypeID can not add a Fine fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of Fine
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsFineFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no FINE lookup the answer is False, and
            ' inactive rows count.
            If GlobalClass.Lookups.GetByDescription("FINE", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("FINE", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Tests to see if the FeeID is the AdditionalFine fee and if the CourtTypeID is the One that can charge AdditionalFine.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the AdditionalFine fee. False if the given CourtTypeID can not add a AdditionalFine fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of AdditionalFine
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsAdditionalFineFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no ADDITIONALFINE lookup the answer is
            ' False, and inactive rows count.
            If GlobalClass.Lookups.GetByDescription("ADDITIONALFINE", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("ADDITIONALFINE", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tests to see if the FeeID is the Registry fee and if the CourtTypeID is the One that can charge Registry.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the Registry fee. False if the given CourtTypeID can not add a Registry fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of Registry
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsRegistryFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no REGISTRY lookup the answer is False,
            ' and inactive rows count.
            If GlobalClass.Lookups.GetByDescription("REGISTRY", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("REGISTRY", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tests to see if the FeeID is the SchoolElectionFee fee and if the CourtTypeID is the One that can charge SchoolElectionFee.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the SchoolElectionFee fee. False if the given CourtTypeID can not add a SchoolElectionFee fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of SchoolElectionFee
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsSchoolElectionFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no SCHOOLELECTIONFEE lookup the answer is
            ' False, and inactive rows count.
            If GlobalClass.Lookups.GetByDescription("SCHOOLELECTIONFEE", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("SCHOOLELECTIONFEE", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Tests to see if the FeeID is the EscrowDeposit fee and if the CourtTypeID is the One that can charge EscrowDeposit.
    ''' </summary>
    ''' <param name="FeeID"></param>
    ''' <param name="CourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the EscrowDeposit fee. False if the given CourtTypeID can not add a EscrowDeposit fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of EscrowDeposit
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsEscrowDepositFeeID(ByVal FeeID As Integer, ByVal CourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no ESCROWDEPOSIT lookup the answer is
            ' False, and inactive rows count.
            If GlobalClass.Lookups.GetByDescription("ESCROWDEPOSIT", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("ESCROWDEPOSIT", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    ' The parameters share their names with the row properties.
                    ' CourtTypeFee.FeeID is the row's value, and the bare FeeID and
                    ' CourtTypeID are the arguments.
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = CourtTypeID AndAlso CourtTypeFee.FeeID = FeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Tests to see if the FeeID is the Extension fee and if the CourtTypeID is the One that can charge Extension.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the Extension fee. False if the given CourtTypeID can not add a Extension fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of Extension
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsExtensionFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no EXTENSION lookup the answer is False,
            ' and inactive rows count.
            If GlobalClass.Lookups.GetByDescription("EXTENSION", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("EXTENSION", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Tests to see if the FeeID is the Garnishment fee and if the CourtTypeID is the One that can charge Garnishment.
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <param name="pCourtTypeID"></param>
    ''' <value></value>
    ''' <returns>True if the CourtTypeID/FeeID is set to charge the Garnishment fee. False if the given CourtTypeID can not add a Garnishment fee.</returns>
    ''' <remarks>1. It's done at the Court Type Level because the court types are allowed or not allowed to charge the fee at that level.
    ''' So setting it at the court type level in this fashion allows this to be set that only the criminal court can add a charge of Garnishment
    ''' to a case and not the juvenile court.</remarks>
    Public ReadOnly Property IsGarnishmentFeeID(ByVal pFeeID As Integer, ByVal pCourtTypeID As Integer) As Boolean
        Get
            Dim sSpecialUseCode As Int16
            ' Same rule as IsRestitutionFeeID. With no GARNISHMENT lookup the answer is False,
            ' and inactive rows count.
            If GlobalClass.Lookups.GetByDescription("GARNISHMENT", "SpecialUseCode") IsNot Nothing Then
                sSpecialUseCode = CInt16FromObj(GlobalClass.Lookups.GetByDescription("GARNISHMENT", "SpecialUseCode").Code)
                For Each CourtTypeFee As cCourtTypeFee In Me
                    If CourtTypeFee.SpecialUseCode = sSpecialUseCode AndAlso CourtTypeFee.CourtTypeID = pCourtTypeID AndAlso CourtTypeFee.FeeID = pFeeID Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Tests to see if the FeeID is the Refund fee
    ''' </summary>
    ''' <param name="feeID">The FeeID</param>
    ''' <returns>True if an active court type fee with this FeeID has the refund special use code.</returns>
    Public Function IsRefundFeeID(ByVal feeID As Integer) As Boolean
        ' The special use code is fixed here rather than read from the lookup table, so it
        ' must match the stored SpecialUseCode exactly. Unlike the Is...FeeID properties, any
        ' court type qualifies and the row must be Active.
        Dim CourtTypeFees = (From i As cCourtTypeFee In Me Where i.FeeID = feeID AndAlso i.SpecialUseCode = 22 AndAlso i.Active).ToList
        Return (CourtTypeFees.Count > 0)
    End Function

    ''' <summary>
    ''' Tests to see if the FeeID is the Overage fee
    ''' </summary>
    ''' <param name="feeID">The FeeID</param>
    ''' <returns>True if an active court type fee with this FeeID has the overage special use code.</returns>
    Public Function IsOverageFeeID(ByVal feeID As Integer) As Boolean
        ' Same rule as IsRefundFeeID, with its own fixed code: any court type qualifies, only
        ' active rows count, and one match is enough for True.
        Dim CourtTypeFees = (From i As cCourtTypeFee In Me Where i.FeeID = feeID AndAlso i.SpecialUseCode = 23 AndAlso i.Active).ToList
        Return (CourtTypeFees.Count > 0)
    End Function
#End Region
#End Region

#End Region

#Region "Overridable Functions"

    ''' <summary>
    ''' The first row in collection order with the given Active flag and code wins, whatever its
    ''' court type or fee. Nothing if no row matches.
    ''' </summary>
    Public Overrides Function GetByActiveSpecialUseCode(ByVal pActive As Boolean, ByVal pSpecialUseCode As Short) As cCourtTypeFee
        For Each aFee As cCourtTypeFee In Me
            If aFee.Active = pActive AndAlso aFee.SpecialUseCode = pSpecialUseCode Then
                Return aFee
            End If
        Next
        Return Nothing
    End Function

#End Region

End Class

<System.ComponentModel.Description("Joiner table between tblCourtType and tblFee to link default fees to court case type. - Individual Row Class for the tblCourtTypeFee Table")> _
Public Class cCourtTypeFee

    Inherits cBaseCourtTypeFee

#Region "Individual Row Class Constructor Methods"

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

#End Region

#Region "Properties"

#Region "tblCourtTypeFee has NO extended properties PLACE CUSTOM CODE HERE"

    Public Property eSpecialUseCode() As FeeSpecialUse
        Get
            ' Enum.Parse is given the number as text, so a stored code with no name in
            ' FeeSpecialUse still parses to that number rather than failing.
            Return DirectCast(System.Enum.Parse(GetType(FeeSpecialUse), SpecialUseCode.ToString()), FeeSpecialUse)
        End Get
        Set(ByVal value As FeeSpecialUse)
            ' Stores the enum's underlying number. Convert.ToInt16 throws OverflowException
            ' for a value outside the Int16 range.
            SpecialUseCode = Convert.ToInt16(value)
        End Set
    End Property

    ''' <summary>
    ''' Wraps the string property with the enumerated type. 
    ''' </summary>
    ''' <value>The interest being charge by a fee.</value>
    ''' <returns></returns>
    ''' <remarks>Unknown, Simple, Compounded  </remarks>
    Public Property enumInterestType() As cCaseFee.eInterestType
        Get
            ' Enum.Parse returns Object, so this relies on implicit conversion to
            ' eInterestType.
            Return System.Enum.Parse(GetType(cCaseFee.eInterestType), InterestType.ToString())
        End Get
        Set(ByVal value As cCaseFee.eInterestType)
            ' The enum's number is what gets stored in InterestType.
            InterestType = value
        End Set
    End Property

    Public ReadOnly Property Fee() As cFee
        Get
            ' Contains guards the indexer, so a FeeID missing from the global fee list gives
            ' Nothing.
            If GlobalClass.Fees.Contains(FeeID) Then
                Return GlobalClass.Fees(FeeID)
            End If
            Return Nothing
        End Get
    End Property
#End Region

#End Region

End Class

#End Region

#Region "tblCourtTypeJudge Class"

<System.ComponentModel.Description("Links Judges to Court Types - Collection of cCourtTypeJudge objects for tblCourtTypeJudge Table")> _
Public Class cCourtTypeJudges

    Inherits cBaseCourtTypeJudges

#Region "Collection Class Constructor Methods"

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

#End Region

#Region "tblCourtTypeJudge has NO extended properties properties and methods PLACE CUSTOM CODE HERE"

    ''' <summary>
    ''' The first row matching both IDs is returned, and Nothing if none does.
    ''' </summary>
    Public Function GetByCourtTypeIDJudgeID(ByVal piCourtTypeID As Integer, ByVal piJudgeID As Integer) As cCourtTypeJudge
        For Each aCourtTypeJudge As cCourtTypeJudge In Me
            With aCourtTypeJudge
                If .CourtTypeID = piCourtTypeID AndAlso .JudgeID = piJudgeID Then
                    Return aCourtTypeJudge
                End If
            End With
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a list of judges that can hear recusals.
    ''' </summary>
    ''' <param name="piCourtTypeID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CourtTypeRecusalHearingJudges(ByVal piCourtTypeID As Integer) As cParties
        ' When no judge qualifies, the result is an empty cParties, not Nothing.
        Dim mcParties As New cParties(_DB_, _GlobalClass)
        ' The load runs on this instance, so the call changes the rows this collection holds.
        ' The scan below sees only what that load returned.
        LoadByCourtTypeID(piCourtTypeID)
        For Each aCourtTypeJudge As cCourtTypeJudge In Me
            With aCourtTypeJudge
                ' This CourtType Judge may hear a recusal.
                If .RecusalHearingJudge AndAlso .AllowAutoAssign Then

                    Dim aParty As New cParty(_DB_, _GlobalClass)
                    ' Each qualifying judge is loaded separately by JudgeID to read its
                    ' Active flag, one load per row.
                    aParty.Load(.JudgeID)
                    If aParty.Active Then 'Only display active judges.
                        mcParties.Add(aParty)
                    Else
                        aParty.Dispose()
                    End If

                End If
            End With
        Next
        Return mcParties
    End Function

#End Region

End Class

<System.ComponentModel.Description("Links Judges to Court Types - Individual Row Class for the tblCourtTypeJudge Table")> _
Public Class cCourtTypeJudge

    Inherits cBaseCourtTypeJudge

#Region "Individual Row Class Constructor Methods"

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

#End Region

#Region "tblCourtTypeJudge has NO extended properties PLACE CUSTOM CODE HERE"

#End Region

End Class

#End Region

#Region "tblCourtTypePresentation Collection Class"

<System.ComponentModel.Description("(tblCourtTypePresentation table has no MS_Description Extended Property) - Collection of cCourtTypePresentation objects for tblCourtTypePresentation Table")> _
Public Class cCourtTypePresentations

    Inherits cBaseCourtTypePresentations

#Region "Collection Class Constructor Methods"

    ''' <summary>
    ''' Without the True argument, a call to this constructor still compiles, with only a
    ''' warning, unlike the fee and judge classes.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New() 'Don't have a proper database connection
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal) 'Must call parent constructor to initialize data.
        MyBase.New(pDB, pGlobal)
    End Sub

#End Region

End Class

<System.ComponentModel.Description("(tblCourtTypePresentation table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypePresentation Table")> _
Public Class cCourtTypePresentation

    Inherits cBaseCourtTypePresentation

#Region "Individual Row Class Constructor Methods"

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property GeneralPresentationKey() As String
        Get
            Return ConstructGeneralPresentationKey()
        End Get
    End Property


    Public ReadOnly Property SentencingPresentation() As cSentencingPresentation
        Get
            ' Falls back to the first sentencing presentation when the ID is zero or less or
            ' missing from the global list. Nothing therefore means only that the list is
            ' empty, and a caller cannot tell a fallback from a real match.
            If SentencingPresentationID > 0 Then
                If GlobalClass.SentencingPresentations.Contains(SentencingPresentationID) Then
                    Return GlobalClass.SentencingPresentations(SentencingPresentationID)
                Else 'return the first one if there happens to be one in the collection
                    If GlobalClass.SentencingPresentations.Count() > 0 Then
                        Return GlobalClass.SentencingPresentations.Items(0)
                    End If
                End If
            Else
                'return the first one if there happens to be one in the collection
                If GlobalClass.SentencingPresentations.Count() > 0 Then
                    Return GlobalClass.SentencingPresentations.Items(0)
                End If
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property IsProbationCase() As Boolean
        Get
            ' The text is trimmed and upper-cased before comparing, so " prob " also counts as
            ' a probation case.
            If (General_HeaderFormat.Trim.ToUpper = "PROB") Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Private Function ConstructGeneralPresentationKey() As String

        Dim sGeneralPresentationKey As String

        ' Ten values are joined by "|" in fixed order, giving nine separators. Values a
        ' through j give "a|b|c|d|e|f|g|h|i|j". Two presentations share a key only when all
        ' ten values match. Reordering or adding a field changes every key.
        sGeneralPresentationKey = General.ToString & "|" & General_HeaderFormat.ToString & "|" & _
                                    General_Parties.ToString & "|" & General_PartiesFormat.ToString & "|" & _
                                    General_Events.ToString & "|" & General_Compliances.ToString & "|" & _
                                    General_Charges.ToString & "|" & General_Dockets.ToString & "|" & _
                                    General_ActiveProcess.ToString & "|" & General_Registry.ToString

        Return sGeneralPresentationKey

    End Function

#Region "Get Lookup Functions"

    Public Function GetLookupGroupByPropertyName(ByVal pPropertyName As String) As String

        Select Case pPropertyName
            Case "CourtActionTaken"
                ' The court type specific group is tried first. For property CourtActionTaken
                ' and a court type named CRIMINAL, the group CourtActionTakenCRIMINAL is used
                ' when it exists, else the plain CourtActionTaken group.
                Dim sCourtActionTakenGroup As String = String.Format("{0}{1}", pPropertyName, GlobalClass.CourtTypes.GetByCourtTypeID(CourtTypeID).CourtType)
                If GlobalClass.Lookups.LookupGroupExists(sCourtActionTakenGroup) Then
                    Return sCourtActionTakenGroup
                Else
                    Return pPropertyName
                End If
            Case "ProbationTypeCode"
                ' ProbationType comes through the SentencingPresentation fallback, so an ID
                ' that is not found still yields the first presentation's value.
                If SentencingPresentation IsNot Nothing Then
                    Return SentencingPresentation.ProbationType
                End If
            ' ProbationLengthCode and any name not listed fall out of the Select, and the
            ' function returns Nothing, the default String value. ProbationTypeCode also gives
            ' Nothing when there are no sentencing presentations.
            Case "ProbationLengthCode"
        End Select

    End Function

#End Region

#End Region

End Class

#End Region

#Region "tblCourtTypeProcessActionType Collection Class"

<System.ComponentModel.Description("Table containg information that relates tblCourtType to tblProcessActionType - Collection of cCourtTypeProcessActionType objects for tblCourtTypeProcessActionType Table")> _
Public Class cCourtTypeProcessActionTypes

    Inherits cBaseCourtTypeProcessActionTypes

#Region "Collection Class Constructor Methods"

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

#End Region

#Region "tblCourtTypeProcessActionType has NO extended properties properties and methods PLACE CUSTOM CODE HERE"

    ''' <summary>
    ''' Two passes. A row flagged CourtTypeDefault wins. Otherwise the first row for the court
    ''' type in collection order is returned, and Nothing if the court type has no rows.
    ''' </summary>
    Public Function GetDefaultByCourtTypeID(ByVal pCourtTypeID As Integer) As cCourtTypeProcessActionType
        For Each aCourtTypeProcessActionType As cCourtTypeProcessActionType In Me
            With aCourtTypeProcessActionType
                If .CourtTypeID = pCourtTypeID AndAlso .CourtTypeDefault Then
                    Return aCourtTypeProcessActionType
                End If
            End With
        Next

        For Each aCourtTypeProcessActionType As cCourtTypeProcessActionType In Me
            With aCourtTypeProcessActionType
                If .CourtTypeID = pCourtTypeID Then
                    Return aCourtTypeProcessActionType
                End If
            End With
        Next
        Return Nothing
    End Function

    Public Function GetBy_CrtTypID_ProcActnTypID_CaseTypID(ByVal pCourtTypeID As Integer, ByVal pProcessActionTypeID As Integer, ByVal pCaseTypeId As Integer) As cCourtTypeProcessActionType
        ' An exact CaseTypeID match is preferred. Otherwise the row with CaseTypeID 0 serves
        ' every case type for that court type and action. If neither exists the result is
        ' Nothing. With pCaseTypeId 0, both branches find the same row.
        If (From i As cCourtTypeProcessActionType In Me Where i.CourtTypeID = pCourtTypeID AndAlso i.ProcessActionTypeID = pProcessActionTypeID AndAlso i.CaseTypeID = pCaseTypeId).Count > 0 Then
            Return (From i As cCourtTypeProcessActionType In Me Where i.CourtTypeID = pCourtTypeID AndAlso i.ProcessActionTypeID = pProcessActionTypeID AndAlso i.CaseTypeID = pCaseTypeId).FirstOrDefault()
        Else
            Return (From i As cCourtTypeProcessActionType In Me Where i.CourtTypeID = pCourtTypeID AndAlso i.ProcessActionTypeID = pProcessActionTypeID AndAlso i.CaseTypeID = 0).FirstOrDefault()
        End If
    End Function
#End Region

End Class

<System.ComponentModel.Description("Table containg information that relates tblCourtType to tblProcessActionType - Individual Row Class for the tblCourtTypeProcessActionType Table")> _
Public Class cCourtTypeProcessActionType

    Inherits cBaseCourtTypeProcessActionType

#Region "Individual Row Class Constructor Methods"

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

#End Region

#Region "Properties"

#Region "tblCourtTypeProcessActionType has NO extended properties properties PLACE CUSTOM CODE HERE"

    Dim _processActionType As cProcessActionType = Nothing
    Public ReadOnly Property ProcessActionType() As cProcessActionType
        Get
            ' The first lookup that finds something is cached, and a later change to
            ' ProcessActionTypeID does not refresh it. A Nothing result is not kept, so a miss
            ' is looked up again on every read.
            If _processActionType Is Nothing Then
                _processActionType = GlobalClass.ProcessActionTypes.GetByProcessActionTypeID(ProcessActionTypeID)
            End If
            Return _processActionType
        End Get
    End Property

#End Region

#End Region

End Class

#End Region

#Region "tblCourtTypeQuery Collection Class"

<System.ComponentModel.Description("Contains which queries (reports) can be seen by which court types (used by main Print menu).   - Collection of cCourtTypeQuery objects for tblCourtTypeQuery Table")> _
Public Class cCourtTypeQueries

    Inherits cBaseCourtTypeQueries

#Region "Collection Class Constructor Methods"

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

#End Region

#Region "Overridden Methods"

    Public Overrides Function LoadByQueryID(ByVal pQueryID As Integer) As Integer
        ' Loads through the stored procedure named here, passing @QueryID. The return value is
        ' whatever LoadProcedure returns.
        Return MyBase.LoadProcedure("win_CourtTypeQueryByID_2_4", "@QueryID", pQueryID)
    End Function

#End Region

End Class

<System.ComponentModel.Description("Contains which queries (reports) can be seen by which court types (used by main Print menu).   - Individual Row Class for the tblCourtTypeQuery Table")> _
Public Class cCourtTypeQuery

    Inherits cBaseCourtTypeQuery

#Region "Individual Row Class Constructor Methods"

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New

#End Region

End Class

#End Region
