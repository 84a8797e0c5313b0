' Wraps generated base classes for compliance docket codes, court-type docket code fees, payment
' plan types, payment providers and provider settings. Most classes only add a constructor that
' passes the database and global context to the base, plus an obsolete parameterless one. The
' payment plan type collection works out which plan types and fee ids apply to a case by trying
' case-type rows first, then court-type rows with no case type, then general rows or the court's
' default fee. The provider row flattens its name, endpoint and setting rows into one sorted list
' for the admin screen. The abstract provider collection holds an optional global context that
' falls back to the shared one, and loads rows by primary key or name with parameterized SQL.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<Description("(tblComplianceTypeDocketCode table has no MS_Description Extended Property) - Individual Row Class for the tblComplianceTypeDocketCode Table")>
Public Class cComplianceTypeDocketCode
    Inherits cBaseComplianceTypeDocketCode

    ''' <summary>
    ''' Preferred constructor, repeated in the other classes here: the base class receives the
    ''' database and global context it needs for loading and lookups.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

<Description("(tblCourtTypeDocketCodeFee table has no MS_Description Extended Property) - Collection of cCourtTypeDocketCodeFee objects for tblCourtTypeDocketCodeFee Table")>
Public Class cCourtTypeDocketCodeFees
    Inherits cBaseCourtTypeDocketCodeFees

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub


#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

<Description("(tblCourtTypeDocketCodeFee table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeDocketCodeFee Table")>
Public Class cCourtTypeDocketCodeFee
    Inherits cBaseCourtTypeDocketCodeFee

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

<Description("(tblPaymentPlanType table has no MS_Description Extended Property) - Collection of cPaymentPlanType objects for tblPaymentPlanType Table")>
Public Class cPaymentPlanTypes
    Inherits cBasePaymentPlanTypes

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' Filters only the items already loaded into this collection (Me), not GlobalClass, so load it
    ''' first. The result is never Nothing but may be empty. Example: a case with CaseTypeID 5 and
    ''' CourtTypeID 2 returns rows for case type 5 if any exist. Otherwise it returns rows for court
    ''' type 2 whose CaseTypeID is 0. If there are still none, it returns rows with both ids 0. A
    ''' Nothing case goes straight to the general rows.
    ''' </summary>
    Public Function GetPaymentPlanTypes(ByVal pcase As cCase) As List(Of cPaymentPlanType)

        Dim cpptypes As List(Of cPaymentPlanType) = New List(Of cPaymentPlanType)

        If pcase IsNot Nothing Then

            ' A CaseTypeID of zero or less skips the case-type match, so such a case is treated by
            ' court type alone.
            If pcase.CaseTypeID > 0 Then
                cpptypes = (From p In Me Where p.CaseTypeID = pcase.CaseTypeID Select p).ToList()
            End If

            ' Runs only when the case-type step found nothing. Requiring CaseTypeID = 0 keeps out
            ' rows that belong to some other case type under the same court.
            If cpptypes.Count = 0 AndAlso pcase.CourtTypeID > 0 Then
                cpptypes = (From p In Me Where p.CourtTypeID = pcase.CourtTypeID AndAlso p.CaseTypeID = 0 Select p).ToList()
            End If

        End If

        'still nothing then default to the general payment plan types
        If cpptypes.Count = 0 Then
            ' Also reached for a Nothing case, or when both ids are unset or unmatched.
            cpptypes = (From p In Me Where p.CourtTypeID = 0 AndAlso p.CaseTypeID = 0 Select p).ToList()
        End If

        Return cpptypes

    End Function

    ''' <summary>
    ''' Used to determine if a Case or Court PaymentPlan Case Type is used when determining if a payment plan type for a defendant
    ''' </summary>
    ''' <param name="theCase"></param>
    ''' <param name="paymentPlanType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HasPaymentPlanTypeRecord(ByVal theCase As cCase, ByVal paymentPlanType As String) As Boolean

        ' Unlike GetPaymentPlanTypes, this reads GlobalClass.PaymentPlanTypes instead of this
        ' collection. It has no general-row fallback. Each tier runs only when GlobalClass's
        ' CaseTypes or CourtTypes Contains call accepts the case's id. A Nothing case returns
        ' False.
        Dim rtn As Boolean = False

        'first check to see if a payment plan with this case type exists so we can bypass the court type check if so
        If theCase IsNot Nothing AndAlso GlobalClass.CaseTypes.Contains(theCase.CaseTypeID) Then
            rtn = (From p In GlobalClass.PaymentPlanTypes Where p.CaseTypeID = theCase.CaseTypeID AndAlso p.PaymentPlanType = paymentPlanType Select p).Count > 0
        End If

        ' The court-type check is skipped once a case-type row matched, so the case type takes
        ' priority over the court.
        If rtn = False AndAlso theCase IsNot Nothing AndAlso GlobalClass.CourtTypes.Contains(theCase.CourtTypeID) Then
            ' CaseTypeID = 0 limits the court match to rows not tied to any case type, as in
            ' GetPaymentPlanTypes.
            rtn = (From p In GlobalClass.PaymentPlanTypes Where p.CourtTypeID = theCase.CourtTypeID AndAlso p.CaseTypeID = 0 AndAlso p.PaymentPlanType = paymentPlanType Select p).Count > 0
        End If


        Return rtn

    End Function

    ''' <summary>
    ''' Gets the selected paymentplan fee ids for the case
    ''' </summary>
    ''' <param name="theCase"></param>
    ''' <param name="paymentPlanType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PaymentPlanFees(ByVal theCase As cCase, ByVal paymentPlanType As String) As List(Of Integer)

        ' Unlike the two lookups above, this gathers fee ids from both the case-type and the
        ' court-type rows without stopping after the first tier. The list can hold ids from both
        ' tiers, including repeats.
        Dim rtn As List(Of Integer) = New List(Of Integer)
        ' Set by any matching plan row, even one with FeeID 0. Such a row still suppresses the
        ' court's default fee. Example: a case-type row for the plan with FeeID 0 and no court
        ' rows returns an empty list. With no matching rows at all and a court PartialPaymentFeeID
        ' of 12, the result is a list holding 12.
        Dim gotonedefined As Boolean = False

        If theCase IsNot Nothing AndAlso GlobalClass.CaseTypes.Contains(theCase.CaseTypeID) Then
            Dim plans As List(Of cPaymentPlanType) = (From p In GlobalClass.PaymentPlanTypes Where p.CaseTypeID = theCase.CaseTypeID AndAlso p.PaymentPlanType = paymentPlanType).ToList()
            For Each pp As cPaymentPlanType In plans
                gotonedefined = True
                ' Rows with no positive FeeID count as a defined plan but add no fee id.
                If pp.FeeID > 0 Then
                    rtn.Add(pp.FeeID)
                End If
            Next
            plans.Clear()
            plans = Nothing
        End If
        If theCase IsNot Nothing AndAlso GlobalClass.CourtTypes.Contains(theCase.CourtTypeID) Then
            Dim plans As List(Of cPaymentPlanType) = (From p In GlobalClass.PaymentPlanTypes Where p.CourtTypeID = theCase.CourtTypeID AndAlso p.CaseTypeID = 0 AndAlso p.PaymentPlanType = paymentPlanType).ToList()
            For Each pp As cPaymentPlanType In plans
                gotonedefined = True
                If pp.FeeID > 0 Then
                    rtn.Add(pp.FeeID)
                End If
            Next
            plans.Clear()
            plans = Nothing
        End If

        'if no pay plan type associated with a case type then use the defautl one
        If theCase IsNot Nothing AndAlso GlobalClass.CourtTypes.Contains(theCase.CourtTypeID) AndAlso Not gotonedefined Then
            ' Court default fee, used only when no plan row matched in either tier. A value of
            ' zero or less adds nothing, so the result can still be empty.
            Dim feeid As Integer = GlobalClass.CourtTypes(theCase.CourtTypeID).PartialPaymentFeeID
            If feeid > 0 Then
                rtn.Add(feeid)
            End If
        End If

        Return rtn

    End Function
End Class

<Description("(tblPaymentPlanType table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanType Table")>
Public Class cPaymentPlanType
    Inherits cBasePaymentPlanType


    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    ''' <summary>
    ''' Although this body has no explicit MyBase.New call, Visual Basic still runs the base class's
    ''' parameterless constructor.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
    End Sub
#End Region

    ''' <summary>
    ''' Get the service fee amount for this plan type
    ''' </summary>
    Public ReadOnly Property ServiceFeeAmount() As Decimal
        Get
            ' Recomputed on every read. It returns 0 when ServiceFeeID is not positive or
            ' GlobalClass.Fees has no fee with that id. Otherwise it returns that fee's
            ' FeeBaseAmount.
            Dim rtn As Decimal = 0

            If Me.ServiceFeeID > 0 Then

                Dim fee As cFee = GlobalClass.Fees.GetByID(Me.ServiceFeeID)
                If fee IsNot Nothing Then
                    rtn = fee.FeeBaseAmount
                End If

            End If

            Return rtn

        End Get
    End Property
End Class

<Description("Stores information about payment providers - Collection of cPaymentProvider objects for tblPaymentProvider Table")>
Public Class cPaymentProviders
    Inherits cBasePaymentProviders

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

<Description("Stores information about payment providers - Individual Row Class for the tblPaymentProvider Table")>
Public Class cPaymentProvider
    Inherits cBasePaymentProvider

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' Creates a SortedList of settings used by the Payment Provider Admin screen with the bonus settings to load/save the Name/APIURL(Endpoint) to the table
    ''' </summary>
    Public Function CreateSettings() As SortedList(Of String, String)

        ' SortedList.Add throws on a duplicate key. Two settings whose names match once trimmed
        ' and uppercased would make this throw, as would a setting key equal to one of the two
        ' "~~" keys.
        Dim rtn As New SortedList(Of String, String)

        rtn.Add("~~Name", Name)
        rtn.Add("~~Endpoint", Endpoint) 'constants for name and endpoint are saved kind of like a setting for the provider


        For Each psetting As cPaymentProviderSetting In PaymentProviderSettings
            ' Keys are trimmed and uppercased so callers can look settings up by their uppercase
            ' name. Values are only trimmed. A setting with a Nothing name or value makes Trim
            ' throw.
            rtn.Add(psetting.SettingName.Trim().ToUpper(), psetting.SettingValue.Trim())
        Next

        Return rtn

    End Function

End Class

<Description("links to tblPaymentProvider and stores setting information for said Provider - Collection of cPaymentProviderSetting objects for tblPaymentProviderSetting Table")>
Public Class cPaymentProviderSettings
    Inherits cBasePaymentProviderSettings

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

<Description("links to tblPaymentProvider and stores setting information for said Provider - Individual Row Class for the tblPaymentProviderSetting Table")>
Public Class cPaymentProviderSetting
    Inherits cBasePaymentProviderSetting

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

#Region "Legacy New Method - can't seem to make it NOT run on Client side (Obsolete attribute doesn't seem to work either)"
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class

<Serializable()>
<FENRIZATableInfo("tblPaymentProvider", "Stores information about payment providers", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentProvider", CollectionClassName:="cPaymentProviders", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
<Description("Collection of cPaymentProvider objects for tblPaymentProvider Table - Stores information about payment providers")>
Public MustInherit Class cBasePaymentProviders
    Inherits FENRIZABaseClassCollection(Of cPaymentProvider)

    ''' <summary>
    ''' Nothing means "use the shared globals". The GlobalClass property resolves that, so read the
    ''' context through the property rather than this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal

    ''' <summary>
    ''' Falls back to CourtDataLayer.GlobalsShared whenever no separate context was stored,
    ''' including after Dispose.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' The shared global instance is deliberately not stored, because the property returns it
    ''' anyway. A non-shared database is also assigned to _DB_ after the base constructor has
    ''' received it. Init runs last, so it sees both fields already set.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        _GlobalClass = Nothing
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Leaves the context on the shared fallback. The base is built through its own parameterless
    ''' constructor, without a database argument.
    ''' </summary>
    Public Sub New()
        _GlobalClass = Nothing
        Init()
    End Sub

    <IndexInfoItem("PK_tblPaymentProvider", "", True, True, True, "tblPaymentProvider", "PaymentProviderID")>
    <Description("Load a collection based on the PK_tblPaymentProvider index on the PaymentProviderID column (PRIMARY KEY)")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByPaymentProviderID(ByVal pPaymentProviderID As Integer) As Integer
        ' Column list and table name come from the base class. The id is passed as a command
        ' parameter rather than concatenated into the SQL, and the NOLOCK hint reads without
        ' taking shared locks. The command is disposed after Load returns its integer result.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentProviderID = @PaymentProviderID"
        Dim cmd As DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@PaymentProviderID", pPaymentProviderID))
        Dim rtn As Integer = Load(cmd)
        cmd.Dispose()
        Return rtn
    End Function

    <IndexInfoItem("IX_tblPaymentProvider_Name", "", False, False, False, "tblPaymentProvider", "Name")>
    <Description("Load a collection based on the IX_tblPaymentProvider_Name index on the Name column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByName(ByVal pName As String) As Integer
        ' Same pattern as LoadByPaymentProviderID. The Name index is not unique, so more than one
        ' row may be loaded.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE Name = @Name"
        Dim cmd As DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@Name", pName))
        Dim rtn As Integer = Load(cmd)
        cmd.Dispose()
        Return rtn
    End Function

    <Description("Get an object in this collection based on the PK_tblPaymentProvider index on the PaymentProviderID column (PRIMARY KEY)")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByPaymentProviderID(ByVal pPaymentProviderID As Integer) As cPaymentProvider
        ' Searches the items already in memory and does not query the database, so a matching Load
        ' call must come first.
        Return GetItemByFieldValue("PaymentProviderID", pPaymentProviderID)
    End Function

    <Description("Get an object in this collection based on the IX_tblPaymentProvider_Name index on the Name column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByName(ByVal pName As String) As cPaymentProvider
        ' Also an in-memory search. If loaded rows share a name, which one comes back depends on
        ' GetItemByFieldValue.
        Return GetItemByFieldValue("Name", pName)
    End Function

    ''' <summary>
    ''' Clears the stored context after the base disposes, so any later GlobalClass read returns the
    ''' shared globals.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
