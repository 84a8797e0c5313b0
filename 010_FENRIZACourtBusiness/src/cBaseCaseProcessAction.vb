' Holds one row of tblCaseProcessAction as typed fields and exposes each column as a property.
' Each setter ignores an unchanged value; otherwise it passes the column name with the old and new
' value to ValueChanged, stores the value, and raises that column's Changed event unless
' _bSuppressDirty is set. String setters reject input longer than the column's limit and store the
' trimmed text. Two read-only properties lazily load the petition and charge link rows that share
' this row's key, cache them, and mark this item as their parent. The key setter and Dispose empty
' those caches, so a later read queries again.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

''' <summary>
''' The column names and lengths written in these attributes match the names passed to ValueChanged
''' and the limits tested in the setters, so any change to a column has to be made in both places.
''' </summary>
<FENRIZATableInfo("tblCaseProcessAction", "Links ProcessActions (ie, warrants) to cases and stores other process action information.", _
	FENRIZATableInfo.eClassType.BaseClass, _
	FENRIZATableInfo.eCollectionOrItem.IsItem, _
	HasGlobalPointer:=True, _
	ExcludeAudit:=False, _
	ExcludeModify:=False, _
	SingleClassName:="cCaseProcessAction", _
	CollectionClassName:="cCaseProcessActions", _
	IsAdminClass:=False, _
	IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Links ProcessActions (ie, warrants) to cases and stores other process action information. - Individual Row Class for the tblCaseProcessAction Table")> _
<Serializable()> _
Public MustInherit Class cBaseCaseProcessAction
	Inherits FENRIZABaseClassItem
	''' <summary>
	''' Holds a caller-supplied global only when it is not GlobalsShared. Nothing here makes
	''' GlobalClass answer GlobalsShared. The child collections are built from this field directly,
	''' so in that case they receive Nothing rather than the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing field for the primary key, written both by ID and by CaseProcessActionID. It is 0
	''' until assigned, and both child loaders run their query only when it is above 0.
	''' </summary>
	Protected _CaseProcessActionID As Int32 = 0
	Protected _CaseID As Int32 = 0
	Protected _ProcessActionTypeID As Int32 = 0
	Protected _CaseEventID As Int32 = 0
	''' <summary>
	''' String fields start as String.Empty, so every string getter returns an empty string, never
	''' Nothing, until a value is assigned.
	''' </summary>
	Protected _ProcessActionReasonCode As String = String.Empty
	''' <summary>
	''' Date fields start as Nothing, which for a Date is Date.MinValue, so an unset date is a real
	''' value that compares equal to Date.MinValue rather than a null.
	''' </summary>
	Protected _OrderDate As Date = Nothing
	Protected _IssueDate As Date = Nothing
	Protected _ExecuteDate As Date = Nothing
	Protected _ExecuteStatusCode As String = String.Empty
	Protected _ExecuteAgencyPartyID As Int32 = 0
	Protected _ExecuteOfficerPartyID As Int32 = 0
	Protected _ArrestPartyAgencyID As Int32 = 0
	Protected _Method As String = String.Empty
	Protected _PartyJudgeID As Int32 = 0
	Protected _ReleaseOptions As String = String.Empty
	Protected _IssuanceNotes As String = String.Empty
	''' <summary>
	''' Boolean flags start False. That agrees with the ((0)) default declared for
	''' JudgeSignatureRequired; VendorReceived declares no default but starts False in memory too.
	''' </summary>
	Protected _JudgeSignatureRequired As Boolean = False
	Protected _ArrestOBTSNumber As String = String.Empty
	Protected _ArrestCaseNumber As String = String.Empty
	Protected _ArrestDate As Date = Nothing
	Protected _ArrestReason As String = String.Empty
	''' <summary>
	''' The bond amount starts at 0, the same as the ((0)) default in its column attribute.
	''' </summary>
	Protected _SetBondAmount As Decimal = 0
	Protected _WarrantNumber As String = String.Empty
	Protected _IssuedToPartyID As Int32 = 0
	Protected _IssuedToPartyAddressID As Int32 = 0
	Protected _RequestedByPartyID As Int32 = 0
	Protected _RequestedByAddressID As Int32 = 0
	Protected _CCISSequenceNumber As Int32 = 0
	Protected _OriginatingCaseID As Int32 = 0
	Protected _AcceptedDate As Date = Nothing
	Protected _AcceptedByUserID As Int32 = 0
	Protected _CreateByUserID As Int32 = 0
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As Date = Nothing
	Protected _BookingNumber As String = String.Empty
	Protected _VendorReceived As Boolean = False
	Protected _LastSentStatusCode As String = String.Empty
	Protected _VendorReferenceID As String = String.Empty
	Protected _EndEffectiveDate As Date = Nothing


	''' <summary>
	''' Hands pDB to the base constructor first, then keeps private copies only of non-shared
	''' instances. A pGlobal of Nothing or GlobalsShared leaves _GlobalClass as Nothing, and a pDB
	''' of Nothing or DataBaseShared is not assigned to _DB_ here. Init runs last, after these
	''' fields are settled.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing Then
			If Not pGlobal Is GlobalsShared Then Me._GlobalClass = pGlobal
		End If
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			Me._DB_ = pDB
		End If
		Init()
	End Sub

	''' <summary>
	''' Parameterless form. _GlobalClass stays Nothing, so GlobalClass answers GlobalsShared, and
	''' the child collections later receive Nothing for their global.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub


	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to GlobalsShared whenever no private global was kept, so the result is
			' Nothing only if GlobalsShared itself is Nothing.
			If Me._GlobalClass IsNot Nothing Then
				Return Me._GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property


	''' <summary>
	''' Both constructors call this as their final step. It sets _HasChildTable to True only after
	''' the base Init has run; this class declares two child collections further down.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = True
	End Sub

	<Bindable(False)> _
	<ListBindable(False)> _
	<Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseProcessActions() As cCaseProcessActions
		Get
			' CType returns Nothing when ParentCollection is Nothing, and throws
			' InvalidCastException when the parent collection is of another type.
			Return CType(ParentCollection, cCaseProcessActions)
		End Get
	End Property


	''' <summary>
	''' Reads and writes the key field directly, unlike CaseProcessActionID. Setting it calls no
	''' ValueChanged, raises no CaseProcessActionIDChanged, and leaves both cached child collections
	''' in place. The child loaders test this property for a positive key.
	''' </summary>
	Public Overrides Property ID() As Int32
		Get
			Return Me._CaseProcessActionID
		End Get
		Set(value As Int32)
			Me._CaseProcessActionID = (value)
		End Set
	End Property


	''' <summary>
	''' There is one Changed event per column. Each is raised by its setter only when the value
	''' differs, only after the new value is stored, and only while _bSuppressDirty is False, so a
	''' handler reading the property through sender sees the new value.
	''' </summary>
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CaseProcessActionID"" property changes.")> _
	Public Event CaseProcessActionIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CaseID"" property changes.")> _
	Public Event CaseIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ProcessActionTypeID"" property changes.")> _
	Public Event ProcessActionTypeIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CaseEventID"" property changes.")> _
	Public Event CaseEventIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ProcessActionReasonCode"" property changes.")> _
	Public Event ProcessActionReasonCodeChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""OrderDate"" property changes.")> _
	Public Event OrderDateChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""IssueDate"" property changes.")> _
	Public Event IssueDateChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ExecuteDate"" property changes.")> _
	Public Event ExecuteDateChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ExecuteStatusCode"" property changes.")> _
	Public Event ExecuteStatusCodeChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ExecuteAgencyPartyID"" property changes.")> _
	Public Event ExecuteAgencyPartyIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ExecuteOfficerPartyID"" property changes.")> _
	Public Event ExecuteOfficerPartyIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ArrestPartyAgencyID"" property changes.")> _
	Public Event ArrestPartyAgencyIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""Method"" property changes.")> _
	Public Event MethodChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""PartyJudgeID"" property changes.")> _
	Public Event PartyJudgeIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ReleaseOptions"" property changes.")> _
	Public Event ReleaseOptionsChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""IssuanceNotes"" property changes.")> _
	Public Event IssuanceNotesChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""JudgeSignatureRequired"" property changes.")> _
	Public Event JudgeSignatureRequiredChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ArrestOBTSNumber"" property changes.")> _
	Public Event ArrestOBTSNumberChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ArrestCaseNumber"" property changes.")> _
	Public Event ArrestCaseNumberChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ArrestDate"" property changes.")> _
	Public Event ArrestDateChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ArrestReason"" property changes.")> _
	Public Event ArrestReasonChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""SetBondAmount"" property changes.")> _
	Public Event SetBondAmountChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""WarrantNumber"" property changes.")> _
	Public Event WarrantNumberChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""IssuedToPartyID"" property changes.")> _
	Public Event IssuedToPartyIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""IssuedToPartyAddressID"" property changes.")> _
	Public Event IssuedToPartyAddressIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""RequestedByPartyID"" property changes.")> _
	Public Event RequestedByPartyIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""RequestedByAddressID"" property changes.")> _
	Public Event RequestedByAddressIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CCISSequenceNumber"" property changes.")> _
	Public Event CCISSequenceNumberChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""OriginatingCaseID"" property changes.")> _
	Public Event OriginatingCaseIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""AcceptedDate"" property changes.")> _
	Public Event AcceptedDateChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""AcceptedByUserID"" property changes.")> _
	Public Event AcceptedByUserIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""BookingNumber"" property changes.")> _
	Public Event BookingNumberChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""VendorReceived"" property changes.")> _
	Public Event VendorReceivedChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""LastSentStatusCode"" property changes.")> _
	Public Event LastSentStatusCodeChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""VendorReferenceID"" property changes.")> _
	Public Event VendorReferenceIDChanged As EventHandler
	<Category("Field Change Events")> _
	<Description("Event fired when the value in the ""EndEffectiveDate"" property changes.")> _
	Public Event EndEffectiveDateChanged As EventHandler


	''' <summary>
	''' Primary key column. Its setter is the only one in this class that also empties both cached
	''' child collections.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID field for the table tblCaseProcessAction", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseProcessActionID")> _
	<Category("Database Fields")> _
	<Description("Primary Key ID field for the table tblCaseProcessAction")> _
	Public Overridable Property CaseProcessActionID() As Int32
		Get
			Return _CaseProcessActionID
		End Get
		Set(value As Int32)
			If Not _CaseProcessActionID = value Then
				' Changing the key drops the cached petition and charge link collections, so
				' their next reads query with the new ID.
				_FKT_CasePetitionCaseProcessActions = Nothing
				_FKT_CaseProcessActionCaseCharges = Nothing
				' ValueChanged gets the old key before the field is overwritten. The event comes
				' after the store, so handlers see the new key, and the child caches are already
				' empty by then.
				ValueChanged("CaseProcessActionID", _CaseProcessActionID, value)
				_CaseProcessActionID = value
				If Not _bSuppressDirty	Then	RaiseEvent CaseProcessActionIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The caseID of the case to which this record is tied.  Link to tblCase", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", Unsigned:=True)> _
	<Category("Database Fields")> _
	<Description("The caseID of the case to which this record is tied.  Link to tblCase")> _
	Public Overridable Property CaseID() As Int32
		Get
			Return _CaseID
		End Get
		Set(value As Int32)
			' Integer setters all follow one pattern. For example, with CaseID at 12, assigning 12
			' does nothing. Assigning 15 calls ValueChanged("CaseID", 12, 15), stores 15, and then
			' raises CaseIDChanged.
			If Not _CaseID = value Then
				ValueChanged("CaseID", _CaseID, value)
				_CaseID = value
				If Not _bSuppressDirty	Then	RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the corresponding ProcessActionType, link to tblProcessActionType", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ProcessActionTypeID", Unsigned:=True)> _
	<Category("Database Fields")> _
	<Description("ID of the corresponding ProcessActionType, link to tblProcessActionType")> _
	Public Overridable Property ProcessActionTypeID() As Int32
		Get
			Return _ProcessActionTypeID
		End Get
		Set(value As Int32)
			' Any Int32 is accepted here, including 0 and negative numbers; the setter enforces no
			' range and does not touch any other field.
			If Not _ProcessActionTypeID = value Then
				ValueChanged("ProcessActionTypeID", _ProcessActionTypeID, value)
				_ProcessActionTypeID = value
				If Not _bSuppressDirty	Then	RaiseEvent ProcessActionTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' This column declares no default in its attribute, unlike CaseID; the field still starts at 0
	''' in memory.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The related CaseEventID (if any).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventID")> _
	<Category("Database Fields")> _
	<Description("The related CaseEventID (if any).")> _
	Public Overridable Property CaseEventID() As Int32
		Get
			Return _CaseEventID
		End Get
		Set(value As Int32)
			' Assigning 0 over a stored event ID counts as a change like any other value, so it is
			' recorded through ValueChanged and raises CaseEventIDChanged.
			If Not _CaseEventID = value Then
				ValueChanged("CaseEventID", _CaseEventID, value)
				_CaseEventID = value
				If Not _bSuppressDirty	Then	RaiseEvent CaseEventIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' The attribute gives MaxLength -1, and this setter has no length check, so text of any length
	''' is stored after trimming.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason for the ProcessAction. Reasons found in tblLookup LookupGroup = 'ProcessActionReason'", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProcessActionReasonCode")> _
	<Category("Database Fields")> _
	<Description("Reason for the ProcessAction. Reasons found in tblLookup LookupGroup = 'ProcessActionReason'")> _
	Public Overridable Property ProcessActionReasonCode() As String
		Get
			Return _ProcessActionReasonCode
		End Get
		Set(value As String)
			' The comparison uses the raw value, not the trimmed one. With "WR" stored, assigning
			' "WR " counts as a change: ValueChanged and the event fire, yet the stored text stays
			' "WR". In VB string comparison Nothing equals "", so Nothing over an empty field is
			' ignored. Nothing over non-empty text passes this test, and value.Trim then throws
			' NullReferenceException.
			If _ProcessActionReasonCode <> value Then
				ValueChanged("ProcessActionReasonCode", _ProcessActionReasonCode, value)
				_ProcessActionReasonCode = value.Trim()
				If Not _bSuppressDirty	Then	RaiseEvent ProcessActionReasonCodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date when the ProcessAction became necessary.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="OrderDate")> _
	<Category("Database Fields")> _
	<Description("The date when the ProcessAction became necessary.")> _
	Public Overridable Property OrderDate() As Date
		Get
			Return _OrderDate
		End Get
		Set(value As Date)
			' Dates compare as full DateTime values, time of day included. 09:00 and 09:05 on the
			' same day count as different values and raise OrderDateChanged.
			If _OrderDate <> value Then
				ValueChanged("OrderDate", _OrderDate, value)
				_OrderDate = value
				If Not _bSuppressDirty	Then	RaiseEvent OrderDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' IssueDate is the only column here whose attribute sets OBTS:=True; its setter works like
	''' every other date setter.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date the process action was issued.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="IssueDate")> _
	<Category("Database Fields")> _
	<Description("The date the process action was issued.")> _
	Public Overridable Property IssueDate() As Date
		Get
			Return _IssueDate
		End Get
		Set(value As Date)
			If _IssueDate <> value Then
				ValueChanged("IssueDate", _IssueDate, value)
				_IssueDate = value
				If Not _bSuppressDirty	Then	RaiseEvent IssueDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date the process action was executed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ExecuteDate")> _
	<Category("Database Fields")> _
	<Description("The date the process action was executed.")> _
	Public Overridable Property ExecuteDate() As Date
		Get
			Return _ExecuteDate
		End Get
		Set(value As Date)
			' A date is cleared by assigning Date.MinValue, which is the same as Nothing for a
			' Date. Because that differs from a stored date, the clear is recorded and raised like
			' any other change.
			If _ExecuteDate <> value Then
				ValueChanged("ExecuteDate", _ExecuteDate, value)
				_ExecuteDate = value
				If Not _bSuppressDirty	Then	RaiseEvent ExecuteDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The status code of the execution of the process action. Codes can be found in tblLookup: LookupGroup = 'ExecuteStatus'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ExecuteStatusCode")> _
	<Category("Database Fields")> _
	<Description("The status code of the execution of the process action. Codes can be found in tblLookup: LookupGroup = 'ExecuteStatus'")> _
	Public Overridable Property ExecuteStatusCode() As String
		Get
			Return _ExecuteStatusCode
		End Get
		Set(value As String)
			If _ExecuteStatusCode <> value Then
				' The limit of 50 is tested on the untrimmed value before ValueChanged runs, so
				' nothing is recorded, stored or raised when it throws. For example, 48 characters
				' plus three trailing spaces is 51 and throws, even though the trimmed text would
				' fit. A Nothing value over stored text fails at value.Length before any state
				' changes.
				If value.Length > 50 Then
					' The exception carries the raw value, the limit, GetTableName and the name of
					' the running setter, so a handler can tell which column rejected the input.
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("ExecuteStatusCode", _ExecuteStatusCode, value)
					_ExecuteStatusCode = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent ExecuteStatusCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The party id of the agency executing the process action.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExecuteAgencyPartyID")> _
	<Category("Database Fields")> _
	<Description("The party id of the agency executing the process action.")> _
	Public Overridable Property ExecuteAgencyPartyID() As Int32
		Get
			Return _ExecuteAgencyPartyID
		End Get
		Set(value As Int32)
			' This follows the same unchanged-value rule as CaseID. 0 is accepted and is what an
			' unassigned agency reads as.
			If Not _ExecuteAgencyPartyID = value Then
				ValueChanged("ExecuteAgencyPartyID", _ExecuteAgencyPartyID, value)
				_ExecuteAgencyPartyID = value
				If Not _bSuppressDirty	Then	RaiseEvent ExecuteAgencyPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The party id of the officer executing the process action.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExecuteOfficerPartyID")> _
	<Category("Database Fields")> _
	<Description("The party id of the officer executing the process action.")> _
	Public Overridable Property ExecuteOfficerPartyID() As Int32
		Get
			Return _ExecuteOfficerPartyID
		End Get
		Set(value As Int32)
			' The officer and agency IDs are stored independently; neither setter reads or checks
			' the other field.
			If Not _ExecuteOfficerPartyID = value Then
				ValueChanged("ExecuteOfficerPartyID", _ExecuteOfficerPartyID, value)
				_ExecuteOfficerPartyID = value
				If Not _bSuppressDirty	Then	RaiseEvent ExecuteOfficerPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The PartyID of the arresting agency.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ArrestPartyAgencyID", Unsigned:=True)> _
	<Category("Database Fields")> _
	<Description("The PartyID of the arresting agency.")> _
	Public Overridable Property ArrestPartyAgencyID() As Int32
		Get
			Return _ArrestPartyAgencyID
		End Get
		Set(value As Int32)
			' No range check is made here; any Int32 is stored, and only a difference from the
			' current value triggers ValueChanged and the event.
			If Not _ArrestPartyAgencyID = value Then
				ValueChanged("ArrestPartyAgencyID", _ArrestPartyAgencyID, value)
				_ArrestPartyAgencyID = value
				If Not _bSuppressDirty	Then	RaiseEvent ArrestPartyAgencyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="method of delivery for tracking summons(tblLookup.LookupGroup = 'ProcessActionMethod""" & _
		")", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Method")> _
	<Category("Database Fields")> _
	<Description("method of delivery for tracking summons(tblLookup.LookupGroup = 'ProcessActionMethod""" & _
		")")> _
	Public Overridable Property Method() As String
		Get
			Return _Method
		End Get
		Set(value As String)
			If _Method <> value Then
				' The same 50-character rule as ExecuteStatusCode applies, tested before trimming,
				' so leading or trailing spaces count toward the limit.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("Method", _Method, value)
					_Method = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent MethodChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The PartyID of the Judge that signed the process action.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PartyJudgeID", Unsigned:=True)> _
	<Category("Database Fields")> _
	<Description("The PartyID of the Judge that signed the process action.")> _
	Public Overridable Property PartyJudgeID() As Int32
		Get
			Return _PartyJudgeID
		End Get
		Set(value As Int32)
			' Changing the judge ID does not alter JudgeSignatureRequired; the two are set,
			' recorded and raised separately.
			If Not _PartyJudgeID = value Then
				ValueChanged("PartyJudgeID", _PartyJudgeID, value)
				_PartyJudgeID = value
				If Not _bSuppressDirty	Then	RaiseEvent PartyJudgeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Release Options for the defendant. tblLookup; lookupgroup = 'ReleaseOptions', ie: RELEASE" & _
		" ON OWN RECOGNIZANCE, BOND AMOUNT, HOLD FOR JUDGE etc", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReleaseOptions")> _
	<Category("Database Fields")> _
	<Description("Release Options for the defendant. tblLookup; lookupgroup = 'ReleaseOptions', ie: RELEASE" & _
		" ON OWN RECOGNIZANCE, BOND AMOUNT, HOLD FOR JUDGE etc")> _
	Public Overridable Property ReleaseOptions() As String
		Get
			Return _ReleaseOptions
		End Get
		Set(value As String)
			If _ReleaseOptions <> value Then
				' ValueChanged receives the untrimmed value, while the field keeps the trimmed
				' one. For example, assigning " BOND" records " BOND" as the new value but stores
				' "BOND", which is what the getter then returns.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("ReleaseOptions", _ReleaseOptions, value)
					_ReleaseOptions = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent ReleaseOptionsChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FreeForm Notes regarding the CaseProcessAction.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssuanceNotes")> _
	<Category("Database Fields")> _
	<Description("FreeForm Notes regarding the CaseProcessAction.")> _
	Public Overridable Property IssuanceNotes() As String
		Get
			Return _IssuanceNotes
		End Get
		Set(value As String)
			' Free text with no length check. Trim strips all leading and trailing white space,
			' line breaks included, so notes that begin or end with blank lines are stored without
			' them.
			If _IssuanceNotes <> value Then
				ValueChanged("IssuanceNotes", _IssuanceNotes, value)
				_IssuanceNotes = value.Trim()
				If Not _bSuppressDirty	Then	RaiseEvent IssuanceNotesChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that the judges signature is required to activate this process action.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="JudgeSignatureRequired")> _
	<Category("Database Fields")> _
	<Description("Indicates that the judges signature is required to activate this process action.")> _
	Public Overridable Property JudgeSignatureRequired() As Boolean
		Get
			Return _JudgeSignatureRequired
		End Get
		Set(value As Boolean)
			' Boolean comparison. Toggling True and back to False makes two ValueChanged calls and
			' raises two events, ending where it began.
			If _JudgeSignatureRequired <> value Then
				ValueChanged("JudgeSignatureRequired", _JudgeSignatureRequired, value)
				_JudgeSignatureRequired = value
				If Not _bSuppressDirty	Then	RaiseEvent JudgeSignatureRequiredChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If executuion of the process action resulted in an arrest, the OBTS of the arrest will be s" & _
		"tored here.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestOBTSNumber")> _
	<Category("Database Fields")> _
	<Description("If executuion of the process action resulted in an arrest, the OBTS of the arrest will be s" & _
		"tored here.")> _
	Public Overridable Property ArrestOBTSNumber() As String
		Get
			Return _ArrestOBTSNumber
		End Get
		Set(value As String)
			If _ArrestOBTSNumber <> value Then
				' Limited to 50 like the other arrest text columns. A value that is too long
				' throws before ValueChanged, so the previous number stays stored.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("ArrestOBTSNumber", _ArrestOBTSNumber, value)
					_ArrestOBTSNumber = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent ArrestOBTSNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If the executuion of the process action resulted in an arrest, the ArrestCaseNumber will be s" & _
		"troed here.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestCaseNumber")> _
	<Category("Database Fields")> _
	<Description("If the executuion of the process action resulted in an arrest, the ArrestCaseNumber will be s" & _
		"troed here.")> _
	Public Overridable Property ArrestCaseNumber() As String
		Get
			Return _ArrestCaseNumber
		End Get
		Set(value As String)
			If _ArrestCaseNumber <> value Then
				' The same check-then-trim order applies: the length is measured on the raw input,
				' and only the trimmed text is stored.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("ArrestCaseNumber", _ArrestCaseNumber, value)
					_ArrestCaseNumber = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent ArrestCaseNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date when the arrest occurred for this Process Action", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ArrestDate")> _
	<Category("Database Fields")> _
	<Description("Date when the arrest occurred for this Process Action")> _
	Public Overridable Property ArrestDate() As Date
		Get
			Return _ArrestDate
		End Get
		Set(value As Date)
			' The arrest date is stored independently of ArrestOBTSNumber and ArrestCaseNumber;
			' setting one does not require or change the others.
			If _ArrestDate <> value Then
				ValueChanged("ArrestDate", _ArrestDate, value)
				_ArrestDate = value
				If Not _bSuppressDirty	Then	RaiseEvent ArrestDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason for the rearrest. tblLookup.LookupGroup = 'RearrestReason'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestReason")> _
	<Category("Database Fields")> _
	<Description("Reason for the rearrest. tblLookup.LookupGroup = 'RearrestReason'")> _
	Public Overridable Property ArrestReason() As String
		Get
			Return _ArrestReason
		End Get
		Set(value As String)
			If _ArrestReason <> value Then
				' Limited to 50 characters. The comparison is against the raw value, so appending
				' spaces to the stored reason is reported as a change even though the stored text
				' ends up the same.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("ArrestReason", _ArrestReason, value)
					_ArrestReason = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent ArrestReasonChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Bond Amount Set by the Process Action", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="SetBondAmount")> _
	<Category("Database Fields")> _
	<Description("Bond Amount Set by the Process Action")> _
	Public Overridable Property SetBondAmount() As Decimal
		Get
			Return _SetBondAmount
		End Get
		Set(value As Decimal)
			' Decimal equality ignores trailing zeros. With 100 stored, assigning 100.00 counts as
			' equal, so nothing is recorded, raised or replaced.
			If Not _SetBondAmount = value Then
				ValueChanged("SetBondAmount", _SetBondAmount, value)
				_SetBondAmount = value
				If Not _bSuppressDirty	Then	RaiseEvent SetBondAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Warrant Number, if applicable, to this Process Action", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WarrantNumber")> _
	<Category("Database Fields")> _
	<Description("Warrant Number, if applicable, to this Process Action")> _
	Public Overridable Property WarrantNumber() As String
		Get
			Return _WarrantNumber
		End Get
		Set(value As String)
			If _WarrantNumber <> value Then
				' The limit here is 100, not 50. A 100-character number is accepted; 101
				' characters throw MaxLengthExceededException with 100 as the limit.
				If value.Length > 100 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("WarrantNumber", _WarrantNumber, value)
					_WarrantNumber = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent WarrantNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the Party Process Action Issued to", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IssuedToPartyID")> _
	<Category("Database Fields")> _
	<Description("PartyID of the Party Process Action Issued to")> _
	Public Overridable Property IssuedToPartyID() As Int32
		Get
			Return _IssuedToPartyID
		End Get
		Set(value As Int32)
			' Accepts any Int32; 0 is what an unassigned recipient reads as.
			If Not _IssuedToPartyID = value Then
				ValueChanged("IssuedToPartyID", _IssuedToPartyID, value)
				_IssuedToPartyID = value
				If Not _bSuppressDirty	Then	RaiseEvent IssuedToPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPartyAddress to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IssuedToPartyAddressID")> _
	<Category("Database Fields")> _
	<Description("ID from tblPartyAddress to which this record is related.")> _
	Public Overridable Property IssuedToPartyAddressID() As Int32
		Get
			Return _IssuedToPartyAddressID
		End Get
		Set(value As Int32)
			' The address ID is stored independently of IssuedToPartyID; this setter does not look
			' at the party field.
			If Not _IssuedToPartyAddressID = value Then
				ValueChanged("IssuedToPartyAddressID", _IssuedToPartyAddressID, value)
				_IssuedToPartyAddressID = value
				If Not _bSuppressDirty	Then	RaiseEvent IssuedToPartyAddressIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the Party Process Action Requested By", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RequestedByPartyID")> _
	<Category("Database Fields")> _
	<Description("PartyID of the Party Process Action Requested By")> _
	Public Overridable Property RequestedByPartyID() As Int32
		Get
			Return _RequestedByPartyID
		End Get
		Set(value As Int32)
			' This follows the same pattern as IssuedToPartyID, for the requesting party.
			If Not _RequestedByPartyID = value Then
				ValueChanged("RequestedByPartyID", _RequestedByPartyID, value)
				_RequestedByPartyID = value
				If Not _bSuppressDirty	Then	RaiseEvent RequestedByPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPartyAddress to which this record is related for Requesting Party", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RequestedByAddressID")> _
	<Category("Database Fields")> _
	<Description("ID from tblPartyAddress to which this record is related for Requesting Party")> _
	Public Overridable Property RequestedByAddressID() As Int32
		Get
			Return _RequestedByAddressID
		End Get
		Set(value As Int32)
			' Stored independently of RequestedByPartyID; the two fields are recorded and raised
			' separately.
			If Not _RequestedByAddressID = value Then
				ValueChanged("RequestedByAddressID", _RequestedByAddressID, value)
				_RequestedByAddressID = value
				If Not _bSuppressDirty	Then	RaiseEvent RequestedByAddressIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Like the primary key, this column's attribute has False as its first argument. The setter
	''' itself behaves like every other integer setter in this class.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CCIS ICD 2.0 - Table 110-11:  Unique Sequence Number per case to be used for CCIS reporting.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CCISSequenceNumber")> _
	<Category("Database Fields")> _
	<Description("CCIS ICD 2.0 - Table 110-11:  Unique Sequence Number per case to be used for CCIS reporting.")> _
	Public Overridable Property CCISSequenceNumber() As Int32
		Get
			Return _CCISSequenceNumber
		End Get
		Set(value As Int32)
			If Not _CCISSequenceNumber = value Then
				ValueChanged("CCISSequenceNumber", _CCISSequenceNumber, value)
				_CCISSequenceNumber = value
				If Not _bSuppressDirty	Then	RaiseEvent CCISSequenceNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID that generated this new process action", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OriginatingCaseID")> _
	<Category("Database Fields")> _
	<Description("CaseID that generated this new process action")> _
	Public Overridable Property OriginatingCaseID() As Int32
		Get
			Return _OriginatingCaseID
		End Get
		Set(value As Int32)
			' Kept separate from CaseID; setting either one never changes the other.
			If Not _OriginatingCaseID = value Then
				ValueChanged("OriginatingCaseID", _OriginatingCaseID, value)
				_OriginatingCaseID = value
				If Not _bSuppressDirty	Then	RaiseEvent OriginatingCaseIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Used for Warrants Interface.  If the calling agency or external service sets this date throug" & _
		"h the service, then this record will no longer show when polling for rejected, r" & _
		"ecalled or quashed case process actions", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AcceptedDate")> _
	<Category("Database Fields")> _
	<Description("Used for Warrants Interface.  If the calling agency or external service sets this date throug" & _
		"h the service, then this record will no longer show when polling for rejected, r" & _
		"ecalled or quashed case process actions")> _
	Public Overridable Property AcceptedDate() As Date
		Get
			Return _AcceptedDate
		End Get
		Set(value As Date)
			' Setting this date does not fill AcceptedByUserID. Each field is assigned, recorded
			' and raised on its own.
			If _AcceptedDate <> value Then
				ValueChanged("AcceptedDate", _AcceptedDate, value)
				_AcceptedDate = value
				If Not _bSuppressDirty	Then	RaiseEvent AcceptedDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty that set the AcceptedDate value", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AcceptedByUserID")> _
	<Category("Database Fields")> _
	<Description("PartyID from tblParty that set the AcceptedDate value")> _
	Public Overridable Property AcceptedByUserID() As Int32
		Get
			Return _AcceptedByUserID
		End Get
		Set(value As Int32)
			If Not _AcceptedByUserID = value Then
				ValueChanged("AcceptedByUserID", _AcceptedByUserID, value)
				_AcceptedByUserID = value
				If Not _bSuppressDirty	Then	RaiseEvent AcceptedByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(value As Int32)
			' Accepts any Int32. Nothing in this class fills it automatically; callers or the
			' loading code must assign it.
			If Not _CreateByUserID = value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty	Then	RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(value As Date)
			' The getdate() default in the attribute is not applied by this class. The field stays
			' Date.MinValue until something assigns it.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty	Then	RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(value As Int32)
			' Like CreateByUserID, this is stored only when assigned; no setter in this class
			' updates it when other columns change.
			If Not _ModifyByUserID = value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty	Then	RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(value As Date)
			' Assigning other properties does not touch this date; it changes only when assigned
			' directly.
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty	Then	RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Booking Number", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookingNumber")> _
	<Category("Database Fields")> _
	<Description("Booking Number")> _
	Public Overridable Property BookingNumber() As String
		Get
			Return _BookingNumber
		End Get
		Set(value As String)
			If _BookingNumber <> value Then
				' Limited to 100 characters, measured before trimming. A Nothing value over stored
				' text fails at value.Length before any state changes.
				If value.Length > 100 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("BookingNumber", _BookingNumber, value)
					_BookingNumber = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent BookingNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="A flag to indicate whether the warrant has been received by an outside vendor.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="VendorReceived")> _
	<Category("Database Fields")> _
	<Description("A flag to indicate whether the warrant has been received by an outside vendor.")> _
	Public Overridable Property VendorReceived() As Boolean
		Get
			Return _VendorReceived
		End Get
		Set(value As Boolean)
			' Boolean comparison. Assigning the value already held raises nothing.
			If _VendorReceived <> value Then
				ValueChanged("VendorReceived", _VendorReceived, value)
				_VendorReceived = value
				If Not _bSuppressDirty	Then	RaiseEvent VendorReceivedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The last status code sent to the Sheriff's Office for the Case Process Action", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LastSentStatusCode")> _
	<Category("Database Fields")> _
	<Description("The last status code sent to the Sheriff's Office for the Case Process Action")> _
	Public Overridable Property LastSentStatusCode() As String
		Get
			Return _LastSentStatusCode
		End Get
		Set(value As String)
			If _LastSentStatusCode <> value Then
				' Limited to 50 characters. The raw value goes to ValueChanged, and the trimmed
				' value is stored.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("LastSentStatusCode", _LastSentStatusCode, value)
					_LastSentStatusCode = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent LastSentStatusCodeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Vendor reference Id", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VendorReferenceID")> _
	<Category("Database Fields")> _
	<Description("Vendor reference Id")> _
	Public Overridable Property VendorReferenceID() As String
		Get
			Return _VendorReferenceID
		End Get
		Set(value As String)
			If _VendorReferenceID <> value Then
				' Limited to 50 characters; the length check, record, store and raise happen in
				' the same order as in every other bounded string setter.
				If value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				Else
					ValueChanged("VendorReferenceID", _VendorReferenceID, value)
					_VendorReferenceID = value.Trim()
					If Not _bSuppressDirty	Then	RaiseEvent VendorReferenceIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The end effective date for this process action.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate")> _
	<Category("Database Fields")> _
	<Description("The end effective date for this process action.")> _
	Public Overridable Property EndEffectiveDate() As Date
		Get
			Return _EndEffectiveDate
		End Get
		Set(value As Date)
			' Same as the other dates: Date.MinValue is the unset value, and any differing
			' DateTime, including one differing only in time, is reported as a change.
			If _EndEffectiveDate <> value Then
				ValueChanged("EndEffectiveDate", _EndEffectiveDate, value)
				_EndEffectiveDate = value
				If Not _bSuppressDirty	Then	RaiseEvent EndEffectiveDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Cache for the petition link rows. Nothing means not yet loaded; the key setter and Dispose
	''' reset it to Nothing.
	''' </summary>
	Protected _FKT_CasePetitionCaseProcessActions As cCasePetitionCaseProcessActions = Nothing
		<ForeignKeyTable("tblCasePetitionCaseProcessAction", "CaseProcessActionID", "tblCaseProcessAction", "CaseProcessActionID", CascadeSave:=True)> _
		<Description("Returns a Collection of rows from dbo.tblCaseProcessAction (Links ProcessActions (ie, warrants) to cases and stores other process action information.) based on values of CaseProcessActionID ")> _
		<Category("ForeignKeyChildProperty")> _
		Public Overridable ReadOnly Property CasePetitionCaseProcessActions() As cCasePetitionCaseProcessActions
			Get
				' The first read builds the collection. Later reads return the same cached
				' instance until the key setter or Dispose clears it.
				If _FKT_CasePetitionCaseProcessActions Is Nothing Then
					' Built from _DB_ and the raw _GlobalClass field, so a row that falls back to
					' GlobalsShared passes Nothing to the child collection.
					_FKT_CasePetitionCaseProcessActions = New cCasePetitionCaseProcessActions(_DB_, _GlobalClass)
					' A key of 0 or less skips the query, leaving an empty collection that is
					' still parented and cached. For example, a new row read at ID 0 gets an empty
					' list. Assigning the key later through the ID property does not refresh it,
					' because only the CaseProcessActionID setter clears the cache.
					If ID > 0 Then
						' The column list and table name come from the child collection itself.
						' The key is passed as the @CaseProcessActionID parameter rather than
						' concatenated into the text. WITH (NOLOCK) is a SQL Server table hint, so
						' the read takes no shared locks and can return uncommitted rows.
						Dim strSQL As String = "SELECT " & _FKT_CasePetitionCaseProcessActions.GetCSVListofDBFields() & " FROM " & _FKT_CasePetitionCaseProcessActions.GetTableName() & " WITH (NOLOCK) WHERE CaseProcessActionID = @CaseProcessActionID"
						Dim cmd As DbCommand = _DB.GetCommand(strSQL)
						cmd.Parameters.Add(_DB.Param("@CaseProcessActionID", Me.CaseProcessActionID))
						Try
							' If Load throws, the partly filled collection is dropped before the
							' rethrow, so the next read starts over instead of returning partial
							' rows. The Finally block disposes the command on both paths.
							_FKT_CasePetitionCaseProcessActions.Load(cmd)
						Catch
							_FKT_CasePetitionCaseProcessActions = Nothing
							Throw
						Finally
							cmd.Dispose()
						End Try
					End If
					' Both parent links are set after any load and before InitChildClass, whether
					' or not a query ran, so even an empty collection points back to this row.
					_FKT_CasePetitionCaseProcessActions.ParentItem = Me
					_FKT_CasePetitionCaseProcessActions.ParentCaseProcessAction = Me
					InitChildClass(_FKT_CasePetitionCaseProcessActions)
				End If
				Return _FKT_CasePetitionCaseProcessActions
			End Get
		End Property


	''' <summary>
	''' Cache for the charge link rows. It is filled on first read of CaseProcessActionCaseCharges
	''' and cleared by the key setter and Dispose.
	''' </summary>
	Protected _FKT_CaseProcessActionCaseCharges As cCaseProcessActionCaseCharges = Nothing
		<ForeignKeyTable("tblCaseProcessActionCaseCharge", "CaseProcessActionID", "tblCaseProcessAction", "CaseProcessActionID", CascadeSave:=True)> _
		<Description("Returns a Collection of rows from dbo.tblCaseProcessAction (Links ProcessActions (ie, warrants) to cases and stores other process action information.) based on values of CaseProcessActionID ")> _
		<Category("ForeignKeyChildProperty")> _
		Public Overridable ReadOnly Property CaseProcessActionCaseCharges() As cCaseProcessActionCaseCharges
			Get
				If _FKT_CaseProcessActionCaseCharges Is Nothing Then
					' Built with the same database and global fields as the petition collection.
					_FKT_CaseProcessActionCaseCharges = New cCaseProcessActionCaseCharges(_DB_, _GlobalClass)
					' Same rule as for petitions: a key of 0 or less gives an empty, cached
					' collection. The CaseProcessActionID setter and Dispose clear this cache, so
					' a key change reloads the charges on the next read.
					If ID > 0 Then
						Dim strSQL As String = "SELECT " & _FKT_CaseProcessActionCaseCharges.GetCSVListofDBFields() & " FROM " & _FKT_CaseProcessActionCaseCharges.GetTableName() & " WITH (NOLOCK) WHERE CaseProcessActionID = @CaseProcessActionID"
						Dim cmd As DbCommand = _DB.GetCommand(strSQL)
						cmd.Parameters.Add(_DB.Param("@CaseProcessActionID", Me.CaseProcessActionID))
						Try
							' Same failure handling as the petition loader: a failed Load leaves
							' the cache as Nothing and rethrows, and the command is disposed
							' either way.
							_FKT_CaseProcessActionCaseCharges.Load(cmd)
						Catch
							_FKT_CaseProcessActionCaseCharges = Nothing
							Throw
						Finally
							cmd.Dispose()
						End Try
					End If
					' As with petitions, the parent links and InitChildClass apply to both the
					' loaded and the empty collection.
					_FKT_CaseProcessActionCaseCharges.ParentItem = Me
					_FKT_CaseProcessActionCaseCharges.ParentCaseProcessAction = Me
					InitChildClass(_FKT_CaseProcessActionCaseCharges)
				End If
				Return _FKT_CaseProcessActionCaseCharges
			End Get
		End Property


	''' <summary>
	''' Calls the base Dispose first, then drops both child caches and the private global whatever
	''' the disposing flag is. The child collections are only dereferenced here, not disposed by
	''' this method. Afterwards GlobalClass answers GlobalsShared, and reading a child property
	''' would build and query a new collection.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKT_CasePetitionCaseProcessActions = Nothing
		_FKT_CaseProcessActionCaseCharges = Nothing
		_GlobalClass = Nothing
	End Sub

End Class
