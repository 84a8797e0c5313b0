' Maps one row of tblCaseDocket to an object. Each column has a protected backing field and an
' overridable property. Its setter ignores equal values, reports the old and new value to the base
' class's ValueChanged, stores the value, and raises a matching Changed event unless
' _bSuppressDirty is set. Five read-only child properties build collections of rows that point
' back to this docket by CaseDocketID. They query only on first access and only when the docket
' already has a positive ID, then cache the result. The constructor supplies the database handle
' and an optional cGlobal, and Dispose clears the cached collections and that cGlobal reference.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Reflection
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The class is MustInherit, so only derived classes are created. The FENRIZATableInfo attribute
''' ties it to tblCaseDocket and names cCaseDocket and cCaseDockets as the item and collection
''' classes, with audit and modify exclusion both False and HasGlobalPointer True. The Category and
''' Description attributes only affect how the type is shown in designers and property grids.
''' </summary>
<Serializable(), _
	FENRIZATableInfo("tblCaseDocket", "Links dockets to cases and stores other docket information.", FENRIZATableInfo.eClassType.SingleObjectType, FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=False, ExcludeModify:=False, _
		SingleClassName:="cCaseDocket", CollectionClassName:="cCaseDockets", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
	Category("Foreign Parents"), _
	Description("Links dockets to cases and stores other docket information. - Individual Row Class for the tblCaseDocket Table")> _
Public MustInherit Class cBaseCaseDocket
	Inherits FENRIZABaseClassItem

   ''' <summary>
   ''' Stays Nothing unless the two-argument constructor gets a cGlobal other than GlobalsShared.
   ''' The child collections below are built with this field directly, not with the GlobalClass
   ''' property, so in that case they receive Nothing rather than the shared instance.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Callers get the stored cGlobal when there is one and GlobalsShared otherwise. A docket built
   ''' with the parameterless constructor, with Nothing, or after Dispose has cleared the field
   ''' therefore still answers with the shared instance.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
     Get
       If _GlobalClass IsNot Nothing Then
         Return _GlobalClass
       Else
         Return GlobalsShared
       End If
     End Get
   End Property


#Region " Structures "

#End Region ' Structures

#Region " Constructors "

   ''' <summary>
   ''' Hands the database to the base constructor first. It then keeps pGlobal and pDB in this
   ''' object only when each is not Nothing and differs from the shared default. Init runs last, so
   ''' anything Init or a derived override does already sees these fields.
   ''' </summary>
   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
     MyBase.New(pDB)
     ' Example: passing GlobalsShared or Nothing leaves _GlobalClass at Nothing, and GlobalClass
     ' then returns GlobalsShared. Passing any other cGlobal stores it here and makes it the value
     ' GlobalClass returns.
     If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
     ' The same two-sided test guards the database handle: _DB_ is assigned only a non-null handle
     ' that is not DataBaseShared. Otherwise it keeps whatever value the base constructor left in
     ' it.
     If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
     Init()
   End Sub

   ''' <summary>
   ''' Sets neither a database handle nor a cGlobal. GlobalClass then returns GlobalsShared, and the
   ''' child collections are created with whatever _DB_ the base class holds.
   ''' </summary>
   Public Sub New()

     Init()

   End Sub

	''' <summary>
	''' Both constructors call this. Because it is an override, a derived class's own override is
	''' what actually runs during construction, before the derived constructor body. The base
	''' initialisation happens first, so the _HasChildTable assignment after it is not overwritten
	''' by MyBase.Init.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()

     ' Marks the item as owning child tables, which matches the five foreign key child collections
     ' declared below. A derived override that skips MyBase.Init does not get this flag set here.
     _HasChildTable = True

	End Sub

#End Region ' Constructors

#Region " Properties "

   ''' <summary>
   ''' Hidden from data binding and the property grid. It returns the collection the base class
   ''' recorded as this item's parent, converted to cCaseDockets. The conversion fails at run time
   ''' if that parent is of another collection type.
   ''' </summary>
   <Bindable(False), _
   ListBindable(False), _
   Browsable(False), _
   Description("Parent Type Collection, if Available")> _
   Public Overridable ReadOnly Property ParentCaseDockets() As cCaseDockets
     Get
       Return ParentCollection
     End Get
   End Property

	''' <summary>
	''' Reads and writes _CaseDocketID directly. Unlike the CaseDocketID setter, assigning here
	''' skips both ValueChanged and the CaseDocketIDChanged event. The child properties below test
	''' this value to decide whether to query the database.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseDocketID
		End Get
		Set(ByVal value As Integer)
			_CaseDocketID = value
		End Set
	End Property

#End Region ' Properties

#Region " Notificaiton Events "
	''' <summary>
	''' Only the setter of the same-named property raises each event below. It does so after the new
	''' value is already stored, only when the value actually differed, and only while
	''' _bSuppressDirty is False. Handlers get Me and EventArgs.Empty, so they must read the
	''' property itself to see the new value.
	''' </summary>
	<Description("Event fired when the value in the ""CaseDocketID"" property changes."), Category("Field Change Events")> _
	Public Event CaseDocketIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")> _
	Public Event CaseIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocketCodeID"" property changes."), Category("Field Change Events")> _
	Public Event DocketCodeIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocketDate"" property changes."), Category("Field Change Events")> _
	Public Event DocketDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocketText"" property changes."), Category("Field Change Events")> _
	Public Event DocketTextChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocketSequenceNumber"" property changes."), Category("Field Change Events")> _
	Public Event DocketSequenceNumberChanged As System.EventHandler
	<Description("Event fired when the value in the ""ReferenceNumber"" property changes."), Category("Field Change Events")> _
	Public Event ReferenceNumberChanged As System.EventHandler
	<Description("Event fired when the value in the ""AssignReferenceNumber"" property changes."), Category("Field Change Events")> _
	Public Event AssignReferenceNumberChanged As System.EventHandler
	<Description("Event fired when the value in the ""WebSubmit"" property changes."), Category("Field Change Events")> _
	Public Event WebSubmitChanged As System.EventHandler
	<Description("Event fired when the value in the ""HideFromWeb"" property changes."), Category("Field Change Events")> _
	Public Event HideFromWebChanged As System.EventHandler
	<Description("Event fired when the value in the ""Highlight"" property changes."), Category("Field Change Events")> _
	Public Event HighlightChanged As System.EventHandler
	<Description("Event fired when the value in the ""AutoDocketFieldID"" property changes."), Category("Field Change Events")> _
	Public Event AutoDocketFieldIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""SourceTableName"" property changes."), Category("Field Change Events")> _
	Public Event SourceTableNameChanged As System.EventHandler
	<Description("Event fired when the value in the ""SourceTableID"" property changes."), Category("Field Change Events")> _
	Public Event SourceTableIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocumentCount"" property changes."), Category("Field Change Events")> _
	Public Event DocumentCountChanged As System.EventHandler
	<Description("Event fired when the value in the ""BatchMode"" property changes."), Category("Field Change Events")> _
	Public Event BatchModeChanged As System.EventHandler
	<Description("Event fired when the value in the ""VerifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event VerifyByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""VerifyDate"" property changes."), Category("Field Change Events")> _
	Public Event VerifyDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""ScanBatchID"" property changes."), Category("Field Change Events")> _
	Public Event ScanBatchIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""ScanBatchIndexByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ScanBatchIndexByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""ScanBatchIndexDate"" property changes."), Category("Field Change Events")> _
	Public Event ScanBatchIndexDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""AdditionalScanBatchID"" property changes."), Category("Field Change Events")> _
	Public Event AdditionalScanBatchIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""ExpectedImageCount"" property changes."), Category("Field Change Events")> _
	Public Event ExpectedImageCountChanged As System.EventHandler
	<Description("Event fired when the value in the ""KeyedByUserID"" property changes."), Category("Field Change Events")> _
	Public Event KeyedByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""KeyedStatus"" property changes."), Category("Field Change Events")> _
	Public Event KeyedStatusChanged As System.EventHandler
	<Description("Event fired when the value in the ""CaseReOpen"" property changes."), Category("Field Change Events")> _
	Public Event CaseReOpenChanged As System.EventHandler
	<Description("Event fired when the value in the ""DisburseFunds"" property changes."), Category("Field Change Events")> _
	Public Event DisburseFundsChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocketIcon"" property changes."), Category("Field Change Events")> _
	Public Event DocketIconChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocumentAction"" property changes."), Category("Field Change Events")> _
	Public Event DocumentActionChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocumentActionDate"" property changes."), Category("Field Change Events")> _
	Public Event DocumentActionDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""ActionRequiredByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ActionRequiredByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""ActionTaken"" property changes."), Category("Field Change Events")> _
	Public Event ActionTakenChanged As System.EventHandler
	<Description("Event fired when the value in the ""ActionCompleteDate"" property changes."), Category("Field Change Events")> _
	Public Event ActionCompleteDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""ActionFinalized"" property changes."), Category("Field Change Events")> _
	Public Event ActionFinalizedChanged As System.EventHandler
	<Description("Event fired when the value in the ""ActionFinalizedDate"" property changes."), Category("Field Change Events")> _
	Public Event ActionFinalizedDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""ActionFinalizedByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ActionFinalizedByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""CCISSequenceNumber"" property changes."), Category("Field Change Events")> _
	Public Event CCISSequenceNumberChanged As System.EventHandler
	<Description("Event fired when the value in the ""AssignedByUserID"" property changes."), Category("Field Change Events")> _
	Public Event AssignedByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""AssignedDate"" property changes."), Category("Field Change Events")> _
	Public Event AssignedDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As System.EventHandler
	<Description("Event fired when the value in the ""LockedByPartyID"" property changes."), Category("Field Change Events")> _
	Public Event LockedByPartyIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""RegistryFlag"" property changes."), Category("Field Change Events")> _
	Public Event RegistryFlagChanged As System.EventHandler
	<Description("Event fired when the value in the ""FiledBy"" property changes."), Category("Field Change Events")> _
	Public Event FiledByChanged As System.EventHandler
	<Description("Event fired when the value in the ""IsSealed"" property changes."), Category("Field Change Events")> _
	Public Event IsSealedChanged As System.EventHandler
	<Description("Event fired when the value in the ""RedactStatus"" property changes."), Category("Field Change Events")> _
	Public Event RedactStatusChanged As System.EventHandler
	<Description("Event fired when the value in the ""RedactID"" property changes."), Category("Field Change Events")> _
	Public Event RedactIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""DocketStatus"" property changes."), Category("Field Change Events")> _
	Public Event DocketStatusChanged As System.EventHandler
	<Description("Event fired when the value in the ""GarnishmentFlag"" property changes."), Category("Field Change Events")> _
	Public Event GarnishmentFlagChanged As System.EventHandler
	<Description("Event fired when the value in the ""DisburseGarnishmentFunds"" property changes."), Category("Field Change Events")> _
	Public Event DisburseGarnishmentFundsChanged As System.EventHandler
	<Description("Event fired when the value in the ""HasOCR"" property changes."), Category("Field Change Events")> _
	Public Event HasOCRChanged As System.EventHandler
	<Description("Event fired when the value in the ""ICPEventID"" property changes."), Category("Field Change Events")> _
	Public Event ICPEventIDChanged As System.EventHandler
	<Description("Event fired when the value in the ""VORStatus"" property changes."), Category("Field Change Events")> _
	Public Event VORStatusChanged As System.EventHandler
	<Description("Event fired when the value in the ""OriginalERecordID"" property changes."), Category("Field Change Events")> _
	Public Event OriginalERecordIDChanged As System.EventHandler

#End Region

#Region " Database field variables/Public Properties "

	'''<Summary>Primary key/identity field for tblCaseDocket.</Summary> 
	Protected _CaseDocketID As Integer = 0
	''' <summary>
	''' The primary key column. It is the only DBColumn in this class whose first attribute argument
	''' is False, and it has no column default. The field starts at 0, which the child properties
	''' treat as a docket not yet in the database.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseDocket.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID"), Description("Primary key/identity field for tblCaseDocket."), Category("Database Fields")> _
	Public Overridable Property CaseDocketID() As Integer
		Get
			Return _CaseDocketID
		End Get
		Set(ByVal Value As Integer)
			' This is the pattern every column setter follows. Assigning the current value is a
			' no-op, so re-assigning the same key calls neither ValueChanged nor the event.
			If _CaseDocketID <> Value Then
				' ValueChanged receives the column name plus the old and new values before the
				' field is overwritten. The base class therefore learns of the change even when
				' _bSuppressDirty later stops the event.
				MyBase.ValueChanged("CaseDocketID", _CaseDocketID, Value)
				_CaseDocketID = Value
         ' _bSuppressDirty gates only this event. The base notification above has already happened
         ' by the time it is tested.
         If Not _bSuppressDirty Then RaiseEvent CaseDocketIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>CaseID from tblCase to link docket records to cases.</Summary> 
	Protected _CaseID As Integer = 0
	''' <summary>
	''' Link to the owning case, flagged Unsigned in the column attribute, with a database default
	''' of ((0)). The field also starts at 0, so a newly built docket has no case link until one is
	''' assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase to link docket records to cases.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", Unsigned:=True), Description("CaseID from tblCase to link docket records to cases."), Category("Database Fields")> _
	Public Overridable Property CaseID() As Integer
		Get
			Return _CaseID
		End Get
		Set(ByVal Value As Integer)
			If _CaseID <> Value Then
				If value < 0 Then
				End If
				MyBase.ValueChanged("CaseID", _CaseID, Value)
				_CaseID = Value
         If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>DocketCodeID from tblDocketCode to link docket codes and text to case docket records.</Summary> 
	Protected _DocketCodeID As Integer = 0
	''' <summary>
	''' An Int32 link column to the docket code, flagged Unsigned like CaseID. Zero is both the
	''' field's starting value and the column default, so an unassigned code and an explicit 0 look
	''' the same.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="DocketCodeID from tblDocketCode to link docket codes and text to case docket records.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID", Unsigned:=True), Description("DocketCodeID from tblDocketCode to link docket codes and text to case docket records."), Category("Database Fields")> _
	Public Overridable Property DocketCodeID() As Integer
		Get
			Return _DocketCodeID
		End Get
		Set(ByVal Value As Integer)
			If _DocketCodeID <> Value Then
				If value < 0 Then
				End If
				MyBase.ValueChanged("DocketCodeID", _DocketCodeID, Value)
				_DocketCodeID = Value
         If Not _bSuppressDirty Then RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Effective date of the docket entry.  Time is ignored.</Summary> 
	Protected _DocketDate As Date = Nothing
	''' <summary>
	''' The field starts as Nothing, which for Date is Date.MinValue. The setter compares and stores
	''' the full DateTime, so a value that differs only in its time of day still counts as a change
	''' and is kept with that time.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Effective date of the docket entry.  Time is ignored.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DocketDate"), Description("Effective date of the docket entry.  Time is ignored."), Category("Database Fields")> _
	Public Overridable Property DocketDate() As Date
		Get
			Return _DocketDate
		End Get
		Set(ByVal Value As Date)
			If _DocketDate <> Value Then
				MyBase.ValueChanged("DocketDate", _DocketDate, Value)
				_DocketDate = Value
         If Not _bSuppressDirty Then RaiseEvent DocketDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Text of the docket entry.</Summary> 
	Protected _DocketText As String = String.Empty
	''' <summary>
	''' MaxLength -1 marks an unbounded varchar column. Unlike the other string setters in this
	''' class, this one performs no length check before storing.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text of the docket entry.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketText"), Description("Text of the docket entry."), Category("Database Fields")> _
	Public Overridable Property DocketText() As String
		Get
			Return _DocketText
		End Get
		Set(ByVal Value As String)
			' The comparison uses the untrimmed input, but the stored value is trimmed. With
			' "Filed" stored, assigning "Filed " differs, so ValueChanged and the event fire and
			' the field ends up "Filed" again. VB string comparison treats Nothing as equal to an
			' empty string, so Nothing over an empty field is ignored. Nothing over non-empty text
			' reaches Value.Trim and throws NullReferenceException.
			If _DocketText <> Value Then
				' ValueChanged is handed the raw input, before the Trim applied on the next line.
				MyBase.ValueChanged("DocketText", _DocketText, Value)
				_DocketText = Value.Trim
         If Not _bSuppressDirty Then RaiseEvent DocketTextChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Sequence number of the docket entry.</Summary> 
	Protected _DocketSequenceNumber As Integer = 0
	''' <summary>
	''' A plain Int32 with no range check: 0 and negative numbers are accepted like any other value.
	''' Nothing in this setter keeps the numbers in order or unique among a case's dockets.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence number of the docket entry.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocketSequenceNumber"), Description("Sequence number of the docket entry."), Category("Database Fields")> _
	Public Overridable Property DocketSequenceNumber() As Integer
		Get
			Return _DocketSequenceNumber
		End Get
		Set(ByVal Value As Integer)
			If _DocketSequenceNumber <> Value Then
				MyBase.ValueChanged("DocketSequenceNumber", _DocketSequenceNumber, Value)
				_DocketSequenceNumber = Value
         If Not _bSuppressDirty Then RaiseEvent DocketSequenceNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Reference Number</Summary> 
	Protected _ReferenceNumber As Decimal = 0
	''' <summary>
	''' A decimal column. The inequality test uses Decimal equality, which ignores scale. Changing
	''' 12.0 to 12.00 therefore counts as no change, and the field keeps its old representation.
	''' </summary>
	<DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Reference Number", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="ReferenceNumber"), Description("Reference Number"), Category("Database Fields")> _
	Public Overridable Property ReferenceNumber() As Decimal
		Get
			Return _ReferenceNumber
		End Get
		Set(ByVal Value As Decimal)
			If _ReferenceNumber <> Value Then
				MyBase.ValueChanged("ReferenceNumber", _ReferenceNumber, Value)
				_ReferenceNumber = Value
         If Not _bSuppressDirty Then RaiseEvent ReferenceNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Flag to indicate whether or not a reference number should be assigned (regardless of document count)</Summary> 
	Protected _AssignReferenceNumber As Boolean = False
	''' <summary>
	''' A bit column defaulting to ((0)). This class only stores the flag; nothing here reads it to
	''' fill in ReferenceNumber.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not a reference number should be assigned (regardless of document count)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AssignReferenceNumber"), Description("Flag to indicate whether or not a reference number should be assigned (regardless of document count)"), Category("Database Fields")> _
	Public Overridable Property AssignReferenceNumber() As Boolean
		Get
			Return _AssignReferenceNumber
		End Get
		Set(ByVal Value As Boolean)
			If _AssignReferenceNumber <> Value Then
				MyBase.ValueChanged("AssignReferenceNumber", _AssignReferenceNumber, Value)
				_AssignReferenceNumber = Value
         If Not _bSuppressDirty Then RaiseEvent AssignReferenceNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Indicated that this was a web submitted docket entry and may need to be verified.</Summary> 
	Protected _WebSubmit As Boolean = False
	''' <summary>
	''' Stored on its own. Setting it neither fills nor clears VerifyByUserID and VerifyDate, which
	''' hold the verification details and are assigned separately.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicated that this was a web submitted docket entry and may need to be verified.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="WebSubmit"), Description("Indicated that this was a web submitted docket entry and may need to be verified."), Category("Database Fields")> _
	Public Overridable Property WebSubmit() As Boolean
		Get
			Return _WebSubmit
		End Get
		Set(ByVal Value As Boolean)
			If _WebSubmit <> Value Then
				MyBase.ValueChanged("WebSubmit", _WebSubmit, Value)
				_WebSubmit = Value
         If Not _bSuppressDirty Then RaiseEvent WebSubmitChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Enumeration to determine what parts (if any) of the docket to hide.  0 = Normal viewing; 1 = Hide The image ; 2 = Hide the entire case docket; 3 = Always Show docket and image; 4 = Not Set.  Database NULL for an integer field is converted to 0 in the base class, so a value of NULL will appear as Normal viewing to the base class.</Summary> 
	Protected _HideFromWeb As Integer = 0
	''' <summary>
	''' The setter accepts any Int32, not only the listed codes. A value such as 7 is stored and
	''' raised like any other change.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration to determine what parts (if any) of the docket to hide.  0 = Normal viewing; 1 = Hide The image ; 2 = Hide the entire case docket; 3 = Always Show docket and image; 4 = Not Set.  Database NULL for an integer field is converted to 0 in the base class, so a value of NULL will appear as Normal viewing to the base class.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="HideFromWeb"), Description("Enumeration to determine what parts (if any) of the docket to hide.  0 = Normal viewing; 1 = Hide The image ; 2 = Hide the entire case docket; 3 = Always Show docket and image; 4 = Not Set.  Database NULL for an integer field is converted to 0 in the base class, so a value of NULL will appear as Normal viewing to the base class."), Category("Database Fields")> _
	Public Overridable Property HideFromWeb() As Integer
		Get
			Return _HideFromWeb
		End Get
		Set(ByVal Value As Integer)
			If _HideFromWeb <> Value Then
				MyBase.ValueChanged("HideFromWeb", _HideFromWeb, Value)
				_HideFromWeb = Value
         If Not _bSuppressDirty Then RaiseEvent HideFromWebChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Indicates if the docket record should be highlighted on the docket screen.   This is seperate from the Judge Docket Color, this will mark a docket yellow highlighted on the screen if set.</Summary> 
	Protected _Highlight As Boolean = False
	''' <summary>
	''' A bit column with default ((0)). Each flip raises HighlightChanged, so handlers learn of it
	''' immediately, while an assignment to the same value stays silent.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the docket record should be highlighted on the docket screen.   This is seperate from the Judge Docket Color, this will mark a docket yellow highlighted on the screen if set.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Highlight"), Description("Indicates if the docket record should be highlighted on the docket screen.   This is seperate from the Judge Docket Color, this will mark a docket yellow highlighted on the screen if set."), Category("Database Fields")> _
	Public Overridable Property Highlight() As Boolean
		Get
			Return _Highlight
		End Get
		Set(ByVal Value As Boolean)
			If _Highlight <> Value Then
				MyBase.ValueChanged("Highlight", _Highlight, Value)
				_Highlight = Value
         If Not _bSuppressDirty Then RaiseEvent HighlightChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>ID from tblAutodocketField.  The AutoDocket that created this casedocket.</Summary> 
	Protected _AutoDocketFieldID As Integer = 0
	''' <summary>
	''' An Int32 link with no column default in its attribute. The field still starts at 0, so an
	''' unset value and an explicit 0 look the same to callers.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblAutodocketField.  The AutoDocket that created this casedocket.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoDocketFieldID"), Description("ID from tblAutodocketField.  The AutoDocket that created this casedocket."), Category("Database Fields")> _
	Public Overridable Property AutoDocketFieldID() As Integer
		Get
			Return _AutoDocketFieldID
		End Get
		Set(ByVal Value As Integer)
			If _AutoDocketFieldID <> Value Then
				MyBase.ValueChanged("AutoDocketFieldID", _AutoDocketFieldID, Value)
				_AutoDocketFieldID = Value
         If Not _bSuppressDirty Then RaiseEvent AutoDocketFieldIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>If this is an auto-docket record, then the SourceTableName will refer to the underlying table that this docket was based on.</Summary> 
	Protected _SourceTableName As String = String.Empty
	''' <summary>
	''' Paired with SourceTableID to name a table and a key value in it. The class keeps them as
	''' independent fields and never checks one against the other.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If this is an auto-docket record, then the SourceTableName will refer to the underlying table that this docket was based on.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName"), Description("If this is an auto-docket record, then the SourceTableName will refer to the underlying table that this docket was based on."), Category("Database Fields")> _
	Public Overridable Property SourceTableName() As String
		Get
			Return _SourceTableName
		End Get
		Set(ByVal Value As String)
			If _SourceTableName <> Value Then
				' The 50-character limit is checked on the untrimmed value. Fifty characters plus
				' a trailing space therefore throws, even though the trimmed result would fit. The
				' exception carries the value, the limit, the table name and the accessor name,
				' which for a property setter is set_SourceTableName.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				MyBase.ValueChanged("SourceTableName", _SourceTableName, Value)
				_SourceTableName = Value.Trim
         If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>If this is an auto-docket record, then the SourceTableID will refer to the underlying primary key value in the table that this docket was based on.</Summary> 
	Protected _SourceTableID As Integer = 0
	''' <summary>
	''' An Int32 key into whatever table SourceTableName names. The setter accepts any value, and 0
	''' is both the starting value and the column default.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If this is an auto-docket record, then the SourceTableID will refer to the underlying primary key value in the table that this docket was based on.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID"), Description("If this is an auto-docket record, then the SourceTableID will refer to the underlying primary key value in the table that this docket was based on."), Category("Database Fields")> _
	Public Overridable Property SourceTableID() As Integer
		Get
			Return _SourceTableID
		End Get
		Set(ByVal Value As Integer)
			If _SourceTableID <> Value Then
				MyBase.ValueChanged("SourceTableID", _SourceTableID, Value)
				_SourceTableID = Value
         If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Denormalized Count of associated Docket Image Pages attached to this docket record to improve viewing speed.</Summary> 
	Protected _DocumentCount As Integer = 0
	''' <summary>
	''' A stored figure, not a computed one. The setter takes any Int32, and nothing in this class
	''' recounts the attached pages, so the value stays as loaded or assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Denormalized Count of associated Docket Image Pages attached to this docket record to improve viewing speed.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocumentCount"), Description("Denormalized Count of associated Docket Image Pages attached to this docket record to improve viewing speed."), Category("Database Fields")> _
	Public Overridable Property DocumentCount() As Integer
		Get
			Return _DocumentCount
		End Get
		Set(ByVal Value As Integer)
			If _DocumentCount <> Value Then
				MyBase.ValueChanged("DocumentCount", _DocumentCount, Value)
				_DocumentCount = Value
         If Not _bSuppressDirty Then RaiseEvent DocumentCountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>The ScanBatchQueueType.Seqeunce number for the last ScanBatchQueueType in which the Casedocket was verified as having been complete.  -1 = bad image for one of the documents in the casedocket, otherwise just the sequence number of the scanbatchqueuetype.</Summary> 
	Protected _BatchMode As Integer = 0
	''' <summary>
	''' The setter stores any Int32, including -1, without looking at DocumentCount or
	''' ExpectedImageCount.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ScanBatchQueueType.Seqeunce number for the last ScanBatchQueueType in which the Casedocket was verified as having been complete.  -1 = bad image for one of the documents in the casedocket, otherwise just the sequence number of the scanbatchqueuetype.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BatchMode"), Description("The ScanBatchQueueType.Seqeunce number for the last ScanBatchQueueType in which the Casedocket was verified as having been complete.  -1 = bad image for one of the documents in the casedocket, otherwise just the sequence number of the scanbatchqueuetype."), Category("Database Fields")> _
	Public Overridable Property BatchMode() As Integer
		Get
			Return _BatchMode
		End Get
		Set(ByVal Value As Integer)
			If _BatchMode <> Value Then
				MyBase.ValueChanged("BatchMode", _BatchMode, Value)
				_BatchMode = Value
         If Not _bSuppressDirty Then RaiseEvent BatchModeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Party ID that verified the web submitted docket.</Summary> 
	Protected _VerifyByUserID As Integer = 0
	''' <summary>
	''' A party identifier with column default ((0)). It is stored independently of WebSubmit and
	''' VerifyDate.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that verified the web submitted docket.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="VerifyByUserID"), Description("Party ID that verified the web submitted docket."), Category("Database Fields")> _
	Public Overridable Property VerifyByUserID() As Integer
		Get
			Return _VerifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _VerifyByUserID <> Value Then
				MyBase.ValueChanged("VerifyByUserID", _VerifyByUserID, Value)
				_VerifyByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent VerifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Date and time the web submitted docket was verified.</Summary> 
	Protected _VerifyDate As Date = Nothing
	''' <summary>
	''' Date.MinValue until loaded or assigned. Like the other date columns, the full date and time
	''' are compared and kept.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time the web submitted docket was verified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VerifyDate"), Description("Date and time the web submitted docket was verified."), Category("Database Fields")> _
	Public Overridable Property VerifyDate() As Date
		Get
			Return _VerifyDate
		End Get
		Set(ByVal Value As Date)
			If _VerifyDate <> Value Then
				MyBase.ValueChanged("VerifyDate", _VerifyDate, Value)
				_VerifyDate = Value
         If Not _bSuppressDirty Then RaiseEvent VerifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>ID of the Scan Batch</Summary> 
	Protected _ScanBatchID As Integer = 0
	''' <summary>
	''' The primary scan batch link, with default ((0)). It is independent of AdditionalScanBatchID,
	''' and setting one never changes the other.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the Scan Batch", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ScanBatchID"), Description("ID of the Scan Batch"), Category("Database Fields")> _
	Public Overridable Property ScanBatchID() As Integer
		Get
			Return _ScanBatchID
		End Get
		Set(ByVal Value As Integer)
			If _ScanBatchID <> Value Then
				MyBase.ValueChanged("ScanBatchID", _ScanBatchID, Value)
				_ScanBatchID = Value
         If Not _bSuppressDirty Then RaiseEvent ScanBatchIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>PartyID of the user that entered the docket information and linked it to a case through batch scan/docketing.</Summary> 
	Protected _ScanBatchIndexByUserID As Integer = 0
	''' <summary>
	''' A party identifier for the indexing step. It is set separately from ScanBatchIndexDate, so
	''' one can be filled while the other still holds its default.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the user that entered the docket information and linked it to a case through batch scan/docketing.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ScanBatchIndexByUserID"), Description("PartyID of the user that entered the docket information and linked it to a case through batch scan/docketing."), Category("Database Fields")> _
	Public Overridable Property ScanBatchIndexByUserID() As Integer
		Get
			Return _ScanBatchIndexByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ScanBatchIndexByUserID <> Value Then
				MyBase.ValueChanged("ScanBatchIndexByUserID", _ScanBatchIndexByUserID, Value)
				_ScanBatchIndexByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent ScanBatchIndexByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Date that the docket information was entered and linked to a case through batch scan/docketing.</Summary> 
	Protected _ScanBatchIndexDate As Date = Nothing
	''' <summary>
	''' Date.MinValue until assigned. Setting ScanBatchIndexByUserID does not stamp this date.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date that the docket information was entered and linked to a case through batch scan/docketing.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ScanBatchIndexDate"), Description("Date that the docket information was entered and linked to a case through batch scan/docketing."), Category("Database Fields")> _
	Public Overridable Property ScanBatchIndexDate() As Date
		Get
			Return _ScanBatchIndexDate
		End Get
		Set(ByVal Value As Date)
			If _ScanBatchIndexDate <> Value Then
				MyBase.ValueChanged("ScanBatchIndexDate", _ScanBatchIndexDate, Value)
				_ScanBatchIndexDate = Value
         If Not _bSuppressDirty Then RaiseEvent ScanBatchIndexDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Since we have decided that we need to access casedockets through 2 different batches for Dorvoto's TEMPORARY bass ackwards scanning, we will need to have two ScanBatchIDs so that we can display something for the scanning clerks to look at and feel good.  Not that this makes any sense......</Summary> 
	Protected _AdditionalScanBatchID As Integer = 0
	''' <summary>
	''' A second scan batch link kept alongside ScanBatchID. It has no column default, and the
	''' setter applies no relation between the two.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Since we have decided that we need to access casedockets through 2 different batches for Dorvoto's TEMPORARY bass ackwards scanning, we will need to have two ScanBatchIDs so that we can display something for the scanning clerks to look at and feel good.  Not that this makes any sense......", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AdditionalScanBatchID"), Description("Since we have decided that we need to access casedockets through 2 different batches for Dorvoto's TEMPORARY bass ackwards scanning, we will need to have two ScanBatchIDs so that we can display something for the scanning clerks to look at and feel good.  Not that this makes any sense......"), Category("Database Fields")> _
	Public Overridable Property AdditionalScanBatchID() As Integer
		Get
			Return _AdditionalScanBatchID
		End Get
		Set(ByVal Value As Integer)
			If _AdditionalScanBatchID <> Value Then
				MyBase.ValueChanged("AdditionalScanBatchID", _AdditionalScanBatchID, Value)
				_AdditionalScanBatchID = Value
         If Not _bSuppressDirty Then RaiseEvent AdditionalScanBatchIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>The number of images that this casedocket is expecting from batch scan.</Summary> 
	Protected _ExpectedImageCount As Integer = 0
	''' <summary>
	''' Kept separate from DocumentCount. Nothing in this class compares the expected count with the
	''' pages actually attached.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of images that this casedocket is expecting from batch scan.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ExpectedImageCount"), Description("The number of images that this casedocket is expecting from batch scan."), Category("Database Fields")> _
	Public Overridable Property ExpectedImageCount() As Integer
		Get
			Return _ExpectedImageCount
		End Get
		Set(ByVal Value As Integer)
			If _ExpectedImageCount <> Value Then
				MyBase.ValueChanged("ExpectedImageCount", _ExpectedImageCount, Value)
				_ExpectedImageCount = Value
         If Not _bSuppressDirty Then RaiseEvent ExpectedImageCountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Party  ID that keyed the record.</Summary> 
	Protected _KeyedByUserID As Integer = 0
	''' <summary>
	''' A party identifier with no column default. The field starts at 0 and is stored as given.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party  ID that keyed the record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="KeyedByUserID"), Description("Party  ID that keyed the record."), Category("Database Fields")> _
	Public Overridable Property KeyedByUserID() As Integer
		Get
			Return _KeyedByUserID
		End Get
		Set(ByVal Value As Integer)
			If _KeyedByUserID <> Value Then
				MyBase.ValueChanged("KeyedByUserID", _KeyedByUserID, Value)
				_KeyedByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent KeyedByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Lookup value of the keying status - (R, OK, IC, etc)</Summary> 
	Protected _KeyedStatus As String = String.Empty
	''' <summary>
	''' Any string of up to 50 characters is accepted. The setter does not check it against the
	''' lookup codes named in its summary, and it stores the value trimmed.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Lookup value of the keying status - (R, OK, IC, etc)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="KeyedStatus"), Description("Lookup value of the keying status - (R, OK, IC, etc)"), Category("Database Fields")> _
	Public Overridable Property KeyedStatus() As String
		Get
			Return _KeyedStatus
		End Get
		Set(ByVal Value As String)
			If _KeyedStatus <> Value Then
				' Example: a 50-character value passes and a 51-character value throws. Because
				' the check comes before ValueChanged, a rejected value leaves the old status in
				' place and raises no event.
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				MyBase.ValueChanged("KeyedStatus", _KeyedStatus, Value)
				_KeyedStatus = Value.Trim
         If Not _bSuppressDirty Then RaiseEvent KeyedStatusChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Indicates if the case docket should be counted as a case reopen</Summary> 
	Protected _CaseReOpen As Boolean = False
	''' <summary>
	''' A bit column with default ((0)). Setting it affects only this field; no counting happens
	''' here.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the case docket should be counted as a case reopen", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CaseReOpen"), Description("Indicates if the case docket should be counted as a case reopen"), Category("Database Fields")> _
	Public Overridable Property CaseReOpen() As Boolean
		Get
			Return _CaseReOpen
		End Get
		Set(ByVal Value As Boolean)
			If _CaseReOpen <> Value Then
				MyBase.ValueChanged("CaseReOpen", _CaseReOpen, Value)
				_CaseReOpen = Value
         If Not _bSuppressDirty Then RaiseEvent CaseReOpenChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Indicates that funds need to get disbursed.</Summary> 
	Protected _DisburseFunds As Boolean = False
	''' <summary>
	''' A bit column with default ((0)). It is kept apart from DisburseGarnishmentFunds, and setting
	''' either leaves the other unchanged.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that funds need to get disbursed.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DisburseFunds"), Description("Indicates that funds need to get disbursed."), Category("Database Fields")> _
	Public Overridable Property DisburseFunds() As Boolean
		Get
			Return _DisburseFunds
		End Get
		Set(ByVal Value As Boolean)
			If _DisburseFunds <> Value Then
				MyBase.ValueChanged("DisburseFunds", _DisburseFunds, Value)
				_DisburseFunds = Value
         If Not _bSuppressDirty Then RaiseEvent DisburseFundsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Icon for the Docket: None = 0, AutoDocket = 1, AutoDocketWithImage = 2, Images = 3, eRecordSubmitted = 4, eRecorded = 5, PendingFinalDocument = 6</Summary> 
	Protected _DocketIcon As Integer = 0
	''' <summary>
	''' The setter stores any Int32, so values outside the listed icon codes are kept as given. It
	''' is also not derived from DocumentCount or the other image fields.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Icon for the Docket: None = 0, AutoDocket = 1, AutoDocketWithImage = 2, Images = 3, eRecordSubmitted = 4, eRecorded = 5, PendingFinalDocument = 6", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocketIcon"), Description("Icon for the Docket: None = 0, AutoDocket = 1, AutoDocketWithImage = 2, Images = 3, eRecordSubmitted = 4, eRecorded = 5, PendingFinalDocument = 6"), Category("Database Fields")> _
	Public Overridable Property DocketIcon() As Integer
		Get
			Return _DocketIcon
		End Get
		Set(ByVal Value As Integer)
			If _DocketIcon <> Value Then
				MyBase.ValueChanged("DocketIcon", _DocketIcon, Value)
				_DocketIcon = Value
         If Not _bSuppressDirty Then RaiseEvent DocketIconChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Action required on document:  0 = None, 1 = Judge Review, 2 = Judge Sign</Summary> 
	Protected _DocumentAction As Int16 = 0
	''' <summary>
	''' Int16 maps to the smallint column. An Integer argument above 32767 fails in the conversion
	''' to Int16 with an OverflowException before this setter runs.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Action required on document:  0 = None, 1 = Judge Review, 2 = Judge Sign", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="DocumentAction"), Description("Action required on document:  0 = None, 1 = Judge Review, 2 = Judge Sign"), Category("Database Fields")> _
	Public Overridable Property DocumentAction() As Int16
		Get
			Return _DocumentAction
		End Get
		Set(ByVal Value As Int16)
			If _DocumentAction <> Value Then
				MyBase.ValueChanged("DocumentAction", _DocumentAction, Value)
				_DocumentAction = Value
         If Not _bSuppressDirty Then RaiseEvent DocumentActionChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Date action was added or updated on document.</Summary> 
	Protected _DocumentActionDate As Date = Nothing
	''' <summary>
	''' Date.MinValue until assigned. Setting DocumentAction does not update this date, so callers
	''' set both when an action changes.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date action was added or updated on document.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DocumentActionDate"), Description("Date action was added or updated on document."), Category("Database Fields")> _
	Public Overridable Property DocumentActionDate() As Date
		Get
			Return _DocumentActionDate
		End Get
		Set(ByVal Value As Date)
			If _DocumentActionDate <> Value Then
				MyBase.ValueChanged("DocumentActionDate", _DocumentActionDate, Value)
				_DocumentActionDate = Value
         If Not _bSuppressDirty Then RaiseEvent DocumentActionDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Indicates which User needs to take action on this document.</Summary> 
	Protected _ActionRequiredByUserID As Integer = 0
	''' <summary>
	''' A plain Int32 user link with default ((0)). The setter does not check that an action is
	''' actually pending in DocumentAction.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicates which User needs to take action on this document.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ActionRequiredByUserID"), Description("Indicates which User needs to take action on this document."), Category("Database Fields")> _
	Public Overridable Property ActionRequiredByUserID() As Integer
		Get
			Return _ActionRequiredByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ActionRequiredByUserID <> Value Then
				MyBase.ValueChanged("ActionRequiredByUserID", _ActionRequiredByUserID, Value)
				_ActionRequiredByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent ActionRequiredByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Indicates what action was taken:  0 = None, 1 = Signed, 2 = Accepted, 3 = Rejected</Summary> 
	Protected _ActionTaken As Int16 = 0
	''' <summary>
	''' A smallint code with default ((0)). Setting it does not stamp ActionCompleteDate or touch
	''' ActionFinalized.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates what action was taken:  0 = None, 1 = Signed, 2 = Accepted, 3 = Rejected", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="ActionTaken"), Description("Indicates what action was taken:  0 = None, 1 = Signed, 2 = Accepted, 3 = Rejected"), Category("Database Fields")> _
	Public Overridable Property ActionTaken() As Int16
		Get
			Return _ActionTaken
		End Get
		Set(ByVal Value As Int16)
			If _ActionTaken <> Value Then
				MyBase.ValueChanged("ActionTaken", _ActionTaken, Value)
				_ActionTaken = Value
         If Not _bSuppressDirty Then RaiseEvent ActionTakenChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Date action was completed</Summary> 
	Protected _ActionCompleteDate As Date = Nothing
	''' <summary>
	''' Date.MinValue until assigned. It is kept independent of ActionTaken, which is set through
	''' its own property.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date action was completed", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActionCompleteDate"), Description("Date action was completed"), Category("Database Fields")> _
	Public Overridable Property ActionCompleteDate() As Date
		Get
			Return _ActionCompleteDate
		End Get
		Set(ByVal Value As Date)
			If _ActionCompleteDate <> Value Then
				MyBase.ValueChanged("ActionCompleteDate", _ActionCompleteDate, Value)
				_ActionCompleteDate = Value
         If Not _bSuppressDirty Then RaiseEvent ActionCompleteDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>The ActionTaken has/has not been finalized</Summary> 
	Protected _ActionFinalized As Boolean = False
	''' <summary>
	''' The finalized flag, its date and its user are three separate properties. Setting this one
	''' neither stamps ActionFinalizedDate nor records ActionFinalizedByUserID.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="The ActionTaken has/has not been finalized", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ActionFinalized"), Description("The ActionTaken has/has not been finalized"), Category("Database Fields")> _
	Public Overridable Property ActionFinalized() As Boolean
		Get
			Return _ActionFinalized
		End Get
		Set(ByVal Value As Boolean)
			If _ActionFinalized <> Value Then
				MyBase.ValueChanged("ActionFinalized", _ActionFinalized, Value)
				_ActionFinalized = Value
         If Not _bSuppressDirty Then RaiseEvent ActionFinalizedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>DateTime stamp the ActionTaken was finalized</Summary> 
	Protected _ActionFinalizedDate As Date = Nothing
	''' <summary>
	''' Date.MinValue until assigned, with the full date and time compared and stored.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="DateTime stamp the ActionTaken was finalized", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActionFinalizedDate"), Description("DateTime stamp the ActionTaken was finalized"), Category("Database Fields")> _
	Public Overridable Property ActionFinalizedDate() As Date
		Get
			Return _ActionFinalizedDate
		End Get
		Set(ByVal Value As Date)
			If _ActionFinalizedDate <> Value Then
				MyBase.ValueChanged("ActionFinalizedDate", _ActionFinalizedDate, Value)
				_ActionFinalizedDate = Value
         If Not _bSuppressDirty Then RaiseEvent ActionFinalizedDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>PartyID f the User that Finalized the ActionTaken</Summary> 
	Protected _ActionFinalizedByUserID As Integer = 0
	''' <summary>
	''' A party identifier with no column default, set independently of ActionFinalized.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID f the User that Finalized the ActionTaken", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ActionFinalizedByUserID"), Description("PartyID f the User that Finalized the ActionTaken"), Category("Database Fields")> _
	Public Overridable Property ActionFinalizedByUserID() As Integer
		Get
			Return _ActionFinalizedByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ActionFinalizedByUserID <> Value Then
				MyBase.ValueChanged("ActionFinalizedByUserID", _ActionFinalizedByUserID, Value)
				_ActionFinalizedByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent ActionFinalizedByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>CCIS ICD 2.0 - Table 110-05:  Unique Sequence Number per case to be used for CCIS reporting.</Summary> 
	Protected _CCISSequenceNumber As Integer = 0
	''' <summary>
	''' This setter does not enforce uniqueness per case. It stores whatever Int32 is assigned, and
	''' 0 is both the starting value and the column default.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CCIS ICD 2.0 - Table 110-05:  Unique Sequence Number per case to be used for CCIS reporting.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CCISSequenceNumber"), Description("CCIS ICD 2.0 - Table 110-05:  Unique Sequence Number per case to be used for CCIS reporting."), Category("Database Fields")> _
	Public Overridable Property CCISSequenceNumber() As Integer
		Get
			Return _CCISSequenceNumber
		End Get
		Set(ByVal Value As Integer)
			If _CCISSequenceNumber <> Value Then
				MyBase.ValueChanged("CCISSequenceNumber", _CCISSequenceNumber, Value)
				_CCISSequenceNumber = Value
         If Not _bSuppressDirty Then RaiseEvent CCISSequenceNumberChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary> Field to capture who indexed the docket and attached it to the case during batch scanning/docketing.</Summary> 
	Protected _AssignedByUserID As Integer = 0
	''' <summary>
	''' A party identifier with no column default. It is assigned separately from AssignedDate.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Field to capture who indexed the docket and attached it to the case during batch scanning/docketing.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AssignedByUserID"), Description("Field to capture who indexed the docket and attached it to the case during batch scanning/docketing."), Category("Database Fields")> _
	Public Overridable Property AssignedByUserID() As Integer
		Get
			Return _AssignedByUserID
		End Get
		Set(ByVal Value As Integer)
			If _AssignedByUserID <> Value Then
				MyBase.ValueChanged("AssignedByUserID", _AssignedByUserID, Value)
				_AssignedByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent AssignedByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Field to capture the date when a user  attached the docket to the case during batch scanning/docketing.</Summary> 
	Protected _AssignedDate As Date = Nothing
	''' <summary>
	''' Date.MinValue until assigned. Setting AssignedByUserID does not fill it in.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Field to capture the date when a user  attached the docket to the case during batch scanning/docketing.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AssignedDate"), Description("Field to capture the date when a user  attached the docket to the case during batch scanning/docketing."), Category("Database Fields")> _
	Public Overridable Property AssignedDate() As Date
		Get
			Return _AssignedDate
		End Get
		Set(ByVal Value As Date)
			If _AssignedDate <> Value Then
				MyBase.ValueChanged("AssignedDate", _AssignedDate, Value)
				_AssignedDate = Value
         If Not _bSuppressDirty Then RaiseEvent AssignedDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Party  ID that created this record.</Summary> 
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Default ((0)) in the column. The class does not fill in the current user itself, so the
	''' value stays 0 until loaded or assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party  ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Description("Party  ID that created this record."), Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID <> Value Then
				MyBase.ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>The date/time this record was created.</Summary> 
	Protected _CreateDate As Date = Nothing
	''' <summary>
	''' The column default is (getdate()), but the field starts at Date.MinValue. Nothing in this
	''' class stamps the time, so an object that is never loaded or assigned holds Date.MinValue.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Description("The date/time this record was created."), Category("Database Fields")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If _CreateDate <> Value Then
				MyBase.ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
         If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Party ID that last modified this record.</Summary> 
	Protected _ModifyByUserID As Integer = 0
	''' <summary>
	''' Default ((0)). Other setters do not update it when they change a field, so it changes only
	''' when assigned directly or loaded.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Description("Party ID that last modified this record."), Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				MyBase.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
         If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>The last date/time this record was modified.</Summary> 
	Protected _ModifyDate As Date = Nothing
	''' <summary>
	''' Like CreateDate, the column defaults to (getdate()) while the in-memory field starts at
	''' Date.MinValue. It is not refreshed by changes to other properties.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Description("The last date/time this record was modified."), Category("Database Fields")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate <> Value Then
				MyBase.ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
         If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Party Identifier of the user that has locked a case docket record in central scanning batch screen.  The action of selecting a row locks the record</Summary> 
	Protected _LockedByPartyID As Integer = 0
	''' <summary>
	''' Only a stored party identifier. The setter takes no lock and checks no current holder, so
	''' whichever value is assigned last is the one kept in memory.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party Identifier of the user that has locked a case docket record in central scanning batch screen.  The action of selecting a row locks the record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="LockedByPartyID"), Description("Party Identifier of the user that has locked a case docket record in central scanning batch screen.  The action of selecting a row locks the record"), Category("Database Fields")> _
	Public Overridable Property LockedByPartyID() As Integer
		Get
			Return _LockedByPartyID
		End Get
		Set(ByVal Value As Integer)
			If _LockedByPartyID <> Value Then
				MyBase.ValueChanged("LockedByPartyID", _LockedByPartyID, Value)
				_LockedByPartyID = Value
         If Not _bSuppressDirty Then RaiseEvent LockedByPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Represents the possible states taken by as CaseDocket that has been tied to a registry check.</Summary> 
	Protected _RegistryFlag As Int16 = 0
	''' <summary>
	''' A smallint with no column default. The setter stores any Int16 without checking it against a
	''' list of states.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Represents the possible states taken by as CaseDocket that has been tied to a registry check.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="RegistryFlag"), Description("Represents the possible states taken by as CaseDocket that has been tied to a registry check."), Category("Database Fields")> _
	Public Overridable Property RegistryFlag() As Int16
		Get
			Return _RegistryFlag
		End Get
		Set(ByVal Value As Int16)
			If _RegistryFlag <> Value Then
				MyBase.ValueChanged("RegistryFlag", _RegistryFlag, Value)
				_RegistryFlag = Value
         If Not _bSuppressDirty Then RaiseEvent RegistryFlagChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Capture who filed the actual document.</Summary> 
	Protected _FiledBy As String = String.Empty
	''' <summary>
	''' A varchar(250) column. The setter throws for more than 250 characters and stores the rest
	''' trimmed.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Capture who filed the actual document.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FiledBy"), Description("Capture who filed the actual document."), Category("Database Fields")> _
	Public Overridable Property FiledBy() As String
		Get
			Return _FiledBy
		End Get
		Set(ByVal Value As String)
			If _FiledBy <> Value Then
				' Example: 250 characters pass and 251 throw. Because the check runs on the
				' untrimmed input, trailing spaces count toward the limit.
				If Value.Length > 250 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				MyBase.ValueChanged("FiledBy", _FiledBy, Value)
				_FiledBy = Value.Trim
         If Not _bSuppressDirty Then RaiseEvent FiledByChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Flag that stores whether or not the case docket is sealed</Summary> 
	Protected _IsSealed As Boolean = False
	''' <summary>
	''' A bit column with no default in its attribute. Setting it changes only this flag;
	''' HideFromWeb and VORStatus are separate fields.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag that stores whether or not the case docket is sealed", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IsSealed"), Description("Flag that stores whether or not the case docket is sealed"), Category("Database Fields")> _
	Public Overridable Property IsSealed() As Boolean
		Get
			Return _IsSealed
		End Get
		Set(ByVal Value As Boolean)
			If _IsSealed <> Value Then
				MyBase.ValueChanged("IsSealed", _IsSealed, Value)
				_IsSealed = Value
         If Not _bSuppressDirty Then RaiseEvent IsSealedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>0 - None, 1 - In Process, 2 - Complete, 3 - Error</Summary> 
	Protected _RedactStatus As Integer = 0
	''' <summary>
	''' Stored as given. The setter does not restrict it to the listed codes and does not update
	''' RedactID.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="0 - None, 1 - In Process, 2 - Complete, 3 - Error", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RedactStatus"), Description("0 - None, 1 - In Process, 2 - Complete, 3 - Error"), Category("Database Fields")> _
	Public Overridable Property RedactStatus() As Integer
		Get
			Return _RedactStatus
		End Get
		Set(ByVal Value As Integer)
			If _RedactStatus <> Value Then
				MyBase.ValueChanged("RedactStatus", _RedactStatus, Value)
				_RedactStatus = Value
         If Not _bSuppressDirty Then RaiseEvent RedactStatusChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Primary Key from tblRedact</Summary> 
	Protected _RedactID As Integer = 0
	''' <summary>
	''' A key value stored independently of RedactStatus, so a status can be set while this is still
	''' 0.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Primary Key from tblRedact", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RedactID"), Description("Primary Key from tblRedact"), Category("Database Fields")> _
	Public Overridable Property RedactID() As Integer
		Get
			Return _RedactID
		End Get
		Set(ByVal Value As Integer)
			If _RedactID <> Value Then
				MyBase.ValueChanged("RedactID", _RedactID, Value)
				_RedactID = Value
         If Not _bSuppressDirty Then RaiseEvent RedactIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>DocketStatus field added for county custom use only.  Not currently used by Benchmark windows or web application.</Summary> 
	Protected _DocketStatus As String = String.Empty
	''' <summary>
	''' Up to 50 characters, trimmed on store. Like the other string setters with a limit, the
	''' length is tested before trimming.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="DocketStatus field added for county custom use only.  Not currently used by Benchmark windows or web application.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketStatus"), Description("DocketStatus field added for county custom use only.  Not currently used by Benchmark windows or web application."), Category("Database Fields")> _
	Public Overridable Property DocketStatus() As String
		Get
			Return _DocketStatus
		End Get
		Set(ByVal Value As String)
			If _DocketStatus <> Value Then
				If Value.Length > 50 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				MyBase.ValueChanged("DocketStatus", _DocketStatus, Value)
				_DocketStatus = Value.Trim
         If Not _bSuppressDirty Then RaiseEvent DocketStatusChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Represents the possible states taken by as CaseDocket that has been tied to a garnishment check.</Summary> 
	Protected _GarnishmentFlag As Int16 = 0
	''' <summary>
	''' A smallint state with no column default. It is stored independently of RegistryFlag and
	''' DisburseGarnishmentFunds.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Represents the possible states taken by as CaseDocket that has been tied to a garnishment check.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="GarnishmentFlag"), Description("Represents the possible states taken by as CaseDocket that has been tied to a garnishment check."), Category("Database Fields")> _
	Public Overridable Property GarnishmentFlag() As Int16
		Get
			Return _GarnishmentFlag
		End Get
		Set(ByVal Value As Int16)
			If _GarnishmentFlag <> Value Then
				MyBase.ValueChanged("GarnishmentFlag", _GarnishmentFlag, Value)
				_GarnishmentFlag = Value
         If Not _bSuppressDirty Then RaiseEvent GarnishmentFlagChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Indicates that funds need to get disbursed.</Summary> 
	Protected _DisburseGarnishmentFunds As Boolean = False
	''' <summary>
	''' A garnishment flag with no column default. It is separate from DisburseFunds even though
	''' both carry the same summary.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that funds need to get disbursed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DisburseGarnishmentFunds"), Description("Indicates that funds need to get disbursed."), Category("Database Fields")> _
	Public Overridable Property DisburseGarnishmentFunds() As Boolean
		Get
			Return _DisburseGarnishmentFunds
		End Get
		Set(ByVal Value As Boolean)
			If _DisburseGarnishmentFunds <> Value Then
				MyBase.ValueChanged("DisburseGarnishmentFunds", _DisburseGarnishmentFunds, Value)
				_DisburseGarnishmentFunds = Value
         If Not _bSuppressDirty Then RaiseEvent DisburseGarnishmentFundsChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>Wether docket has been ocred.</Summary> 
	Protected _HasOCR As Boolean = False
	''' <summary>
	''' A bit column with no default in its attribute. The starting value is False, and no OCR work
	''' happens in this class.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Wether docket has been ocred.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="HasOCR"), Description("Wether docket has been ocred."), Category("Database Fields")> _
	Public Overridable Property HasOCR() As Boolean
		Get
			Return _HasOCR
		End Get
		Set(ByVal Value As Boolean)
			If _HasOCR <> Value Then
				MyBase.ValueChanged("HasOCR", _HasOCR, Value)
				_HasOCR = Value
         If Not _bSuppressDirty Then RaiseEvent HasOCRChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>EventID from tblEvent of the ICP event that was responsible for the creation of this casedocket.</Summary> 
	Protected _ICPEventID As Integer = 0
	''' <summary>
	''' An event key stored as given. Zero is the starting value, and no lookup is made against the
	''' event table here.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="EventID from tblEvent of the ICP event that was responsible for the creation of this casedocket.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ICPEventID"), Description("EventID from tblEvent of the ICP event that was responsible for the creation of this casedocket."), Category("Database Fields")> _
	Public Overridable Property ICPEventID() As Integer
		Get
			Return _ICPEventID
		End Get
		Set(ByVal Value As Integer)
			If _ICPEventID <> Value Then
				MyBase.ValueChanged("ICPEventID", _ICPEventID, Value)
				_ICPEventID = Value
         If Not _bSuppressDirty Then RaiseEvent ICPEventIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>The View On Request status.  0 = Not Requested, 1 = Requested, 2 = Request Complete, 3 = VOR Required, Not Requested (for case dockets flagged to require VOR via script).</Summary> 
	Protected _VORStatus As Integer = 0
	''' <summary>
	''' A stored code. It is not derived from the ViewOnRequests rows loaded below, and changing
	''' either one does not update the other.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The View On Request status.  0 = Not Requested, 1 = Requested, 2 = Request Complete, 3 = VOR Required, Not Requested (for case dockets flagged to require VOR via script).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="VORStatus"), Description("The View On Request status.  0 = Not Requested, 1 = Requested, 2 = Request Complete, 3 = VOR Required, Not Requested (for case dockets flagged to require VOR via script)."), Category("Database Fields")> _
	Public Overridable Property VORStatus() As Integer
		Get
			Return _VORStatus
		End Get
		Set(ByVal Value As Integer)
			If _VORStatus <> Value Then
				MyBase.ValueChanged("VORStatus", _VORStatus, Value)
				_VORStatus = Value
         If Not _bSuppressDirty Then RaiseEvent VORStatusChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


	'''<Summary>ID from tbleRecord to which stores the original recording information for this casedocket.</Summary> 
	Protected _OriginalERecordID As Integer = 0
	''' <summary>
	''' A plain Int32 link with no column default. It starts at 0 and is stored as assigned.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tbleRecord to which stores the original recording information for this casedocket.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OriginalERecordID"), Description("ID from tbleRecord to which stores the original recording information for this casedocket."), Category("Database Fields")> _
	Public Overridable Property OriginalERecordID() As Integer
		Get
			Return _OriginalERecordID
		End Get
		Set(ByVal Value As Integer)
			If _OriginalERecordID <> Value Then
				MyBase.ValueChanged("OriginalERecordID", _OriginalERecordID, Value)
				_OriginalERecordID = Value
         If Not _bSuppressDirty Then RaiseEvent OriginalERecordIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


#End Region ' Database Field variables/Public Properties

#Region " Foreign Key parent/child classes "

	''' <summary>
	''' The ForeignKeyTable attribute names tblCaseNote.CaseDocketID as the child column referring
	''' to this table's key, with CascadeSave set. The rows loaded here therefore come from the
	''' notes table, whatever the Description text says.
	''' </summary>
	<ForeignKeyTable("tblCaseNote", "CaseDocketID", "tblCaseDocket", "CaseDocketID", CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCaseDocket (Links dockets to cases and stores other docket information.) based on values of CaseDocketID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseNotes() As cCaseNotes
		Get
			' The first access builds and caches the collection. Later accesses return that same
			' instance without querying again, so notes written to the database afterwards are not
			' seen until the cache is cleared.
			If _FKT_CaseNotes Is Nothing Then
				' Built with _DB_ and the _GlobalClass field. When no specific cGlobal was given,
				' the collection receives Nothing rather than GlobalsShared.
				_FKT_CaseNotes = New cCaseNotes(_DB_, _GlobalClass)
				' A docket with ID 0 has not been saved and skips the query. It gets an empty
				' collection, which is then cached too. The test reads the overridable ID while
				' the parameter value comes from CaseDocketID.
				If Me.ID > 0 Then
					' Only the key is passed as a parameter; the column list and table name come
					' from the child collection. WITH (NOLOCK) is a SQL Server hint that reads
					' without shared locks, so uncommitted rows can appear in the result.
					Dim sSQL As String = "SELECT " & _FKT_CaseNotes.GetCSVListofDBFields _
								& " FROM " & _FKT_CaseNotes.GetTableName & " WITH (NOLOCK)" _
								& " WHERE CaseDocketID = @CaseDocketID"
					' The command comes from _DB, while the collection above was built with _DB_.
					Dim dbcmd As DbCommand = _DB.GetCommand(sSQL)
					dbcmd.Parameters.Add(_DB.Param("@CaseDocketID", CaseDocketID))
					Try
						_FKT_CaseNotes.Load(dbcmd)
					Catch
						' On a failed load, the cache goes back to Nothing before the rethrow. The
						' caller sees the original exception, and the next access starts over
						' instead of returning a partly filled collection.
						_FKT_CaseNotes = Nothing
						Throw
					Finally
						' The command is disposed whether the load succeeds or fails.
						dbcmd.Dispose()
					End Try
				End If
				' Both parent links are set on every path, empty or loaded, before InitChildClass
				' runs. That call therefore always sees a collection already tied to this docket.
				_FKT_CaseNotes.ParentItem = Me
				_FKT_CaseNotes.ParentCaseDocket = Me
         InitChildClass(_FKT_CaseNotes)
			End If
			Return _FKT_CaseNotes
		End Get
	End Property
	''' <summary>
	''' Cache behind CaseNotes. Nothing means the collection is not built yet, and Dispose sets it
	''' back to Nothing.
	''' </summary>
	Protected _FKT_CaseNotes As cCaseNotes = Nothing

	''' <summary>
	''' Rows of tblCasePetitionCaseDocket whose CaseDocketID points to this docket, saved in cascade
	''' with it. The lazy build, caching and error handling follow CaseNotes exactly.
	''' </summary>
	<ForeignKeyTable("tblCasePetitionCaseDocket", "CaseDocketID", "tblCaseDocket", "CaseDocketID", CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCaseDocket (Links dockets to cases and stores other docket information.) based on values of CaseDocketID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CasePetitionCaseDockets() As cCasePetitionCaseDockets
		Get
			' Cached after the first access, including the empty result produced for an unsaved
			' docket. Saving the docket does not reload it, because the getter only queries while
			' the cache is Nothing.
			If _FKT_CasePetitionCaseDockets Is Nothing Then
				_FKT_CasePetitionCaseDockets = New cCasePetitionCaseDockets(_DB_, _GlobalClass)
				' An ID of 0 or less skips the database entirely.
				If Me.ID > 0 Then
					Dim sSQL As String = "SELECT " & _FKT_CasePetitionCaseDockets.GetCSVListofDBFields _
								& " FROM " & _FKT_CasePetitionCaseDockets.GetTableName & " WITH (NOLOCK)" _
								& " WHERE CaseDocketID = @CaseDocketID"
					Dim dbcmd As DbCommand = _DB.GetCommand(sSQL)
					dbcmd.Parameters.Add(_DB.Param("@CaseDocketID", CaseDocketID))
					Try
						_FKT_CasePetitionCaseDockets.Load(dbcmd)
					Catch
						' A failed load clears the cache before rethrowing, so the next access
						' retries the query.
						_FKT_CasePetitionCaseDockets = Nothing
						Throw
					Finally
						dbcmd.Dispose()
					End Try
				End If
				' The parent links are wired even for the empty, unqueried collection, so rows
				' added to it already know their docket.
				_FKT_CasePetitionCaseDockets.ParentItem = Me
				_FKT_CasePetitionCaseDockets.ParentCaseDocket = Me
         InitChildClass(_FKT_CasePetitionCaseDockets)
			End If
			Return _FKT_CasePetitionCaseDockets
		End Get
	End Property
	''' <summary>
	''' Cache behind CasePetitionCaseDockets. Nothing means not yet built, and Dispose resets it.
	''' </summary>
	Protected _FKT_CasePetitionCaseDockets As cCasePetitionCaseDockets = Nothing

	''' <summary>
	''' Tasks in tblCaseTask linked by CaseDocketID, with cascade save. They are loaded once and
	''' held until the cache is cleared.
	''' </summary>
	<ForeignKeyTable("tblCaseTask", "CaseDocketID", "tblCaseDocket", "CaseDocketID", CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCaseDocket (Links dockets to cases and stores other docket information.) based on values of CaseDocketID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseTasks() As cCaseTasks
		Get
			' Only a Nothing cache triggers the build, so every access after the first returns the
			' same instance.
			If _FKT_CaseTasks Is Nothing Then
				_FKT_CaseTasks = New cCaseTasks(_DB_, _GlobalClass)
				' New dockets, with ID 0, get an empty task collection and no query.
				If Me.ID > 0 Then
					' The column list and table name come from cCaseTasks itself; the docket key
					' is the only bound parameter.
					Dim sSQL As String = "SELECT " & _FKT_CaseTasks.GetCSVListofDBFields _
								& " FROM " & _FKT_CaseTasks.GetTableName & " WITH (NOLOCK)" _
								& " WHERE CaseDocketID = @CaseDocketID"
					Dim dbcmd As DbCommand = _DB.GetCommand(sSQL)
					dbcmd.Parameters.Add(_DB.Param("@CaseDocketID", CaseDocketID))
					Try
						_FKT_CaseTasks.Load(dbcmd)
					Catch
						' A failure leaves no half-loaded task list cached: the field is cleared
						' and the exception propagates unchanged.
						_FKT_CaseTasks = Nothing
						Throw
					Finally
						dbcmd.Dispose()
					End Try
				End If
				' ParentItem and ParentCaseDocket both point back to this docket before
				' InitChildClass runs.
				_FKT_CaseTasks.ParentItem = Me
				_FKT_CaseTasks.ParentCaseDocket = Me
         InitChildClass(_FKT_CaseTasks)
			End If
			Return _FKT_CaseTasks
		End Get
	End Property
	''' <summary>
	''' Cache behind CaseTasks, reset to Nothing by Dispose.
	''' </summary>
	Protected _FKT_CaseTasks As cCaseTasks = Nothing

	''' <summary>
	''' Package links from tblPackageCaseDocket that refer to this docket. They are saved in cascade
	''' and lazily loaded like the other child collections.
	''' </summary>
	<ForeignKeyTable("tblPackageCaseDocket", "CaseDocketID", "tblCaseDocket", "CaseDocketID", CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCaseDocket (Links dockets to cases and stores other docket information.) based on values of CaseDocketID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property PackageCaseDockets() As cPackageCaseDockets
		Get
			' The build runs once per cache lifetime. Later reads skip both construction and
			' query.
			If _FKT_PackageCaseDockets Is Nothing Then
				_FKT_PackageCaseDockets = New cPackageCaseDockets(_DB_, _GlobalClass)
				' Skipped for a docket with no positive ID, which leaves the cached collection
				' empty.
				If Me.ID > 0 Then
					Dim sSQL As String = "SELECT " & _FKT_PackageCaseDockets.GetCSVListofDBFields _
								& " FROM " & _FKT_PackageCaseDockets.GetTableName & " WITH (NOLOCK)" _
								& " WHERE CaseDocketID = @CaseDocketID"
					Dim dbcmd As DbCommand = _DB.GetCommand(sSQL)
					dbcmd.Parameters.Add(_DB.Param("@CaseDocketID", CaseDocketID))
					Try
						_FKT_PackageCaseDockets.Load(dbcmd)
					Catch
						' Clearing the cache on failure lets the next access retry instead of
						' reusing a failed result.
						_FKT_PackageCaseDockets = Nothing
						Throw
					Finally
						dbcmd.Dispose()
					End Try
				End If
				' Parent references are set whether or not rows were loaded.
				_FKT_PackageCaseDockets.ParentItem = Me
				_FKT_PackageCaseDockets.ParentCaseDocket = Me
         InitChildClass(_FKT_PackageCaseDockets)
			End If
			Return _FKT_PackageCaseDockets
		End Get
	End Property
	''' <summary>
	''' Cache behind PackageCaseDockets, reset by Dispose.
	''' </summary>
	Protected _FKT_PackageCaseDockets As cPackageCaseDockets = Nothing

	''' <summary>
	''' View-on-request rows from tblViewOnRequest that point to this docket, with cascade save.
	''' This collection is loaded separately from the VORStatus field on the docket itself.
	''' </summary>
	<ForeignKeyTable("tblViewOnRequest", "CaseDocketID", "tblCaseDocket", "CaseDocketID", CascadeSave:=True), _
	Description("Returns a Collection of rows from dbo.tblCaseDocket (Links dockets to cases and stores other docket information.) based on values of CaseDocketID "), _
	Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property ViewOnRequests() As cViewOnRequests
		Get
			' Built once and cached, so requests recorded in the database after the first access
			' stay invisible until the cache is cleared.
			If _FKT_ViewOnRequests Is Nothing Then
				_FKT_ViewOnRequests = New cViewOnRequests(_DB_, _GlobalClass)
				' An unsaved docket gets an empty request collection without a query.
				If Me.ID > 0 Then
					Dim sSQL As String = "SELECT " & _FKT_ViewOnRequests.GetCSVListofDBFields _
								& " FROM " & _FKT_ViewOnRequests.GetTableName & " WITH (NOLOCK)" _
								& " WHERE CaseDocketID = @CaseDocketID"
					Dim dbcmd As DbCommand = _DB.GetCommand(sSQL)
					dbcmd.Parameters.Add(_DB.Param("@CaseDocketID", CaseDocketID))
					Try
						_FKT_ViewOnRequests.Load(dbcmd)
					Catch
						' On error the cache is reset and the exception rethrown. The command is
						' still disposed by the Finally block.
						_FKT_ViewOnRequests = Nothing
						Throw
					Finally
						dbcmd.Dispose()
					End Try
				End If
				' Both parent links are wired before InitChildClass, as in the other child
				' properties.
				_FKT_ViewOnRequests.ParentItem = Me
				_FKT_ViewOnRequests.ParentCaseDocket = Me
         InitChildClass(_FKT_ViewOnRequests)
			End If
			Return _FKT_ViewOnRequests
		End Get
	End Property
	''' <summary>
	''' Cache behind ViewOnRequests, reset by Dispose.
	''' </summary>
	Protected _FKT_ViewOnRequests As cViewOnRequests = Nothing

#End Region

   ''' <summary>
   ''' The base Dispose runs first, then the five cached child collections and the stored cGlobal
   ''' are dropped. The collections are released by reference only, not disposed here. Afterwards
   ''' GlobalClass answers with GlobalsShared, and reading a child property would build and query a
   ''' fresh collection.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
     MyBase.Dispose(disposing)
     _FKT_CaseNotes = Nothing
     _FKT_CasePetitionCaseDockets = Nothing
     _FKT_CaseTasks = Nothing
     _FKT_PackageCaseDockets = Nothing
     _FKT_ViewOnRequests = Nothing

     _GlobalClass = Nothing

   End Sub

 End Class
